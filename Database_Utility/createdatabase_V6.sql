-- Report Manager database, version 6 at patch level 4.
-- Run by the Database Utility (CreateTables): the text is split on lines that begin with GO and every
-- batch runs in one transaction. Afterwards the utility stores a new GlobalEncryptionKey in the one
-- Syrotor_Config row inserted at the end of this script.
-- Deleting a process group, job, item or report removes the rows that hang off it (ON DELETE CASCADE).

CREATE TABLE Syrotor_Config (
    DBVersion smallint NOT NULL,
    PatchLevel smallint NOT NULL,
    DefaultEmailAccount int NULL,
    EmailOnError int NULL,
    SystemLogLevel tinyint NULL,
    GlobalEncryptionKey varchar(50) NULL,
    Data1 varchar(500) NULL,
    Data2 varchar(700) NULL,
    Data3 varchar(700) NULL,
    Data4 varchar(500) NULL,
    ProcessActivity varchar(500) NULL,
    NextTempRptIDNum int NOT NULL,
    NextRptIDNum int NOT NULL,
    NextProGrpIDNum int NOT NULL,
    NextJobIDNum int NOT NULL,
    NextSchedIDNum int NOT NULL,
    NextItemIDNum int NOT NULL,
    NextExportIDNum int NOT NULL,
    HeartBeat int NULL
)
GO

CREATE TABLE Syrotor_Config_Users (
    UserIDNum int IDENTITY (1, 1) NOT NULL,
    Data1 varchar(500) NULL,
    Data2 varchar(500) NULL,
    Data3 varchar(500) NULL,
    Data4 varchar(500) NULL,
    CONSTRAINT PK_Syrotor_Config_Users PRIMARY KEY CLUSTERED (UserIDNum)
)
GO

CREATE TABLE Syrotor_Config_Events (
    [datetime] datetime NULL,
    IDNum smallint NULL,
    Module varchar(50) NULL,
    ModIDNum smallint NULL,
    [Description] varchar(200) NULL,
    Stack varchar(1000) NULL
)
GO

CREATE TABLE Syrotor_Config_EmailAccounts (
    EmailIDNum int IDENTITY (1, 1) NOT NULL,
    [Description] varchar(100) NULL,
    ServerName varchar(150) NULL,
    PortNum varchar(10) NULL,
    Reply varchar(150) NULL,
    AnonymousLogin smallint NULL,
    UserName varchar(100) NULL,
    [Password] varchar(200) NULL,
    SSLTSL int NULL DEFAULT (0),
    CONSTRAINT PK_Syrotor_Config_EmailAccounts PRIMARY KEY CLUSTERED (EmailIDNum)
)
GO

CREATE TABLE Syrotor_Config_FTP (
    FTPIDNum int IDENTITY (1, 1) NOT NULL,
    [Description] varchar(100) NULL,
    ServerName varchar(150) NULL,
    DefaultPath varchar(300) NULL,
    PortNum varchar(10) NULL,
    AnonymousLogin int NULL,
    UserName varchar(100) NULL,
    [Password] varchar(200) NULL,
    TransMode int NULL,
    SecurityMode int NULL,
    CONSTRAINT PK_Syrotor_Config_FTP PRIMARY KEY CLUSTERED (FTPIDNum)
)
GO

CREATE TABLE Syrotor_Config_Custom_Period (
    SeqNum int NOT NULL,
    PreAdd smallint NOT NULL,
    PreChange smallint NOT NULL,
    StartMonth int NOT NULL,
    StartDay int NOT NULL,
    EndMonth int NOT NULL,
    EndDay int NOT NULL,
    PostAdd smallint NOT NULL,
    PostChange smallint NOT NULL,
    [Value] varchar(20) NOT NULL,
    PeriodStart smallint NOT NULL
)
GO

-- Lookup tables: the texts shown for the numbers stored in the tables above and below.

