' Runs as a Windows service that polls a database for due process groups and runs each one on a
' worker thread from a fixed-size slot array. OnStart waits, then enables ConnectionTimer.
' ConnectionToDatabase then creates the data-access object, unlocks and logs in, and authorizes
' through AuthorizeService. It sizes the slot array from QueueDepth, starts the SearchQueue
' watcher, applies startup options and enables MainTimer. Each MainTimer tick runs SearchTimer,
' which hands due or run-now groups to a ProcessGroup overload; that overload takes a free slot
' from AssignToQueue. SearchQueue aborts workers older than the hang time, and caught errors in
' these paths re-enable ConnectionTimer.
Imports System.ServiceProcess
Imports FenvaRel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class Service1
    Inherits System.ServiceProcess.ServiceBase

#Region " Component Designer generated code "
    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ServiceController1 As ServiceController

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Being in the Finally, the base class is disposed even when disposing the component
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ServiceController1 = New System.ServiceProcess.ServiceController
        ' Mono has no service manager: its controller throws NotImplementedException on naming a service.
        Try
            Me.ServiceController1.ServiceName = "BelrotroV6"
        Catch ex As NotImplementedException
        End Try
        '
        'Service1
        '
        Me.CanPauseAndContinue = True
        Me.ServiceName = "BelrotroV6"

    End Sub
