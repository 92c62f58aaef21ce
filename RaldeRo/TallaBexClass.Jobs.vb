' Runs one configured job of a process group and sends its output to the job's destination. A mass
' job opens an ODBC connection, loads the rows of its stored query and repeats the per-record
' pipeline once per row; an alternate job only launches an external program; any other job runs
' the pipeline once. Each pass calls ProcessErrorItems, then ProcessAdditionalFiles (which copies
' extra files into fresh subfolders of CLS_MasterExportPath), optional encryption, and the
' destination, either through one DoJobDestination attempt or through ProcessErrorDestination.
' ProcessErrorDestination applies the group's error mode: fail, carry on, or pause and retry. The
' methods share CLS_ProcessInfo, CLS_UserStopped (checked between steps; a stop returns True so
' the caller ends without an error), CLS_DatabaseConnection and CLS_FormProgress, which is touched
' only when CLS_DisplayProgress is set.
#Region " Imports "

Imports System.IO
Imports System.Threading
Imports FenvaRel.SDL
Imports FenvaRel
Imports FenvaRel.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

#End Region

Partial Public Class TallaBexClass

#Region " Objects "

#End Region

#Region " Do Job "

    ''' <summary>
    ''' Returns True on success, on a user stop, when a mass query returns no rows, and for an
    ''' alternate job even if its launch throws. Returns False when the mass module's trial has run
    ''' out, when the destination of a non-mass job fails, or when an unexpected exception is
    ''' caught. In a mass job a failed record is only logged and the loop goes on to the next row,
    ''' so one bad record does not fail the job.
    ''' </summary>
    Public Function DoJobNumber(ByVal obj_GroupInfo As FenvaRel.SDL.ProcessGroup, ByVal obj_JobDetail As FenvaRel.SDL.JobDetail, ByVal UseErrorDestination As Boolean) As Boolean

        'Check for User Stop
        If CLS_UserStopped = True Then Return True

        ' These three start as Nothing and are only set in the mass branch; the Finally block
        ' closes the connection but does not depend on them.
        Dim DatabaseDataAdapter As Odbc.OdbcDataAdapter = Nothing
        Dim DatabaseDataSet As DataSet = Nothing
        Dim DatabaseDataTable As DataTable = Nothing

        Dim DatabaseName As String
        Dim varJobStarted As String
        ' Assigned only for mass jobs; every later use sits behind a JobType.Mass check, so it is
        ' never read for other job types.
        Dim obj_Mass As FenvaRel.SDL.MassDistributionOptions
        ' Outcome of one pass, written in every branch of the pipeline and read only after the
        ' export subfolders have been cleaned up.
        Dim ProcessDestination As Boolean

        ' Each procedure in this file has its own TaskCode, which tags all its log entries and the
        ' ErrorHasHappened event.
        Dim TaskCode As Int16
        TaskCode = 3305

        'Start Job
        Dim DestinationAttempts As Short = 0

        ' Captured once, so every mass start, completed and failed event for all records of this
        ' run carries the same start time. The sortable form reads the same on any server language.
        varJobStarted = Now.ToString("s")

        ' Add the information to the run log.
        CLS_ProcessInfo.ProGrpID = obj_GroupInfo.IDNum
        ' These values go into the shared CLS_ProcessInfo so the other procedures here, which log
        ' against CLS_ProcessInfo.JobID, tag their entries with this job.
        CLS_ProcessInfo.JobID = obj_JobDetail.IDNum
        CLS_ProcessInfo.JobName = obj_JobDetail.Name
        CLS_ProcessInfo.JobDesc = obj_JobDetail.Description
        CLS_ProcessInfo.Archive = obj_JobDetail.Archive

        ' Entry and exit messages are written only when the log level is at least OMG.
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Entering proceedure (DoJobNumber)", "")

        Try

            If obj_JobDetail.JobType = JobType.Mass Then

                If SyrotorDataAccess.clsCurrentSoftwareState.HasMassEnabled = False Then
                    ' DateDiff by day counts calendar-day boundaries from the trial date to now.
                    ' With a trial date of yesterday it gives 1 and the job stops; with a trial
                    ' date of today it gives 0 and the job runs.
                    If DateDiff(DateInterval.Day, SyrotorDataAccess.clsCurrentSoftwareState.HasMassTrialDate, Now) > 0 Then
                        SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Mass Distribution module has expired.", "")
                        Return False
                    End If
                End If

                ' The DSN, user and password stored for this job build the ODBC connection string;
                ' the connection stays open for the whole record loop and is closed in Finally.
                obj_Mass = SyrotorDataAccess.GetMassDistribution(obj_JobDetail.IDNum)
                CLS_DatabaseConnection.ConnectionString = "DSN=" & obj_Mass.DSNName & ";UID=" & obj_Mass.UserID & ";PWD=" & obj_Mass.Password & ";"
                CLS_DatabaseConnection.Open()
                DatabaseDataAdapter = New Odbc.OdbcDataAdapter(obj_Mass.SQLText, CLS_DatabaseConnection)

                'Find the name of the database table
                DatabaseName = obj_Mass.SQLText.Substring(obj_Mass.SQLText.ToUpper.IndexOf("FROM") + 4)
                ' Example: "SELECT * FROM Customers WHERE Active=1" gives " Customers WHERE
                ' Active=1" after FROM. WHERE sits at index 11 of that text, so Substring(1, 10)
                ' is "Customers " and Trim leaves "Customers". The match is on the first FROM in
                ' the text, and without a WHERE the leading space and any trailing clause are
                ' kept.
                If obj_Mass.SQLText.ToUpper.IndexOf("WHERE") > 0 Then DatabaseName = DatabaseName.Substring(1, DatabaseName.ToUpper.IndexOf("WHERE") - 1).Trim

                DatabaseDataSet = New DataSet
                ' All rows of the query are loaded at once; the whole DataSet is handed to
                ' AssignMassLinking on every pass.
                DatabaseDataAdapter.Fill(DatabaseDataSet, 0)

                ' Do...Loop While tests at the bottom and would run the record loop once, so a
                ' query that returns no rows ends the job here. The loop ends when MassCurrRecord
                ' reaches this count.
                CLS_ProcessInfo.MassTotalRecords = DatabaseDataSet.Tables(0).Rows.Count
                ' The counter starts at 0 and goes up by one at the start of each pass, so the
                ' progress form shows 1 of N for the first record.
                CLS_ProcessInfo.MassCurrRecord = 0
                If CLS_ProcessInfo.MassTotalRecords = 0 Then Return True

            Else

                ' Non-mass jobs have no records to step through, so the mass controls on the
                ' progress form are disabled.
                If CLS_DisplayProgress = True Then
                    CLS_FormProgress.grpMassOptions.Enabled = False
                    CLS_FormProgress.Refresh()
                End If

            End If

            If CLS_DisplayProgress = True Then
                CLS_FormProgress.txtJobStatus.Text = "Processing"
                CLS_FormProgress.Refresh()
                ' Kept False while the job runs; the Finally block sets it back to True on every
                ' exit path.
                CLS_FormProgress.CLS_JobComplete = False
            End If

            ' Alternate jobs skip the record pipeline and the export-folder cleanup.
            If obj_JobDetail.JobType = JobType.Alternate Then

                If CLS_DisplayProgress = True Then
                    CLS_FormProgress.grpMassOptions.Enabled = False
                    CLS_FormProgress.Refresh()
                End If

                Try
                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.High Then Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Launching alternate application.", "")
                    ' Shell with Wait set to False returns as soon as the program is started, so
                    ' the "completed" message only means the launch succeeded. A launch error is
                    ' only logged, and the job still returns True.
                    Call Shell(obj_JobDetail.AltAppLocation, AppWinStyle.MinimizedFocus, False)
                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Alternate application completed.", "")
                Catch ex As Exception
                    Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Error launching alternate application:" & ex.Message, "")
                End Try

            Else

                ' Each time through the loop is one pass. The Loop While test needs a mass job, so
                ' every other job type makes exactly one pass.
                Do

                    ' Declared inside the loop so an encryption failure on one mass record does
                    ' not block the next record's destination.
                    Dim EncryptionFailed As Boolean = False

                    'Check for User Stop
                    If CLS_UserStopped = True Then Return True

                    ' AssignMassLinking gets the mass options and the loaded rows before the
                    ' counter goes up, so at that point MassCurrRecord still holds the number of
                    ' records already done.
                    If obj_JobDetail.JobType = JobType.Mass Then
                        ' Assign the new link.
                        Call AssignMassLinking(obj_Mass, DatabaseDataSet)
                        CLS_ProcessInfo.MassCurrRecord = CLS_ProcessInfo.MassCurrRecord + 1

                        If CLS_DisplayProgress = True Then
                            CLS_FormProgress.txtMassCurrent.Text = CLS_ProcessInfo.MassCurrRecord
                            CLS_FormProgress.txtMassTotal.Text = CLS_ProcessInfo.MassTotalRecords
                            CLS_FormProgress.Refresh()
                        End If

                        ' Every start, completed and failed event of this run uses the same
                        ' varJobStarted value.
                        SyrotorDataAccess.LogMassStartEvent(varJobStarted, obj_Mass, obj_JobDetail.IDNum)

                    End If

                    'Process Error Items
                    If ProcessErrorItems(obj_GroupInfo, obj_JobDetail) = True Then

                        'Check for User Stop
                        If CLS_UserStopped = True Then Return True

                        ' The completed event is logged once the error items succeed, before the
                        ' destination runs, so a record whose destination later fails gets a
                        ' failed event as well.
                        If obj_JobDetail.JobType = JobType.Mass Then SyrotorDataAccess.LogMassCompletedEvent(varJobStarted, obj_Mass, obj_JobDetail.IDNum)

                        'Process additional files
                        If ProcessAdditionalFiles(obj_JobDetail.IDNum) = False Then
                            ' A failure to attach additional files is only logged; the pass goes
                            ' on to encryption and the destination.
                            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Failed to attach additional files.", "")
                        End If

                        'Check for User Stop
                        If CLS_UserStopped = True Then Return True


                        'Begin :: Encrypt job
                        If obj_JobDetail.Encrypt = 1 Then
                            ' Encryption runs only when the job asks for it and the encryption
                            ' module is enabled; with the module off, the output goes on
                            ' unencrypted and only a log entry is written.
                            If SyrotorDataAccess.clsCurrentSoftwareState.HasEncryptionEnabled = True Then
                                If EncryptJob(obj_JobDetail) = True Then

                                Else
                                    ' This flag makes the destination step mark the pass as failed
                                    ' without attempting any send.
                                    EncryptionFailed = True
                                End If
                            Else
                                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Encryption module not enabled", "")
                            End If
                        Else
                            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Encryption module not enabled", "")
                        End If
                        'End :: Encrypt job


                        'Begin :: Process job destination
                        If EncryptionFailed = True Then
                            ProcessDestination = False
                        ElseIf obj_JobDetail.ExportType = ExportType.Printer Then
                            'Printer :: No other process
                            ProcessDestination = True
                        Else

                            ' UseErrorDestination chooses between ProcessErrorDestination, which
                            ' can retry or proceed according to the group's error mode, and a
                            ' single DoJobDestination attempt.
                            If UseErrorDestination = True Then

                                'Check for User Stop
                                If CLS_UserStopped = True Then Return True

                                'Process error destination
                                If ProcessErrorDestination(obj_GroupInfo, obj_JobDetail) = True Then
                                    ProcessDestination = True
                                Else
                                    ProcessDestination = False
                                End If

                            Else

                                'Check for User Stop
                                If CLS_UserStopped = True Then Return True

                                'Process standard destination
                                If DoJobDestination(obj_JobDetail) = True Then
                                    ProcessDestination = True
                                Else
                                    ProcessDestination = False
                                End If

                            End If

                        End If
                        'End :: Process job destination

                    Else

                        ' When ProcessErrorItems fails, ProcessDestination stays False, so the
                        ' failure branch further down logs a second failed event for the same
                        ' record.
                        If obj_JobDetail.JobType = JobType.Mass Then SyrotorDataAccess.LogMassFailedEvent(varJobStarted, obj_Mass, obj_JobDetail.IDNum)

                        'Process error proceed with error
                        ProcessDestination = False

                    End If

                    ' After every non-printer pass, whether it succeeded or not, all subfolders of
                    ' the master export path are deleted. This removes the folders
                    ' ProcessAdditionalFiles created, so the next record starts from an empty
                    ' export folder. Files in the master folder itself are left alone.
                    If obj_JobDetail.ExportType <> ExportType.Printer Then

                        'Check that the export folder is empty.
                        Dim masterexportdir As New DirectoryInfo(CLS_MasterExportPath)
                        Try
                            ' PauseMe(3) runs before the first delete. If any delete throws, the
                            ' pause and the whole sweep are repeated once; a second failure is
                            ' only logged and the job carries on.
                            PauseMe(3)

                            Dim exportdir As DirectoryInfo
                            For Each exportdir In masterexportdir.GetDirectories
                                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Removing sub export directory. (" & exportdir.Name & ")", "")
                                ' The recursive flag deletes each subfolder together with
                                ' everything in it.
                                Directory.Delete(exportdir.FullName, True)
                                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Removal complete. (" & exportdir.Name & ")", "")
                            Next
                        Catch ex As Exception

                            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Error removing sub export directory. I will wait and try again. : " & ex.Message, ex.StackTrace.ToString)

                            Try
                                PauseMe(3)
                                Dim exportdir As DirectoryInfo
                                For Each exportdir In masterexportdir.GetDirectories
                                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Removing sub export directory. (" & exportdir.Name & ")", "")
                                    Directory.Delete(exportdir.FullName, True)
                                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Removal complete. (" & exportdir.Name & ")", "")
                                Next
                            Catch ex2 As Exception
                                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Error removing sub export directory." & ex2.Message, ex2.StackTrace.ToString)
                            End Try

                        End Try

                    End If

                    ' For mass jobs a failed record is logged and the loop moves on; only a
                    ' non-mass job returns False here when its destination fails.
                    If obj_JobDetail.JobType = JobType.Mass Then

                        If ProcessDestination = True Then
                            If CLS_SystemLogLevel >= SDL.SystemLogLevel.High Then Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Mass distribution item completed successfully:" & CLS_MassIdString, "")
                        Else
                            SyrotorDataAccess.LogMassFailedEvent(varJobStarted, obj_Mass, obj_JobDetail.IDNum)
                            If CLS_SystemLogLevel >= SDL.SystemLogLevel.High Then Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Mass distribution item failed:" & CLS_MassIdString, "")
                        End If

                    Else

                        If ProcessDestination = True Then
                            'Processing complete
                        Else
                            'Destination failed
                            Return False
                        End If

                    End If

                Loop While obj_JobDetail.JobType = JobType.Mass AndAlso CLS_ProcessInfo.MassCurrRecord < CLS_ProcessInfo.MassTotalRecords

            End If

            ' Reached after the last mass record, after an alternate launch, or after a successful
            ' single pass.
            Return True

        Catch ex1 As ThreadAbortException

            ' A ThreadAbortException is raised again by the runtime at the end of this Catch, so
            ' only the log entry and the Finally block run. This entry is tagged with
            ' CurrentRptIdNum rather than JobID.
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", TaskCode, "Thread Aborting", Nothing)

        Catch ex2 As ThreadInterruptedException

            ' A ThreadInterruptedException is swallowed here, and the function returns the default
            ' Boolean value, False.
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", TaskCode, "Thread Aborting", Nothing)

        Catch ex As Exception

            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            ' ErrorHasHappened passes the task code, message and stack trace to whoever handles
            ' the event; no further retry is made here.
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & TaskCode.ToString, ex.Message, ex.StackTrace.ToString, True)

            DoJobNumber = False

        Finally

            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Exiting proceedure", "")

            'Close the database connection
            If Not CLS_DatabaseConnection Is Nothing Then
                ' The connection is closed for every exit path, including the early user-stop and
                ' empty-query returns. The State check keeps non-mass jobs, which never open it,
                ' from calling Close.
                If CLS_DatabaseConnection.State = ConnectionState.Open Then
                    CLS_DatabaseConnection.Close()
                End If
            End If

            ' Signals the progress form that the job has ended, whatever the outcome.
            If CLS_DisplayProgress = True Then CLS_FormProgress.CLS_JobComplete = True

        End Try

    End Function

#End Region

#Region " Additional Files "

    ''' <summary>
    ''' Copies each additional file entry of the job into a fresh, randomly named subfolder of
    ''' CLS_MasterExportPath. AllFiles 0 copies the single file at Path; AllFiles 1 copies every
    ''' file directly inside the folder at Path, without subfolders; any other value leaves the new
    ''' subfolder empty. A copy error for one entry is logged and the next entry still runs. The
    ''' function returns False only when an exception escapes outside those inner handlers, for
    ''' example while creating the folder.
    ''' </summary>
    Private Function ProcessAdditionalFiles(ByVal JobIDNum As Short) As Boolean

        'Check for User Stop
        If CLS_UserStopped = True Then Return True

        Dim ExportFileDirectory As String
        Dim TaskCode As Int16
        TaskCode = 3308

        ' Add the information to the run log.
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Entering proceedure", "")

        Try

            Dim AdditionalFilesObj As FenvaRel.SDL.AdditionalFiles() = SyrotorDataAccess.GetAllAdditionalFilesObject(JobIDNum)

            If Not AdditionalFilesObj Is Nothing Then
                For Each CurrentFileObj As FenvaRel.SDL.AdditionalFiles In AdditionalFilesObj

                    Do
                        ' A new name is generated until it does not clash with an existing folder,
                        ' so two entries never share or overwrite each other's folder.
                        ExportFileDirectory = CLS_MasterExportPath & "\" & SyrotorDataAccess.GenerateSalt(8.0F)
                    Loop While Directory.Exists(ExportFileDirectory)
                    Directory.CreateDirectory(ExportFileDirectory)

                    If CurrentFileObj.AllFiles = 0 Then
                        Try
                            Dim SingleExportFile As FileInfo = New FileInfo(CurrentFileObj.Path)
                            ' Overwrite is on, so a file already present under that name in the
                            ' new folder is replaced without an error.
                            File.Copy(CurrentFileObj.Path, ExportFileDirectory & "\" & SingleExportFile.Name, True)
                        Catch Error2 As Exception
                            ' Entries from this procedure are logged with ID 0 and the "DAL"
                            ' source rather than the job ID and "CR12".
                            SyrotorDataAccess.LogEvent(0, "DAL", TaskCode, "Error in proceedure: " & Error2.Message, Error2.StackTrace.ToString)
                        End Try

                    ElseIf CurrentFileObj.AllFiles = 1 Then
                        Try
                            Dim SingleExportPath As DirectoryInfo = New DirectoryInfo(CurrentFileObj.Path)
                            Dim FileList As FileInfo() = SingleExportPath.GetFiles()
                            Dim ExportFile As FileInfo
                            For Each ExportFile In FileList
                                File.Copy(ExportFile.FullName, ExportFileDirectory & "\" & ExportFile.Name, True)
                            Next
                        Catch Error2 As Exception
                            SyrotorDataAccess.LogEvent(0, "DAL", TaskCode, "Error in proceedure: " & Error2.Message, Error2.StackTrace.ToString)
                        End Try
                    End If

                Next
            Else
                ' An empty result means the job has no extra files; this is logged only at the OMG
                ' level and still returns True.
                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(0, "DAL", TaskCode, "No additional file found", "")
            End If

            Return True

        Catch ex As Exception

            SyrotorDataAccess.LogEvent(0, "DAL", TaskCode, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            ' Assigning the function name sets the return value; the Finally block still runs
            ' before the function returns.
            ProcessAdditionalFiles = False

        Finally

            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then Me.SyrotorDataAccess.LogEvent(0, "DAL", TaskCode, "Exiting proceedure", "")

        End Try

    End Function

#End Region

#Region " Destination Routines "

    ''' <summary>
    ''' Calls DoJobDestination until it succeeds or the group's ErrorMode decides the outcome.
    ''' ErrorType 1 returns False on the first failure; ErrorType 0 returns True despite the
    ''' failure; ErrorType 2 pauses and tries again until the attempt count reaches ErrorRetry. A
    ''' user stop at any check returns True.
    ''' </summary>
    Public Function ProcessErrorDestination(ByVal obj_GroupInfo As FenvaRel.SDL.ProcessGroup, ByVal obj_JobInfo As FenvaRel.SDL.JobDetail) As Boolean

        'Check for User Stop
        If CLS_UserStopped = True Then Return True

        Dim DestinationAttempts As Short = 0
        Dim TaskCode As Int16
        TaskCode = 3310

        ' Add the information to the run log.
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Entering proceedure (ProcessErrorExport)", "")

        Try

            Do

                'Check for User Stop
                If CLS_UserStopped = True Then Return True

                ' Attempts are counted from 1, so the first failure shows 1 of ErrorRetry on the
                ' progress form.
                DestinationAttempts = DestinationAttempts + 1
                If CLS_SystemLogLevel >= SDL.SystemLogLevel.Medium Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Processing job destination", "")

                If CLS_DisplayProgress = True Then
                    CLS_FormProgress.txtDestStatus.Text = "Processing"
                    CLS_FormProgress.Refresh()
                End If

                If DoJobDestination(obj_JobInfo) = True Then

                    'Check for User Stop
                    If CLS_UserStopped = True Then Return True

                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.Medium Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Job destination completed", "")

                    If CLS_DisplayProgress = True Then
                        CLS_FormProgress.txtDestStatus.Text = "Completed"
                        CLS_FormProgress.Refresh()
                    End If

                    'Process complete
                    Return True
                Else

                    'Check for User Stop
                    If CLS_UserStopped = True Then Return True

                    If CLS_DisplayProgress = True Then
                        CLS_FormProgress.txtDestErrCount.Text = DestinationAttempts
                        CLS_FormProgress.txtDestErrTotal.Text = obj_GroupInfo.ErrorMode.ErrorRetry
                        CLS_FormProgress.Refresh()
                    End If

                    ' Failure mode: the first failed attempt ends the job's destination step with
                    ' False.
                    If obj_GroupInfo.ErrorMode.ErrorType = 1 Then
                        'Module :: Fail after n attempts
                        If CLS_SystemLogLevel >= SDL.SystemLogLevel.Medium Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Processing job destination failed!", "")

                        If CLS_DisplayProgress = True Then
                            CLS_FormProgress.txtDestStatus.Text = "Failed"
                            CLS_FormProgress.txtDestErrCount.Text = DestinationAttempts
                            CLS_FormProgress.txtDestErrTotal.Text = obj_GroupInfo.ErrorMode.ErrorRetry
                            CLS_FormProgress.Refresh()
                        Else
                            ' The e-mail notice goes out only when no progress form is shown; its
                            ' first argument matches the ErrorType of the branch.
                            NotifyErrorByEmail(1, False, True, False)
                        End If

                        Return False
                    ElseIf obj_GroupInfo.ErrorMode.ErrorType = 0 Then
                        'Module :: continue with error

                        If CLS_SystemLogLevel >= SDL.SystemLogLevel.Medium Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Processing job destination failed but proceeding", "")

                        If CLS_DisplayProgress = True Then
                            CLS_FormProgress.txtDestStatus.Text = "Failed/Proceeding"
                            CLS_FormProgress.Refresh()
                        Else
                            NotifyErrorByEmail(0, False, True, False)
                        End If

                        ' Returning True here makes DoJobNumber treat the pass as successful even
                        ' though nothing was delivered.
                        Return True

                    ElseIf obj_GroupInfo.ErrorMode.ErrorType = 2 Then
                        'Module :: Retry after npause attempts
                        If DestinationAttempts >= obj_GroupInfo.ErrorMode.ErrorRetry Then
                            'Maximum number of retries reached, shut down job

                            If CLS_SystemLogLevel >= SDL.SystemLogLevel.Medium Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Processing job destination failed!", "")

                            ' Example: with ErrorRetry 3, attempts 1 and 2 fail and pause; attempt
                            ' 3 fails, 3 >= 3 holds, and the function returns False after three
                            ' attempts in total. With ErrorRetry 0 or 1 the first failure ends it.
                            If CLS_DisplayProgress = True Then
                                CLS_FormProgress.txtDestStatus.Text = "Failed"
                                CLS_FormProgress.Refresh()
                            Else
                                NotifyErrorByEmail(1, False, True, False)
                            End If

                            Return False
                        Else

                            If CLS_SystemLogLevel >= SDL.SystemLogLevel.Medium Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Processing job destination failed but pausing", "")

                            If CLS_DisplayProgress = True Then
                                CLS_FormProgress.txtDestStatus.Text = "Paused"
                                CLS_FormProgress.Refresh()
                            Else
                                NotifyErrorByEmail(2, False, True, False)
                            End If

                            ' The Paused status is written to the group record while the delay
                            ' runs.
                            SyrotorDataAccess.UpdateGrpStatus(CLS_ProcessInfo.ProGrpID, GroupStatus.Paused, False)
                            ' Example: ErrorPause 5 with CLS_TimerMultipler 60 gives Delay(300).
                            ' While it waits, the group shows Paused, and it is set back to
                            ' Processing before the next attempt.
                            Delay(obj_GroupInfo.ErrorMode.ErrorPause * CLS_TimerMultipler)
                            SyrotorDataAccess.UpdateGrpStatus(CLS_ProcessInfo.ProGrpID, GroupStatus.Processing, False)
                        End If
                    End If
                End If
            Loop

        Catch ex As Exception

            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & TaskCode.ToString, ex.Message, ex.StackTrace.ToString, True)

            ' On an unexpected error the item status box, not the destination status box, is set
            ' to Failed.
            If CLS_DisplayProgress = True Then
                CLS_FormProgress.txtItemStatus.Text = "Failed"
                CLS_FormProgress.Refresh()
            End If

            Return False

        Finally

            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then Me.SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Exiting proceedure", "")

        End Try

    End Function

    ''' <summary>
    ''' Sends the exported output to the destination chosen by ExportType. For FileEmail and FTPEmail,
    ''' the e-mail is sent only after the folder copy or FTP upload succeeds. An ExportType with no
    ''' matching case returns False.
    ''' </summary>
    Public Function DoJobDestination(ByVal JobDetail As FenvaRel.SDL.JobDetail) As Boolean

        'Check for User Stop
        If CLS_UserStopped = True Then Return True

        Dim TaskCode As Short
        TaskCode = 3320

        ' Add the information to the run log.
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Entering proceedure (DoJobDestination)", "")

        Try
            ' Cleared at the start of every attempt, so a retry from ProcessErrorDestination or
            ' the next mass record starts with an empty list.
            CLS_ProcessInfo.FileNames = ""

            Dim SingleEmailAccount As FenvaRel.SDL.EmailAccount
            Dim SingleEmailAccount2 As FenvaRel.SDL.EmailAccount
            Dim SingleEmailAccount3 As FenvaRel.SDL.EmailAccount
            Dim SingleEmailAccount4 As FenvaRel.SDL.EmailAccount

            ' Any case whose send returns False falls out of the Select to the Return False below,
            ' as does an ExportType with no case.
            Select Case JobDetail.ExportType
                ' DoJobNumber treats Printer exports as done without calling this function, so
                ' this case is reached only when the function is called from elsewhere.
                Case ExportType.Printer
                    If CLS_DisplayProgress = True Then
                        CLS_FormProgress.optPrint.Checked = True
                        CLS_FormProgress.Refresh()
                    End If
                    'print
                    If SendToPrinter(JobDetail) = True Then
                        Return True
                    End If

                Case ExportType.Email
                    If CLS_DisplayProgress = True Then
                        CLS_FormProgress.optEmail.Checked = True
                        CLS_FormProgress.Refresh()
                    End If
                    'email
                    SingleEmailAccount = SyrotorDataAccess.GetEmailAccountDetails(JobDetail.EmailIDNum)
                    ' The third argument to SendToEmail is True for Email and FTPEmail and False
                    ' for FileEmail.
                    If SendToEmail(SingleEmailAccount, JobDetail, True) = True Then
                        Return True
                    End If

                Case ExportType.File
                    If CLS_DisplayProgress = True Then
                        CLS_FormProgress.optDirectory.Checked = True
                        CLS_FormProgress.Refresh()
                    End If
                    'dir
                    If SentToDir(JobDetail) = True Then
                        Return True
                    End If

                Case ExportType.FileEmail
                    If CLS_DisplayProgress = True Then
                        CLS_FormProgress.optDirectoryLink.Checked = True
                        CLS_FormProgress.Refresh()
                    End If
                    'dir link
                    If SentToDir(JobDetail) = True Then
                        ' The e-mail account is looked up only after the folder copy succeeds; if
                        ' the copy fails, no e-mail is sent.
                        SingleEmailAccount2 = SyrotorDataAccess.GetEmailAccountDetails(JobDetail.EmailIDNum)
                        If SendToEmail(SingleEmailAccount2, JobDetail, False) = True Then
                            Return True
                        End If
                    End If

                Case ExportType.FTP
                    If CLS_DisplayProgress = True Then
                        CLS_FormProgress.optFTP.Checked = True
                        CLS_FormProgress.Refresh()
                    End If
                    'ftp
                    If SendToFTP(JobDetail) = True Then
                        Return True
                    End If

                Case ExportType.FTPEmail
                    If CLS_DisplayProgress = True Then
                        CLS_FormProgress.optFtpLink.Checked = True
                        CLS_FormProgress.Refresh()
                    End If
                    'ftp link
                    If SendToFTP(JobDetail) = True Then
                        ' As with FileEmail, the e-mail account is looked up and the e-mail sent
                        ' only after the FTP upload succeeds.
                        SingleEmailAccount3 = SyrotorDataAccess.GetEmailAccountDetails(JobDetail.EmailIDNum)
                        If SendToEmail(SingleEmailAccount3, JobDetail, True) = True Then
                            Return True
                        End If
                    End If

                Case ExportType.EmbeddedEmail
                    If CLS_DisplayProgress = True Then
                        CLS_FormProgress.optEmbeddedEmail.Checked = True
                        CLS_FormProgress.Refresh()
                    End If
                    'email body
                    SingleEmailAccount4 = SyrotorDataAccess.GetEmailAccountDetails(JobDetail.EmailIDNum)
                    ' The report is sent in the e-mail body through SendToEmbeddedEmail instead of
                    ' through SendToEmail.
                    If SendToEmbeddedEmail(SingleEmailAccount4, JobDetail) = True Then
                        Return True
                    End If
            End Select

            Return False

        Catch ex As Exception

            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & TaskCode.ToString, ex.Message, ex.StackTrace.ToString, True)
            ' Returning False lets ProcessErrorDestination apply the group's error mode to an
            ' exception just as it does to a failed send.
            Return False

        Finally

            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", TaskCode, "Exiting proceedure", "")

        End Try

    End Function

#End Region

End Class