CREATE TABLE Syrotor_Lookup_Group_Status (
    [Value] tinyint NOT NULL,
    [Description] varchar(50) NOT NULL,
    CONSTRAINT PK_Syrotor_Lookup_Group_Status PRIMARY KEY CLUSTERED ([Value])
)
INSERT INTO Syrotor_Lookup_Group_Status ([Value], [Description]) VALUES (0, 'Normal')
INSERT INTO Syrotor_Lookup_Group_Status ([Value], [Description]) VALUES (1, 'In Queue')
INSERT INTO Syrotor_Lookup_Group_Status ([Value], [Description]) VALUES (2, 'Processing')
INSERT INTO Syrotor_Lookup_Group_Status ([Value], [Description]) VALUES (3, 'Had Error')
INSERT INTO Syrotor_Lookup_Group_Status ([Value], [Description]) VALUES (4, 'Paused')
INSERT INTO Syrotor_Lookup_Group_Status ([Value], [Description]) VALUES (5, 'Failed')
INSERT INTO Syrotor_Lookup_Group_Status ([Value], [Description]) VALUES (6, 'On Hold')
GO

CREATE TABLE Syrotor_Lookup_ScheduleEnabled (
    [Value] tinyint NOT NULL,
    [Description] varchar(50) NOT NULL,
    CONSTRAINT PK_Syrotor_Lookup_ScheduleEnabled PRIMARY KEY CLUSTERED ([Value])
)
INSERT INTO Syrotor_Lookup_ScheduleEnabled ([Value], [Description]) VALUES (0, 'Disabled')
INSERT INTO Syrotor_Lookup_ScheduleEnabled ([Value], [Description]) VALUES (1, 'Enabled')
GO

CREATE TABLE Syrotor_Lookup_ScheduleType (
    [Value] tinyint NOT NULL,
    [Description] varchar(50) NOT NULL,
    CONSTRAINT PK_Syrotor_Lookup_ScheduleType PRIMARY KEY CLUSTERED ([Value])
)
INSERT INTO Syrotor_Lookup_ScheduleType ([Value], [Description]) VALUES (1, 'Once')
INSERT INTO Syrotor_Lookup_ScheduleType ([Value], [Description]) VALUES (2, 'Recurring')
GO

CREATE TABLE Syrotor_Lookup_ScheduleFreq (
    [Value] tinyint NOT NULL,
    [Description] varchar(50) NOT NULL,
    CONSTRAINT PK_Syrotor_Lookup_ScheduleFreq PRIMARY KEY CLUSTERED ([Value])
)
INSERT INTO Syrotor_Lookup_ScheduleFreq ([Value], [Description]) VALUES (1, 'Daily')
INSERT INTO Syrotor_Lookup_ScheduleFreq ([Value], [Description]) VALUES (2, 'Weekly')
INSERT INTO Syrotor_Lookup_ScheduleFreq ([Value], [Description]) VALUES (3, 'Monthly')
GO

CREATE TABLE Syrotor_Lookup_Attachment (
    [Value] tinyint NOT NULL,
    [Description] varchar(100) NOT NULL,
    CONSTRAINT PK_Syrotor_Lookup_Attachment PRIMARY KEY CLUSTERED ([Value])
)
INSERT INTO Syrotor_Lookup_Attachment ([Value], [Description]) VALUES (0, 'Portable Document Format (PDF)')
INSERT INTO Syrotor_Lookup_Attachment ([Value], [Description]) VALUES (1, 'Comma Separated Values (CSV)')
INSERT INTO Syrotor_Lookup_Attachment ([Value], [Description]) VALUES (2, 'Text (TXT)')
INSERT INTO Syrotor_Lookup_Attachment ([Value], [Description]) VALUES (3, 'Microsoft Excel (XLS)')
INSERT INTO Syrotor_Lookup_Attachment ([Value], [Description]) VALUES (4, 'Microsoft Excel data only (XLS)')
INSERT INTO Syrotor_Lookup_Attachment ([Value], [Description]) VALUES (5, 'Microsoft Word (DOC)')
INSERT INTO Syrotor_Lookup_Attachment ([Value], [Description]) VALUES (6, 'HTML 4.0 (HTM)')
INSERT INTO Syrotor_Lookup_Attachment ([Value], [Description]) VALUES (7, 'HTML 3.2 (HTM)')
INSERT INTO Syrotor_Lookup_Attachment ([Value], [Description]) VALUES (8, 'Crystal Reports (RPT)')
INSERT INTO Syrotor_Lookup_Attachment ([Value], [Description]) VALUES (9, 'Secure Portable Document Format (PDF)')
GO

