' 004 ZaldeNor's jobs, run through its forms' own handlers as the program joins them: frmStartup, the main window
' UserInterface, frmProcessGroup with its Schedule dialog (Form2), frmTranfer and frmMoveItem. The forms are made in
' the test with a DAL of a database made by the shared TestDatabase fixture (Windows Forms under Mono needs the X
' server that .ci/test starts); the message boxes and dialogs they open are answered by Answers (TestDatabase.vb).
Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports ZaldeNor

''' <summary>
''' Groups the window tests under the xUnit "Database" collection, so they share the TestDatabase
''' fixture and do not run in parallel with other tests of that collection. xUnit makes a new
''' instance for each test, so state that must outlive one test is kept in Shared fields.
''' </summary>
<Collection("Database")>
Public Class ZaldeNorTests
    Implements IDisposable

    ''' <summary>The database every test here reads, with its reports, groups, jobs and items.</summary>
    Private Class UiData
        ''' <summary>
        ''' The DAL opened on the ZaldeNorTests database, which the helpers below and most tests
        ''' write through.
        ''' </summary>
        Public Dal As DAL
        ''' <summary>
        ''' Folder holds the report file, and Output is the root under which each group's job
        ''' exports into a subfolder named after the group.
        ''' </summary>
        Public Folder, Output As String
        ''' <summary>
        ''' Id of the Sales report that every item made by NewGroup points at, and that the storage
        ''' screen must list.
        ''' </summary>
        Public SalesRpt As Short
        ''' <summary>
        ''' Client id of this computer after its master registration; it owns every group NewGroup
        ''' makes, and the transfer test hands ownership back to it.
        ''' </summary>
        Public User As Short
    End Class

    ''' <summary>
    ''' Filled by Db.Once, so the database is built for the first test only and every later test
    ''' reuses it. Groups therefore pile up across tests, which is why each test uses its own group
    ''' name and checks grids with Contains rather than exact lists.
    ''' </summary>
    Private Shared Data As UiData
    Private ReadOnly Db As TestDatabase
    ''' <summary>The public settings file as it was before this test, put back afterwards.</summary>
    Private ReadOnly PublicFile As String = Path.Combine(Environment.GetEnvironmentVariable("ALLUSERSPROFILE"), "Example Software", "Settings", "Syrotor_RMv6.ini")
    ''' <summary>
    ''' Read before the constructor rewrites the public settings, so Dispose can restore the file as
    ''' it was; stays Nothing when no file existed.
    ''' </summary>
    Private ReadOnly PublicBefore As String
    ''' <summary>Answers every message box the forms show during the test (a DAL error shows one too).</summary>
    Private Answers As New Answers()

    ''' <summary>
    ''' Each test gets a fresh instance, so this runs before every test.
    ''' </summary>
    Public Sub New(ByVal Db As TestDatabase)
        Me.Db = Db
        ' Must come before PutPublicData below, or the saved copy would already hold this test's
        ' settings.
        If File.Exists(PublicFile) Then PublicBefore = File.ReadAllText(PublicFile)
        ' MakeData runs only on the first call; later instances get the same UiData back.
        Data = Db.Once(Of UiData)(AddressOf MakeData)
        ' The engine and the schedule loop make their own DAL from the public settings: point them here.
        Assert.True(Data.Dal.PutPublicData())
    End Sub

    ''' <summary>
    ''' Runs after every test, pass or fail.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stops answering message boxes before the forms that could raise them are disposed.
        Answers.Dispose()
        ' The main windows stay open, as in the program: their activity workers poll for as long as the window lives.
        For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not TypeOf Open Is UserInterface Then Open.Dispose()
        Next
        ' Undoes what the constructor's PutPublicData and the service settings test wrote; when no
        ' file existed beforehand, nothing is written back.
        If PublicBefore IsNot Nothing Then File.WriteAllText(PublicFile, PublicBefore)
    End Sub

    ''' <summary>
    ''' Builds the shared data in order: folders, database, user table, patch level, registration,
    ''' one report group, and one report file with its row.
    ''' </summary>
    Private Shared Function MakeData(ByVal Db As TestDatabase) As UiData
        Dim D As New UiData
        D.Folder = Path.Combine(Db.Folder, "zaldenor")
        D.Output = Path.Combine(D.Folder, "out")
        Directory.CreateDirectory(Path.Combine(D.Folder, "reports"))
        D.Dal = Db.Create("ZaldeNorTests")
        ' Creates the user table only when the new database lacks one, so it is never made twice.
        If Not D.Dal.HasUserInfo() Then Assert.True(D.Dal.CreateUserInfo(False))
        ' Done before registering, since the start-up path checks the patch level too.
        AtHostPatchLevel("ZaldeNorTests")
        ' This computer registers as the master client, as frmStartup does for a new client.
        Assert.True(D.Dal.AddNewRegistration(SDL.ClientLevels.Master))
        Assert.True(D.Dal.ClientRegistration(SDL.ClientLevels.Master))
        ' Read after ClientRegistration; every group NewGroup creates is owned by this id.
        D.User = D.Dal.clsCurrentSoftwareState.ClientIDNum
        Assert.True(D.Dal.AddUpdateRPTGroup(New SDL.RPTGroup With {.GrpName = "Tests", .Description = "test reports"}))
        Dim SalesPath As String = Path.Combine(D.Folder, "reports", "Sales.rpt")
        ' The report file is plain text. Its name "Sales" is what the preview tests look for, and
        ' the parameter Region with default North matches the parameter value NewGroup gives each
        ' item.
        File.WriteAllLines(SalesPath, {"[report]", "name = Sales", "records = 3", "[parameter]", "name = Region", "default = North"})
        ' Path and PublicPath both point at the same local file.
        Dim Rpt As New SDL.Report With {.IDNum = D.Dal.GetNextRptNumber(), .Path = SalesPath, .PublicPath = SalesPath,
                                        .Name = "Sales", .Description = "test report", .RPTGrpIDNum = 1}
        Assert.True(D.Dal.PutRptMain(Rpt))
        ' Kept for NewGroup's items and the storage test's row lookup.
        D.SalesRpt = Rpt.IDNum
        Return D
    End Function

    ''' <summary>Puts the database at the patch level of the program that runs (here the test host), as the start-up asks.</summary>
    Private Shared Sub AtHostPatchLevel(ByVal Database As String)
        ' Writes the host's minor version number into every config row. The ApplicationBase here
        ' reads the version of the running program, which under test is the test host.
        TestDatabase.Scalar(Database, "update Syrotor_Config set PatchLevel = @PatchLevel", "@PatchLevel", New Microsoft.VisualBasic.ApplicationServices.ApplicationBase().Info.Version.Minor)
    End Sub

    ''' <summary>A group of one job of one item exported as text to its own folder.</summary>
    Private Shared Function NewGroup(ByVal Name As String, Optional ByRef Job As Short = 0, Optional ByRef Item As Short = 0) As Short
        Dim Dal As DAL = Data.Dal
        ' The group takes the next free id and belongs to this computer's client.
        Dim Grp As New SDL.ProcessGroup With {.IDNum = Dal.GetNextProcessGroupNumber(), .Name = Name, .Description = Name, .UserIDNum = Data.User}
        ' The group, the job and the item all use the Fail error mode, so a failing step fails the
        ' run instead of being passed over.
        Grp.ErrorMode.ErrorType = SDL.ErrorType.Fail
        ' The first call writes the new row (as frmProcessGroup does on opening), the second its fields.
        Assert.True(Dal.PutProcessGrpMain(Grp))
        Assert.True(Dal.PutProcessGrpMain(Grp))
        Dim JobDetail As New SDL.JobDetail With {.IDNum = Dal.GetNextJobNumber(), .ProGrpIDNum = Grp.IDNum, .JobType = SDL.JobType.Normal,
                                                 .Name = Name & " job", .Description = "test job", .ExportType = SDL.ExportType.File,
                                                 .FileLocation = Path.Combine(Data.Output, Name), .Overwrite = 1}
        JobDetail.ErrorMode.ErrorType = SDL.ErrorType.Fail
        Assert.True(Dal.PutJobObject(JobDetail))
        ' Job is set only after PutJobObject succeeded, so the item below can point at it.
        Job = JobDetail.IDNum
        Dim ItemDetail As New SDL.ItemDetail With {.IDNum = Dal.GetNextJobItemNumber(), .JobIDNum = Job, .RptIDNum = Data.SalesRpt,
                                                   .Name = Name & " item", .Description = "test item", .NoRecordsExport = 1}
        ItemDetail.ErrorMode.ErrorType = SDL.ErrorType.Fail
        Assert.True(Dal.PutItemobject(ItemDetail))
        ' The item's Region parameter is given North, so a successful run writes North into the
        ' export, which RunNowProcessesTheGroupHere checks.
        Assert.True(Dal.PutDBParameterData(New SDL.DBParameterObject With {.ItemIDNum = ItemDetail.IDNum, .ParameterName = "Region",
                                                                            .DiscreteValue = "North", .VariStartType = ""}))
        Item = ItemDetail.IDNum
        ' The export id comes from its own counter, and the attachment type is text.
        Assert.True(Dal.PutExportObject(New SDL.ExportObject With {.IDNum = Dal.GetNextExportNumber(), .ItemIdNum = Item,
                                                                    .AttachmentType = SDL.AttachType.TXT, .FileName = Name & ".txt"}))
        Return Grp.IDNum
    End Function

    ''' <summary>A schedule of the group: once, at the given time.</summary>
    Private Shared Function NewSchedule(ByVal Group As Short, ByVal RunAt As Date) As Short
        ' Sets both OnceDateTime and NextRunDate to RunAt, so the schedule is due exactly then.
        ' The duration window runs from today to tomorrow.
        Dim Sched As New SDL.Schedule With {.IDNum = Data.Dal.GetNextSchedIDNumber(), .ProGrpIDNum = Group, .Name = "once", .Enabled = 1,
                                            .SchedType = SDL.ScheduleType.Once, .OnceDateTime = RunAt, .NextRunDate = RunAt,
                                            .DurStartDate = Today, .DurEnding = Today.AddDays(1), .WeeklyDays = "0000000"}
        ' Stores only the schedule. The group's own next run changes only once schedules are
        ' recalculated, for example by CalculateAllSchedules or the Recalculate menu.
        Assert.True(Data.Dal.PutSchedule(Sched))
        Return Sched.IDNum
    End Function

    ''' <summary>Gives the next message boxes these answers.</summary>
    Private Sub Reply(ParamArray ByVal PiecesAndAnswers() As Object)
        ' The old Answers is disposed before a new one takes over, so only one answers the boxes
        ' at a time.
        Answers.Dispose()
        Answers = New Answers(PiecesAndAnswers)
    End Sub

    ''' <summary>What the report viewer shows.</summary>
    Private Shared Function ViewerText(ByVal Viewer As Control) As String
        ' Single throws when the viewer holds no TextBox or more than one, which fails the test.
        Return Viewer.Controls.OfType(Of TextBox).Single.Text
    End Function

    ''' <summary>A client registered from another computer, written as the DAL registers one.</summary>
    Private Shared Function OtherClient(ByVal Computer As String, ByVal Level As SDL.ClientLevels) As Short
        Dim Dal As DAL = Data.Dal
        ' Each of the four fields is encrypted with the DAL's own password and has its value
        ' between two filler pieces, as "abcdef:OTHERPC:abcdef". Data1 holds the computer name in
        ' lower case, Data2 as given, Data3 the level as a number, and Data4 the value 1.
        TestDatabase.Scalar("ZaldeNorTests", "insert into Syrotor_Config_Users (Data1, Data2, Data3, Data4) values (@Data1, @Data2, @Data3, @Data4)",
                            "@Data1", Dal.EncryptData("abcdef:" & Computer.ToLower & ":abcdef", Dal.clsPrivatePassWD),
                            "@Data2", Dal.EncryptData("abcdef:" & Computer & ":abcdef", Dal.clsPrivatePassWD),
                            "@Data3", Dal.EncryptData("abcdef:" & CInt(Level).ToString & ":abcdef", Dal.clsPrivatePassWD),
                            "@Data4", Dal.EncryptData("abcdef:1:abcdef", Dal.clsPrivatePassWD))
        ' Read right after the insert, so the maximum is the row just written.
        Return CShort(TestDatabase.Scalar("ZaldeNorTests", "select max(UserIDNum) from Syrotor_Config_Users"))
    End Function

    ''' <summary>A field of a client's row, read as the program reads it.</summary>
    Private Shared Function ClientField(ByVal Id As Short, ByVal Field As String) As String
        ' Finds the client's row in the same user list the program reads; Single fails when the id
        ' is missing.
        Dim Row As DataRow = Data.Dal.GetListOfUsers().Tables(0).Rows.Cast(Of DataRow).Single(Function(R) CInt(R("UserIDNum")) = Id)
        ' Decrypts the field and keeps the piece after the first colon. For example,
        ' "abcdef:OTHERPC:abcdef" splits into three parts, and index 1 gives "OTHERPC".
        Return Data.Dal.DecryptData(Row(Field).ToString, Data.Dal.clsPrivatePassWD).Split(":"c)(1)
    End Function

    ''' <summary>
    ''' Returns every column of every event row, separated by " | ", one line per row. The run-now
    ''' test shows it as the failure message, so a failed run prints the event log.
    ''' </summary>
    Private Shared Function EventsText() As String
        Dim Text As New System.Text.StringBuilder
        Using Connection As New SqlConnection("server=" & TestDatabase.ServerName & ";database=ZaldeNorTests;user=sa;password=" & TestDatabase.Password)
            Connection.Open()
            Using Reader As SqlDataReader = New SqlCommand("select * from Syrotor_Config_Events", Connection).ExecuteReader()
                While Reader.Read()
                    For I As Integer = 0 To Reader.FieldCount - 1
                        Text.Append(Reader(I).ToString & " | ")
                    Next
                    Text.AppendLine()
                End While
            End Using
        End Using
        Return Text.ToString
    End Function

    ''' <summary>
    ''' One main window is shared by all tests and kept open by Dispose, so later tests reuse its
    ''' screens and its DAL.
    ''' </summary>
    Private Shared Ui As UserInterface

    ''' <summary>
    ''' The main window as the program opens it, one for all tests: frmStartup's start-up on the test database's trial
    ''' registration, then its Start button with the trial's own choices.
    ''' </summary>
    Private Shared Function MainWindow() As UserInterface
        ' Only the first test that needs the window runs the start-up; later calls return the same
        ' window.
        If Ui Is Nothing Then
            Dim Startup As New frmStartup
            Startup.Show()
            ' MainStartupProc runs before cmdStartClient_Click, the order the start-up form uses,
            ' since the Start button acts on what the start-up set up.
            Raise(Startup, "MainStartupProc", Startup)
            Raise(Startup, "cmdStartClient_Click", Startup)
            ' Chooses by database name because the start-up test leaves its own main window on
            ' ZaldeNorStart open. Single fails if no window, or more than one, uses ZaldeNorTests.
            Ui = Application.OpenForms.OfType(Of UserInterface).Single(Function(F) Part(Of DAL)(F, "SyrotorDataAccess").clsCurrentSoftwareSettings.DBName = "ZaldeNorTests")
        End If
        ' Lets the window handle pending messages before each test touches it.
        Application.DoEvents()
        Return Ui
    End Function

    ''' <summary>Opens a screen of the main window through its menu button.</summary>
    Private Shared Sub Menu(ByVal Ui As UserInterface, ByVal Button As String)
        ' The button control itself is passed as the sender, which is how ControlMainMenu is told
        ' which screen to open.
        Raise(Ui, "ControlMainMenu", Part(Of Object)(Ui, Button))
        Application.DoEvents()
    End Sub

    ''' <summary>Selects the row of the group in one of the Schedule screen's grids, as a right-click does.</summary>
    Private Shared Sub PickGroup(ByVal Ui As UserInterface, ByVal Grid As String, ByVal Group As Short)
        ' Exactly one grid gets Tag 1 and the other two get 0, so the menu handlers act on the
        ' chosen grid.
        For Each Name As String In {"grdProcessGroup", "grdLateProcessGroup", "grdHoldProcessGroup"}
            Part(Of DataGridView)(Ui, Name).Tag = If(Name = Grid, 1, 0)
        Next
        Dim View As DataGridView = Part(Of DataGridView)(Ui, Grid)
        View.ClearSelection()
        ' Rows are matched on the group id in their first cell; First throws when the group is not
        ' listed in that grid.
        View.Rows.Cast(Of DataGridViewRow).First(Function(R) CShort(R.Cells(0).Value) = Group).Selected = True
    End Sub

    Private Shared Function GridIds(ByVal Ui As Object, ByVal Grid As String) As Integer()
        ' Reads the first cell of every row as an id. The schedule grids keep group ids there, the
        ' job grid job ids, and the report grid report ids.
        Return Part(Of DataGridView)(Ui, Grid).Rows.Cast(Of DataGridViewRow).Select(Function(R) CInt(R.Cells(0).Value)).ToArray()
    End Function

    ''' <summary>
    ''' Polls every 50 ms while pumping messages, so background updates reach the form. It returns
    ''' once Done is true or the time has passed; for 40 seconds that is up to about 800 polls. It
    ''' never fails by itself, so callers assert afterwards.
    ''' </summary>
    Private Shared Sub WaitFor(ByVal Done As Func(Of Boolean), ByVal Seconds As Integer)
        Dim Until As Date = Now.AddSeconds(Seconds)
        Do Until Done() OrElse Now > Until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    <Fact>
    Public Sub StartUpRegistersANewClientShowsTheTrialAndOpensTheMainWindow()
        ' Builds a separate database so this test sees a new client register. The label checked
        ' below must end with the date 20 days from today, matching the 20 passed here.
        Db.Create("ZaldeNorStart", 20)
        AtHostPatchLevel("ZaldeNorStart")
        Dim Startup As New frmStartup
        Startup.Show()
        ' Set before MainStartupProc, because the start-up asks whether to connect and needs a Yes
        ' to go on.
        Reply("Do you wish to connect", DialogResult.Yes)
        Raise(Startup, "MainStartupProc", Startup)
        Assert.Contains(Answers.Said, Function(Said) Said.Contains("Do you wish to connect"))
        Assert.StartsWith("Your trial will expire in :", Part(Of Label)(Startup, "lblExpireIn").Text)
        Assert.EndsWith(" Days (" & Today.AddDays(20).ToShortDateString & ")", Part(Of Label)(Startup, "lblExpireIn").Text)
        Assert.True(Part(Of Button)(Startup, "cmdStartClient").Visible)
        ' The start-up must have written exactly one user row, the registration of this computer.
        Assert.Equal(1, CInt(Db.Scalar("ZaldeNorStart", "select count(*) from Syrotor_Config_Users")))
        Raise(Startup, "cmdStartClient_Click", Startup)
        Dim Main As UserInterface = Application.OpenForms.OfType(Of UserInterface).Single(Function(F) Part(Of DAL)(F, "SyrotorDataAccess").clsCurrentSoftwareSettings.DBName = "ZaldeNorStart")
        ' Pressing Start closes the start-up form once the main window is open.
        Assert.True(Startup.IsDisposed)
        Assert.Equal(SDL.SoftwareLevels.Enterprise, Part(Of DAL)(Main, "SyrotorDataAccess").clsCurrentSoftwareState.Level)
    End Sub

    <Fact>
    Public Sub ScheduleScreenListsOnTimeLateAndHeldGroupsInTheSavedSort()
        ' Scheduled two days ahead and then recalculated, this group has a future next run and
        ' belongs in the on-time grid.
        Dim OnTime As Short = NewGroup("ontime")
        NewSchedule(OnTime, Now.AddDays(2))
        Data.Dal.CalculateAllSchedules(OnTime)
        ' Without a schedule this group is expected in the late grid.
        Dim Late As Short = NewGroup("late")
        Dim Held As Short = NewGroup("held")
        ' Put on hold, this group must show in the held grid and not also in the late one.
        Data.Dal.UpdateGrpStatus(Held, SDL.GroupStatus.Hold, False)
        ' The settings class is reached through reflection in the program's assembly, by its type
        ' name and its Default property.
        Dim Settings As Configuration.ApplicationSettingsBase = CType(GetType(UserInterface).Assembly.GetType("ZaldeNor.My.MySettings").GetProperty("Default", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Configuration.ApplicationSettingsBase)
        ' Saved before the screen opens, so the screen is shown with it. The test expects "2-2" to
        ' show as column 2 sorted descending.
        Settings("Grid1Sort") = "2-2"
        Settings.Save()
        Dim Ui As UserInterface = MainWindow()
        Menu(Ui, "cmdSchedule")
        Assert.Contains(CInt(OnTime), GridIds(Ui, "grdProcessGroup"))
        Assert.Contains(CInt(Late), GridIds(Ui, "grdLateProcessGroup"))
        Assert.Contains(CInt(Held), GridIds(Ui, "grdHoldProcessGroup"))
        Assert.DoesNotContain(CInt(Held), GridIds(Ui, "grdLateProcessGroup"))
        Dim Grid As DataGridView = Part(Of DataGridView)(Ui, "grdProcessGroup")
        Assert.Equal(2, Grid.SortedColumn.Index)
        Assert.Equal(Windows.Forms.SortOrder.Descending, Grid.SortOrder)
    End Sub

    <Fact>
    Public Sub RunNowProcessesTheGroupHere()
        Dim Group As Short = NewGroup("runnow")
        Dim Ui As UserInterface = MainWindow()
        Menu(Ui, "cmdSchedule")
        ' A group with no schedule is listed as late, so it is picked from that grid.
        PickGroup(Ui, "grdLateProcessGroup", Group)
        ' The expected text holds the group id. For a group with id 7, the box reads "Do you wish
        ' to run process group (7) runnow now?".
        Reply("Do you wish to run process group (" & Group & ") runnow now?", DialogResult.Yes)
        Raise(Ui, "mnuProcessRunNow_Click")
        ' On failure, the assertion message is the event log, which shows why the run failed.
        Assert.True(Answers.Said.Contains("Process group completed successfully"), EventsText())
        Assert.Contains("North", File.ReadAllText(Path.Combine(Data.Output, "runnow", "runnow.txt")))
        ' The run is done here and not by the service, so the group's run count is 1 right after
        ' the handler returns.
        Assert.Equal(1, Data.Dal.GetProcessGrpDetails(Group).TotalRuns)
    End Sub

    <Fact>
    Public Sub RunNowThroughTheServiceSetsTheGroupsFlag()
        Dim Group As Short = NewGroup("flagged")
        Dim Ui As UserInterface = MainWindow()
        Menu(Ui, "cmdSchedule")
        PickGroup(Ui, "grdLateProcessGroup", Group)
        ' A piece of the message is enough: the text is matched by containment.
        Reply("Do you wish the service module to run process group", DialogResult.Yes)
        Raise(Ui, "mnuProcessRunNowService_Click")
        Assert.Contains(Answers.Said, Function(Said) Said.StartsWith("Run Now flag has been set!"))
        ' The handler only sets the group's RunNow column to 1; no export is checked.
        Assert.Equal(1, CInt(Db.Scalar("ZaldeNorTests", "select RunNow from Syrotor_ProGrp where ProGrpIDNum = @Id", "@Id", Group)))
    End Sub

    <Fact>
    Public Sub RecalculateHoldResumeAndDeleteAGroup()
        Dim Group As Short = NewGroup("cycle")
        ' Three days ahead at 08:00, so the recalculated next run is a set time that can be
        ' compared exactly.
        Dim RunAt As Date = Today.AddDays(3).AddHours(8)
        NewSchedule(Group, RunAt)
        Dim Ui As UserInterface = MainWindow()
        Menu(Ui, "cmdSchedule")
        PickGroup(Ui, "grdLateProcessGroup", Group)
        ' Recalculating copies the schedule's next run into the group, which moves the group from
        ' the late grid to the on-time grid.
        Raise(Ui, "mnuProcessRecalculate_Click")
        Assert.Contains("Reschedule Completed", Answers.Said)
        Assert.Equal(RunAt, CDate(Db.Scalar("ZaldeNorTests", "select NextRunDate from Syrotor_ProGrp where ProGrpIDNum = @Id", "@Id", Group)))
        Assert.Contains(CInt(Group), GridIds(Ui, "grdProcessGroup"))

        ' Picked again in the grid it now sits in; each step below first picks the grid the group
        ' has moved to.
        PickGroup(Ui, "grdProcessGroup", Group)
        Raise(Ui, "mnuProcessHold_Click")
        Assert.Contains(CInt(Group), GridIds(Ui, "grdHoldProcessGroup"))
        Assert.Equal(SDL.GroupStatus.Hold, Data.Dal.GetProcessGrpDetails(Group).Status)
        PickGroup(Ui, "grdHoldProcessGroup", Group)
        Raise(Ui, "mnuProcessResume_Click")
        Assert.DoesNotContain(CInt(Group), GridIds(Ui, "grdHoldProcessGroup"))
        Assert.Equal(SDL.GroupStatus.Normal, Data.Dal.GetProcessGrpDetails(Group).Status)

        PickGroup(Ui, "grdProcessGroup", Group)
        ' Delete asks first, and the Yes lets it go on to remove the group row.
        Reply("Do you wish to delete process group (" & Group & ")", DialogResult.Yes)
        Raise(Ui, "mnuProcessDelete_Click")
        Assert.Contains("Delete Successful", Answers.Said)
        Assert.DoesNotContain(CInt(Group), GridIds(Ui, "grdProcessGroup"))
        Assert.Equal(0, CInt(Db.Scalar("ZaldeNorTests", "select count(*) from Syrotor_ProGrp where ProGrpIDNum = @Id", "@Id", Group)))
    End Sub

    <Fact>
    Public Sub DeleteAnsweredNoKeepsTheGroup()
        Dim Group As Short = NewGroup("kept")
        Dim Ui As UserInterface = MainWindow()
        Menu(Ui, "cmdSchedule")
        PickGroup(Ui, "grdLateProcessGroup", Group)
        ' Answering No must leave the row in the table.
        Reply("Do you wish to delete process group", DialogResult.No)
        Raise(Ui, "mnuProcessDelete_Click")
        Assert.Equal(1, CInt(Db.Scalar("ZaldeNorTests", "select count(*) from Syrotor_ProGrp where ProGrpIDNum = @Id", "@Id", Group)))
    End Sub

    <Fact>
    Public Sub StartScheduleRunsTheDueGroupAndTheActivityLineFollows()
        Dim Group As Short = NewGroup("due")
        ' The database clock, not the local one, so the schedule is due at once even when the two
        ' clocks differ.
        NewSchedule(Group, Data.Dal.GetDatabaseDateTime())
        Dim Ui As UserInterface = MainWindow()
        Dim Start As Button = Part(Of Button)(Ui, "cmdStartMainTimer")
        ' The same button starts and stops the loop; its text shows the state.
        Raise(Ui, "cmdStartMainTimer_Click")
        Assert.Equal("Stop Schedule", Start.Text)
        ' Up to 40 seconds for the loop to find and run the due group.
        WaitFor(Function() Data.Dal.GetProcessGrpDetails(Group).TotalRuns > 0, 40)
        Assert.Equal(1, Data.Dal.GetProcessGrpDetails(Group).TotalRuns)
        Assert.True(File.Exists(Path.Combine(Data.Output, "due", "due.txt")))
        ' The second press asks the loop to stop. The text shows "Stop Pending" until the loop
        ' finishes, then "Start Schedule".
        Raise(Ui, "cmdStartMainTimer_Click")
        Assert.Equal("Stop Pending", Start.Text)
        WaitFor(Function() Start.Text = "Start Schedule", 20)
        Assert.Equal("Start Schedule", Start.Text)
        ' The activity line shows what the loop wrote last.
        WaitFor(Function() Part(Of TextBox)(Ui, "txtCurrentActivity").Text = "Schedule off", 10)
        Assert.Equal("Schedule off", Part(Of TextBox)(Ui, "txtCurrentActivity").Text)
    End Sub

    <Fact>
    Public Sub NewProcessGroupIsSavedWithItsSchedule()
        ' An id of 0 opens the form on a new group; saving gives it an id, read back from
        ' txtIDNum.
        Dim Form As New frmProcessGroup(Data.Dal, 0)
        Form.Show()
        Dim Saved As Integer = 0
        ' Counts ProcessGroupSaved events, so the test checks the save raised exactly one.
        AddHandler Form.ProcessGroupSaved, Sub() Saved += 1
        Part(Of TextBox)(Form, "txtGroupName").Text = "made here"
        Part(Of TextBox)(Form, "txtGroupDescription").Text = "a new group"
        Raise(Form, "cmdSaveGroup_Click")
        Assert.Equal(1, Saved)
        Dim Group As Short = CShort(Part(Of TextBox)(Form, "txtIDNum").Text)
        Assert.Equal("made here", Data.Dal.GetProcessGrpDetails(Group).Name)

        ' Schedule id 0 opens the dialog on a new schedule of this group.
        Dim Dialog As New Form2(Data.Dal, Group, 0)
        Dialog.Show()
        Dim ScheduleSaved As Integer = 0
        AddHandler Dialog.ScheduleSaved, Sub() ScheduleSaved += 1
        ' Saved while the name is blank, so the dialog shows a message in lblError instead of
        ' saving.
        Raise(Dialog, "cmdSave_Click")
        Assert.Equal("The schedule needs a name.", Part(Of Label)(Dialog, "lblError").Text)
        ' Monday is cleared here so the weekly save below hits the no-day check.
        Part(Of CheckBox)(Dialog, "chkMonday").Checked = False
        Part(Of TextBox)(Dialog, "txtName").Text = "weekdays"
        ' A one-time run already past has no next run to store: the insert fails and nothing is saved.
        Part(Of DateTimePicker)(Dialog, "dtOnceDate").Value = Today.AddDays(-2)
        Raise(Dialog, "cmdSave_Click")
        Assert.Equal(0, ScheduleSaved)
        ' Recurring weekly with no day chosen must be refused; checking Monday then lets the save
        ' go through.
        Part(Of RadioButton)(Dialog, "optRecurring").Checked = True
        Part(Of RadioButton)(Dialog, "optFreqWeekly").Checked = True
        Raise(Dialog, "cmdSave_Click")
        Assert.Equal("Choose at least one day of the week.", Part(Of Label)(Dialog, "lblError").Text)
        Assert.Equal(0, ScheduleSaved)
        Part(Of CheckBox)(Dialog, "chkMonday").Checked = True
        Raise(Dialog, "cmdSave_Click")
        Assert.Equal(1, ScheduleSaved)
        ' After a successful save the dialog result is OK.
        Assert.Equal(DialogResult.OK, Dialog.DialogResult)
        Dim Schedules As DataTable = Data.Dal.GetAllSchedules(Group).Tables(0)
        Assert.Equal(1, Schedules.Rows.Count)
        ' The group's own next run follows its new schedule, so it is not listed late.
        Assert.Equal(Data.Dal.GetScheduleDetails(CShort(Schedules.Rows(0)(0))).NextRunDate, CDate(Db.Scalar("ZaldeNorTests", "select NextRunDate from Syrotor_ProGrp where ProGrpIDNum = @Id", "@Id", Group)))

        ' Editing: the dialog opens on the saved schedule.
        Dim Sched As Short = CShort(Schedules.Rows(0)(0))
        ' Passing the saved schedule id opens the dialog on that schedule, filled from the
        ' database.
        Dim Edit As New Form2(Data.Dal, Group, Sched)
        Assert.Equal("weekdays", Part(Of TextBox)(Edit, "txtName").Text)
        Assert.True(Part(Of CheckBox)(Edit, "chkMonday").Checked)
        ' With Monday the only day chosen, the next run must fall on a Monday.
        Assert.Equal(DayOfWeek.Monday, Data.Dal.GetScheduleDetails(Sched).NextRunDate.DayOfWeek)
    End Sub

    <Fact>
    Public Sub RunOneJobOfTheGroupAndPreviewItsItem()
        Dim Job As Short, Item As Short
        Dim Group As Short = NewGroup("onejob", Job, Item)
        Dim Form As New frmProcessGroup(Data.Dal, Group)
        Form.Show()
        Application.DoEvents()
        Dim Jobs As DataGridView = Part(Of DataGridView)(Form, "grdJobs")
        ' The new group has exactly one job, so the grid lists only its id.
        Assert.Equal({CInt(Job)}, GridIds(Form, "grdJobs"))
        ' Both the current cell and the row selection are set, since the handler may read either
        ' one.
        Jobs.CurrentCell = Jobs.Rows(0).Cells(1)
        Jobs.Rows(0).Selected = True
        ' The expected text holds the job id, for example "Do you wish to process job :12?" for
        ' job 12.
        Reply("Do you wish to process job :" & Job & "?", DialogResult.Yes)
        Raise(Form, "mnuJobsRunNow_Click")
        Assert.Contains("Job completed successfully", Answers.Said)
        Assert.True(File.Exists(Path.Combine(Data.Output, "onejob", "onejob.txt")))

        ' Clicking the job fills grdReportItems with its items, so row 0 below is this job's only
        ' item.
        Raise(Form, "grdJobs_CellContentClick", Jobs)
        Part(Of DataGridView)(Form, "grdReportItems").Rows(0).Selected = True
        Raise(Form, "mnuItemsPreview_Click")
        Application.DoEvents()
        ' Last picks the newest preview; Dispose closes earlier ones after each test.
        Dim Preview As Form = Application.OpenForms.Cast(Of Form).Last(Function(F) F.GetType.Name = "frmPreview")
        Assert.Contains("Sales", ViewerText(Part(Of Control)(Preview, "CrystalReportViewer1")))
    End Sub

    <Fact>
    Public Sub MoveAJobToAnotherGroupAndAnItemToAnotherJob()
        Dim Job As Short, Item As Short, OtherJob As Short
        Dim Group As Short = NewGroup("mover", Job, Item)
        ' A second group whose job is the move target.
        Dim Other As Short = NewGroup("target", OtherJob)
        Dim Form As New frmProcessGroup(Data.Dal, Group)
        Form.Show()
        Application.DoEvents()
        Part(Of DataGridView)(Form, "grdJobs").Rows(0).Selected = True
        Raise(Form, "grdJobs_CellContentClick", Part(Of DataGridView)(Form, "grdJobs"))
        Part(Of DataGridView)(Form, "grdReportItems").Rows(0).Selected = True
        ' The item goes to the other group's job: the dialog lists the groups, then that group's jobs.
        Reply("Do you wish to transfer report item", DialogResult.Yes, "Do you wish to move report item", DialogResult.Yes)
        ' Runs when the move dialog opens. The group is chosen first, since the job list is filled
        ' from it; OK then confirms.
        Answers.OnDialog = Sub(Dialog As Form)
                               Dim Groups As ComboBox = Part(Of ComboBox)(Dialog, "cmbProcessGroupList")
                               Groups.SelectedValue = CInt(Other)
                               Part(Of ComboBox)(Dialog, "cmbJobList").SelectedValue = CInt(OtherJob)
                               Part(Of Button)(Dialog, "OK_Button").PerformClick()
                           End Sub
        Raise(Form, "mnuItemMove_Click")
        Assert.Contains("Move completed!", Answers.Said)
        ' The item now belongs to the other group's job.
        Assert.Equal(OtherJob, Data.Dal.GetItemObject(Item).JobIDNum)

        Reply("Do you wish to transfer job", DialogResult.Yes, "Do you wish to move job", DialogResult.Yes)
        Answers.OnDialog = Sub(Dialog As Form)
                               Part(Of ComboBox)(Dialog, "cmbProcessGroupList").SelectedValue = CInt(Other)
                               Part(Of Button)(Dialog, "OK_Button").PerformClick()
                           End Sub
        Raise(Form, "mnuJobsMove_Click")
        Assert.Contains("Move completed!", Answers.Said)
        Assert.Equal(Other, Data.Dal.GetJobDetailDetails(Job).ProGrpIDNum)
        ' The group's only job has left, so its job grid is empty.
        Assert.Empty(GridIds(Form, "grdJobs"))
    End Sub

    <Fact>
    Public Sub ReportStorageListsAndPreviewsTheStoredReports()
        Dim Ui As UserInterface = MainWindow()
        Menu(Ui, "cmdStorage")
        Dim Grid As DataGridView = Part(Of DataGridView)(Ui, "grdRpt")
        Assert.Contains(CInt(Data.SalesRpt), GridIds(Ui, "grdRpt"))
        Grid.ClearSelection()
        ' The report's row is found by its id in the first cell, and a cell of it is selected for
        ' the preview handler.
        Grid.Rows.Cast(Of DataGridViewRow).First(Function(R) CInt(R.Cells(0).Value) = Data.SalesRpt).Cells(1).Selected = True
        Raise(Ui, "ReportMenuPreview")
        Application.DoEvents()
        Dim Preview As Form = Application.OpenForms.Cast(Of Form).Last(Function(F) F.GetType.Name = "frmPreview")
        Assert.Contains("Sales", ViewerText(Part(Of Control)(Preview, "CrystalReportViewer1")))
    End Sub

    <Fact>
    Public Sub UserMaintenanceChangesAClientsTypeAndLocksIt()
        ' A second client, registered from another computer.
        Dim Id As Short = OtherClient("OTHERPC", SDL.ClientLevels.Client)
        Dim Ui As UserInterface = MainWindow()
        Menu(Ui, "cmdUser")
        Dim Tree As TreeView = Part(Of TreeView)(Ui, "trvClientList")
        ' Clients sit one level below the top nodes, so only those child nodes are searched, for
        ' the first one whose text holds the computer name.
        Dim Node As TreeNode = Tree.Nodes.Cast(Of TreeNode).SelectMany(Function(N) N.Nodes.Cast(Of TreeNode)).First(Function(N) N.Text.Contains("OTHERPC"))
        Tree.SelectedNode = Node
        Application.DoEvents()
        Assert.Equal(Id.ToString, Part(Of TextBox)(Ui, "txtUserID").Text)
        ' Level Client shows as the normal-client option.
        Assert.True(Part(Of RadioButton)(Ui, "optClientNormal").Checked)
        Raise(Ui, "cmdChangeClientType_Click")
        ' The first press switches the button to Save and lets the type be edited; the second
        ' press, after the answer below, stores the change.
        Assert.Equal("Save", Part(Of Button)(Ui, "cmdChangeClientType").Text)
        Part(Of RadioButton)(Ui, "optClientViewer").Checked = True
        Part(Of CheckBox)(Ui, "chkClientLocked").Checked = True
        Reply("Do you what to save changes to this user?", DialogResult.Yes)
        Raise(Ui, "cmdChangeClientType_Click")
        ' Read back as the program reads it: the level number in Data3 and the disabled state in
        ' Data4.
        Assert.Equal(CInt(SDL.ClientLevels.VIEWER).ToString, ClientField(Id, "Data3"))
        Assert.Equal(CInt(SDL.EnabledDisabled.Disabled).ToString, ClientField(Id, "Data4"))
        ' The node moved under the viewer branch and is named by the client id.
        Assert.Contains(Tree.Nodes("nodViewer").Nodes.Cast(Of TreeNode), Function(N) N.Name = Id.ToString)
    End Sub

    <Fact>
    Public Sub TransferGivesAClientsGroupsToAnotherUser()
        Dim Group As Short = NewGroup("handover")
        ' The receiving client is written straight into the user table, so it shows up in the
        ' users combo.
        Dim NewOwner As Integer = OtherClient("HEIRPC", SDL.ClientLevels.MasterClient)
        Dim Ui As UserInterface = MainWindow()
        Menu(Ui, "cmdUser")
        Dim Tree As TreeView = Part(Of TreeView)(Ui, "trvClientList")
        ' The node whose Tag carries this computer's id, so the transfer starts from the owner of
        ' NewGroup's groups.
        Tree.SelectedNode = Tree.Nodes.Cast(Of TreeNode).SelectMany(Function(N) N.Nodes.Cast(Of TreeNode)).First(Function(N) CInt(N.Tag.ID) = Data.User)
        Application.DoEvents()
        Dim Users As ComboBox = Part(Of ComboBox)(Ui, "cmbCurrentUsers")
        ' Combo items show as "(id) ...", and the first whose text starts with the new owner's id
        ' in brackets is chosen.
        Users.Text = Users.Items.Cast(Of Object).Select(Function(U) Users.GetItemText(U)).First(Function(U) U.StartsWith("(" & NewOwner & ")"))
        Reply("Do you wish to transfer all process groups to user :" & NewOwner, DialogResult.Yes)
        Raise(Ui, "cmdTransfer_Click")
        Assert.Equal(NewOwner, CInt(Db.Scalar("ZaldeNorTests", "select UserIDNum from Syrotor_ProGrp where ProGrpIDNum = @Id", "@Id", Group)))
        ' Groups go back, so the other tests' groups stay this client's.
        Data.Dal.ChangeProcessGrpOwner(CShort(NewOwner), Data.User)
    End Sub

    <Fact>
    Public Sub ServiceSettingsAreSavedToThePublicSettings()
        Dim Ui As UserInterface = MainWindow()
        Menu(Ui, "cmdOptions")
        ' The service button control is passed as the sender to open that options page.
        Raise(Ui, "ControlOptions", Part(Of Object)(Ui, "cmdOptionsService"))
        Part(Of NumericUpDown)(Ui, "numQueueDepth").Value = 4
        Part(Of NumericUpDown)(Ui, "numHangAmount").Value = 90
        Raise(Ui, "cmdSavePublicSettings_Click")
        Assert.Contains("Saved data completed", Answers.Said)
        ' A separate DAL reads the settings back from the public settings file, not from the
        ' window's memory.
        Dim Check As New DAL
        Assert.True(Check.LoadPublicSettings())
        Assert.Equal(4, CInt(Check.clsCurrentSoftwareSettings.QueueDepth))
        Assert.Equal(90, CInt(Check.clsCurrentSoftwareSettings.ServerHangTime))
    End Sub

    <Fact>
    Public Sub EmailAccountIsAddedEditedAndSendsATestMessage()
        Dim Ui As UserInterface = MainWindow()
        Menu(Ui, "cmdOptions")
        Raise(Ui, "ControlOptions", Part(Of Object)(Ui, "cmdOptionsEmail"))
        Dim Add As Button = Part(Of Button)(Ui, "btnEmailAdd")
        Raise(Ui, "ControlEmailAccounts", Add)
        Part(Of TextBox)(Ui, "txtEmailDescription").Text = "sink"
        Part(Of TextBox)(Ui, "txtEmailServer").Text = "127.0.0.1"
        Part(Of TextBox)(Ui, "txtEmailPort").Text = "2525"
        ' The reply address is unique to this run (8 hex digits of a new GUID), so the mail found
        ' below belongs to this test. This local variable shadows the Reply method, which cannot
        ' be called in this test.
        Dim Reply As String = "ui-" & Guid.NewGuid.ToString("N").Substring(0, 8) & "@example.test"
        Part(Of TextBox)(Ui, "txtEmailReply").Text = Reply
        Part(Of TextBox)(Ui, "txtEmailUserName").Text = "rmtest"
        Part(Of TextBox)(Ui, "txtEmailPassword").Text = "rmtest-pass"
        ' The second press of Add, after the fields are filled, stores the account; the grid then
        ' has one "sink" row.
        Raise(Ui, "ControlEmailAccounts", Add)
        Dim Grid As DataGridView = Part(Of DataGridView)(Ui, "grdEmailAccounts")
        Dim Row As DataGridViewRow = Grid.Rows.Cast(Of DataGridViewRow).Single(Function(R) CStr(R.Cells(1).Value) = "sink")

        ' Edit: a double-click loads the account, Edit and Save store the change.
        Raise(Ui, "grdEmailAccounts_CellDoubleClick", Grid)
        Raise(Ui, "ControlEmailAccounts", Part(Of Button)(Ui, "btnEmailEdit"))
        Part(Of TextBox)(Ui, "txtEmailDescription").Text = "local sink"
        ' Add after Edit stores the change; the count of 1 below shows the row was updated, not
        ' added a second time.
        Raise(Ui, "ControlEmailAccounts", Add)
        Assert.Contains(Grid.Rows.Cast(Of DataGridViewRow), Function(R) CStr(R.Cells(1).Value) = "local sink")
        Assert.Equal(1, Data.Dal.GetAllEmailAccounts().Tables(0).Rows.Count)

        Raise(Ui, "grdEmailAccounts_CellDoubleClick", Grid)
        Raise(Ui, "btnEmailSendTest_Click")
        Assert.Contains("Email was sent.", Answers.Said)
        ' Mail sent to the local server lands as .eml files in the mail folder under SERVERS_DIR,
        ' or under a fixed folder when the variable is unset.
        Dim Mail As String = Path.Combine(If(Environment.GetEnvironmentVariable("SERVERS_DIR"), "/var/tmp/reportmanager-servers"), "mail")
        Assert.Contains(Directory.GetFiles(Mail, "*.eml"), Function(F) File.ReadAllText(F).Contains(Reply))
    End Sub

    <Fact>
    Public Sub FtpServerIsAddedAndTestedAndARefusedLoginIsReported()
        Dim Ui As UserInterface = MainWindow()
        Menu(Ui, "cmdOptions")
        Raise(Ui, "ControlOptions", Part(Of Object)(Ui, "cmdOptionsFTP"))
        Dim Add As Button = Part(Of Button)(Ui, "btnFTPAdd")
        Raise(Ui, "ControlFTP", Add)
        Part(Of TextBox)(Ui, "txtFTPDescription").Text = "local ftp"
        Part(Of TextBox)(Ui, "txtFTPServerName").Text = "127.0.0.1"
        Part(Of TextBox)(Ui, "txtFTPPortNum").Text = "2121"
        ' The default path is left empty.
        Part(Of TextBox)(Ui, "txtFTPDefaultPath").Text = ""
        Part(Of TextBox)(Ui, "txtFTPUserName").Text = "rmtest"
        Part(Of TextBox)(Ui, "txtFTPPassword").Text = "rmtest-pass"
        Part(Of RadioButton)(Ui, "optFTPPassive").Checked = True
        Raise(Ui, "ControlFTP", Add)
        Assert.Contains(Part(Of DataGridView)(Ui, "grdFTPServers").Rows.Cast(Of DataGridViewRow), Function(R) CStr(R.Cells(1).Value) = "local ftp")
        Raise(Ui, "grdFTPServers_CellDoubleClick", Part(Of DataGridView)(Ui, "grdFTPServers"))
        ' The double-click reloaded the stored server into the fields, shown by its port.
        Assert.Equal("2121", Part(Of TextBox)(Ui, "txtFTPPortNum").Text)

        ' Set only around the two test presses; Finally puts it back even when an assertion fails,
        ' so other tests see it false.
        Chilkat.Ftp2.UnlockAnswer = True
        Try
            Raise(Ui, "cmdFTPTest_Click")
            Assert.Contains("File transfered!", Answers.Said)
            ' Only the password changes, so the failure comes from the refused login.
            Part(Of TextBox)(Ui, "txtFTPPassword").Text = "wrong"
            Raise(Ui, "cmdFTPTest_Click")
            Assert.Contains(Answers.Said, Function(Said) Said.StartsWith("Failed to connect FTP server."))
        Finally
            Chilkat.Ftp2.UnlockAnswer = False
        End Try
    End Sub

    <Fact>
    Public Sub EventLogShowsTheEventsReportInTheViewer()
        Dim Ui As UserInterface = MainWindow()
        Menu(Ui, "cmdOptions")
        Raise(Ui, "ControlOptions", Part(Of Object)(Ui, "cmdEventLog"))
        ' The events page opens straight into its viewer, whose text must name the report and this
        ' test database.
        Dim Viewer As String = ViewerText(Part(Of Control)(Ui, "crvEvents"))
        Assert.Contains("Event Log", Viewer)
        Assert.Contains("Database=ZaldeNorTests", Viewer)
    End Sub

    <Fact>
    Public Sub CustomPeriodIsAddedAndSaved()
        Dim Ui As UserInterface = MainWindow()
        Menu(Ui, "cmdOptions")
        Raise(Ui, "ControlOptions", Part(Of Object)(Ui, "cmdOptionsPeriods"))
        ' Counted first, because earlier runs may already have saved periods.
        Dim Before As Integer = Data.Dal.GetAllCustPeriods().Tables(0).Rows.Count
        Raise(Ui, "btnPeriodAdd_Click")
        Part(Of TextBox)(Ui, "txtValue").Text = "Q1"
        Part(Of ComboBox)(Ui, "cmbStartMonth").SelectedIndex = 0
        Part(Of ComboBox)(Ui, "cmbStartDay").SelectedIndex = 0
        Part(Of ComboBox)(Ui, "cmbFinishMonth").SelectedIndex = 2
        Part(Of ComboBox)(Ui, "cmbFinishDay").SelectedIndex = 30
        ' Saving must add exactly one row, both in the table and in the grid.
        Raise(Ui, "btnPeriodSave_Click")
        Dim Periods As DataTable = Data.Dal.GetAllCustPeriods().Tables(0)
        Assert.Equal(Before + 1, Periods.Rows.Count)
        Assert.Equal(Before + 1, Part(Of DataGridView)(Ui, "grdCustomPeriod").Rows.Count)
    End Sub

End Class
