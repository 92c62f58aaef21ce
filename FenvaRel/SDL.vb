''' <summary>
''' Declares no methods: it groups the enumerations and structures that carry the program's
''' settings, licence state, process groups with their jobs, items and exports, schedules, report
''' parameters, and mail and FTP accounts. The structures are linked by Short IDNum fields, for
''' example JobDetail.ProGrpIDNum, ItemDetail.JobIDNum and ExportObject.ItemIdNum. Several share
''' nested types: ProcessGroup, JobDetail and ItemDetail each embed an ErrorMode, and Report and
''' ParameterObject hold arrays of other structures. Because these are value types, assigning one
''' copies its fields, but array fields are copied as references, so both copies then share one
''' array.
''' </summary>
Public Class SDL

    ''' <summary>
    ''' Numbering starts at 1, so a SoftwareState2.Level that was never assigned holds 0, which
    ''' matches no named member.
    ''' </summary>
    Public Enum SoftwareLevels
        Basic = 1
        Advanced = 2
        Enterprise = 3
        ViewerOnly = 4
        FreeWare = 5
    End Enum

    ''' <summary>
    ''' Slave and Engine are declared last but fill the gaps, so the numeric order is HadError -1,
    ''' NotFound 0, CreatedNew 1, Locked 2, Slave 3, Client 4, Master 5, Service 6, Engine 7,
    ''' MasterClient 8, Viewer 9. An unassigned ClientLevel is NotFound.
    ''' </summary>
    Public Enum ClientLevels
        HadError = -1
        NotFound = 0
        CreatedNew = 1
        Locked = 2
        Client = 4
        Master = 5
        Service = 6
        MasterClient = 8
        Viewer = 9

        ''' <summary>
        ''' These two values, 3 and 7, sit between their numeric neighbours, so any ordering or
        ''' range test on ClientLevels places them there, not at the end.
        ''' </summary>
        Slave = 3
        Engine = 7
    End Enum

    ''' <summary>
    ''' The start-up outcomes that the program compares with ClientLevel. The first three are the
    ''' ClientLevels values StartClient leaves; the others lie outside every ClientLevels value.
    ''' </summary>
    Public Enum ClientStatus
        NotRegistered = ClientLevels.NotFound
        NewClient = ClientLevels.CreatedNew
        IDLocked = ClientLevels.Locked
        ''' <summary>
        ''' Locked exists in both enums with different numbers: ClientLevels.Locked is 2 and equals
        ''' IDLocked here, while this Locked is 20 and never equals any ClientLevels value.
        ''' </summary>
        Locked = 20
        AdminPromoted = 21
        Connected = 22
        SuspectedCorruption = 23
        SuspectedNetworkLatency = 24
        SwitchClientAdminToRemote = 25
        SwitchClientRemoteToAdmin = 26
        SystemMaster = 27
    End Enum

    ''' <summary>
    ''' Used as SoftwareSettings2.ServerStartUpMode; Normal is 0, so settings that never set it read
    ''' as Normal.
    ''' </summary>
    Public Enum ServiceStart
        Normal = 0
        Reschedule = 1
        RunReschedule = 2
    End Enum

    ''' <summary>
    ''' Values rise from Low 0 to OMG 3; an unassigned DebugLevel is Low.
    ''' </summary>
    Public Enum SystemLogLevel
        Low = 0
        Medium = 1
        High = 2
        OMG = 3
    End Enum

    ''' <summary>
    ''' String fields stay Nothing until assigned. TimeFrom defaults to TimeAs.Database (0), and
    ''' QueueDepth and ServerHangTime are Short, limited to -32768 through 32767.
    ''' </summary>
    Public Structure SoftwareSettings2
        Dim ShowWelcome As Boolean
        Dim DBServerName As String
        Dim DBName As String
        Dim DBUserId As String
        Dim DBPassword As String
        Dim LocalCypherKey As String
        Dim ArchiveLocation As String
        Dim TimeFrom As TimeAs
        Dim QueueDepth As Short
        Dim ServerStartUpMode As ServiceStart
        Dim ServerHangTime As Short
        Dim DebugLevel As SystemLogLevel
        Dim GlobalCypherKey As String
        Dim SplashScreenAddress As String
    End Structure

    ''' <summary>
    ''' Most optional features follow one pattern of an enabled flag, a trial date and a Short trial
    ''' counter; the service feature has only a date and a counter. Unset Date fields hold the
    ''' default 1/1/0001.
    ''' </summary>
    Public Structure SoftwareState2
        Dim Authorized As Boolean
        Dim Level As SoftwareLevels
        Dim TrialDate As Date
        Dim HasServiceTrialDate As Date
        Dim HasServiceTrialCounter As Short
        Dim HasMassEnabled As Boolean
        Dim HasMassTrialDate As Date
        Dim HasMassTrialCounter As Short
        Dim HasBulkEnabled As Boolean
        Dim HasBulkTrialDate As Date
        Dim HasBulkTrialCounter As Short
        Dim HasEncryptionEnabled As Boolean
        Dim HasEncryptionTrialDate As Date
        Dim HasEncryptionTrialCounter As Short
        Dim HasViewerOnlyMode As Boolean
        Dim HasViewerTrialDate As Date
        Dim HasViewerTrialCounter As Short
        Dim ClientMode As Boolean
        Dim ClientIDNum As Short
        ''' <summary>
        ''' Defaults to ClientLevels.NotFound (0) until assigned.
        ''' </summary>
        Dim ClientLevel As ClientLevels
        Dim ResteredComputerName As String
        Dim InstallationCode As String
        Dim LastAuthCode As String
        ''' <summary>
        ''' The installed counts and the allowed limits below are separate Short fields; nothing in
        ''' the structure ties one to the other.
        ''' </summary>
        Dim NumberOfClientsInstalled As Short
        Dim NumberOfSlavesInstalled As Short
        Dim NumberOfViewersInstalled As Short
        Dim AllowedClients As Short
        Dim AllowedServiceSlaves As Short
        Dim AllowedVeiwers As Short
        Dim DataChunks1 As String
        Dim DataChunks2 As String
        Dim Datachunks3 As String
        Dim CurrentDateFormat As String
        Dim CustomerName As String
        Dim SerialNumber As String
        Dim MaintenanceDate As DateTime
        Dim EmailTag As String
    End Structure

    ''' <summary>
    ''' Wraps a single printer name in a structure of its own.
    ''' </summary>
    Public Structure ServicePrinters
        Dim PrinterName As String
    End Structure

    ''' <summary>
    ''' Alternate is 0, so an unassigned JobDetail.JobType reads as Alternate.
    ''' </summary>
    Public Enum JobType
        Alternate = 0
        Normal = 1
        Bulk = 2
        Mass = 3
        Rip = 4
    End Enum

    Public Enum ExportType
        Printer = 0
        Email = 1
        File = 2
        FileEmail = 3
        FTP = 4
        FTPEmail = 5
        EmbeddedEmail = 6
    End Enum

    ''' <summary>
    ''' No explicit values, so members number by position: PDF 0, CSV 1, TXT 2, XLS 3, DOXLS 4, DOC
    ''' 5, HTML4 6, HTML3 7, RPT 8, SPDF 9. Inserting or reordering a member renumbers every member
    ''' after it.
    ''' </summary>
    Public Enum AttachType
        PDF
        CSV
        TXT
        XLS
        DOXLS
        DOC
        HTML4
        HTML3
        RPT
        SPDF
    End Enum

    ''' <summary>
    ''' Numbered apart from AttachType: HTML32 is 0 and HTML40 is 1, whereas AttachType.HTML3 is 7
    ''' and HTML4 is 6, so the two enums cannot be cast into each other.
    ''' </summary>
    Public Enum HtmlType
        HTML32 = 0
        HTML40 = 1
    End Enum

    ''' <summary>
    ''' Normal is 0, so a ProcessGroup.Status that was never assigned reads as Normal.
    ''' </summary>
    Public Enum GroupStatus
        Normal = 0
        InQueue = 1
        Processing = 2
        HadError = 3
        Paused = 4
        Failed = 5
        Hold = 6
    End Enum
    ''' <summary>
    ''' RunNow and TempRecord are Short rather than Boolean. The timing and run counters are
    ''' Integer.
    ''' </summary>
    Public Structure ProcessGroup
        Dim IDNum As Short
        Dim Status As GroupStatus
        Dim Name As String
        Dim Description As String
        Dim UserIDNum As Short
        Dim TempRecord As Short
        Dim RunNow As Short
        Dim NextRunDate As Date
        Dim Priority As Short
        Dim ErrorMode As ErrorMode
        Dim ErrorCount As Short
        Dim LastProcessTime As Integer
        Dim TotalProcessTime As Integer
        Dim TotalRuns As Integer
    End Structure

    ''' <summary>
    ''' ScheduleType and ScheduleFreq both start at 1, so an unassigned SchedType or Frequency is 0
    ''' and matches no member.
    ''' </summary>
    Public Enum ScheduleType
        Once = 1
        Recurring = 2
    End Enum
    Public Enum ScheduleFreq
        Daily = 1
        Weekly = 2
        Monthly = 3
    End Enum
    Public Enum ScheduleDailyOccurs
        OnceADay = 0
        Muliple = 1
    End Enum
    Public Enum DailyEveryUnit
        Hours = 0
        Minutes = 1
    End Enum
    Public Enum ScheduleDurationEnding
        Noend = 0
        EndAt = 1
    End Enum
    Public Enum ScheduleMonthOccurs
        OnADay = 0
        CalcDay = 1
    End Enum
    ''' <summary>
    ''' Numbering is zero-based, so First is 0 and Fourth is 3, one below the ordinal; Last is 4.
    ''' </summary>
    Public Enum ScheduleMonthUnit
        First = 0
        Second = 1
        Third = 2
        Fourth = 3
        Last = 4
    End Enum
    ''' <summary>
    ''' Sunday 0 through Saturday 6 line up with System.DayOfWeek, so casting a DayOfWeek gives the
    ''' matching member. Weekday 7, Weekend 8 and Day 9 have no DayOfWeek counterpart.
    ''' </summary>
    Public Enum ScheduleMonthSelected
        Sunday = 0
        Monday = 1
        Tuesday = 2
        Wednesday = 3
        Thursday = 4
        Friday = 5
        Saturday = 6
        Weekday = 7
        Weekend = 8
        Day = 9
    End Enum

    ''' <summary>
    ''' Fields are grouped by prefix: Day, Weekly and Monthly match the ScheduleFreq members, and
    ''' Daily and Dur match the daily-occurrence and duration options. Enabled is Short.
    ''' DailyOnceAt, DailyStarting, DailyEnding and WeeklyDays are strings, not Date values.
    ''' </summary>
    Public Structure Schedule
        Dim IDNum As Short
        Dim ProGrpIDNum As Short
        Dim Name As String
        Dim NextRunDate As Date
        Dim LastRunDate As Date
        Dim Enabled As Short
        Dim SchedType As ScheduleType
        Dim Frequency As ScheduleFreq
        Dim OnceDateTime As DateTime

        Dim DayRecursEvery As Short
        Dim WeeklyRecursEvery As Short
        Dim WeeklyDays As String
        Dim MonthlyOccursOption As ScheduleMonthOccurs
        Dim MonthlyDay As Short
        Dim MonthlyEvery As Short
        Dim MonthlyUnit As ScheduleMonthUnit
        Dim MonthlySelected As ScheduleMonthSelected
        Dim DailyFreqOption As ScheduleDailyOccurs
        Dim DailyOnceAt As String
        Dim DailyEveryInc As Short
        Dim DailyEveryUnit As DailyEveryUnit
        Dim DailyStarting As String
        Dim DailyEnding As String
        Dim DurStartDate As Date
        Dim DurEndingOption As ScheduleDurationEnding
        Dim DurEnding As Date
    End Structure

    ''' <summary>
    ''' Pairs a next run date with a text describing the schedule.
    ''' </summary>
    Public Structure ScheduleInfo
        Dim NextRunDate As Date
        Dim ScheduleText As String
    End Structure

    ''' <summary>
    ''' Normal is listed second but is 0, so an unassigned Apply reads as Normal, not Before.
    ''' </summary>
    Public Enum ParmApply
        Before = 1
        Normal = 0
        After = 2
    End Enum

    ''' <summary>
    ''' ImportDisabled is 0 and is the default for ItemDetail.ImportType.
    ''' </summary>
    Public Enum ParmImportType
        ImportDisabled = 0
        ImportDynamic = 1
        ImportStatic = 2
    End Enum

    ''' <summary>
    ''' Carries the same seven encryption fields as JobDetail plus its own ErrorMode, so an item
    ''' stores encryption and error handling independently of its job.
    ''' </summary>
    Public Structure ItemDetail
        Dim IDNum As Short
        Dim JobIDNum As Short
        Dim RptIDNum As Short
        Dim Name As String
        Dim Description As String
        Dim LastProcessTime As Integer
        Dim TotalProcessTime As Integer
        Dim TotalRuns As Integer
        Dim NoRecordsExport As Short

        Dim ImportType As ParmImportType
        Dim ImportDSNName As String
        Dim ImportUserName As String
        Dim ImportPassword As String
        Dim ImportTable As String
        Dim ImportField As String
        Dim ImportFilterField As String
        Dim ImportFilterCondition As String
        Dim ImportFilter As String

        Dim Encrypt As EncryptAttachments
        Dim PasswordType As PasswordType
        Dim Password As String
        Dim AttachmentType As AttachmentType
        Dim EncryptionPause As Short
        Dim EncryptionPasswordLength As Short
        Dim EncryptionFileName As String

        Dim ErrorMode As ErrorMode
    End Structure

    ''' <summary>
    ''' Fields are grouped for each delivery route named in ExportType: printer, email, FTP, file
    ''' and encryption. Archive uses the same EnabledDisabled enum as elsewhere, written with its
    ''' class name.
    ''' </summary>
    Public Structure JobDetail
        Dim IDNum As Short
        Dim ProGrpIDNum As Short
        Dim JobType As JobType
        Dim Name As String
        Dim Description As String
        Dim LastProcessTime As Integer
        Dim TotalProcessTime As Integer
        Dim TotalRuns As Integer
        Dim ExportType As ExportType
        Dim AltAppLocation As String

        Dim PrinterName As String
        Dim PrinterDriver As String
        Dim PrinterPort As String
        Dim PrinterCopies As Short

        Dim EmailIDNum As Short
        Dim EmailAddress As String
        Dim EmailCC As String
        Dim EmailBCC As String
        Dim EmailSubject As String
        Dim EmailBody As String
        ''' <summary>
        ''' EmailHTMLBody is a Short, not a Boolean.
        ''' </summary>
        Dim EmailHTMLBody As Short

        Dim FTPIDNum As Short
        Dim FTPAddPath As String

        Dim FileLocation As String
        Dim Overwrite As Short
        Dim Encrypt As EncryptAttachments
        Dim PasswordType As PasswordType
        Dim Password As String
        Dim AttachmentType As AttachmentType
        Dim EncryptionPause As Short
        Dim EncryptionPasswordLength As Short
        Dim EncryptionFileName As String

        Dim ErrorMode As ErrorMode

        Dim HtmlType As HtmlType
        Dim AddHeader As Short
        Dim StripHtml As Short
        Dim AttachImages As Short

        Dim Archive As SDL.EnabledDisabled
    End Structure


    ''' <summary>
    ''' MassTotalRecords and MassCurrRecord are Short, so neither can exceed 32767.
    ''' </summary>
    Public Structure ProcessInfo
        Dim ProGrpID As Short
        Dim ProGrpName As String
        Dim ProGrpDesc As String
        Dim JobID As Short
        Dim JobName As String
        Dim JobDesc As String
        Dim ItemID As Short
        Dim ItemName As String
        Dim ItemDesc As String
        Dim ExportID As Short
        Dim Archive As Boolean
        Dim CurrentRPTName As String
        Dim CurrentRptIdNum As Short
        Dim Reports As String
        Dim ExportsLoc As String
        Dim FileNames As String
        Dim MassTotalRecords As Short
        Dim MassCurrRecord As Short
    End Structure

    ''' <summary>
    ''' ConnectionInfo and StoredConnInfo are Nothing until sized. Copying a Report shares both
    ''' arrays with the copy rather than duplicating them.
    ''' </summary>
    Public Structure Report
        Dim IDNum As Short
        Dim Path As String
        Dim Name As String
        Dim Description As String
        Dim RPTGrpIDNum As Short

        Dim PublicPath As String
        Dim ConnectionInfo() As CRConnectionInfo
        Dim StoredConnInfo() As CRConnectionInfo
    End Structure

    Public Structure RPTGroup
        Dim IDNum As Short
        Dim PublicGrp As Short
        Dim GrpName As String
        Dim Description As String
    End Structure

    ''' <summary>
    ''' DefaultValues and StoredValues are Nothing until sized. Apply defaults to ParmApply.Normal.
    ''' </summary>
    Public Structure ParameterObject
        Dim Name As String
        Dim Prompt As String
        Dim ParmType As ParmType
        Dim ParmKind As ParmKind
        Dim AllowMultiValues As Boolean
        Dim ReportName As String
        Dim DefaultValues() As String

        Dim StoredValues() As DBParameterObject
        Dim Apply As ParmApply
    End Structure

    Public Enum ErrorType
        Proceed = 0
        Fail = 1
        Pause = 2
        Reschedule = 3
    End Enum
    ''' <summary>
    ''' Embedded as a field also named ErrorMode in ProcessGroup, JobDetail and ItemDetail; by
    ''' default ErrorType is Proceed (0) and both Short counts are 0.
    ''' </summary>
    Public Structure ErrorMode
        Dim ErrorType As ErrorType
        Dim ErrorPause As Short
        Dim ErrorRetry As Short
    End Structure

    Public Enum AttachmentType
        AttachZip = 0
        AttachEXE = 1
    End Enum

    Public Enum EncryptAttachments
        Disabled = 0
        Enabled = 1
    End Enum

    Public Enum PasswordType
        SendRandam = 0
        SendPassword = 1
        UsePassword = 2
    End Enum

    Public Enum TimeAs
        Database = 0
        Local = 1
    End Enum

    ''' <summary>
    ''' The stored number is not the digit count: Two is 1 and Four is 2, so casting gives 1 or 2,
    ''' not 2 or 4.
    ''' </summary>
    Public Enum AddDigits
        None = 0
        Two = 1
        Four = 2
    End Enum
    Public Enum ChangeDigit
        None = 0
        Subtract = 1
        Add = 2
    End Enum
    ''' <summary>
    ''' Pre and Post each combine an AddDigits and a ChangeDigit. The month and day fields are plain
    ''' Integers with no range check in the structure.
    ''' </summary>
    Public Structure CustomPeriod
        Dim SeqNum As Integer
        Dim PreAddDigit As AddDigits
        Dim PreChangeDigit As ChangeDigit
        Dim StartMonth As Integer
        Dim StartDay As Integer
        Dim EndMonth As Integer
        Dim EndDay As Integer
        Dim TheValue As String
        Dim PostAddDigit As AddDigits
        Dim PostChangeDigit As ChangeDigit
        Dim PeriodStart As Integer
    End Structure

    ''' <summary>
    ''' NoBound is 0, so both range types in DBParameterObject default to unbounded.
    ''' </summary>
    Public Enum RangeType
        NoBound = 0
        BoundExclusive = 1
        BoundInclusive = 2
    End Enum

    Public Enum ParmKind
        Discrete = 0
        Range = 1
    End Enum

    ''' <summary>
    ''' Numbered from CRNumber 0 to CRTime 6, so an unassigned ParmType is CRNumber.
    ''' </summary>
    Public Enum ParmType
        CRNumber = 0
        CRCurrency = 1
        CRBoolean = 2
        CRDate = 3
        CRString = 4
        CRDateTime = 5
        CRTime = 6
    End Enum

    ''' <summary>
    ''' Discrete and range values are held as strings whatever the parameter's ParmType. The Vari
    ''' fields pair a string type with a Short amount for each end of the range.
    ''' </summary>
    Public Structure DBParameterObject
        Dim ItemIDNum As Short
        Dim ParameterName As String
        Dim DiscreteValue As String
        Dim RangeStart As String
        Dim RangeEnd As String
        Dim RangeStartType As RangeType
        Dim RangeEndType As RangeType

        Dim VariStartType As String
        Dim VariStartAmount As Short
        Dim VariEndType As String
        Dim VariEndAmount As Short
        Dim Apply As ParmApply
    End Structure

    Public Structure CurrentActivity
        Dim FoundProGrp As Boolean
        Dim NextProGrp As Short
        Dim ProGrpDescription As String
        Dim NextRun As Date
        Dim NextScheduleID As Short
        Dim TextData As String
    End Structure

    ''' <summary>
    ''' PortNum is a String, and AnonymousLogin and UseSSLTSL are Short, unlike FTPServer, which
    ''' uses enums for login and security.
    ''' </summary>
    Public Structure EmailAccount
        Dim IDNum As Short
        Dim Description As String
        Dim ServerName As String
        Dim PortNum As String
        Dim Reply As String
        Dim AnonymousLogin As Short
        Dim UserName As String
        Dim Password As String
        Dim UseSSLTSL As Short
    End Structure

    Public Structure DBConfig
        Dim DBVersion As Short
        Dim PatchLevel As Short
        Dim DefaultEmailAccount As Short
        Dim EmailOnError As Short
    End Structure

    ''' <summary>
    ''' AllFiles is a Short, not a Boolean.
    ''' </summary>
    Public Structure AdditionalFiles
        Dim IDNum As Short
        Dim JobIDNum As Short
        Dim Path As String
        Dim AllFiles As Short
    End Structure

    Public Enum TransferType
        Active = 0
        Passive = 1
    End Enum

    Public Enum LoginType
        User = 0
        Anonymous = 1
    End Enum

    Public Enum ServerSecurity
        None = 0
        AuthSSLTSL = 1
        ImplicitSSL = 2
        SFTP = 3
    End Enum

    ''' <summary>
    ''' AnonymousLogin is typed LoginType, where User is 0, so an unassigned value means user login
    ''' despite the field name.
    ''' </summary>
    Public Structure FTPServer
        Dim IDNum As Short
        Dim Description As String
        Dim DefaultPath As String
        Dim ServerName As String
        Dim PortNum As String
        Dim AnonymousLogin As LoginType
        Dim UserName As String
        Dim Password As String
        Dim TransferMode As TransferType
        Dim SecurityMode As ServerSecurity
    End Structure

    ''' <summary>
    ''' Disabled is 0, so an unassigned EnabledDisabled field reads as Disabled.
    ''' </summary>
    Public Enum EnabledDisabled
        Disabled = 0
        Enabled = 1
    End Enum

    Public Enum SecurePDFPassType
        Auto = 0
        User = 1
    End Enum

    Public Enum PageHeaderFooter
        none = 0
        Once = 1
        EachPage = 2
    End Enum

    ''' <summary>
    ''' Declared out of numeric order: Export 0, ExportIsolated 1, DoNotExport 2.
    ''' </summary>
    Public Enum ExportSections
        Export = 0
        DoNotExport = 2
        ExportIsolated = 1
    End Enum

    ''' <summary>
    ''' Legacy is -1 and Standard is 0, so an unassigned ExportMode reads as Standard.
    ''' </summary>
    Public Enum CsvExportMode
        Legacy = -1
        Standard = 0
    End Enum

    ''' <summary>
    ''' Delimiter and Separator are Short numbers, not characters. ColumnBasedOn defaults to 0,
    ''' which matches no CRSections member, and HeaderFooter defaults to none.
    ''' </summary>
    Public Structure ExportObject
        Dim IDNum As Short
        Dim ItemIdNum As Short
        Dim AttachmentType As AttachType
        Dim FileName As String
        Dim UseConstantWidth As Boolean
        Dim ColumnBasedOn As CRSections
        Dim SectionNumber As Short
        Dim ConstantColumnWidth As Short
        Dim HeaderFooter As PageHeaderFooter
        Dim PageBreak As Boolean
        Dim ConvertDates As Boolean
        Dim ShowGridLines As Boolean
        Dim TabularFormating As Boolean
        Dim ExportObjectFormatting As Boolean
        Dim ExportImages As Boolean
        Dim UseWorksheetFunctions As Boolean
        Dim MaintainRelativeObjectPosition As Boolean
        Dim MaintainColumnAlignment As Boolean
        Dim ExportPageHeaderAndPageFooter As Boolean
        Dim SimplifyPageHeaders As Boolean
        Dim ShowGroupOutlines As Boolean
        Dim Delimiter As Short
        Dim Separator As Short
        Dim ExportMode As CsvExportMode
        Dim GroupSectionsOption As ExportSections
        Dim ReportSectionsOption As ExportSections

        ''' <summary>
        ''' Master and user passwords each have a type, a value and a pre-send flag. Auto is 0, so
        ''' both types default to Auto.
        ''' </summary>
        Dim MasterPasswordType As SecurePDFPassType
        Dim MasterPassword As String
        Dim MasterPasswordPreSend As Boolean
        Dim UserPasswordType As SecurePDFPassType
        Dim UserPassword As String
        Dim UserPasswordPreSend As Boolean
        Dim AllowPrint As Boolean
        Dim AllowModify As Boolean
        Dim AllowFill As Boolean

        ''' <summary>
        ''' PreSendEmailIDNum is an Integer, while the other ID fields in these structures are
        ''' Short.
        ''' </summary>
        Dim PreSendTO As String
        Dim PreSendCC As String
        Dim PreSendBCC As String
        Dim PreSendSubject As String
        Dim PreSendBody As String
        Dim PreSendEmailIDNum As Integer
    End Structure

    Public Structure CRConnectionInfo
        Dim Source As String
        Dim ConnectionName As String
        Dim ConnectionNum As Short
        Dim ServerName As String
        Dim DatabaseName As String
        ''' <summary>
        ''' IntegradedSecurity is a Short flag, not a Boolean.
        ''' </summary>
        Dim IntegradedSecurity As Short
        Dim UserName As String
        Dim Password As String
    End Structure

    ''' <summary>
    ''' Declared out of order; the numbers are ReportHeader 1, PageHeader 2, GroupHeader 3, Detail
    ''' 4, GroupFooter 5, PageFooter 7, ReportFooter 8 and WholeReport 255. No member is 0 or 6.
    ''' </summary>
    Public Enum CRSections
        Detail = 4
        GroupHeader = 3
        GroupFooter = 5
        PageHeader = 2
        PageFooter = 7
        ReportHeader = 1
        ReportFooter = 8
        WholeReport = 255
    End Enum

    ''' <summary>
    ''' Up to four record-selection conditions, each a field, an operator and a value, are joined by
    ''' three Link fields, one between each consecutive pair. Variable1 to Variable10 pair with
    ''' CurrVariable1 to CurrVariable10. One completion field carries three completion values.
    ''' </summary>
    Public Structure MassDistributionOptions
        Dim IDNum As Short
        Dim SQLmode As SQLMode
        Dim DSNName As String
        Dim UserID As String
        Dim Password As String
        Dim SelectedTable As String
        Dim SQLText As String
        Dim RecordSelect1 As String
        Dim Oper1 As String
        Dim RecordValue1 As String
        Dim Link1 As String
        Dim RecordSelect2 As String
        Dim Oper2 As String
        Dim RecordValue2 As String
        Dim Link2 As String
        Dim RecordSelect3 As String
        Dim Oper3 As String
        Dim RecordValue3 As String
        Dim Link3 As String
        Dim RecordSelect4 As String
        Dim Oper4 As String
        Dim RecordValue4 As String
        Dim Variable1 As String
        Dim Variable2 As String
        Dim Variable3 As String
        Dim Variable4 As String
        Dim Variable5 As String
        Dim Variable6 As String
        Dim Variable7 As String
        Dim Variable8 As String
        Dim Variable9 As String
        Dim Variable10 As String
        Dim EnableMassLogging As EnabledDisabled
        Dim CompletionField1 As String
        Dim CompletionValue1 As String
        Dim CompletionValue2 As String
        Dim CompletionValue3 As String
        Dim CurrVariable1 As String
        Dim CurrVariable2 As String
        Dim CurrVariable3 As String
        Dim CurrVariable4 As String
        Dim CurrVariable5 As String
        Dim CurrVariable6 As String
        Dim CurrVariable7 As String
        Dim CurrVariable8 As String
        Dim CurrVariable9 As String
        Dim CurrVariable10 As String
    End Structure

    ''' <summary>
    ''' AutoSQL is 0, so an unassigned SQLmode reads as AutoSQL.
    ''' </summary>
    Public Enum SQLMode
        AutoSQL = 0
        ManualSQL = 1
    End Enum
End Class