CREATE TABLE Syrotor_Lookup_Cust_Prd_Add (
    [Value] int NOT NULL,
    [Description] varchar(20) NOT NULL
)
INSERT INTO Syrotor_Lookup_Cust_Prd_Add VALUES (0, 'None')
INSERT INTO Syrotor_Lookup_Cust_Prd_Add VALUES (1, 'Two')
INSERT INTO Syrotor_Lookup_Cust_Prd_Add VALUES (2, 'Four')
GO

CREATE TABLE Syrotor_Lookup_Cust_Prd_Chng (
    [Value] int NOT NULL,
    [Description] varchar(20) NOT NULL
)
INSERT INTO Syrotor_Lookup_Cust_Prd_Chng VALUES (0, 'None')
INSERT INTO Syrotor_Lookup_Cust_Prd_Chng VALUES (1, 'Subtract')
INSERT INTO Syrotor_Lookup_Cust_Prd_Chng VALUES (2, 'Add')
GO

CREATE TABLE Syrotor_Lookup_ServicePrinters (
    Name varchar(100) NULL,
    ALT1 varchar(50) NULL,
    ALT2 varchar(50) NULL
)
GO

-- Reports and their database connections.

CREATE TABLE Syrotor_RPT_Group (
    RPTGrpIDNum int IDENTITY (1, 1) NOT NULL,
    GRPName varchar(100) NULL,
    [Description] varchar(300) NULL,
    PublicDisplay smallint NULL,
    CONSTRAINT PK_Syrotor_RPT_Group PRIMARY KEY CLUSTERED (RPTGrpIDNum)
)
GO

CREATE TABLE Syrotor_RPT (
    RptIDNum int NOT NULL,
    RPTGrpIDNum int NULL,
    TempRecord tinyint NULL,
    LocalPath varchar(300) NULL,
    ClientPath varchar(300) NULL,
    Name varchar(100) NULL,
    [Description] varchar(300) NULL,
    ConnType tinyint NULL,
    CONSTRAINT PK_Syrotor_RPT PRIMARY KEY CLUSTERED (RptIDNum),
    CONSTRAINT FK_Syrotor_RPT_To_Syrotor_RPT_Group FOREIGN KEY (RPTGrpIDNum)
        REFERENCES Syrotor_RPT_Group (RPTGrpIDNum) ON UPDATE NO ACTION ON DELETE NO ACTION
)
GO

CREATE TABLE Syrotor_RPT_Conn (
    RptIDNum int NOT NULL,
    TempRecord tinyint NULL,
    Source char(1) NULL,
    ConnName varchar(300) NULL,
    ConnNum tinyint NULL,
    ServerName varchar(300) NULL,
    DBName varchar(300) NULL,
    IntSec tinyint NULL,
    UserID varchar(50) NULL,
    [Password] varchar(100) NULL,
    [Type] varchar(50) NULL,
    CONSTRAINT FK_Syrotor_RPT_Conn_To_Syrotor_RPT FOREIGN KEY (RptIDNum)
        REFERENCES Syrotor_RPT (RptIDNum) ON UPDATE NO ACTION ON DELETE CASCADE
)
GO

CREATE TABLE Syrotor_RPT_User (
    UserIDNum int NOT NULL,
    RPTIDNum int NOT NULL,
    CONSTRAINT FK_Syrotor_RPT_User_To_Syrotor_Config_Users FOREIGN KEY (UserIDNum)
        REFERENCES Syrotor_Config_Users (UserIDNum) ON UPDATE NO ACTION ON DELETE NO ACTION
)
GO

