' Runs a process group's jobs one after another, applying the group's error mode to each failed
' job and recording timing and status in the data store. ProcessEntireGroup loads the group, marks
' it Processing, fetches its jobs and hands each one to ProcessErrorJob. ProcessErrorJob calls
' DoJobNumber in a loop until the job succeeds, the error mode gives up, or the user stops. Both
' methods read shared CLS_ fields: CLS_UserStopped makes them return True early,
' CLS_DisplayProgress chooses between updating the progress form and sending email notices, and
' CLS_ProcessInfo supplies the IDs used for logging. Once the group's Try block is entered, every
' exit closes the report document and deletes the master export directory, retrying the delete
' once.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.Shared
Imports PDFTechLib
Imports FenvaRel.SDL
Imports Chilkat
Imports System.Threading
Imports System.IO

Partial Public Class TallaBexClass



    ''' <summary>
    ''' Returns True when every job passed or the user stopped. Returns False when a job failed or
    ''' an exception was caught. A failed job ends the group at once, so later jobs in the list are
    ''' not run.
    ''' </summary>
    Public Function ProcessEntireGroup() As Boolean

        ' A stop at this point returns before anything is logged or loaded, and before the Try
        ' block, so the Finally cleanup does not run.
        If CLS_UserStopped = True Then

            Return True

        End If

        Const ProcID As Short = 3300
        If CLS_SystemLogLevel >= SystemLogLevel.OMG Then
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ProcID, "Entering proceedure (ProcessEntireGroup)", "")
        End If

        Try


            Dim arr_Jobs() As JobDetail
            Dim obj_Job As JobDetail
            Dim Jobscount As Short = 0

            Dim TimeStart As Date
            Dim TimeDiff As Single

            Dim ProGrp As ProcessGroup

            'Start!
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ProcID, "Process group started", "")

            ' CLS_ProcessInfo.ProGrpID must already be set by the caller. The loaded record then
            ' refreshes the group name and description held in CLS_ProcessInfo.
            ProGrp = SyrotorDataAccess.GetProcessGrpDetails(CLS_ProcessInfo.ProGrpID)
            TimeStart = DateAndTime.Now

            CLS_ProcessInfo.ProGrpID = ProGrp.IDNum
            CLS_ProcessInfo.ProGrpName = ProGrp.Name
            CLS_ProcessInfo.ProGrpDesc = ProGrp.Description

            SyrotorDataAccess.UpdateDBActivity("Processing group: " & ProGrp.IDNum.ToString & " " & ProGrp.Description)
            ' The group goes back to Normal only after every job passes. Failure, stop and
            ' exception exits leave this Processing status in place.
            SyrotorDataAccess.UpdateGrpStatus(ProGrp.IDNum, GroupStatus.Processing, False)

            ' Jobs are processed in the order this call returns them.
            arr_Jobs = SyrotorDataAccess.GetCollectionOfJobs(CLS_ProcessInfo.ProGrpID)

            If CLS_UserStopped = True Then

                Return True

            End If

            If CLS_DisplayProgress = True Then
                ' Assigning a number to a Text property works only through the implicit conversion
                ' that Option Strict Off allows.
                CLS_FormProgress.txtJobTotal.Text = arr_Jobs.Count
                CLS_FormProgress.Refresh()
            End If

            ' Jobscount is the 1-based position of the current job, shown in txtJobCurrent.
            Jobscount = 0


            For Each obj_Job In arr_Jobs

                Jobscount = Jobscount + 1

                If CLS_DisplayProgress = True Then
                    CLS_FormProgress.txtJobDetail.Text = obj_Job.IDNum.ToString & " " & obj_Job.Description
                    CLS_FormProgress.txtJobCurrent.Text = Jobscount
                    CLS_FormProgress.Refresh()
                End If


                ' ProcessErrorJob also returns True for a Proceed-mode failure and for a user
                ' stop. The stop check below separates a stop from a real pass.
                If ProcessErrorJob(ProGrp, obj_Job) Then
                    If CLS_UserStopped = True Then

                        Return True

                    End If
                    If CLS_DisplayProgress = True Then
                        CLS_FormProgress.txtJobStatus.Text = "Completed"
                        CLS_FormProgress.Refresh()
                    End If
                Else
                    If CLS_UserStopped = True Then

                        Return True

                    End If
                    If CLS_DisplayProgress = True Then
                        CLS_FormProgress.txtJobStatus.Text = "Failed"
                        CLS_FormProgress.Refresh()
                    Else
                        ' With no progress form to show the failure, an email notice is sent
                        ' instead.
                        NotifyErrorByEmail(ErrorType.Fail, True, False, False)
                    End If

                    ' The failure is logged under the group ID, but the exit entry below is logged
                    ' under JobID.
                    SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ProcID, "Process group failed ", "")


                    If CLS_SystemLogLevel >= SystemLogLevel.OMG Then
                        SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ProcID, "Exiting proceedure", "")
                    End If

                    ' An early return skips the timing and run totals below, while the Finally
                    ' block still cleans up.
                    Return False

                End If

            Next

            ' DateDiff by seconds counts second boundaries crossed, so 10:00:00.9 to 10:00:01.1
            ' gives 1.
            TimeDiff = DateAndTime.DateDiff(DateInterval.Second, TimeStart, DateAndTime.Now)

            ' Only a full successful pass updates the totals. For example, a 30-second run with a
            ' prior total of 120 gives LastProcessTime 30, TotalProcessTime 150, and TotalRuns one
            ' higher.
            ProGrp.LastProcessTime = TimeDiff
            ProGrp.TotalProcessTime = ProGrp.TotalProcessTime + TimeDiff
            ProGrp.TotalRuns = ProGrp.TotalRuns + 1

            ' The record is saved before the status goes back to Normal, so a Normal group always
            ' has its latest totals stored.
            SyrotorDataAccess.PutProcessGrpMain(ProGrp)

            SyrotorDataAccess.UpdateDBActivity("Processing group: " & ProGrp.IDNum.ToString & " " & ProGrp.Description & " completed.")
            SyrotorDataAccess.UpdateGrpStatus(ProGrp.IDNum, GroupStatus.Normal, False)

            ' Schedules are recalculated only after a successful pass, and only when rescheduling
            ' is turned on.
            If CLS_RescheduleGroup = True Then
                SyrotorDataAccess.CalculateAllSchedules(CLS_ProcessInfo.ProGrpID)
            End If

            If CLS_DisplayProgress = True Then
                CLS_FormProgress.CLS_JobComplete = True
            End If


            'Complete log note
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ProcID, "Process group completed ", "")

            Return True


        Catch ThreadExc As Threading.ThreadAbortException
            ' In the .NET Framework an abort is raised again at the end of this handler, so
            ' Finally still runs and the abort continues upward.
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ProcID, "Thread Aborting", Nothing)
        Catch exc As System.Threading.ThreadInterruptedException
            ' This handler has no Return, so the function returns its default value, False.
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ProcID, "Thread Aborting", Nothing)

        Catch Ex As Exception


            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ProcID, "Error in proceedure: " & Ex.Message, Ex.StackTrace.ToString)
            'Email error
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ProcID.ToString, Ex.Message, Ex.StackTrace.ToString, True)

            ' The Finally block runs after this return, so cleanup still happens after an error.
            Return False

        Finally

            ' Runs on every exit from the Try, including stop returns, and always before the
            ' directory is deleted.
            CloseReportDocument()


            ' The first attempt waits via PauseMe(3) and then deletes. If it throws, the outer
            ' handler checks again, waits and tries once more. A failure on the second try is only
            ' logged, so a leftover directory never changes the return value.
            Try
                If Directory.Exists(CLS_MasterExportPath) Then

                    PauseMe(3)

                    If CLS_SystemLogLevel >= SystemLogLevel.OMG Then
                        SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ProcID, "Removing master export directory. (" & CLS_MasterExportPath & ")", "")
                    End If

                    ' The True argument deletes the directory together with all of its contents.
                    Directory.Delete(CLS_MasterExportPath, True)
                    If CLS_SystemLogLevel >= SystemLogLevel.OMG Then
                        SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ProcID, "Removing master export directory completed.", "")
                    End If
                End If
            Catch ex As Exception

                If CLS_SystemLogLevel >= SystemLogLevel.OMG Then
                    SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ProcID, "Error removing master export directory. I will wait and try again. : " & ex.Message, ex.StackTrace.ToString)
                End If

                Try
                    ' Checked again because the first attempt may have removed the directory
                    ' before it threw.
                    If Directory.Exists(CLS_MasterExportPath) Then

                        PauseMe(3)

                        If CLS_SystemLogLevel >= SystemLogLevel.OMG Then
                            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ProcID, "Removing master export directory. (" & CLS_MasterExportPath & ")", "")
                        End If

                        Directory.Delete(CLS_MasterExportPath, True)
                        If CLS_SystemLogLevel >= SystemLogLevel.OMG Then
                            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ProcID, "Removing master export directory completed.", "")
                        End If
                    End If
                Catch Ex2 As Exception
                    If CLS_SystemLogLevel >= SystemLogLevel.OMG Then
                        SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ProcID, "Failed to remove master export directory. : " & Ex2.Message, Ex2.StackTrace.ToString)
                    End If
                End Try

            End Try


            'clean up
            If CLS_SystemLogLevel >= SystemLogLevel.High Then
                ' This entry is written even when both delete attempts failed.
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ProcID, "Directory clean up complete.", Nothing)
            End If


            If CLS_SystemLogLevel >= SystemLogLevel.OMG Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ProcID, "Exiting proceedure", "")
            End If

        End Try

    End Function


    ''' <summary>
    ''' Runs one job under the group's error mode. Returns True on success, on a Proceed-mode
    ''' failure, or on a user stop. Returns False on a Fail-mode failure, when Pause retries run
    ''' out, when the trial has expired, or when an exception is caught.
    ''' </summary>
    Public Function ProcessErrorJob(ByVal obj_GroupInfo As ProcessGroup, ByVal obj_JobDetail As JobDetail) As Boolean

        If CLS_UserStopped = True Then

            Return True

        End If

        ' ErrCount counts attempts, including the first one, so after one failure it is 1.
        Dim ErrCount As Short
        Dim ProcID As Short = 3303
        ErrCount = 0

        If CLS_SystemLogLevel >= SystemLogLevel.OMG Then
            SyrotorDataAccess.LogEvent(obj_JobDetail.IDNum, "CR12", ProcID, "Entering proceedure (ProcessErrorJob)", "")
        End If

        If CLS_SystemLogLevel >= SystemLogLevel.Medium Then
            SyrotorDataAccess.LogEvent(obj_JobDetail.IDNum, "CR12", ProcID, "Processing job ID: " & obj_JobDetail.IDNum.ToString, "")
        End If

        'TRIAL
        If SyrotorDataAccess.clsCurrentSoftwareState.Authorized = False Then
            ' DateDiff by days counts day boundaries crossed, so any time on the day after
            ' TrialDate gives 1 and fails the job. For example, TrialDate at noon and now at 00:01
            ' the next day gives 1, while any time on the same day gives 0.
            If DateDiff(DateInterval.Day, SyrotorDataAccess.clsCurrentSoftwareState.TrialDate, DateAndTime.Now) > 0 Then


                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ProcID, "Trial has expired.", "")

                Return False
            End If
        End If



        ' The loop below has no exit condition of its own; it ends only through a Return or an
        ' exception.
        Try

            'Process the job out! IF IS NOT OKAY, KEEP LOOPING UNTIL THEYRE OKAY..
            While True

                'User Stoppper
                If CLS_UserStopped = True Then

                    Return True

                End If

                ' The start time is reset on every attempt, so the stored time covers only the
                ' successful attempt and not earlier failures or pauses.
                Dim StrtTime As DateTime = DateAndTime.Now
                Dim TimeDiff As Single

                'Process this JOB!
                ErrCount = ErrCount + 1

                If DoJobNumber(obj_GroupInfo, obj_JobDetail, True) = True Then
                    If CLS_UserStopped = True Then

                        Return True

                    End If

                    If CLS_DisplayProgress = True Then
                        CLS_FormProgress.txtJobStatus.Text = "Completed"
                        CLS_FormProgress.Refresh()
                    End If

                    ' Job totals add up the same way as the group's: the last run time, a running
                    ' total of seconds, and a run count that grows by one for each successful job.
                    TimeDiff = DateAndTime.DateDiff(DateInterval.Second, StrtTime, DateAndTime.Now)

                    obj_JobDetail.LastProcessTime = TimeDiff
                    obj_JobDetail.TotalProcessTime = obj_JobDetail.TotalProcessTime + TimeDiff
                    obj_JobDetail.TotalRuns = obj_JobDetail.TotalRuns + 1

                    'update job
                    SyrotorDataAccess.PutJobObject(obj_JobDetail)

                    If CLS_SystemLogLevel >= SystemLogLevel.Medium Then
                        SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ProcID, "Job complete ID:" & obj_JobDetail.IDNum.ToString, "")
                    End If

                    Return True

                Else

                    ' Reached after each failed attempt. The branches below on the group's
                    ' ErrorType decide whether to end or loop. A value other than Fail, Proceed or
                    ' Pause matches none of them, so the job is run again at once with no pause.
                    If CLS_UserStopped = True Then

                        Return True

                    End If

                    If CLS_DisplayProgress = True Then
                        CLS_FormProgress.txtJobErrCount.Text = ErrCount
                        CLS_FormProgress.txtJobErrTotal.Text = obj_GroupInfo.ErrorMode.ErrorRetry
                        CLS_FormProgress.Refresh()
                    End If

                    'Job Fail... Wait according the error settings
                    If obj_GroupInfo.ErrorMode.ErrorType = ErrorType.Fail Then
                        'Fail! Exit!
                        If CLS_SystemLogLevel >= SystemLogLevel.Medium Then
                            SyrotorDataAccess.LogEvent(obj_JobDetail.IDNum, "CR12", ProcID, "Processing job ID: " & obj_JobDetail.IDNum.ToString & " failed!", "")
                        End If
                        If CLS_DisplayProgress = True Then
                            CLS_FormProgress.txtJobStatus.Text = "Failed"
                            CLS_FormProgress.txtJobErrCount.Text = ErrCount
                            CLS_FormProgress.txtJobErrTotal.Text = obj_GroupInfo.ErrorMode.ErrorRetry
                            CLS_FormProgress.Refresh()
                        Else
                            ' Without a progress form, the failure is reported by email instead.
                            NotifyErrorByEmail(ErrorType.Fail, False, True, False)
                        End If
                        Return False
                    ElseIf obj_GroupInfo.ErrorMode.ErrorType = ErrorType.Proceed Then
                        'Fail, proceed
                        If CLS_SystemLogLevel >= SystemLogLevel.Medium Then
                            SyrotorDataAccess.LogEvent(obj_JobDetail.IDNum, "CR12", ProcID, "Processing job ID: " & obj_JobDetail.IDNum.ToString & " failed but proceeding", "")
                        End If
                        If CLS_DisplayProgress = True Then
                            CLS_FormProgress.txtJobStatus.Text = "Failed/Proceeding"
                            CLS_FormProgress.Refresh()
                        Else
                            NotifyErrorByEmail(ErrorType.Proceed, False, True, False)
                        End If

                        ' Returning True lets the group go on to the next job, but this job's
                        ' timing and TotalRuns are not updated.
                        Return True
                    ElseIf obj_GroupInfo.ErrorMode.ErrorType = ErrorType.Pause Then

                        ' For example, with ErrorRetry 3, attempts 1 and 2 each pause and retry,
                        ' and attempt 3 fails with ErrCount 3, so the method returns False. With
                        ' ErrorRetry 0 or 1, the first failure ends the job.
                        If ErrCount >= obj_GroupInfo.ErrorMode.ErrorRetry Then
                            If CLS_SystemLogLevel >= SystemLogLevel.Medium Then
                                SyrotorDataAccess.LogEvent(obj_JobDetail.IDNum, "CR12", ProcID, "Processing job ID: " & obj_JobDetail.IDNum.ToString & " failed!", "")
                            End If
                            If CLS_DisplayProgress = True Then
                                CLS_FormProgress.txtJobStatus.Text = "Failed"
                                CLS_FormProgress.Refresh()
                            Else
                                NotifyErrorByEmail(ErrorType.Fail, False, True, False)
                            End If
                            Return False
                        Else

                            If CLS_SystemLogLevel >= SystemLogLevel.Medium Then
                                SyrotorDataAccess.LogEvent(obj_JobDetail.IDNum, "CR12", ProcID, "Processing job ID: " & obj_JobDetail.IDNum.ToString & " failed but pausing", "")
                            End If

                            If CLS_DisplayProgress = True Then
                                CLS_FormProgress.txtJobStatus.Text = "Paused"
                                CLS_FormProgress.Refresh()
                            Else
                                NotifyErrorByEmail(ErrorType.Pause, False, True, False)
                            End If

                            'Pause Group
                            SyrotorDataAccess.UpdateGrpStatus(CLS_ProcessInfo.ProGrpID, GroupStatus.Paused, False)

                            ' The group shows Paused in the data store for the whole delay, then
                            ' is set back to Processing before the next attempt.
                            Delay(obj_GroupInfo.ErrorMode.ErrorPause * CLS_TimerMultipler)

                            'UnPause Group
                            SyrotorDataAccess.UpdateGrpStatus(CLS_ProcessInfo.ProGrpID, GroupStatus.Processing, False)

                            ' A stop requested during the delay is caught here, after the status
                            ' has been set back to Processing.
                            If CLS_UserStopped = True Then

                                Return True

                            End If

                        End If

                    End If

                End If

            End While

        Catch ThreadExc As Threading.ThreadAbortException
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ProcID, "Thread Aborting", Nothing)
        Catch exc As System.Threading.ThreadInterruptedException
            ' With no Return, this handler yields the default False, and ProcessEntireGroup then
            ' treats the group as failed.
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ProcID, "Thread Aborting", Nothing)

        Catch Ex As Exception


            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ProcID, "Error in proceedure: " & Ex.Message, Ex.StackTrace.ToString)
            'Email error
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ProcID.ToString, Ex.Message, Ex.StackTrace.ToString, True)

            ' ProcessEntireGroup treats this False as a failed job and stops the group.
            Return False

        Finally

            If CLS_SystemLogLevel >= SystemLogLevel.OMG Then
                ' Runs on every exit from the Try block, including stop returns inside the loop.
                ' It does not run for the trial or initial stop returns, which happen before the
                ' Try.
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ProcID, "Exiting proceedure", "")
            End If

        End Try

    End Function


End Class