#End Region

    ''' <summary>
    ''' Only runs InitializeComponent; the timers and fields below come from their own initializers,
    ''' and no database work happens until ConnectionTimer first elapses.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        ' Add any initialization after the InitComponent() call
    End Sub

    ''' <summary>
    ''' Nothing until ConnectionToDatabase creates it, which is why OnStop, OnPause and OnContinue
    ''' test it first. Being WithEvents, each new instance is bound to ErrorRecovery.
    ''' </summary>
    Private WithEvents SyrotorDataAccess As FenvaRel.DAL = Nothing
    ''' <summary>
    ''' Drives SearchTimer. A Timers.Timer starts disabled, and this one is first enabled at the end
    ''' of a successful connect. Each tick turns it off on entry and back on only when the search
    ''' loop finishes without an exception.
    ''' </summary>
    Private WithEvents MainTimer As New Timers.Timer(5000)
    ''' <summary>
    ''' The first attempt comes 5 seconds after OnStart enables it. ConnectionToDatabase then sets
    ''' 30000, so every later retry is 30 seconds apart.
    ''' </summary>
    Private WithEvents ConnectionTimer As New Timers.Timer(5000)
    Private CLS_ListofPrinters() As String
    ''' <summary>
    ''' Worker slots, sized by ReDim in ConnectionToDatabase before the watcher starts. Example:
    ''' QueueDepth 3 gives indexes 0 to 2. The timer thread writes slots, and SearchQueue reads them
    ''' on its own thread.
    ''' </summary>
    Private CLS_ProcessGroupThreads() As System.Threading.Thread
    Private CLS_SearchThread As System.Threading.Thread
    ''' <summary>
    ''' Counts MainTimer ticks for the periodic re-authorization in SearchTimer. 17280 ticks at 5
    ''' seconds each is 86,400 seconds, one day, plus the time each search takes.
    ''' </summary>
    Private CLS_Counter As Int16 = 0
    ''' <summary>
    ''' DateTime.MinValue, the value of New DateTime, means "search by next run". Any other value is
    ''' one minute past the run time last handled, and SearchTimer then searches from it.
    ''' </summary>
    Private CLS_CurrentLookBackTime As DateTime = New DateTime

    ' The main entry point for the process
    <MTAThread()> _
    Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ' A single service process can actually run more than one service.
        'Within a process, you can have one or more services.

        ' Create an entry in "ServicesToRun" for each service this
        ' process should execute.  In the majority of cases, a single
        ' service is running per process.
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New Service1}
        ' Run blocks for the life of the service, dispatching start, stop, pause and continue
        ' requests to the overrides below.
        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub

#Region " Service Control Methods "

    ' Set things in motion so your service can do its work.
    Protected Overrides Sub OnStart(ByVal args() As String)
        ' Put your startup code here
        CLS_SearchThread = New Threading.Thread(AddressOf SearchQueue)
        ' The watcher is only created here. ConnectionToDatabase starts it once the slot array
        ' exists, since SearchQueue reads that array.
        CLS_SearchThread.Name = "Search Queue"
        ' OnStart returns only after this 20-second wait. The first connection attempt follows 5
        ' seconds after the timer is enabled, about 25 seconds after the start request.
        System.Threading.Thread.Sleep(20000)
        WrightEvent("SytaZo starting.", 4000, EventLogEntryType.Information, "SytaZo")
        ConnectionTimer.Enabled = True
    End Sub

    ' Stop this service.
    Protected Overrides Sub OnStop()
        WrightEvent("SytaZo stopping.", 4010, EventLogEntryType.Information, "SytaZo")
        ' Put your stop  here
        CLS_SearchThread.Abort()
        MainTimer.Enabled = False
        ConnectionTimer.Enabled = False
        ' Activity is recorded in the database only when a data-access object was ever created.
        If SyrotorDataAccess IsNot Nothing Then SyrotorDataAccess.UpdateDBActivity("Service stopped")
    End Sub
    Protected Overrides Sub OnPause()

        MyBase.OnPause()
        WrightEvent("SytaZo pausing.", 4020, EventLogEntryType.Information, "SytaZo")
        ' Only the search timer is stopped. ConnectionTimer, the watcher and any running worker
        ' threads are left as they are.
        MainTimer.Enabled = False
        If SyrotorDataAccess IsNot Nothing Then SyrotorDataAccess.UpdateDBActivity("Service paused")
    End Sub
    Protected Overrides Sub OnContinue()
        MyBase.OnContinue()
        ' Before searching resumes, the startup options (reschedule or run late groups) are
        ' applied again, but only once a connection object exists.
        If SyrotorDataAccess IsNot Nothing Then ProcessStartUpOptions()
        WrightEvent("SytaZo continuing.", 4030, EventLogEntryType.Information, "SytaZo")
        MainTimer.Enabled = True
    End Sub

#End Region
    ''' <summary>
    ''' Only beeps. A data-access error raised through this event does not by itself start a
    ''' reconnect.
    ''' </summary>
    Private Sub ErrorRecovery() Handles SyrotorDataAccess.ErrorHasHappened
        Beep()
    End Sub
    ''' <summary>
    ''' Writes one entry to the Application event log under the given source, with the ID and type
    ''' taken from an EventInstance.
    ''' </summary>
    Private Shared Sub WrightEvent(ByVal mess As String, ByVal ID As Long, ByVal Type As EventLogEntryType, ByVal Source As String)
        Try
            Using ELOG As New EventLog("Application")
                ELOG.Source = Source

                ' Values(1) gives two elements, indexes 0 and 1; only the first carries the
                ' message.
                Dim Values(1) As String
                Values(0) = mess
                ELOG.WriteEvent(New EventInstance(ID, 0, Type), Values)
            End Using
        Catch ex As Exception
            ' Logging failures, such as an unregistered source, go only to debug output, so
            ' callers carry on as if the write succeeded.
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the full connect sequence. Each step either falls through to the next, re-enables
    ''' ConnectionTimer and returns for a retry in 30 seconds, or ends the process.
    ''' </summary>
    Private Sub ConnectionToDatabase() Handles ConnectionTimer.Elapsed
        Dim SubID As Int16 = 4050
        Try
            ' Stopped on entry so a slow attempt is not re-entered. The longer interval applies to
            ' every attempt after this first one.
            ConnectionTimer.Enabled = False
            ConnectionTimer.Interval = 30000
            'Connect to database
            WrightEvent("Connecting to database", SubID + 1, EventLogEntryType.Information, "SytaZo")
            ' Each attempt builds a new data-access object, replacing the previous one and its
            ' event binding.
            SyrotorDataAccess = New FenvaRel.DAL
            WrightEvent("Database object created", SubID + 1, EventLogEntryType.Information, "SytaZo")
            ' A failed unlock ends the whole process with End. Login and authorization failures
            ' below return instead and retry.
            If SyrotorDataAccess.Unlock("YOUR_UNLOCK_KEY") = True Then
                WrightEvent("Unlock database status: True", SubID + 2, EventLogEntryType.Information, "SytaZo")
            Else
                WrightEvent("Unlock database status: False", SubID + 2, EventLogEntryType.Information, "SytaZo")
                ConnectionTimer.Enabled = True
                End
            End If
            WrightEvent("Logging into database", SubID + 3, EventLogEntryType.Information, "SytaZo")
            If SyrotorDataAccess.Connect(False) = True Then
                WrightEvent("Log in completed", SubID + 3, EventLogEntryType.Information, "SytaZo")
            Else
                WrightEvent("Log in failed", SubID + 3, EventLogEntryType.Error, "SytaZo")
                ConnectionTimer.Enabled = True
                Exit Sub
            End If
            ' AuthorizeService returns True, returns False on an exception, or ends the process
            ' itself.
            If AuthorizeService() <> True Then
                WrightEvent("Error in authorization, reconnecting to data source.", SubID, EventLogEntryType.Error, "SytaZo")
                ConnectionTimer.Enabled = True
                Exit Sub
            End If

            WrightEvent("Loading startup options", SubID + 9, EventLogEntryType.Information, "SytaZo")
            ' ReDim without Preserve clears every slot. Threads from an earlier connection keep
            ' running but are no longer tracked or watched for hang time.
            ReDim CLS_ProcessGroupThreads(SyrotorDataAccess.clsCurrentSoftwareSettings.QueueDepth - 1)
            ' After a reconnect the watcher from the earlier connection is normally still alive
            ' and is left running.
            If CLS_SearchThread.IsAlive = False Then
                ' A watcher that has ended can't be started again, so it is made anew.
                If (CLS_SearchThread.ThreadState And Threading.ThreadState.Unstarted) = 0 Then
                    CLS_SearchThread = New Threading.Thread(AddressOf SearchQueue)
                    CLS_SearchThread.Name = "Search Queue"
                End If
                CLS_SearchThread.Start()
            End If


            ' Runs on this timer thread before MainTimer is enabled. In mode 2, MainTimer stays
            ' off until every late group has been processed.
            ProcessStartUpOptions()
            WrightEvent("Load startup options completed", SubID + 9, EventLogEntryType.Information, "SytaZo")
            MainTimer.Enabled = True
        Catch ex As Exception
            ' Any exception in the sequence, including from building the data-access object, leads
            ' to another full attempt 30 seconds later.
            WrightEvent("Error connecting to database", SubID + 10, EventLogEntryType.Error, "SytaZo")
            ConnectionTimer.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Starts the service client and then loops on ClientLevel until it is Service. Called at
    ''' connect time and once a day from SearchTimer. Event IDs are 4100 plus an offset, e.g. 4104
    ''' for the client-start messages.
    ''' </summary>
    Private Function AuthorizeService() As Boolean
        Dim MyID As Int16 = 4100
        Try
            WrightEvent("Starting service client", MyID + 4, EventLogEntryType.Information, "SytaZo")
            ' A False from this first StartClient ends the process before the level loop is
            ' reached.
            If SyrotorDataAccess.StartClient(SDL.ClientLevels.Service) = False Then
                WrightEvent("Failed to start service client", MyID + 4, EventLogEntryType.Error, "SytaZo")
                End
            Else
                WrightEvent("Service client started", MyID + 4, EventLogEntryType.Information, "SytaZo")
            End If
            ' The loop exits only when ClientLevel is Service. HadError, Locked and failed
            ' registrations end the process. CreatedNew and NotFound try to register and then
            ' check the level again.
            While True
                Select Case SyrotorDataAccess.clsCurrentSoftwareState.ClientLevel
                    Case SDL.ClientLevels.HadError
                        WrightEvent("Failed to start service client", MyID + 5, EventLogEntryType.Error, "SytaZo")
                        End

                    Case SDL.ClientLevels.Locked
                        WrightEvent("This Client ID is locked.", MyID + 6, EventLogEntryType.Error, "SytaZo")
                        End
                    ' The StartClient result is not used here. Success is judged by reading
                    ' ClientLevel again right after the call.
                    Case SDL.ClientLevels.CreatedNew
                        Dim TempBool As Boolean
                        SyrotorDataAccess.StartClient(SDL.ClientLevels.Service)
                        TempBool = SyrotorDataAccess.clsCurrentSoftwareState.ClientLevel = SDL.ClientLevels.Service
                        If TempBool = True Then
                            WrightEvent("Created new client ID for service", MyID + 7, EventLogEntryType.Information, "SytaZo")
                        Else
                            WrightEvent("Failed to register service client", MyID + 7, EventLogEntryType.Error, "SytaZo")
                            End
                        End If
                    Case SDL.ClientLevels.NotFound
                        Dim TempBool As Boolean
                        WrightEvent("Creating new client ID for service", MyID + 8, EventLogEntryType.Information, "SytaZo")
                        ' Registration must succeed, then StartClient must succeed, then the level
                        ' must read Service. Any other outcome ends the process.
                        TempBool = SyrotorDataAccess.AddNewRegistration(SDL.ClientLevels.Service)
                        If TempBool = True Then
                            WrightEvent("Created new client ID for service", MyID + 8, EventLogEntryType.Information, "SytaZo")
                            TempBool = SyrotorDataAccess.StartClient(SDL.ClientLevels.Service)
                            If TempBool = True Then
                                If SyrotorDataAccess.clsCurrentSoftwareState.ClientLevel = SDL.ClientLevels.Service Then
                                    WrightEvent("Loaded new client ID for service", MyID + 8, EventLogEntryType.Information, "SytaZo")
                                Else
                                    WrightEvent("Failed to register service client", MyID + 8, EventLogEntryType.Error, "SytaZo")
                                    End
                                End If

                            Else
                                WrightEvent("Failed to load service client", MyID + 8, EventLogEntryType.Error, "SytaZo")
                                End
                            End If


                        Else
                            WrightEvent("Failed to add service client", MyID + 8, EventLogEntryType.Error, "SytaZo")
                            End
                        End If

                    Case SDL.ClientLevels.Service
                        Exit While
                End Select
            End While
            ' Uses ID 4107, the same ID as the created-new message above.
            WrightEvent("Service started with client ID:" & SyrotorDataAccess.clsCurrentSoftwareState.ClientIDNum.ToString, MyID + 7, EventLogEntryType.Information, "SytaZo")
            Return True
        Catch ex As Exception
            ' Exceptions, unlike the failures above, return False, and callers then retry through
            ' ConnectionTimer.
            WrightEvent("Error connecting to database", MyID, EventLogEntryType.Error, "SytaZo")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Applies ServerStartUpMode to late groups. Mode 0 does nothing, mode 1 reschedules each late
    ''' group, and mode 2 runs each one in turn on the calling thread. Other values only load the
    ''' list and, at High debug level, log it.
    ''' </summary>
    Private Sub ProcessStartUpOptions()
        Dim SubID As Int16 = 4080
        If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            WrightEvent("Processing startup options...", SubID, EventLogEntryType.Information, "SytaZo")
            SyrotorDataAccess.LogEvent(0, "SM", SubID, "Searching database.....", "")
        End If
        Try
            If SyrotorDataAccess.clsCurrentSoftwareSettings.ServerStartUpMode = 0 Then
            Else
                ' Late groups come back in the first table, keyed by the "ID No" column.
                Dim RecordSet As DataSet = SyrotorDataAccess.GetAllLateProcessGroups(0)
                Dim Table As DataTable = RecordSet.Tables(0)
                Dim Row As DataRow
                If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then
                    For Each Row In Table.Rows
                        WrightEvent("Found group: " & Row("ID No").ToString, 1111, EventLogEntryType.Information, "SytaZo")
                    Next
                End If
                If SyrotorDataAccess.clsCurrentSoftwareSettings.ServerStartUpMode = 1 Then
                    WrightEvent("Starting Service in 'Reschedule' mode", SubID, EventLogEntryType.Information, "SytaZo")
                    WrightEvent("Found: " & Table.Rows.Count.ToString & " groups to reschedule", SubID, EventLogEntryType.Information, "SytaZo")
                    For Each Row In Table.Rows
                        WrightEvent("Rescheduling: " & Row("ID No").ToString, SubID, EventLogEntryType.Information, "SytaZo")
                        ' The ID is cast to Int16, so a value above 32767 throws and ends the loop
                        ' through the catch below.
                        SyrotorDataAccess.CalculateAllSchedules(CType(Row("ID No"), Int16))
                    Next
                Else
                    If SyrotorDataAccess.clsCurrentSoftwareSettings.ServerStartUpMode = 2 Then
                        WrightEvent("Starting Service in 'Run & Reschedule' mode", SubID, EventLogEntryType.Information, "SytaZo")
                        WrightEvent("Found: " & Table.Rows.Count.ToString & " groups to process", SubID, EventLogEntryType.Information, "SytaZo")
                        For Each Row In Table.Rows
                            WrightEvent("Processing: " & Row("ID No").ToString, SubID, EventLogEntryType.Information, "SytaZo")
                            If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                                SyrotorDataAccess.LogEvent(CType(Row("ID No"), Int16), "SM", SubID, "Creating export object", "")

                            End If
                            ' Unlike ProcessGroup, no worker slot is used. ProcessEntireGroup runs
                            ' in line, so each group finishes before the next begins.
                            Dim TempExportObject As New RaldeRo.TallaBexClass(False, False)
                            ' The name is "GRP", the trimmed ID, "_" and GenerateSalt(15); e.g.
                            ' group 12 gives "GRP12_" followed by the salt. The last argument is
                            ' True here and in the scheduled path, and False for run-now.
                            TempExportObject.LoadGrpIDNum(CType(Row("ID No"), Int16), "GRP" & Row("ID No").ToString.Trim & "_" & SyrotorDataAccess.GenerateSalt(15), True)
                            If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                                SyrotorDataAccess.LogEvent(CType(Row("ID No"), Int16), "SM", SubID, "Export object created and set, starting to process.", "")
                            End If

                            TempExportObject.ProcessEntireGroup()
                            If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                                SyrotorDataAccess.LogEvent(CType(Row("ID No"), Int16), "SM", SubID, "Processing completed.", "")
                            End If
                        Next
                    End If
                End If
            End If


        Catch ex As Exception
            ' The exception message goes into the event text. ConnectionTimer is re-enabled, yet
            ' the connect path that called this still enables MainTimer afterwards.
            WrightEvent("Error processing startup options.( " & ex.Message & " )", SubID, EventLogEntryType.Error, "SytaZo")
            ConnectionTimer.Enabled = True
        End Try
    End Sub

    Private Sub SearchTimer(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainTimer.Elapsed
        ' Stopped on entry. On the error path it stays off, and the next successful connect turns
        ' it back on.
        MainTimer.Enabled = False
        Dim SubID As Int16 = 4063
        Try
            CLS_Counter += 1
            ' Every 17280th tick re-runs authorization; a False hands recovery to ConnectionTimer
            ' with MainTimer left off.
            If CLS_Counter >= 17280 Then
                CLS_Counter = 1
                If AuthorizeService() <> True Then
                    WrightEvent("Error in authorization, reconnecting to data source.", SubID, EventLogEntryType.Error, "SytaZo")
                    ConnectionTimer.Enabled = True
                    Exit Sub
                End If
            End If

            If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                WrightEvent("Searching database...", SubID, EventLogEntryType.Information, "SytaZo")
                SyrotorDataAccess.LogEvent(0, "SM", SubID, "Searching database.....", "")
            End If


            Dim CurrentActivity As New FenvaRel.SDL.CurrentActivity
            Dim NextRunTime As New DateTime
            Dim CurrentTime As New DateTime
            Dim LocalTime As New DateTime
            Dim RunNowNum As Int16
            ' One pass when nothing is due. When a group is due this minute, lookback becomes next
            ' run plus one minute, and later passes search from it until nothing is found.
            ' Example: next run at 10:15, so lookback is 10:16, and the loop ends once the
            ' lookback search finds no group.
            Do
                If CLS_CurrentLookBackTime = System.DateTime.MinValue Then
                    'Search by Next Run
                    CurrentActivity = SyrotorDataAccess.FindNextProcessGroupToRun(System.DateTime.MinValue)

                    ' TimeFrom chooses whether "now" is the database clock or this machine's
                    ' clock.
                    If SyrotorDataAccess.clsCurrentSoftwareSettings.TimeFrom = SDL.TimeAs.Database Then
                        CurrentTime = SyrotorDataAccess.GetDatabaseDateTime
                        If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                            WrightEvent("Database time is : " & CurrentTime.ToString, SubID, EventLogEntryType.Information, "SytaZo")
                            SyrotorDataAccess.LogEvent(0, "SM", SubID, "Database time is : " & CurrentTime.ToString, "")
                        End If
                    Else
                        CurrentTime = Now()
                        If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                            WrightEvent("Local time is : " & CurrentTime.ToString, SubID, EventLogEntryType.Information, "SytaZo")
                            SyrotorDataAccess.LogEvent(0, "SM", SubID, "Local time is : " & CurrentTime.ToString, "")
                        End If
                    End If
                    ' Seconds are dropped from both times so the test compares whole minutes.
                    ' Example: now 10:15:42 and next run 10:15:30 both become 10:15:00, giving a
                    ' difference of 0, so the group runs. A next run already in the past gives a
                    ' negative difference and goes to the run-now check.
                    LocalTime = New DateTime(CurrentTime.Year, CurrentTime.Month, CurrentTime.Day, CurrentTime.Hour, CurrentTime.Minute, 0)
                    NextRunTime = New DateTime(CurrentActivity.NextRun.Year, CurrentActivity.NextRun.Month, CurrentActivity.NextRun.Day, CurrentActivity.NextRun.Hour, CurrentActivity.NextRun.Minute, 0)
                    If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then
                        SyrotorDataAccess.LogEvent(0, "SM", SubID, "Next run date: " & CurrentActivity.NextRun.ToString, "")
                    End If


                    If DateDiff(DateInterval.Minute, LocalTime, NextRunTime) = 0 Then
                        CLS_CurrentLookBackTime = New DateTime(CurrentActivity.NextRun.Year, CurrentActivity.NextRun.Month, CurrentActivity.NextRun.Day, CurrentActivity.NextRun.Hour, CurrentActivity.NextRun.Minute, 0)
                        CLS_CurrentLookBackTime = CLS_CurrentLookBackTime.AddMinutes(1)
                        If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then
                            SyrotorDataAccess.LogEvent(0, "SM", SubID, "Lookback set to: " & CLS_CurrentLookBackTime.ToString, "")
                        End If
                        ProcessGroup(CurrentActivity)
                    Else
                        'Check for run now
                        RunNowNum = SyrotorDataAccess.GetNextRunNow
                        ' A positive number is a group ID to run now. Lookback is set from the
                        ' scheduled next run, so the following pass searches from that time as
                        ' well.
                        If RunNowNum > 0 Then
                            CLS_CurrentLookBackTime = New DateTime(CurrentActivity.NextRun.Year, CurrentActivity.NextRun.Month, CurrentActivity.NextRun.Day, CurrentActivity.NextRun.Hour, CurrentActivity.NextRun.Minute, 0)
                            CLS_CurrentLookBackTime = CLS_CurrentLookBackTime.AddMinutes(1)
                            ' CType to Int16 selects the run-now overload. The request is cleared
                            ' only when that overload returns True, which it does once the thread
                            ' has started.
                            If ProcessGroup(CType(RunNowNum, Int16)) Then
                                SyrotorDataAccess.ClearRunNow(CType(RunNowNum, Int16))
                            End If
                        End If
                    End If
                Else
                    If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then
                        SyrotorDataAccess.LogEvent(0, "SM", SubID, "Searching lookback..", "")
                    End If

                    CurrentActivity = SyrotorDataAccess.FindNextProcessGroupToRun(CLS_CurrentLookBackTime)
                    If CurrentActivity.FoundProGrp = False Then
                        If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then
                            SyrotorDataAccess.LogEvent(0, "SM", SubID, "Nothing found in lookback.", "")
                        End If

                        ' Resetting to MinValue ends the Do loop and returns the next tick to
                        ' next-run searching.
                        CLS_CurrentLookBackTime = System.DateTime.MinValue
                    Else
                        ProcessGroup(CurrentActivity)
                    End If

                End If
            Loop Until CLS_CurrentLookBackTime = System.DateTime.MinValue
            MainTimer.Enabled = True
        Catch ex As Exception
            ' Also reached through the rethrow in ProcessGroup.
            WrightEvent("Error in processing, reconnecting to data source.", SubID, EventLogEntryType.Error, "SytaZo")
            ConnectionTimer.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Runs every group scheduled for the given run time. All of them are marked InQueue first, and
    ''' then each one waits for a free slot and starts on a worker thread.
    ''' </summary>
    Private Sub ProcessGroup(ByVal NextCurrentActivity As FenvaRel.SDL.CurrentActivity)
        Dim SubID As Int16 = 4070
        Try
            If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                SyrotorDataAccess.LogEvent(0, "SM", SubID, "searching for groups to run at: " & NextCurrentActivity.NextRun.ToString, "")
            End If
            Dim RecordSet As DataSet = SyrotorDataAccess.GetProcessGroupsForNextRunTime(NextCurrentActivity.NextRun)
            Dim Table As DataTable = RecordSet.Tables(0)
            Dim Row As DataRow
            If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                SyrotorDataAccess.LogEvent(0, "SM", SubID, "Found " & Table.Rows.Count.ToString & " Group(s) to run.", "")
            End If
            'Update group as scheduled to stop dual execution
            For Each Row In Table.Rows
                ' All rows are marked before any starts, because the per-row loop below can block
                ' in AssignToQueue while slots are busy.
                SyrotorDataAccess.UpdateGrpStatus(CType(Row("ProGrpIdNum"), Int16), SDL.GroupStatus.InQueue, False)
            Next
            For Each Row In Table.Rows
                If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                    SyrotorDataAccess.LogEvent(CType(Row("ProGrpIdNum"), Int16), "SM", SubID, "Start of processing", "")
                End If

                ' The schedule row is set to Processing before its export object is loaded.
                SyrotorDataAccess.UpdateScheduleStatus(CType(Row("SchedIdNum"), Int16), SDL.GroupStatus.Processing)
                If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                    SyrotorDataAccess.LogEvent(CType(Row("ProGrpIdNum"), Int16), "SM", SubID, "Creating export engine object", "")
                End If

                Dim TempExportObject As New RaldeRo.TallaBexClass(False, False)
                TempExportObject.LoadGrpIDNum(CType(Row("ProGrpIdNum"), Int16), "GRP" & Row("ProGrpIdNum").ToString.Trim & "_" & SyrotorDataAccess.GenerateSalt(15), True)
                If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                    SyrotorDataAccess.LogEvent(CType(Row("ProGrpIdNum"), Int16), "SM", SubID, "Locating available thread", "")

                End If

                ' Blocks, polling once a second, until some slot is empty or holds a finished
                ' thread.
                Dim CurrentNumberOfThreads As Int16 = AssignToQueue


                If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                    SyrotorDataAccess.LogEvent(CType(Row("ProGrpIdNum"), Int16), "SM", SubID, "Found open thread location at:" & CurrentNumberOfThreads.ToString, "")
                End If
                ' The thread runs the export object's ProcessEntireGroup. The delegate keeps that
                ' object reachable after the local is cleared below.
                CLS_ProcessGroupThreads(CurrentNumberOfThreads) = New System.Threading.Thread(AddressOf TempExportObject.ProcessEntireGroup)
                ' The "ID|start time" format is what SearchQueue splits on "|" and parses with
                ' CDate. Example: "7|" followed by Now's text.
                CLS_ProcessGroupThreads(CurrentNumberOfThreads).Name = Row("ProGrpIdNum").ToString & "|" & Now().ToString
                If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                    SyrotorDataAccess.LogEvent(CType(Row("ProGrpIdNum"), Int16), "SM", SubID, "Thread object created and set, starting to process.", "")
                End If
                CLS_ProcessGroupThreads(CurrentNumberOfThreads).Start()
                If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                    SyrotorDataAccess.LogEvent(CType(Row("ProGrpIdNum"), Int16), "SM", SubID, "Thread started.", "")
                End If
                TempExportObject = Nothing

                ' The returned index is not used. The call only waits until at least one slot is
                ' free again, since the thread just started is now alive.
                AssignToQueue()

            Next
        Catch ex As Exception
            WrightEvent("Error in processing, reconnecting to data source.", SubID, EventLogEntryType.Error, "SytaZo")
            ConnectionTimer.Enabled = True
            ' Rethrown to SearchTimer, whose catch logs a second time and also enables
            ' ConnectionTimer.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Run-now path for a single group ID. Returns True once its worker thread has started, not
    ''' when processing ends.
    ''' </summary>
    Private Function ProcessGroup(ByVal ProGrpIdNum As Int16) As Boolean
        Dim SubID As Int16 = 4070
        Try
            ' Run-now sets the group status straight to Processing. The scheduled path marks the
            ' group as InQueue and sets its schedule row to Processing.
            SyrotorDataAccess.UpdateGrpStatus(ProGrpIdNum, SDL.GroupStatus.Processing, False)
            Dim TempExportObject As New RaldeRo.TallaBexClass(False, False)
            ' Same name format as the scheduled path, but with False as the last argument.
            TempExportObject.LoadGrpIDNum(ProGrpIdNum, "GRP" & ProGrpIdNum.ToString.Trim & "_" & SyrotorDataAccess.GenerateSalt(15), False)

            Dim CurrentNumberOfThreads As Int16 = AssignToQueue
            CLS_ProcessGroupThreads(CurrentNumberOfThreads) = New System.Threading.Thread(AddressOf TempExportObject.ProcessEntireGroup)
            CLS_ProcessGroupThreads(CurrentNumberOfThreads).Name = ProGrpIdNum.ToString & "|" & Now.ToString
            CLS_ProcessGroupThreads(CurrentNumberOfThreads).Start()
            TempExportObject = Nothing
            AssignToQueue()
            Return True
        Catch ex As Exception
            WrightEvent("Error in processing run now group:" & ex.Message, SubID, EventLogEntryType.Error, "SytaZo")
            ' False leaves the run-now request uncleared in SearchTimer. No reconnect is started
            ' from here.
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns the first index whose slot is Nothing or holds a thread that is no longer alive.
    ''' When every slot is busy, it logs, sleeps one second and scans again, with no limit on
    ''' waiting. Example: three slots with 0 alive and 1 finished returns 1.
    ''' </summary>
    Private Function AssignToQueue() As Int32

        Dim SubID As Int16 = 4085
        If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            SyrotorDataAccess.LogEvent(0, "SM", SubID, "Entering proceddure", "")
        End If


        Try
            While True
                Dim i As Int16

                ' Count is the array's length from the ReDim in ConnectionToDatabase.
                For i = 0 To CLS_ProcessGroupThreads.Count - 1
                    If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                        SyrotorDataAccess.LogEvent(0, "SM", SubID, "Searching thread queue :" & i.ToString, "")
                    End If
                    If CLS_ProcessGroupThreads(i) Is Nothing = True Then
                        Return i
                    Else
                        If CLS_ProcessGroupThreads(i).IsAlive = False Then
                            Return i
                        End If
                    End If

                Next
                If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                    SyrotorDataAccess.LogEvent(0, "SM", SubID, "Queue full", "")
                End If

                System.Threading.Thread.Sleep(1000)
            End While
        Catch ex As Exception
            WrightEvent("Error in locating open thread:" & ex.Message, SubID, EventLogEntryType.Error, "SytaZo")
            ' On an exception, slot 0 is returned to the caller.
            Return 0
        Finally

            ' The Finally logs on every exit, including the Returns inside the scan.
            If SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                SyrotorDataAccess.LogEvent(0, "SM", SubID, "Exiting proceedure", "")
            End If

        End Try
    End Function

    ''' <summary>
    ''' Watcher thread body. Once a second it checks each live worker's start time, read from its
    ''' name, against ServerHangTime in minutes, and aborts those past it. Example: hang time 30 and
    ''' a worker started 45 minutes ago gets aborted.
    ''' </summary>
    Private Sub SearchQueue()

        Dim SubID As Int16 = 4090
        Try
            While True
                Dim i As Int16
                Dim HangTimeData() As String
                For i = 0 To CLS_ProcessGroupThreads.Count - 1
                    If CLS_ProcessGroupThreads(i) Is Nothing = False Then
                        If CLS_ProcessGroupThreads(i).IsAlive = True Then
                            HangTimeData = CLS_ProcessGroupThreads(i).Name.Split("|")
                            ' CDate parses the text written by Now.ToString in ProcessGroup, so
                            ' both sides depend on the same culture's date format.
                            If DateDiff(DateInterval.Minute, CDate(HangTimeData(1)), Now()) >= SyrotorDataAccess.clsCurrentSoftwareSettings.ServerHangTime Then
                                ' A thread is aborted whether running, sleeping, waiting or
                                ' blocked. A thread with an abort already requested is skipped
                                ' and checked again on a later pass.
                                If (CLS_ProcessGroupThreads(i).ThreadState And Threading.ThreadState.AbortRequested) = 0 Then
                                    ' The first part of the name is the group ID, used to log
                                    ' against that group.
                                    SyrotorDataAccess.LogEvent(CType(HangTimeData(0), Int16), "SM", SubID, "Hang time reached, aborting thread.", "")
                                    CLS_ProcessGroupThreads(i).Abort()
                                End If
                            End If
                        End If
                    End If
                Next
                System.Threading.Thread.Sleep(1000)
            End While
        Catch ex As Exception
            ' An exception ends the watcher loop and thread. ConnectionToDatabase starts a new
            ' watcher on its next successful pass, because this one is then not alive.
            WrightEvent("Error in processing, reconnecting to data source.", SubID, EventLogEntryType.Error, "SytaZo")
            ConnectionTimer.Enabled = True
        End Try
    End Sub
End Class