CREATE TABLE Syrotor_RPT_ConnProps (
    RPTIDNum int NOT NULL,
    Source char(1) NULL,
    SubName varchar(100) NULL,
    ConnNum int NULL,
    Prop varchar(100) NULL,
    PropValue varchar(100) NULL,
    CONSTRAINT FK_Syrotor_RPT_ConnProps_To_Syrotor_RPT FOREIGN KEY (RPTIDNum)
        REFERENCES Syrotor_RPT (RptIDNum) ON UPDATE NO ACTION ON DELETE NO ACTION
)
GO

-- Process groups, their schedules, jobs, items, parameters and exports.

CREATE TABLE Syrotor_ProGrp (
    ProGrpIDNum int NOT NULL,
    Name varchar(100) NULL,
    [Description] varchar(300) NULL,
    UserIDNum int NOT NULL,
    Status tinyint NULL,
    RunNow tinyint NULL,
    NextRunDate datetime NULL,
    Priority tinyint NULL,
    LastProcessTime int NULL,
    TotalProcessTime int NULL,
    NumberOfRuns int NULL,
    ErrorType tinyint NULL,
    ErrorPause int NULL,
    ErrorRetry int NULL,
    ErrorCount int NULL,
    CONSTRAINT PK_Syrotor_ProGrp PRIMARY KEY CLUSTERED (ProGrpIDNum),
    CONSTRAINT FK_Syrotor_ProGrp_To_Syrotor_Users FOREIGN KEY (UserIDNum)
        REFERENCES Syrotor_Config_Users (UserIDNum) ON UPDATE NO ACTION ON DELETE NO ACTION
)
GO

CREATE TABLE Syrotor_ProGrp_Schedule (
    SchedIDNum int NOT NULL,
    ProGrpIDNum int NOT NULL,
    Status tinyint NULL,
    Name varchar(30) NULL,
    NextRunDate datetime NOT NULL,
    LastRunDate datetime NULL,
    Enabled tinyint NOT NULL,
    SchedType tinyint NOT NULL,
    Frequency tinyint NULL,
    OnceDateTime datetime NULL,
    DayRecursEvery tinyint NULL,
    DailyFreqOption tinyint NULL,
    DailyOnceAt varchar(15) NULL,
    DailyEveryInc tinyint NULL,
    DailyEveryUnit tinyint NULL,
    DailyStarting varchar(15) NULL,
    DailyEnding varchar(15) NULL,
    DurStartingDate datetime NULL,
    DurEndingOption tinyint NULL,
    DurEndingDate datetime NULL,
    WeeklyRecursEvery tinyint NULL,
    WeeklyDays varchar(7) NULL,
    MonthlyOccursOption tinyint NULL,
    MonthlyDay tinyint NULL,
    MonthlyEveryMonths tinyint NULL,
    MonthlyUnit tinyint NULL,
    MonthlySelected tinyint NULL,
    CONSTRAINT PK_Syrotor_Schedule PRIMARY KEY CLUSTERED (SchedIDNum),
    CONSTRAINT Syrotor_ProGrp_Schedule_To_Syrotor_ProGrp FOREIGN KEY (ProGrpIDNum)
        REFERENCES Syrotor_ProGrp (ProGrpIDNum) ON UPDATE NO ACTION ON DELETE CASCADE
)
GO

