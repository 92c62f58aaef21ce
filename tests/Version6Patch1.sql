-- Test data for 001's V6 upgrade: turns a database that createdatabase_V6.sql made (patch level 4) back into
-- the patch-level-1 layout that DBUtility.13.vb upgrades from, by taking away what its patches 1 to 3 add.
-- Run on the new database, batches split on GO lines; it ends with one user and one process group.
ALTER TABLE Syrotor_ProGrp_Item_Export DROP CONSTRAINT Syrotor_ProGrp_Item_Export_To_Syrotor_Config_EmailAccounts
GO
ALTER TABLE Syrotor_ProGrp_Item_Export DROP COLUMN SecPDFMasterType, SecPDFMasterPassword, SecPDFPreSendMaster, SecPDFUserType, SecPDFUserPassword, SecPDFPreSendUser, SecPDFAllowPrint, SecPDFAllowModify, SecPDFAllowFill, SecPDFTo, SecPDFCC, SecPDFBcc, SecPDFSubject, SecPDFBody, SecPDFEmailIDNum, ExcelSheetName
GO
DELETE FROM Syrotor_Lookup_Attachment WHERE Value = 9
GO
DROP TABLE Syrotor_Lookup_Cust_Prd_Chng
GO
DROP TABLE Syrotor_Lookup_Cust_Prd_Add
GO
DROP TABLE Syrotor_Config_Custom_Period
GO
DROP TABLE Syrotor_RPT_ConnProps
GO
DROP TABLE Syrotor_RPT_User
GO
ALTER TABLE Syrotor_RPT DROP COLUMN ConnType
GO
ALTER TABLE Syrotor_Config DROP COLUMN HeartBeat, Data1, Data2, Data3, Data4
GO
ALTER TABLE Syrotor_ProGrp_Job DROP CONSTRAINT FK_Syrotor_ProGrp_Job_Encryption_To_Syrotor_Config_EmailAccounts
GO
ALTER TABLE Syrotor_ProGrp_Job DROP COLUMN EncryptEmailIDNum, EncryptAltEmailIDNum, EncryptEmailAddress, EncryptEmailcc, EncryptEmailbcc, EncryptEmailSubject, EncryptEmailBody, EncryptPause, EncryptType, AltEmailIDNum, CombineExcelExports, SeqNum, Archive, HTMLType, AddHeader, AttachImages, StripHTML, ErrorType, ErrorPause, ErrorRetry
GO
ALTER TABLE Syrotor_ProGrp_Item DROP CONSTRAINT FK_Syrotor_ProGrp_Item_To_Syrotor_Config_EmailAccounts
GO
ALTER TABLE Syrotor_ProGrp_Item DROP COLUMN EncryptEmailIDNum, EncryptAltEmailIDNum, EncryptEmailAddress, EncryptEmailcc, EncryptEmailbcc, EncryptEmailSubject, EncryptEmailBody, EncryptPause, EncryptType, ImportType, ImportDsn, ImportUID, ImportPassword, ImportTable, ImportField, ImportSelectField, ImportSelectCondition, ImportSelectFilter, NoRecordExport, ErrorType, ErrorPause, ErrorRetry
GO
ALTER TABLE Syrotor_ProGrp_Item_Export DROP CONSTRAINT FK_Syrotor_ProGrp_Item_Export_To_Syrotor_ProGrp_Item
GO
ALTER TABLE Syrotor_Config_EmailAccounts DROP COLUMN SSLTSL
GO
DROP TABLE Syrotor_ProGrp_Job_AddFiles
GO
DROP TABLE Syrotor_ProGrp_Job_MassLog
GO
DROP TABLE Syrotor_ProGrp_Job_Mass
GO
DROP TABLE Syrotor_Lookup_Group_Status
GO
DROP TABLE Syrotor_Lookup_ServicePrinters
GO
ALTER TABLE Syrotor_ProGrp_Schedule DROP COLUMN Status
GO
ALTER TABLE Syrotor_ProGrp DROP COLUMN Status, LastProcessTime, TotalProcessTime, NumberOfRuns, ErrorType, ErrorPause, ErrorRetry, ErrorCount
GO
UPDATE Syrotor_Config SET PatchLevel = 1
GO
INSERT INTO Syrotor_Config_Users (Data1) VALUES ('a user')
GO
INSERT INTO Syrotor_ProGrp (ProGrpIDNum, Name, UserIDNum, Priority) SELECT 7, 'Nightly', MIN(UserIDNum), 2 FROM Syrotor_Config_Users
GO
