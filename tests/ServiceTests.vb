' 002 PeldeZo, the service: Service1's own handlers run by name as its timers and the service host run them, against
' a database made by the script, with process groups made through the DAL and exported by the engine. The paths on
' which the service ends its own process run it under mono-service as a process of its own.
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports PeldeZo

<Collection("Database")>
Public Class ServiceTests
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private ReadOnly Db As TestDatabase
    Private ReadOnly Name As String = "Service" & Guid.NewGuid().ToString("N").Substring(0, 8)
    Private ReadOnly Dal As DAL
    Private ReadOnly Folder As String
    Private ReadOnly Report As Short
    Private Service As Service1
    Private Watcher As Thread

    Public Sub New(ByVal Db As TestDatabase)
        Me.Db = Db
        Dal = Db.Create(Name)
        Folder = Path.Combine(Db.Folder, Name)
        Directory.CreateDirectory(Folder)
        ' This computer as a client (groups belong to a user row) and a report group for the report.
        Assert.True(Dal.AddNewRegistration(SDL.ClientLevels.Master))
        Assert.True(Dal.AddUpdateRPTGroup(New SDL.RPTGroup With {.GrpName = "Service", .Description = "service reports"}))
        Report = TestDatabase.NewReport(Dal, Path.Combine(Folder, "Stock.rpt"))
        File.WriteAllLines(Path.Combine(Folder, "Stock.rpt"), {"[Report]", "Name=Stock", "Records=2"})
        Service = New Service1
    End Sub

    ''' <summary>
    ''' A process group of one job that exports report Rpt as a text file into its own folder, and a schedule every
    ''' 2 minutes whose next run is NextRun. Returns the group's ID.
    ''' </summary>
    Private Function NewGroup(ByVal NextRun As Date, Optional ByVal Rpt As Short = 0) As Short
        Dim Grp As New SDL.ProcessGroup With {.IDNum = Dal.GetNextProcessGroupNumber(), .Name = "Group", .Description = "service group", .UserIDNum = 1}
        Grp.ErrorMode.ErrorType = SDL.ErrorType.Fail
        Assert.True(Dal.PutProcessGrpMain(Grp))
        Assert.True(Dal.PutProcessGrpMain(Grp))
        Dim Job As New SDL.JobDetail With {.IDNum = Dal.GetNextJobNumber(), .ProGrpIDNum = Grp.IDNum, .JobType = SDL.JobType.Normal, .Name = "Job",
                                           .Description = "service job", .ExportType = SDL.ExportType.File, .FileLocation = Output(Grp.IDNum), .Overwrite = 1}
        Job.ErrorMode.ErrorType = SDL.ErrorType.Fail
        Assert.True(Dal.PutJobObject(Job))
        Dim Item As New SDL.ItemDetail With {.IDNum = Dal.GetNextJobItemNumber(), .JobIDNum = Job.IDNum, .RptIDNum = If(Rpt = 0, Report, Rpt),
                                             .Name = "Item", .Description = "service item", .NoRecordsExport = 1}
        Item.ErrorMode.ErrorType = SDL.ErrorType.Fail
        Assert.True(Dal.PutItemobject(Item))
        Assert.True(Dal.PutExportObject(New SDL.ExportObject With {.IDNum = Dal.GetNextExportNumber(), .ItemIdNum = Item.IDNum,
                                                                  .AttachmentType = SDL.AttachType.TXT, .FileName = "Stock.txt", .Delimiter = 34, .Separator = 44}))
        Assert.True(Dal.PutSchedule(New SDL.Schedule With {.IDNum = Dal.GetNextSchedIDNumber(), .ProGrpIDNum = Grp.IDNum, .Name = "every 2 minutes",
            .Enabled = 1, .SchedType = SDL.ScheduleType.Recurring, .Frequency = SDL.ScheduleFreq.Daily, .DayRecursEvery = 1,
            .DailyFreqOption = SDL.ScheduleDailyOccurs.Muliple, .DailyEveryInc = 2, .DailyEveryUnit = SDL.DailyEveryUnit.Minutes,
            .DailyStarting = "00:00", .DailyEnding = "23:59", .DailyOnceAt = "00:00", .DurStartDate = Date.Today,
            .DurEndingOption = SDL.ScheduleDurationEnding.Noend, .DurEnding = Date.Today.AddYears(1), .NextRunDate = NextRun}))
        Return Grp.IDNum
    End Function

    Private Function Output(ByVal Group As Short) As String
        Return Path.Combine(Folder, "out" & Group)
    End Function

    Private Function Exported(ByVal Group As Short) As Boolean
        Return File.Exists(Path.Combine(Output(Group), "Stock.txt"))
    End Function

    Private Function NextRun(ByVal Group As Short) As Date
        Return CDate(Db.Scalar(Name, "select NextRunDate from Syrotor_ProGrp_Schedule where ProGrpIDNum = @Group", "@Group", Group))
    End Function

    ''' <summary>Runs Service1's method Method (private or protected) with Args.</summary>
    Private Function Run(ByVal Method As String, ParamArray Args() As Object) As Object
        Dim Found As MethodInfo = GetType(Service1).GetMethods(Flags).Single(Function(M) M.Name = Method AndAlso M.GetParameters().Length = Args.Length AndAlso
            (Args.Length = 0 OrElse Args(0) Is Nothing OrElse M.GetParameters()(0).ParameterType.IsInstanceOfType(Args(0))))
        Try
            Return Found.Invoke(Service, Args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Private Function ServiceTimer(ByVal TimerName As String) As Timers.Timer
        Return Part(Of Timers.Timer)(Service, TimerName)
    End Function

    Private Function ServiceDal() As DAL
        Return Part(Of DAL)(Service, "SyrotorDataAccess")
    End Function

    ''' <summary>
    ''' The start: OnStart makes the hang watcher's thread and waits 20 s before the connection timer's first tick.
    ''' Here the thread is made the same way (in the background, so that it ends with the tests) and the tick runs
    ''' at once. Polling is left to each test, which runs the poll timer's handler itself.
    ''' </summary>
    Private Sub Connect(Optional ByVal LeaveTimer As Boolean = False)
        Watcher = New Thread(Sub() Run("SearchQueue")) With {.Name = "Search Queue", .IsBackground = True}
        GetType(Service1).GetField("CLS_SearchThread", Flags).SetValue(Service, Watcher)
        Run("ConnectionToDatabase")
        Assert.True(ServiceTimer("MainTimer").Enabled, "the service did not connect")
        If Not LeaveTimer Then ServiceTimer("MainTimer").Enabled = False
    End Sub

    ''' <summary>One tick of the poll timer, kept inside one minute so that a group due now stays due.</summary>
    Private Sub Poll()
        Run("SearchTimer", Nothing, EventArgs.Empty)
        ServiceTimer("MainTimer").Enabled = False
    End Sub

    Private Shared Sub WaitForFreshMinute()
        Do While Date.Now.Second >= 45
            Thread.Sleep(500)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The service host's stop; the watcher's own catch turns the connection timer on again as it is aborted.
        Try
            If ServiceDal() IsNot Nothing Then Run("OnStop")
        Catch ex As Exception
        End Try
        If Watcher IsNot Nothing AndAlso Watcher.IsAlive Then Watcher.Abort()
        If Watcher IsNot Nothing Then Watcher.Join(5000)
        ServiceTimer("MainTimer").Enabled = False
        ServiceTimer("ConnectionTimer").Enabled = False
        Dal.Close()
    End Sub

    <Fact>
    Public Sub ConnectsAndRegistersAsServiceClient()
        Connect()
        Assert.Equal(SDL.ClientLevels.Service, ServiceDal().clsCurrentSoftwareState.ClientLevel)
        Assert.True(Watcher.IsAlive)
        ' Its row: this computer at the Service level, beside the Master row of the programs.
        Assert.Equal(2, CInt(Db.Scalar(Name, "select count(*) from Syrotor_Config_Users")))
        Assert.True(Dal.StartClient(SDL.ClientLevels.Service))
        Assert.Equal(SDL.ClientLevels.Service, Dal.clsCurrentSoftwareState.ClientLevel)
        Assert.Equal(ServiceDal().clsCurrentSoftwareState.ClientIDNum, Dal.clsCurrentSoftwareState.ClientIDNum)
    End Sub

    <Fact>
    Public Sub AReconnectStartsTheHangWatcherAgainOnceItHasEnded()
        Connect()
        ' The watcher's own catch ends it and asks for a reconnect, as on an error in its loop.
        Watcher.Abort()
        Assert.True(Watcher.Join(5000))
        Run("ConnectionToDatabase")
        Assert.True(ServiceTimer("MainTimer").Enabled, "the service did not reconnect")
        ' The stop below waits for the new watcher, as it does for the first.
        Watcher = Part(Of Thread)(Service, "CLS_SearchThread")
        Assert.True(Watcher.IsAlive)
    End Sub

    <Fact>
    Public Sub StartUpModeOneReschedulesLateGroups()
        Dim Late As Short = NewGroup(Date.Now.AddMinutes(-10))
        Dal.clsCurrentSoftwareSettings.ServerStartUpMode = SDL.ServiceStart.Reschedule
        Assert.True(Dal.PutPublicData())
        Connect()
        Assert.True(NextRun(Late) > Date.Now)
        Assert.True(CDate(Db.Scalar(Name, "select NextRunDate from Syrotor_ProGrp where ProGrpIDNum = @Group", "@Group", Late)) > Date.Now)
        Assert.False(Exported(Late))
    End Sub

    <Fact>
    Public Sub StartUpModeTwoRunsLateGroupsAndReschedules()
        Dim Late As Short = NewGroup(Date.Now.AddMinutes(-10))
        Dal.clsCurrentSoftwareSettings.ServerStartUpMode = SDL.ServiceStart.RunReschedule
        Assert.True(Dal.PutPublicData())
        Connect()
        Assert.True(Exported(Late))
        Assert.True(NextRun(Late) > Date.Now)
        Assert.Equal(1, CInt(Db.Scalar(Name, "select NumberOfRuns from Syrotor_ProGrp where ProGrpIDNum = @Group", "@Group", Late)))
    End Sub

    <Fact>
    Public Sub PollRunsDueGroupOnWorkerThreadAndMovesItsNextRunOn()
        Dim Later As Short = NewGroup(Date.Now.AddHours(10))
        Connect()
        WaitForFreshMinute()
        Dim Due As Short = NewGroup(Date.Now)
        Poll()
        Assert.True(Exported(Due))
        Assert.False(Exported(Later))
        Dim Worker As Thread = Part(Of Thread())(Service, "CLS_ProcessGroupThreads")(0)
        Assert.StartsWith(Due & "|", Worker.Name)
        Assert.True(NextRun(Due) > Date.Now)
        Assert.Equal(0, CInt(Db.Scalar(Name, "select Status from Syrotor_ProGrp_Schedule where ProGrpIDNum = @Group", "@Group", Due)))
        Assert.Equal(CInt(SDL.GroupStatus.Normal), CInt(Db.Scalar(Name, "select Status from Syrotor_ProGrp where ProGrpIDNum = @Group", "@Group", Due)))
        Assert.Equal(Date.MinValue, Part(Of Date)(Service, "CLS_CurrentLookBackTime"))
    End Sub

    <Fact>
    Public Sub RunNowFlagSetBy003IsPickedUp()
        Dim Group As Short = NewGroup(Date.Now.AddHours(10))
        Dim Scheduled As Date = NextRun(Group)
        Connect()
        Dim Start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RunNow.exe") & """ /G=" & Group) With {.UseShellExecute = False}
        Using Program As Process = Process.Start(Start)
            Assert.True(Program.WaitForExit(60000), "RunNow did not end by itself")
        End Using
        Assert.Equal(1, CInt(Db.Scalar(Name, "select RunNow from Syrotor_ProGrp where ProGrpIDNum = @Group", "@Group", Group)))
        Poll()
        Assert.True(Exported(Group))
        Assert.Equal(0, CInt(Db.Scalar(Name, "select RunNow from Syrotor_ProGrp where ProGrpIDNum = @Group", "@Group", Group)))
        ' A run now leaves the schedule as it was.
        Assert.Equal(Scheduled, NextRun(Group))
    End Sub

    <Fact>
    Public Sub LookBackRunsScheduleMissedSinceLookBackTime()
        Connect()
        WaitForFreshMinute()
        Dim Missed As Short = NewGroup(Date.Now.AddMinutes(-3))
        Dim Minute As Date = Date.Now.AddMinutes(-5)
        GetType(Service1).GetField("CLS_CurrentLookBackTime", Flags).SetValue(Service, New Date(Minute.Year, Minute.Month, Minute.Day, Minute.Hour, Minute.Minute, 0))
        Poll()
        Assert.True(Exported(Missed))
        Assert.True(NextRun(Missed) > Date.Now)
        Assert.Equal(Date.MinValue, Part(Of Date)(Service, "CLS_CurrentLookBackTime"))
    End Sub

    <Fact>
    Public Sub HangWatchAbortsThreadPastHangTime()
        ' A report definition that never loads: a named pipe that no one writes.
        Dim Pipe As String = Path.Combine(Folder, "Hang.rpt")
        Process.Start("mkfifo", """" & Pipe & """").WaitForExit()
        Dim Group As Short = NewGroup(Date.Now.AddHours(10), TestDatabase.NewReport(Dal, Pipe))
        Dal.clsCurrentSoftwareSettings.ServerHangTime = 0
        Assert.True(Dal.PutPublicData())
        Connect()
        Dim Started As Boolean
        Dim Runner As New Thread(Sub() Started = CBool(Run("ProcessGroup", Group)))
        Runner.Start()
        If Not Runner.Join(60000) Then
            ' Not aborted: free the export thread so the test ends.
            Using Writer As New StreamWriter(Pipe)
                Writer.WriteLine("[Report]")
            End Using
            Runner.Join()
        End If
        Assert.True(Started)
        Dim Worker As Thread = Part(Of Thread())(Service, "CLS_ProcessGroupThreads")(0)
        Assert.False(Worker.IsAlive)
        Assert.Equal(1, CInt(Db.Scalar(Name, "select count(*) from Syrotor_Config_Events where IDNum = @Group and Module = 'SM' and Description = 'Hang time reached, aborting thread.'", "@Group", Group)))
        Assert.False(Exported(Group))
    End Sub

    <Fact>
    Public Sub PauseAndContinueStopAndRestartPolling()
        Connect(LeaveTimer:=True)
        Run("OnPause")
        Assert.False(ServiceTimer("MainTimer").Enabled)
        Assert.Equal("Service paused", CStr(Db.Scalar(Name, "select ProcessActivity from Syrotor_Config")))
        Run("OnContinue")
        Assert.True(ServiceTimer("MainTimer").Enabled)
        ServiceTimer("MainTimer").Enabled = False
    End Sub

    <Fact>
    Public Sub StopEndsPollingAndTheHangWatch()
        Connect(LeaveTimer:=True)
        Run("OnStop")
        Assert.True(Watcher.Join(5000))
        Assert.False(ServiceTimer("MainTimer").Enabled)
        Assert.Equal("Service stopped", CStr(Db.Scalar(Name, "select ProcessActivity from Syrotor_Config")))
    End Sub

    <Fact>
    Public Sub UnreachableDatabaseIsRetriedEvery30Seconds()
        Dim Server As String = Dal.clsCurrentSoftwareSettings.DBServerName
        Dal.clsCurrentSoftwareSettings.DBServerName = "127.0.0.1,1"
        Assert.True(Dal.PutPublicData())
        Watcher = New Thread(Sub() Run("SearchQueue")) With {.IsBackground = True}
        GetType(Service1).GetField("CLS_SearchThread", Flags).SetValue(Service, Watcher)
        Run("ConnectionToDatabase")
        Assert.False(ServiceTimer("MainTimer").Enabled)
        Assert.True(ServiceTimer("ConnectionTimer").Enabled)
        Assert.Equal(30000.0, ServiceTimer("ConnectionTimer").Interval)
        ServiceTimer("ConnectionTimer").Enabled = False
        ' The retry, once the server is there.
        Dal.clsCurrentSoftwareSettings.DBServerName = Server
        Assert.True(Dal.PutPublicData())
        Run("ConnectionToDatabase")
        Assert.True(ServiceTimer("MainTimer").Enabled)
        Assert.False(ServiceTimer("ConnectionTimer").Enabled)
    End Sub

    <Fact>
    Public Sub LockedServiceClientEndsTheService()
        ' The service's own row, locked.
        Assert.True(Dal.AddNewRegistration(SDL.ClientLevels.Service) AndAlso Dal.StartClient(SDL.ClientLevels.Service))
        Assert.True(Dal.ChangeClientType(Dal.clsCurrentSoftwareState.ClientIDNum, SDL.ClientLevels.Service, True))
        Dim Events As String = Path.Combine(Folder, "EventLog")
        Dim Lock As String = Path.Combine(Folder, "PeldeZo.lock")
        Dim Bin As String = AppDomain.CurrentDomain.BaseDirectory
        Dim Start As New ProcessStartInfo("mono-service", "--no-daemon -l:""" & Lock & """ -d:""" & Bin & """ """ & Path.Combine(Bin, "PeldeZo.exe") & """") With {.UseShellExecute = False}
        Start.EnvironmentVariables("MONO_EVENTLOG_TYPE") = "local:" & Events
        Using Host As Process = Process.Start(Start)
            ' OnStart waits 20 s, the first connection comes 5 s later.
            If Not Host.WaitForExit(90000) Then
                Host.Kill()
                Assert.Fail("the service did not end")
            End If
        End Using
        Dim Texts As String() = Directory.GetFiles(Events, "*.log", SearchOption.AllDirectories).Select(Function(F) File.ReadAllText(F)).ToArray()
        Assert.Contains(Texts, Function(T) T.Contains("This Client ID is locked."))
        Assert.DoesNotContain(Texts, Function(T) T.Contains("Service started with client ID"))
    End Sub

End Class