CREATE TABLE Syrotor_ProGrp_Job (
    JobIDNum int NOT NULL,
    ProGrpIDNum int NOT NULL,
    JobType tinyint NULL,
    Name varchar(100) NULL,
    [Description] varchar(300) NULL,
    LastProcessTime int NULL,
    TotalProcessTime int NULL,
    NumberofRuns int NULL,
    AltAppLocation varchar(300) NULL,
    ExportType tinyint NULL,
    PrinterDriver varchar(100) NULL,
    PrinterName varchar(100) NULL,
    PrinterPort varchar(100) NULL,
    PrinterCopies smallint NULL,
    EmailIDNum int NULL,
    EmailAddress varchar(1500) NULL,
    Emailcc varchar(1500) NULL,
    Emailbcc varchar(1500) NULL,
    EmailSubject varchar(150) NULL,
    EmailBody varchar(3000) NULL,
    EmailHTMLBody smallint NULL,
    HTMLType tinyint NULL,
    AddHeader tinyint NULL,
    AttachImages tinyint NULL,
    StripHTML tinyint NULL,
    FTPIDNum int NULL,
    FTPAddPath varchar(300) NULL,
    FileLocation varchar(300) NULL,
    OverWrite smallint NULL,
    EncryptAttachments tinyint NULL,
    PasswordType tinyint NULL,
    [Password] varchar(200) NULL,
    AttachmentType tinyint NULL,
    ErrorType tinyint NULL,
    ErrorPause int NULL,
    ErrorRetry int NULL,
    Archive tinyint NULL,
    EncryptEmailIDNum int NULL,
    EncryptAltEmailIDNum int NULL,
    EncryptEmailAddress varchar(1500) NULL,
    EncryptEmailcc varchar(1500) NULL,
    EncryptEmailbcc varchar(1500) NULL,
    EncryptEmailSubject varchar(150) NULL,
    EncryptEmailBody varchar(3000) NULL,
    EncryptPause int NULL,
    EncryptType int NULL,
    AltEmailIDNum int NULL,
    CombineExcelExports tinyint NULL,
    SeqNum int NULL,
    CONSTRAINT PK_Syrotor_ProGrp_Job PRIMARY KEY CLUSTERED (JobIDNum),
    CONSTRAINT FK_Syrotor_ProGrp_Job_To_Syrotor_ProGrp FOREIGN KEY (ProGrpIDNum)
        REFERENCES Syrotor_ProGrp (ProGrpIDNum) ON UPDATE NO ACTION ON DELETE CASCADE,
    CONSTRAINT FK_Syrotor_ProGrp_Job_Encryption_To_Syrotor_Config_EmailAccounts FOREIGN KEY (EncryptEmailIDNum)
        REFERENCES Syrotor_Config_EmailAccounts (EmailIDNum) ON UPDATE NO ACTION ON DELETE NO ACTION
)
GO

CREATE TABLE Syrotor_ProGrp_Job_Mass (
    JobIDNum int NOT NULL,
    SQLMode tinyint NOT NULL,
    DSNName varchar(100) NOT NULL,
    UserID varchar(100) NULL,
    [Password] varchar(100) NULL,
    SelectedTableName varchar(100) NOT NULL,
    SQLText varchar(2000) NULL,
    RecordSelect1 varchar(100) NULL,
    Oper1 varchar(5) NULL,
    RecordValue1 varchar(100) NULL,
    Link1 varchar(5) NULL,
    RecordSelect2 varchar(100) NULL,
    Oper2 varchar(5) NULL,
    RecordValue2 varchar(100) NULL,
    Link2 varchar(5) NULL,
    RecordSelect3 varchar(100) NULL,
    Oper3 varchar(5) NULL,
    RecordValue3 varchar(100) NULL,
    Link3 varchar(5) NULL,
    RecordSelect4 varchar(100) NULL,
    Oper4 varchar(5) NULL,
    RecordValue4 varchar(100) NULL,
    Variable1 varchar(100) NULL,
    Variable2 varchar(100) NULL,
    Variable3 varchar(100) NULL,
    Variable4 varchar(100) NULL,
    Variable5 varchar(100) NULL,
    Variable6 varchar(100) NULL,
    Variable7 varchar(100) NULL,
    Variable8 varchar(100) NULL,
    Variable9 varchar(100) NULL,
    Variable10 varchar(100) NULL,
    EnableLogging tinyint NULL,
    CompletionField1 varchar(100) NULL,
    CompletionValue1 varchar(100) NULL,
    CompletionValue2 varchar(100) NULL,
    CompletionValue3 varchar(100) NULL,
    EnableExternalLogging tinyint NULL,
    ExtStartField varchar(100) NULL,
    ExtCompleteField varchar(100) NULL,
    ExtFailedField varchar(100) NULL,
    ExtStartValue varchar(100) NULL,
    ExtCompletedValue varchar(100) NULL,
    ExtFailedValue varchar(100) NULL,
    CONSTRAINT FK_Syrotor_ProGrp_Job_Mass_To_Syrotor_ProGrp_Job FOREIGN KEY (JobIDNum)
        REFERENCES Syrotor_ProGrp_Job (JobIDNum) ON UPDATE NO ACTION ON DELETE CASCADE
)
GO

