' The engine's ODBC jobs through its public calls: mass distribution (one export and one e-mail per record that the
' job's query finds) and report parameters imported from a data source. The data source is the DSN that
' stubs/odbc/setup.sh writes (ReportData: FreeTDS to the SQL Server stand-in that TestDatabase starts, database
' OdbcData); mail goes to the SMTP sink of stubs/servers (127.0.0.1:2525), which keeps each message in $SERVERS_DIR/mail.
Imports System.Data.SqlClient
Imports System.IO
Imports RaldeRo

''' <summary>
''' The xUnit collection "Database" keeps these tests from running in parallel with other tests in
''' that collection, which share one TestDatabase, so only one of them at a time writes the shared
''' Data and the OdbcData database.
''' </summary>
<Collection("Database")>
Public Class OdbcTests

    ''' <summary>
    ''' Holds everything MakeData sets up, so the helpers and tests read job ids, paths and the mail
    ''' token from one place.
    ''' </summary>
    Private Class OdbcData
        Public Dal As DAL
        Public Folder, Output As String
        Public Token As String
        Public StatementRpt As Short
        Public MailAccount As Short
    End Class

    ''' <summary>
    ''' Shared, so the static helpers below can reach it; each constructor call sets it again from
    ''' whatever Db.Once returns for MakeData.
    ''' </summary>
    Private Shared Data As OdbcData
    Private ReadOnly Db As TestDatabase

    Public Sub New(ByVal Db As TestDatabase)
        Me.Db = Db
        ' MakeData is handed over as a delegate rather than called directly, so Db.Once decides
        ' when it runs.
        Data = Db.Once(Of OdbcData)(AddressOf MakeData)
    End Sub

    Private Shared Function MakeData(ByVal Db As TestDatabase) As OdbcData
        Dim D As New OdbcData
        D.Folder = Path.Combine(Db.Folder, "odbc")
        D.Output = Path.Combine(D.Folder, "out")
        Directory.CreateDirectory(Path.Combine(D.Folder, "reports"))
        ' The mail sink is shared by every run on this machine: this run's addresses carry a token of their own.
        D.Token = Date.Now.ToString("HHmmssfff")
        ' The database name here is the one test MassJobIsRefusedPastItsTrialDate opens directly,
        ' and 31 is the value that test restores in its Finally block.
        D.Dal = Db.Create("OdbcTests", 31)
        Assert.True(D.Dal.AddNewRegistration(SDL.ClientLevels.Master))
        Assert.True(D.Dal.AddUpdateRPTGroup(New SDL.RPTGroup With {.GrpName = "Tests", .Description = "test reports"}))

        ' The customer data the DSN reads: three recipients, two of them in the North. Pooled connections
        ' of other tests to an earlier OdbcData are closed first, so that none writes to the dropped one.
        SqlConnection.ClearAllPools()
        ' On a first run OdbcData does not exist yet, so the drop raises SqlException, which is
        ' swallowed so the create below still runs.
        Try
            TestDatabase.Scalar("master", "drop database [OdbcData]")
        Catch ex As SqlException
        End Try
        TestDatabase.Scalar("master", "create database [OdbcData]")
        TestDatabase.Scalar("OdbcData", "create table Recipients (Id int identity(1,1) primary key, Name nvarchar(50), Email nvarchar(100), Region nvarchar(20))")
        ' Rows go in one at a time with an identity key, so a query with no ORDER BY normally
        ' returns them in this order, which the import test relies on.
        For Each Row As String() In {({"Ann", "North"}), ({"Bob", "South"}), ({"Cid", "North"})}
            TestDatabase.Scalar("OdbcData", "insert into Recipients (Name, Email, Region) values (@Name, @Email, @Region)",
                                "@Name", Row(0), "@Email", Row(0).ToLower & "." & D.Token & "@example.test", "@Region", Row(1))
        Next

        ' The report declares a String parameter Customer with a default; the jobs and the import
        ' item below set its value, replacing that default.
        D.StatementRpt = TestDatabase.NewReport(D.Dal, Path.Combine(D.Folder, "reports", "Statement.rpt"), {
            "[report]", "name = Statement", "records = 1",
            "[parameter]", "name = Customer", "prompt = Which customer?", "type = String", "default = Nobody"})
        Assert.True(D.Dal.AddUpdateEmailAccount(New SDL.EmailAccount With {.Description = "sink", .ServerName = "127.0.0.1", .PortNum = "2525",
                                                                           .Reply = "reports@example.test", .AnonymousLogin = 0,
                                                                           .UserName = "rmtest", .Password = "rmtest-pass", .UseSSLTSL = 0}))
        ' This id becomes every job's EmailIDNum in NewJob, so all mail goes through the account
        ' just added.
        D.MailAccount = D.Dal.FindLastEmailAdded()
        Return D
    End Function

    ''' <summary>A group of one job: files to out\Name, mail to the record's address (%md2%) through the sink.</summary>
    Private Shared Function NewJob(ByVal Name As String, ByVal Type As SDL.JobType, ByVal Destination As SDL.ExportType) As SDL.JobDetail
        Dim Grp As New SDL.ProcessGroup With {.IDNum = Data.Dal.GetNextProcessGroupNumber(), .Name = Name, .Description = Name, .UserIDNum = 1}
        ' With Fail set on the group, the job and the item, a failure stops the run, so the tests
        ' can assert on the engine's False return.
        Grp.ErrorMode.ErrorType = SDL.ErrorType.Fail
        Assert.True(Data.Dal.PutProcessGrpMain(Grp))
        Assert.True(Data.Dal.PutProcessGrpMain(Grp))
        ' The %md1% and %md2% tokens expand to the mass job's Variable1 and Variable2, which
        ' NewMassJob sets to the Name and Email columns; plain jobs carry the mail settings too
        ' but never expand them.
        Dim Job As New SDL.JobDetail With {.IDNum = Data.Dal.GetNextJobNumber(), .ProGrpIDNum = Grp.IDNum, .JobType = Type,
                                           .Name = Name, .Description = "test job", .ExportType = Destination,
                                           .FileLocation = Path.Combine(Data.Output, Name), .Overwrite = 1,
                                           .EmailIDNum = Data.MailAccount, .EmailAddress = "%md2%", .EmailSubject = "Statement for %md1%",
                                           .EmailBody = "Dear %md1%, your statement is ready."}
        Job.ErrorMode.ErrorType = SDL.ErrorType.Fail
        Assert.True(Data.Dal.PutJobObject(Job))
        Return Job
    End Function

    ''' <summary>A mass job of one item: parameter Customer is the record's first variable (Name), a text export named by it.</summary>
    Private Shared Function NewMassJob(ByVal Name As String, ByVal Mass As SDL.MassDistributionOptions, Optional ByVal Destination As SDL.ExportType = SDL.ExportType.FileEmail) As SDL.JobDetail
        Dim Job As SDL.JobDetail = NewJob(Name, SDL.JobType.Mass, Destination)
        Dim Item As New SDL.ItemDetail With {.IDNum = Data.Dal.GetNextJobItemNumber(), .JobIDNum = Job.IDNum, .RptIDNum = Data.StatementRpt,
                                             .Name = "Statement", .Description = "statement", .NoRecordsExport = 1}
        Item.ErrorMode.ErrorType = SDL.ErrorType.Fail
        Assert.True(Data.Dal.PutItemobject(Item))
        ' VariStartType binds Customer to the first mass variable; the string is matched as
        ' written, spelling included.
        Assert.True(Data.Dal.PutDBParameterData(New SDL.DBParameterObject With {.ItemIDNum = Item.IDNum, .ParameterName = "Customer",
                                                                                 .VariStartType = "mass distrubution 1"}))
        ' The %md1% in the file name gives one file per record, named after the recipient, which
        ' is what the tests compare with FilesIn.
        Assert.True(Data.Dal.PutExportObject(New SDL.ExportObject With {.IDNum = Data.Dal.GetNextExportNumber(), .ItemIdNum = Item.IDNum,
                                                                         .AttachmentType = SDL.AttachType.TXT, .FileName = "Statement-%md1%.txt"}))
        Mass.IDNum = Job.IDNum
        ' A DSN chosen by the caller is kept, as the offline test does; otherwise the job reads
        ' the working ReportData source.
        Mass.DSNName = If(Mass.DSNName, "ReportData")
        Mass.UserID = "sa"
        Mass.Password = TestDatabase.Password
        ' Variable1 and Variable2 name the query's columns that fill %md1% and %md2%, so each
        ' SQLText must return both Name and Email.
        Mass.Variable1 = "Name"
        Mass.Variable2 = "Email"
        Assert.True(Data.Dal.PutMassDistribution(Mass))
        Return Job
    End Function

    ''' <summary>An item whose Customer values are imported from DSN: the Name of each North recipient.</summary>
    Private Shared Function NewImportItem(ByVal DSN As String) As SDL.ItemDetail
        ' The item needs a job to belong to, so a throwaway normal job named import is made first;
        ' the filter selects rows where Region = North.
        Dim Item As New SDL.ItemDetail With {.IDNum = Data.Dal.GetNextJobItemNumber(), .JobIDNum = NewJob("import", SDL.JobType.Normal, SDL.ExportType.File).IDNum,
                                             .RptIDNum = Data.StatementRpt, .Name = "Imported", .Description = "imported parameter", .NoRecordsExport = 1,
                                             .ImportType = SDL.ParmImportType.ImportDynamic, .ImportDSNName = DSN, .ImportUserName = "sa", .ImportPassword = TestDatabase.Password,
                                             .ImportTable = "Recipients", .ImportField = "Name", .ImportFilterField = "Region", .ImportFilterCondition = "=", .ImportFilter = "North"}
        Item.ErrorMode.ErrorType = SDL.ErrorType.Fail
        Assert.True(Data.Dal.PutItemobject(Item))
        Assert.True(Data.Dal.PutDBParameterData(New SDL.DBParameterObject With {.ItemIDNum = Item.IDNum, .ParameterName = "Customer", .VariStartType = "ODBC Import"}))
        ' The item is read back through the DAL, so the test runs the stored record together with
        ' its parameter data, not the object built here.
        Return Data.Dal.GetItemObject(Item.IDNum)
    End Function

    ''' <summary>This run's messages in the mail sink, keyed by the recipient's name: the headers and the decoded body.</summary>
    Private Shared Function MailsTo(ByVal Names As String()) As Dictionary(Of String, String)
        Dim Folder As String = Path.Combine(If(Environment.GetEnvironmentVariable("SERVERS_DIR"), "/var/tmp/reportmanager-servers"), "mail")
        Dim Found As New Dictionary(Of String, String)
        Dim Waited As Integer = 0
        ' Polls every 200 ms: scans run at Waited 0, 200, … 5000 and once more at 5200, when the
        ' check passes and the possibly partial dictionary is returned, so the caller's count
        ' assertion reports missing mail.
        Do
            For Each Mail As String In If(Directory.Exists(Folder), Directory.GetFiles(Folder, "*.eml"), {})
                ' Headers, a blank line, then the body in base64 (System.Net.Mail's choice for this text).
                Dim Parts As String() = File.ReadAllText(Mail).Split({vbCrLf & vbCrLf}, 2, StringSplitOptions.None)
                For Each Name As String In Names
                    If Parts(0).Contains("X-Envelope-To: " & Name.ToLower & "." & Data.Token & "@example.test") Then
                        ' If more than one message goes to the same recipient, the last file
                        ' scanned wins.
                        Found(Name) = Parts(0) & vbCrLf & System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(Parts(1).Replace(vbCrLf, "")))
                    End If
                Next
            Next
            If Found.Count = Names.Length OrElse Waited > 5000 Then Return Found
            Threading.Thread.Sleep(200)
            Waited += 200
        Loop
    End Function

    Private Shared Function FilesIn(ByVal Folder As String) As String()
        If Not Directory.Exists(Folder) Then Return {}
        ' Ordinal sorting gives a fixed order for exact array comparisons, and a missing folder
        ' yields an empty array, so Assert.Empty holds when nothing was written.
        Return Directory.GetFiles(Folder).Select(Function(F) Path.GetFileName(F)).OrderBy(Function(F) F, StringComparer.Ordinal).ToArray()
    End Function

    <Fact>
    Public Sub MassDistributionSendsAnExportAndAnEmailPerRecord()
        ' AutoSQL with no filter finds all three recipients, so three exports and three messages
        ' are expected.
        Dim Job As SDL.JobDetail = NewMassJob("mass", New SDL.MassDistributionOptions With {.SQLmode = SDL.SQLMode.AutoSQL, .SelectedTable = "Recipients",
                                                                                           .SQLText = "SELECT [Name], [Email] FROM Recipients"})
        Dim Engine As New TallaBexClass(False, False)
        ' The group must be loaded before ProcessEntireGroup, which runs the group's only job.
        Assert.True(Engine.LoadGrpIDNum(Job.ProGrpIDNum, "GRP" & Job.ProGrpIDNum & "_test", False))
        Assert.True(Engine.ProcessEntireGroup())

        Assert.Equal({"Statement-Ann.txt", "Statement-Bob.txt", "Statement-Cid.txt"}, FilesIn(Job.FileLocation))
        ' Checks that the parameter value reached the export's content, not just its file name.
        Assert.Contains("Bob", File.ReadAllText(Path.Combine(Job.FileLocation, "Statement-Bob.txt")))
        Dim Mails As Dictionary(Of String, String) = MailsTo({"Ann", "Bob", "Cid"})
        Assert.Equal(3, Mails.Count)
        For Each Name As String In Mails.Keys
            Assert.Contains("Subject: Statement for " & Name, Mails(Name))
            Assert.Contains("Dear " & Name & ",", Mails(Name))
        Next
    End Sub

    <Fact>
    Public Sub ManualSqlModeRunsTheTypedQuery()
        ' The typed query matches only the South row, so exactly one file appears; File as the
        ' destination means no mail is sent.
        Dim Job As SDL.JobDetail = NewMassJob("manual", New SDL.MassDistributionOptions With {.SQLmode = SDL.SQLMode.ManualSQL,
                                                                                             .SQLText = "select Name, Email from Recipients where Region = 'South'"}, SDL.ExportType.File)
        Dim Engine As New TallaBexClass(False, False)
        Assert.True(Engine.LoadGrpIDNum(Job.ProGrpIDNum, "GRP" & Job.ProGrpIDNum & "_test", False))
        Assert.True(Engine.ProcessEntireGroup())
        Assert.Equal({"Statement-Bob.txt"}, FilesIn(Job.FileLocation))
    End Sub

    <Fact>
    Public Sub ParameterValuesAreImportedFromTheDataSource()
        Dim Engine As New TallaBexClass(False, True)
        Assert.True(Engine.ProcessReportID(NewImportItem("ReportData")))
        ' After ProcessReportID the engine still holds the loaded report, so the imported values
        ' can be read from its Customer parameter.
        Dim Values As CrystalDecisions.Shared.ParameterValues = Engine.CLS_CrystalReport.ParameterFields.Cast(Of CrystalDecisions.Shared.ParameterField).Single(Function(P) P.Name = "Customer").CurrentValues
        ' The two North rows come back in insertion order, replacing the report's default.
        Assert.Equal({"Ann", "Cid"}, Values.Cast(Of CrystalDecisions.Shared.ParameterDiscreteValue).Select(Function(V) CStr(V.Value)).ToArray())
    End Sub

    <Fact>
    Public Sub DataSourceThatCannotBeReachedFailsTheJob()
        ' ReportDataOffline is a DSN whose server does not answer (stubs/odbc/setup.sh, from the test command).
        Dim Errors As New List(Of String)
        Dim Engine As New TallaBexClass(False, True)
        ' The handler is added before both runs on the same engine, so it collects the error from
        ' the failed import and the one from the failed mass job.
        AddHandler Engine.ErrorHasHappened, Sub(Title, Message, Stack, Halt) Errors.Add(Message)
        Assert.False(Engine.ProcessReportID(NewImportItem("ReportDataOffline")))
        Dim Job As SDL.JobDetail = NewMassJob("offline", New SDL.MassDistributionOptions With {.DSNName = "ReportDataOffline", .SQLmode = SDL.SQLMode.ManualSQL,
                                                                                              .SQLText = "select Name, Email from Recipients"}, SDL.ExportType.File)
        ' DoJobNumber is called directly instead of through a loaded group, so the export path is
        ' set here first.
        Assert.True(Engine.SetMasterExportPath("RNJ" & Job.IDNum & "_test"))
        Assert.False(Engine.DoJobNumber(New SDL.ProcessGroup With {.IDNum = Job.ProGrpIDNum}, Job, False))
        Assert.Empty(FilesIn(Job.FileLocation))
        ' Two errors, one per failed run, and each message must come from the ODBC driver, which
        ' shows the failure was the unreachable source.
        Assert.Equal(2, Errors.Count)
        Assert.All(Errors, Sub(Message) Assert.Contains("FreeTDS", Message))
    End Sub

    <Fact>
    Public Sub MassJobIsRefusedPastItsTrialDate()
        Dim Job As SDL.JobDetail = NewMassJob("late", New SDL.MassDistributionOptions With {.SQLmode = SDL.SQLMode.ManualSQL,
                                                                                           .SQLText = "select Name, Email from Recipients"}, SDL.ExportType.File)
        Try
            ' The Finally block restores 31, the value MakeData used, so the other tests sharing
            ' this DAL are not left with -1.
            Db.Register(Data.Dal, -1)
            Dim Engine As New TallaBexClass(False, False)
            Assert.True(Engine.SetMasterExportPath("RNJ" & Job.IDNum & "_late"))
            Assert.False(Engine.DoJobNumber(New SDL.ProcessGroup With {.IDNum = Job.ProGrpIDNum}, Job, False))
            Assert.Empty(FilesIn(Job.FileLocation))
            ' The refusal must be logged exactly once under this job's id; job ids come fresh from
            ' GetNextJobNumber, so rows from earlier runs do not count.
            Using Command As New SqlCommand("select count(*) from Syrotor_Config_Events where IDNum = @Job and Description = 'Mass Distribution module has expired.'",
                                            New SqlConnection("server=" & TestDatabase.ServerName & ";database=OdbcTests;user=sa;password=" & TestDatabase.Password))
                Command.Parameters.AddWithValue("@Job", Job.IDNum)
                Command.Connection.Open()
                Assert.Equal(1, CInt(Command.ExecuteScalar()))
                Command.Connection.Close()
            End Using
        Finally
            Db.Register(Data.Dal, 31)
        End Try
    End Sub

End Class
