-- Test data for 001's import: a small version-5 database at patch level 13, with the tables and columns that
-- DBUtility's patch 13 and 14 upgrade and its V5 import read. Two jobs: 1 exports a PDF to a file daily with one
-- discrete parameter, 2 sends a PDF to an FTP server weekly (its server kept with no password).
CREATE TABLE DBInfo (DBLevel char(10) NULL, PatchLevel int NULL, TableData1 char(100) NULL, TableData2 char(100) NULL,
    TableData3 char(100) NULL, TableData4 char(100) NULL, TableData5 char(100) NULL, TableData6 char(100) NULL,
    TableData7 char(100) NULL, TableData8 char(100) NULL, TableData9 char(100) NULL)
GO
INSERT INTO DBInfo (DBLevel, PatchLevel) VALUES ('5.0', 13)
GO
CREATE TABLE Schedule (JobNumber int NOT NULL, JobName char(50) NULL, ReportPath char(255) NULL, AlternateApp int NULL,
    Priority int NULL, Occurs int NULL, OccursAt char(20) NULL, IncludeWeekend int NULL, DayOfWeek char(20) NULL,
    DayOfMonth int NULL, AdvMonth int NULL, MultiDestination int NULL, OutputTo int NULL, PrintDriver char(100) NULL,
    PrinterName char(100) NULL, PrinterPort char(100) NULL, NumOfCopies int NULL, EmailAddy char(500) NULL,
    CC char(500) NULL, BCC char(500) NULL, Subject char(200) NULL, Body char(1000) NULL, HTMLMsgBody char(10) NULL,
    FileLocation char(255) NULL, FTPServer char(50) NULL, FTPAddPath char(255) NULL, ExportType int NULL,
    AppendDT int NULL, AppendTime int NULL, ZipExport int NULL)
GO
INSERT INTO Schedule (JobNumber, JobName, ReportPath, AlternateApp, Priority, Occurs, OccursAt, IncludeWeekend,
    MultiDestination, OutputTo, FileLocation, ExportType, AppendDT, AppendTime, ZipExport)
    VALUES (1, 'Daily orders', 'C:\Reports\orders.rpt', 0, 5, 1, '06:30', 1, 0, 3, 'C:\Exports\orders.pdf', 0, 0, 0, 0)
GO
INSERT INTO Schedule (JobNumber, JobName, ReportPath, AlternateApp, Priority, Occurs, OccursAt, DayOfWeek,
    MultiDestination, OutputTo, FTPServer, FTPAddPath, ExportType, AppendDT, AppendTime, ZipExport)
    VALUES (2, 'Weekly stock', 'C:\Reports\stock.rpt', 0, 5, 2, '07:00', 'MO', 0, 5, 'Partner', '/in', 0, 1, 0, 0)
GO
CREATE TABLE Parms (RowID int NOT NULL IDENTITY (100, 1), JobNumber int NULL, ParmName char(50) NULL, ParmType char(1) NULL,
    ParmValue char(100) NULL, RStart char(100) NULL, REnd char(100) NULL, RType int NULL, VariType char(50) NULL,
    VariAmount int NULL, VariType2 char(50) NULL, VariAmount2 int NULL, DynamODBC char(50) NULL, DynamUID char(50) NULL,
    DynamPW char(50) NULL, DynamTable char(50) NULL, DynamField char(50) NULL, DynamFilterField char(50) NULL,
    DynamFilterCondition char(50) NULL, DynamFilterText char(50) NULL, Apply int NULL)
GO
INSERT INTO Parms (JobNumber, ParmName, ParmType, ParmValue, VariType, VariAmount, Apply) VALUES (1, 'Region', 'D', 'North', '', 0, 0)
GO
CREATE TABLE FTP (FTPName char(50) NULL, Address char(100) NULL, Path char(255) NULL, UID char(50) NULL, PW char(200) NULL)
GO
INSERT INTO FTP (FTPName, Address, Path, UID) VALUES ('Partner', '127.0.0.1', '/upload', 'rmtest')
GO
CREATE TABLE SMTP (ServerName char(100) NULL, PortNo char(10) NULL, UID char(50) NULL, PW char(200) NULL,
    Reply char(100) NULL, Anonymous int NULL, EmailOnError int NULL, ErrorEmail char(100) NULL)
GO
INSERT INTO SMTP (ServerName, PortNo, UID, PW, Reply, Anonymous, EmailOnError, ErrorEmail)
    VALUES ('127.0.0.1', '2525', '', '', 'reports@example.test', 1, 0, '')
GO
CREATE TABLE MultiDest (JobNumber int NULL, ODBCName char(50) NULL, UID char(50) NULL, PW char(200) NULL,
    ParmName char(50) NULL, ParmField char(50) NULL, EmailTable char(50) NULL, EmailField char(50) NULL,
    Filter1Name char(50) NULL, Filter1Cond char(5) NULL, Filter1Data char(50) NULL, Oper1 char(5) NULL,
    Filter2Name char(50) NULL, Filter2Cond char(5) NULL, Filter2Data char(50) NULL, Oper2 char(5) NULL,
    Filter3Name char(50) NULL, Filter3Cond char(5) NULL, Filter3Data char(50) NULL, Oper3 char(5) NULL,
    Filter4Name char(50) NULL, Filter4Cond char(5) NULL, Filter4Data char(50) NULL, StartField char(50) NULL,
    StartSet char(50) NULL, SuccessField char(50) NULL, SuccessSet char(50) NULL, FailedField char(50) NULL,
    FailedSet char(50) NULL, NextRun char(50) NULL, AppendExport char(100) NULL)
GO
CREATE TABLE CustomSched (JobNumber int NULL, NextRun datetime NULL)
GO
CREATE TABLE DBConn (JobNumber int NULL, ConnNum int NULL, Source char(1) NULL, Prop char(100) NULL, PropValue char(100) NULL)
GO