CREATE TABLE Syrotor_ProGrp_Job_MassLog (
    JobIDNum int NOT NULL,
    ProcessDate datetime NULL,
    Field varchar(100) NULL,
    StartDateTime datetime NULL,
    CompleteDateTime datetime NULL,
    FailedDateTime datetime NULL,
    Status varchar(100) NULL
)
GO

CREATE TABLE Syrotor_ProGrp_Job_AddFiles (
    AddIDNum int IDENTITY (1, 1) NOT NULL,
    JobIDNum int NOT NULL,
    [Path] varchar(1000) NULL,
    AllFiles tinyint NULL,
    CONSTRAINT PK_Syrotor_AddFiles PRIMARY KEY CLUSTERED (AddIDNum),
    CONSTRAINT FK_Syrotor_ProGrp_Job_AddFiles_To_Syrotor_ProGrp_Job FOREIGN KEY (JobIDNum)
        REFERENCES Syrotor_ProGrp_Job (JobIDNum) ON UPDATE NO ACTION ON DELETE CASCADE
)
GO

CREATE TABLE Syrotor_ProGrp_Item (
    ItemIDNum int NOT NULL,
    JobIDNum int NOT NULL,
    RptIDNum int NULL,
    Name varchar(25) NULL,
    [Description] varchar(300) NULL,
    NoRecordExport tinyint NULL,
    LastProcessTime int NULL,
    TotalProcessTime int NULL,
    NumberOfRuns int NULL,
    EncryptAttachments tinyint NULL,
    PasswordType tinyint NULL,
    [Password] varchar(200) NULL,
    AttachmentType tinyint NULL,
    ErrorType tinyint NULL,
    ErrorPause int NULL,
    ErrorRetry int NULL,
    ImportType tinyint NULL,
    ImportDsn varchar(100) NULL,
    ImportUID varchar(100) NULL,
    ImportPassword varchar(100) NULL,
    ImportTable varchar(100) NULL,
    ImportField varchar(100) NULL,
    ImportSelectField varchar(100) NULL,
    ImportSelectCondition varchar(5) NULL,
    ImportSelectFilter varchar(100) NULL,
    EncryptEmailIDNum int NULL,
    EncryptAltEmailIDNum int NULL,
    EncryptEmailAddress varchar(1500) NULL,
    EncryptEmailcc varchar(1500) NULL,
    EncryptEmailbcc varchar(1500) NULL,
    EncryptEmailSubject varchar(150) NULL,
    EncryptEmailBody varchar(3000) NULL,
    EncryptPause int NULL,
    EncryptType int NULL,
    CONSTRAINT PK_Syrotor_Process_Group_Items PRIMARY KEY CLUSTERED (ItemIDNum),
    CONSTRAINT FK_Syrotor_ProGrp_Item_To_Syrotor_ProGrp_Job FOREIGN KEY (JobIDNum)
        REFERENCES Syrotor_ProGrp_Job (JobIDNum) ON UPDATE NO ACTION ON DELETE CASCADE,
    CONSTRAINT FK_Syrotor_ProGrp_Item_To_Syrotor_RPT FOREIGN KEY (RptIDNum)
        REFERENCES Syrotor_RPT (RptIDNum) ON UPDATE NO ACTION ON DELETE NO ACTION,
    CONSTRAINT FK_Syrotor_ProGrp_Item_To_Syrotor_Config_EmailAccounts FOREIGN KEY (EncryptEmailIDNum)
        REFERENCES Syrotor_Config_EmailAccounts (EmailIDNum) ON UPDATE NO ACTION ON DELETE NO ACTION
)
GO

