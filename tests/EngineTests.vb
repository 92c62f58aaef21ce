' The engine (006 RaldeRo.TallaBexClass) through its public calls, as the programs make them, against a database
' made by the script and filled through the DAL: reports are plain-text definitions read by the Crystal stand-in.
Imports System.IO
Imports RaldeRo

''' <summary>
''' The Database collection runs these tests one after another with the other classes in that
''' collection, and xUnit hands each new instance the shared TestDatabase through the constructor.
''' </summary>
<Collection("Database")>
Public Class EngineTests

    ''' <summary>The database and the groups, jobs, items and exports that every test here reads.</summary>
    Private Class EngineData
        ''' <summary>
        ''' Every helper and test writes and reads rows through this one DAL, which MakeData
        ''' created.
        ''' </summary>
        Public Dal As DAL
        ''' <summary>
        ''' Folder is the engine's working folder under the database folder. Output holds one folder
        ''' per job, which the tests list. Archive is given to Db.Create, and the first test counts
        ''' copies under it.
        ''' </summary>
        Public Folder, Output, Archive As String
        Public SalesPath As String
        ''' <summary>
        ''' MissingRpt is a report row whose file, Gone.rpt, is never written, so loading it has to
        ''' fail.
        ''' </summary>
        Public SalesRpt, StockRpt, MissingRpt As Short
        ''' <summary>
        ''' FullGroup has a single job, FullJob, whose two items carry all eight exports between
        ''' them.
        ''' </summary>
        Public FullGroup, FullJob As Short
        ''' <summary>
        ''' The whole JobDetail is kept, not just its number, because DoJobNumber takes the job
        ''' object itself.
        ''' </summary>
        Public OneJob As SDL.JobDetail
        Public OneItem As Short
        ''' <summary>
        ''' AltMarker is the file that the started script writes, so its existence proves the
        ''' program ran.
        ''' </summary>
        Public AltGroup As Short
        Public AltMarker As String
    End Class

    ''' <summary>
    ''' The field is shared because xUnit builds a new EngineTests for each test. Every constructor
    ''' sets it from what Db.Once returns for MakeData.
    ''' </summary>
    Private Shared Data As EngineData
    Private ReadOnly Db As TestDatabase

    ''' <summary>
    ''' Db is kept for tests that re-register the trial, such as
    ''' GroupIsRefusedOnceTheTrialHasPassed.
    ''' </summary>
    Public Sub New(ByVal Db As TestDatabase)
        Me.Db = Db
        Data = Db.Once(Of EngineData)(AddressOf MakeData)
    End Sub

    ''' <summary>
    ''' The registration and the report group are added before the reports, and each job is saved
    ''' before the items and exports that point at its number.
    ''' </summary>
    Private Shared Function MakeData(ByVal Db As TestDatabase) As EngineData
        Dim D As New EngineData
        D.Folder = Path.Combine(Db.Folder, "engine")
        D.Output = Path.Combine(D.Folder, "out")
        D.Archive = Path.Combine(D.Folder, "archive")
        ' CreateDirectory makes every missing parent in one call, so Folder and its reports folder
        ' both exist after this line. Output and Archive are not created here.
        Directory.CreateDirectory(Path.Combine(D.Folder, "reports"))
        ' 31 is the trial value that GroupIsRefusedOnceTheTrialHasPassed restores through
        ' Db.Register after running with -1.
        D.Dal = Db.Create("EngineTests", 31, D.Archive)
        ' This computer as a client (groups belong to a user row) and a report group for the reports.
        Assert.True(D.Dal.AddNewRegistration(SDL.ClientLevels.Master))
        Assert.True(D.Dal.AddUpdateRPTGroup(New SDL.RPTGroup With {.GrpName = "Tests", .Description = "test reports"}))

        D.SalesPath = Path.Combine(D.Folder, "reports", "Sales.rpt")
        ' Sales has a main connection, one Region parameter with two defaults, and a Lines
        ' subreport with its own connection. OpenReportListsMainAndSubreportConnections and
        ' StoredReportGivesItsPromptsWithDefaults read these sections back.
        File.WriteAllLines(D.SalesPath, {
            "[report]", "name = Sales", "records = 3",
            "[connection]", "server = salesserver", "database = Sales", "user = reader",
            "[parameter]", "name = Region", "prompt = Which region?", "type = String", "default = North", "default = South",
            "[subreport]", "name = Lines",
            "[connection]", "server = linesserver", "database = Lines", "user = reader"})
        Dim StockPath As String = Path.Combine(D.Folder, "reports", "Stock.rpt")
        ' Stock has no connection or parameter sections.
        File.WriteAllLines(StockPath, {"[report]", "name = Stock", "records = 2"})
        D.SalesRpt = TestDatabase.NewReport(D.Dal, D.SalesPath)
        D.StockRpt = TestDatabase.NewReport(D.Dal, StockPath)
        D.MissingRpt = TestDatabase.NewReport(D.Dal, Path.Combine(D.Folder, "reports", "Gone.rpt"))

        ' One group, one job of two items, every export format between them, with the archive copy.
        D.FullGroup = NewGroup(D.Dal, "Every format")
        ' Only the job's number is kept from the returned object.
        D.FullJob = NewJob(D.Dal, D.FullGroup, SDL.JobType.Normal, Path.Combine(D.Output, "full")).IDNum
        Dim SalesItem As Short = NewItem(D.Dal, D.FullJob, D.SalesRpt)
        ' The secure PDF's user password is stored encrypted with the global key from the current
        ' settings, which the engine must decrypt to lock the file.
        Dim Key As String = D.Dal.clsCurrentSoftwareSettings.GlobalCypherKey
        ' There are four exports on Sales and four on Stock, and these eight are the files the
        ' archive count expects.
        NewExport(D.Dal, SalesItem, SDL.AttachType.PDF, "Sales.pdf")
        NewExport(D.Dal, SalesItem, SDL.AttachType.SPDF, "SalesLocked.pdf", D.Dal.EncryptData("open-me", Key))
        NewExport(D.Dal, SalesItem, SDL.AttachType.HTML4, "Sales.html")
        NewExport(D.Dal, SalesItem, SDL.AttachType.TXT, "Sales.txt")
        Dim StockItem As Short = NewItem(D.Dal, D.FullJob, D.StockRpt)
        NewExport(D.Dal, StockItem, SDL.AttachType.CSV, "Stock.csv")
        NewExport(D.Dal, StockItem, SDL.AttachType.DOC, "Stock.rtf")
        NewExport(D.Dal, StockItem, SDL.AttachType.XLS, "Stock.xls")
        NewExport(D.Dal, StockItem, SDL.AttachType.DOXLS, "StockData.xls")

        ' A job of one item, one export and an additional file, run on its own.
        Dim OtherGroup As Short = NewGroup(D.Dal, "One job")
        D.OneJob = NewJob(D.Dal, OtherGroup, SDL.JobType.Normal, Path.Combine(D.Output, "one"))
        ' OneItem is also what PreviewShowsTheStoredReportAndTheItem passes to ProcessReportID.
        D.OneItem = NewItem(D.Dal, D.OneJob.IDNum, D.StockRpt)
        NewExport(D.Dal, D.OneItem, SDL.AttachType.PDF, "Stock.pdf")
        Dim Extra As String = Path.Combine(D.Folder, "extra.txt")
        File.WriteAllText(Extra, "read me too")
        ' The additional file belongs to the job, not to an item, and
        ' RunOneJobNowExportsItsItemAndAdditionalFiles expects it copied beside Stock.pdf.
        D.Dal.PutAdditionalFile(New SDL.AdditionalFiles With {.JobIDNum = D.OneJob.IDNum, .Path = Extra, .AllFiles = 0})

        ' A job of type 0 starts an outside program.
        D.AltGroup = NewGroup(D.Dal, "Outside program")
        D.AltMarker = Path.Combine(D.Folder, "started.txt")
        Dim Script As String = Path.Combine(D.Folder, "start.sh")
        ' The marker path is wrapped in single quotes so that a space in the folder does not split
        ' it for the shell.
        File.WriteAllText(Script, "#!/bin/sh" & vbLf & "echo started > '" & D.AltMarker & "'" & vbLf)
        ' The script is made executable before the job points at it, and WaitForExit ensures the
        ' mode is set before MakeData returns.
        Process.Start("chmod", "+x """ & Script & """").WaitForExit()
        Dim AltJob As SDL.JobDetail = NewJob(D.Dal, D.AltGroup, SDL.JobType.Alternate, Path.Combine(D.Output, "alt"))
        ' AltAppLocation is set after NewJob has already saved the job, so the job is put a second
        ' time to store it.
        AltJob.AltAppLocation = Script
        D.Dal.PutJobObject(AltJob)
        Return D
    End Function

    Private Shared Function NewGroup(ByVal Dal As DAL, ByVal Name As String) As Short
        ' ErrorType Fail is set on the group, job and item alike. Only
        ' ProceedAfterAFailedItemGoesOnToTheNextItem changes it, and only on its own job.
        Dim Grp As New SDL.ProcessGroup With {.IDNum = Dal.GetNextProcessGroupNumber(), .Name = Name, .Description = Name, .UserIDNum = 1}
        Grp.ErrorMode.ErrorType = SDL.ErrorType.Fail
        Assert.True(Dal.PutProcessGrpMain(Grp))
        ' Saving the same group number a second time must also return True.
        Assert.True(Dal.PutProcessGrpMain(Grp))
        Return Grp.IDNum
    End Function

    Private Shared Function NewJob(ByVal Dal As DAL, ByVal Group As Short, ByVal Type As SDL.JobType, ByVal Location As String) As SDL.JobDetail
        ' File export with Overwrite on writes each job's exports into its own folder under
        ' Output, and Archive enabled also copies them under the archive folder.
        Dim Job As New SDL.JobDetail With {.IDNum = Dal.GetNextJobNumber(), .ProGrpIDNum = Group, .JobType = Type,
                                           .Name = "Job", .Description = "test job", .ExportType = SDL.ExportType.File,
                                           .FileLocation = Location, .Overwrite = 1, .Archive = SDL.EnabledDisabled.Enabled}
        Job.ErrorMode.ErrorType = SDL.ErrorType.Fail
        Assert.True(Dal.PutJobObject(Job))
        Return Job
    End Function

    Private Shared Function NewItem(ByVal Dal As DAL, ByVal Job As Short, ByVal Rpt As Short) As Short
        Dim Item As New SDL.ItemDetail With {.IDNum = Dal.GetNextJobItemNumber(), .JobIDNum = Job, .RptIDNum = Rpt,
                                             .Name = "Item", .Description = "test item", .NoRecordsExport = 1}
        Item.ErrorMode.ErrorType = SDL.ErrorType.Fail
        Assert.True(Dal.PutItemobject(Item))
        ' Every item gets a Region value of North, even one whose report, such as Stock, has no
        ' Region prompt. The North found in Sales.txt comes from this row.
        Assert.True(Dal.PutDBParameterData(New SDL.DBParameterObject With {.ItemIDNum = Item.IDNum, .ParameterName = "Region",
                                                                            .DiscreteValue = "North", .VariStartType = ""}))
        Return Item.IDNum
    End Function

    Private Shared Sub NewExport(ByVal Dal As DAL, ByVal Item As Short, ByVal Type As SDL.AttachType, ByVal FileName As String, Optional ByVal UserPassword As String = Nothing)
        Dim Export As New SDL.ExportObject With {.IDNum = Dal.GetNextExportNumber(), .ItemIdNum = Item, .AttachmentType = Type,
                                                 .FileName = FileName, .Delimiter = 34, .Separator = 44}
        ' Only a secure PDF is given a password, and its type is set to User so this value becomes
        ' the user password.
        If UserPassword IsNot Nothing Then
            Export.UserPasswordType = SDL.SecurePDFPassType.User
            Export.UserPassword = UserPassword
        End If
        Assert.True(Dal.PutExportObject(Export))
    End Sub

    ''' <summary>
    ''' This returns the bare file names of every file under Folder, subfolders included, sorted
    ''' ordinally so arrays compare in a fixed order. A folder that does not exist yet gives an
    ''' empty array, so Assert.Empty works before any export has run.
    ''' </summary>
    Private Shared Function FilesIn(ByVal Folder As String) As String()
        If Not Directory.Exists(Folder) Then Return {}
        Return Directory.GetFiles(Folder, "*", SearchOption.AllDirectories).Select(Function(F) Path.GetFileName(F)).OrderBy(Function(F) F, StringComparer.Ordinal).ToArray()
    End Function

    <Fact>
    Public Sub ProcessGroupExportsEveryFormatToItsFolderAndArchive()
        Dim Engine As New TallaBexClass(False, False)
        ' Each run passes a label built from the group number and a suffix.
        Assert.True(Engine.LoadGrpIDNum(Data.FullGroup, "GRP" & Data.FullGroup & "_test", False))
        Assert.True(Engine.ProcessEntireGroup())

        Dim Folder As String = Path.Combine(Data.Output, "full")
        Dim Names As String() = FilesIn(Folder)
        For Each Name As String In {"Sales.pdf", "SalesLocked.pdf", "Sales.html", "Sales.txt", "Stock.csv", "Stock.rtf", "Stock.xls", "StockData.xls"}
            Assert.Contains(Name, Names)
        Next
        Assert.StartsWith("%PDF", File.ReadAllText(Path.Combine(Folder, "Sales.pdf")))
        ' A PDF with an /Encrypt entry in its trailer is password-protected.
        Assert.Contains("/Encrypt", File.ReadAllText(Path.Combine(Folder, "SalesLocked.pdf")))
        Assert.Contains("North", File.ReadAllText(Path.Combine(Folder, "Sales.txt")))
        ' The CSV export has to wrap each field in quotes and separate fields with commas.
        Assert.Contains("""Report"",""Stock""", File.ReadAllText(Path.Combine(Folder, "Stock.csv")))
        ' Every export is copied to <archive>\group\job\item under a fresh prefix.
        Assert.Equal(8, FilesIn(Path.Combine(Data.Archive, Data.FullGroup.ToString, Data.FullJob.ToString)).Length)
        ' TotalRuns must be 1 whatever order the tests run in, so the refused run in
        ' GroupIsRefusedOnceTheTrialHasPassed must not count as a run.
        Assert.Equal(SDL.GroupStatus.Normal, Data.Dal.GetProcessGrpDetails(Data.FullGroup).Status)
        Assert.Equal(1, Data.Dal.GetProcessGrpDetails(Data.FullGroup).TotalRuns)
    End Sub

    <Fact>
    Public Sub RunOneJobNowExportsItsItemAndAdditionalFiles()
        Dim Engine As New TallaBexClass(True, True)
        ' The group object carries only its number, which is all DoJobNumber is given of the
        ' group.
        Dim Group As New SDL.ProcessGroup With {.IDNum = Data.OneJob.ProGrpIDNum}
        ' The export path is set first, since no LoadGrpIDNum call runs before DoJobNumber here.
        Assert.True(Engine.SetMasterExportPath("RNJ" & Data.OneJob.IDNum & "_test"))
        Assert.True(Engine.DoJobNumber(Group, Data.OneJob, False))
        ' After a single job the report document and progress display are closed by hand.
        Engine.CloseReportDocument()
        Engine.CloseProgress()
        ' Ordinal order puts "Stock.pdf" before "extra.txt" because 'S' (83) sorts before 'e'
        ' (101).
        Assert.Equal({"Stock.pdf", "extra.txt"}, FilesIn(Path.Combine(Data.Output, "one")))
        Assert.Equal("read me too", File.ReadAllText(Path.Combine(Data.Output, "one", "extra.txt")))
    End Sub

    <Fact>
    Public Sub JobOfTypeZeroStartsItsProgram()
        Dim Engine As New TallaBexClass(False, False)
        Assert.True(Engine.LoadGrpIDNum(Data.AltGroup, "GRP" & Data.AltGroup & "_test", False))
        Assert.True(Engine.ProcessEntireGroup())
        ' The script runs on its own, so this polls every 100 ms. Waited passes 10000 only after
        ' 101 sleeps, after which ReadAllText fails the test if the marker is still missing.
        Dim Waited As Integer = 0
        Do Until File.Exists(Data.AltMarker) OrElse Waited > 10000
            Threading.Thread.Sleep(100)
            Waited += 100
        Loop
        Assert.Equal("started", File.ReadAllText(Data.AltMarker).Trim)
    End Sub

    <Fact>
    Public Sub PreviewShowsTheStoredReportAndTheItem()
        Dim Engine As New TallaBexClass(False, True)
        Assert.True(Engine.LoadRPTIDNum(Data.SalesRpt))
        Assert.True(Engine.ShowPreview())
        ' The newest open frmPreview is the one that ShowPreview just opened.
        Dim Preview As frmPreview = System.Windows.Forms.Application.OpenForms.OfType(Of frmPreview)().Last()
        Assert.Same(Engine.CLS_CrystalReport, Preview.CrystalReportViewer1.ReportSource)
        Preview.Close()

        ' The second preview comes from an item, so ProcessReportID loads OneItem's report, Stock.
        Assert.True(Engine.ProcessReportID(Data.Dal.GetItemObject(Data.OneItem)))
        Assert.True(Engine.ShowPreview())
        Preview = System.Windows.Forms.Application.OpenForms.OfType(Of frmPreview)().Last()
        Assert.Same(Engine.CLS_CrystalReport, Preview.CrystalReportViewer1.ReportSource)
        Assert.True(Preview.Visible)
        Preview.Close()
    End Sub

    <Fact>
    Public Sub OpenReportListsMainAndSubreportConnections()
        Dim Engine As New TallaBexClass(False, True)
        Assert.True(Engine.OpenReport(Data.SalesPath))
        Dim Connections As SDL.CRConnectionInfo() = Engine.GetDatasourceConnections()
        Assert.Equal(2, Connections.Length)
        ' The main report's connection comes first and is marked M, then the subreport's, marked
        ' S, in the order of the file.
        Assert.Equal({"M", "salesserver", "Sales"}, {Connections(0).Source, Connections(0).ServerName, Connections(0).DatabaseName})
        Assert.Equal({"S", "Lines", "linesserver"}, {Connections(1).Source, Connections(1).ConnectionName, Connections(1).ServerName})
    End Sub

    <Fact>
    Public Sub StoredReportGivesItsPromptsWithDefaults()
        Dim Engine As New TallaBexClass(False, True)
        Assert.True(Engine.LoadRPTIDNum(Data.SalesRpt))
        Dim Prompts As SDL.ParameterObject() = Engine.GetAllParameterInfo()
        Assert.Single(Prompts)
        Assert.Equal("Region", Prompts(0).Name)
        Assert.Equal("Which region?", Prompts(0).Prompt)
        ' The defaults come back in the order they appear in the file.
        Assert.Equal({"North", "South"}, Prompts(0).DefaultValues)
    End Sub

    <Fact>
    Public Sub GroupIsRefusedOnceTheTrialHasPassed()
        Try
            ' -1 puts the trial past its end, and the Finally block restores 31 so the other tests
            ' are not refused.
            Db.Register(Data.Dal, -1)
            Dim Engine As New TallaBexClass(False, False)
            Assert.True(Engine.LoadGrpIDNum(Data.FullGroup, "GRP" & Data.FullGroup & "_late", False))
            ' The folder is created and emptied so that Assert.Empty sees only this run.
            ' Directory.GetFiles throws on a folder that does not exist.
            Directory.CreateDirectory(Path.Combine(Data.Output, "full"))
            Array.ForEach(Directory.GetFiles(Path.Combine(Data.Output, "full")), Sub(F) File.Delete(F))
            Assert.False(Engine.ProcessEntireGroup())
            Assert.Empty(FilesIn(Path.Combine(Data.Output, "full")))
        Finally
            Db.Register(Data.Dal, 31)
        End Try
    End Sub

    <Fact>
    Public Sub MissingReportFileFailsToLoad()
        Dim Engine As New TallaBexClass(False, True)
        Assert.False(Engine.LoadRPTIDNum(Data.MissingRpt))
        Assert.False(Engine.OpenReport(Path.Combine(Data.Folder, "reports", "Gone.rpt")))
    End Sub

    <Fact>
    Public Sub ItemWithNoExportsWritesNothing()
        ' This group is built inside the test, not in MakeData, and its item gets no export.
        Dim Group As Short = NewGroup(Data.Dal, "No exports")
        Dim Job As SDL.JobDetail = NewJob(Data.Dal, Group, SDL.JobType.Normal, Path.Combine(Data.Output, "none"))
        NewItem(Data.Dal, Job.IDNum, Data.StockRpt)
        Dim Engine As New TallaBexClass(False, False)
        Assert.True(Engine.LoadGrpIDNum(Group, "GRP" & Group & "_test", False))
        Assert.True(Engine.ProcessEntireGroup())
        Assert.Empty(FilesIn(Path.Combine(Data.Output, "none")))
    End Sub

    <Fact>
    Public Sub ProceedAfterAFailedItemGoesOnToTheNextItem()
        Dim Group As Short = NewGroup(Data.Dal, "Proceed")
        Dim Job As SDL.JobDetail = NewJob(Data.Dal, Group, SDL.JobType.Normal, Path.Combine(Data.Output, "proceed"))
        ' Proceed is set after NewJob's first save, so the job is put again to store it.
        Job.ErrorMode.ErrorType = SDL.ErrorType.Proceed
        Assert.True(Data.Dal.PutJobObject(Job))
        ' The missing report's item is created first, so its failure comes before the Stock item.
        NewExport(Data.Dal, NewItem(Data.Dal, Job.IDNum, Data.MissingRpt), SDL.AttachType.TXT, "Gone.txt")
        NewExport(Data.Dal, NewItem(Data.Dal, Job.IDNum, Data.StockRpt), SDL.AttachType.TXT, "Stock.txt")
        Dim Engine As New TallaBexClass(False, False)
        Assert.True(Engine.LoadGrpIDNum(Group, "GRP" & Group & "_test", False))
        ' The result is not asserted, since one item has failed.
        Engine.ProcessEntireGroup()
        Assert.Equal({"Stock.txt"}, FilesIn(Path.Combine(Data.Output, "proceed")))
    End Sub

    <Fact>
    Public Sub RangeWithNoLowerBoundKeepsItsUpperBound()
        Dim Group As Short = NewGroup(Data.Dal, "Range")
        Dim Job As SDL.JobDetail = NewJob(Data.Dal, Group, SDL.JobType.Normal, Path.Combine(Data.Output, "range"))
        ' Letters declares a Range parameter and no type.
        Dim Rpt As Short = TestDatabase.NewReport(Data.Dal, Path.Combine(Data.Folder, "reports", "Letters.rpt"),
            {"[report]", "name = Letters", "[parameter]", "name = Letters", "kind = Range"})
        Dim Item As Short = NewItem(Data.Dal, Job.IDNum, Rpt)
        ' With IsNull as the start and an inclusive end of M, the export must still show the upper
        ' bound, written as " to M".
        Assert.True(Data.Dal.PutDBParameterData(New SDL.DBParameterObject With {.ItemIDNum = Item, .ParameterName = "Letters", .VariStartType = "IsNull",
                                                                            .RangeEnd = "M", .RangeEndType = SDL.RangeType.BoundInclusive}))
        NewExport(Data.Dal, Item, SDL.AttachType.TXT, "Letters.txt")
        Dim Engine As New TallaBexClass(False, False)
        Assert.True(Engine.LoadGrpIDNum(Group, "GRP" & Group & "_test", False))
        Assert.True(Engine.ProcessEntireGroup())
        Assert.Contains(" to M", File.ReadAllText(Path.Combine(Data.Output, "range", "Letters.txt")))
    End Sub

    <Fact>
    Public Sub UserStopEndsTheGroupBeforeAnyExport()
        Dim Group As Short = NewGroup(Data.Dal, "Stopped")
        Dim Job As SDL.JobDetail = NewJob(Data.Dal, Group, SDL.JobType.Normal, Path.Combine(Data.Output, "stopped"))
        NewExport(Data.Dal, NewItem(Data.Dal, Job.IDNum, Data.StockRpt), SDL.AttachType.TXT, "Stock.txt")
        Dim Engine As New TallaBexClass(False, False)
        Assert.True(Engine.LoadGrpIDNum(Group, "GRP" & Group & "_test", False))
        ' When the stop is asked for before processing, ProcessEntireGroup still returns True, but
        ' no file is written and no run is counted.
        Engine.UserWantsToStopProcessing()
        Assert.True(Engine.ProcessEntireGroup())
        Assert.True(Engine.CLS_UserStopped)
        Assert.Empty(FilesIn(Path.Combine(Data.Output, "stopped")))
        Assert.Equal(0, Data.Dal.GetProcessGrpDetails(Group).TotalRuns)
    End Sub

End Class