CREATE TABLE Syrotor_ProGrp_Item_Parameter (
    ItemIDNum int NOT NULL,
    ParameterName varchar(150) NULL,
    DescreteValue varchar(500) NULL,
    RangeStart varchar(500) NULL,
    RangeEnd varchar(500) NULL,
    RangeStartType int NULL,
    RangeEndType int NULL,
    VariStartType varchar(20) NULL,
    VariStartAmount smallint NULL,
    VariEndType varchar(20) NULL,
    VariEndAmount smallint NULL,
    Apply int NULL,
    CONSTRAINT FK_Syrotor_ProGrp_Paramters_To_Syrotor_ProGrp_Item FOREIGN KEY (ItemIDNum)
        REFERENCES Syrotor_ProGrp_Item (ItemIDNum) ON UPDATE NO ACTION ON DELETE CASCADE
)
GO

CREATE TABLE Syrotor_ProGrp_Item_Export (
    ExportIDNum int NOT NULL,
    ItemIDNum int NOT NULL,
    AttachmentType tinyint NULL,
    [FileName] varchar(300) NULL,
    UseConstantColumnWidth tinyint NULL,
    ColumnBasedOn int NULL,
    SectionNum smallint NULL,
    ConstantColumnWidth smallint NULL,
    HeaderFooter tinyint NULL,
    PageBreak bit NULL,
    ConvertDates bit NULL,
    ShowGridLines bit NULL,
    TabularFormting bit NULL,
    ExportObjectFormating bit NULL,
    ExportImages bit NULL,
    UseWorksheetFunctions bit NULL,
    MaintainRelativeObjectPosition bit NULL,
    MaintainColumnAlignment bit NULL,
    ExportPageHeaderAndPageFooter bit NULL,
    SimplifyPageHeaders bit NULL,
    ShowGroupOutlines bit NULL,
    Delimiter smallint NULL,
    Separator smallint NULL,
    ExportMode smallint NULL,
    GroupSectionsOption tinyint NULL,
    ReportSectionsOption tinyint NULL,
    ExcelSheetName varchar(50) NULL,
    SecPDFMasterType tinyint NULL,
    SecPDFMasterPassword varchar(100) NULL,
    SecPDFPreSendMaster tinyint NULL,
    SecPDFUserType tinyint NULL,
    SecPDFUserPassword varchar(100) NULL,
    SecPDFPreSendUser tinyint NULL,
    SecPDFAllowPrint tinyint NULL,
    SecPDFAllowModify tinyint NULL,
    SecPDFAllowFill tinyint NULL,
    SecPDFTo varchar(150) NULL,
    SecPDFCC varchar(150) NULL,
    SecPDFBcc varchar(150) NULL,
    SecPDFSubject varchar(150) NULL,
    SecPDFBody varchar(1500) NULL,
    SecPDFEmailIDNum int NULL,
    CONSTRAINT PK_Syrotor_ProGrp_Item_Export PRIMARY KEY CLUSTERED (ExportIDNum),
    CONSTRAINT FK_Syrotor_ProGrp_Item_Export_To_Syrotor_ProGrp_Item FOREIGN KEY (ItemIDNum)
        REFERENCES Syrotor_ProGrp_Item (ItemIDNum) ON UPDATE NO ACTION ON DELETE CASCADE,
    CONSTRAINT Syrotor_ProGrp_Item_Export_To_Syrotor_Config_EmailAccounts FOREIGN KEY (SecPDFEmailIDNum)
        REFERENCES Syrotor_Config_EmailAccounts (EmailIDNum) ON UPDATE NO ACTION ON DELETE NO ACTION
)
GO

-- The one configuration row: version 6, patch level 4, every ID counter at 0 (the first number
-- handed out is 1; temporary report numbers count down from -1).
INSERT INTO Syrotor_Config (DBVersion, PatchLevel, DefaultEmailAccount, EmailOnError, SystemLogLevel,
    NextTempRptIDNum, NextRptIDNum, NextProGrpIDNum, NextJobIDNum, NextSchedIDNum, NextItemIDNum,
    NextExportIDNum, HeartBeat)
VALUES (6, 4, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
GO
