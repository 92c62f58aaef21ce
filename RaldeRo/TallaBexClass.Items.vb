' Runs the items of one job through report preparation, output and optional encryption, with retry
' handling at two levels. ProcessErrorItems loops over the job's items and calls ProcessReportItem
' for each one, applying the job's ErrorMode when an item fails. ProcessReportItem uses
' ProcessReportID to open, connect, refresh and parameterise the report. It then hands off to
' ProcessErrorDestination for printer jobs, or creates a fresh folder and calls
' ProcessErrorExport, which retries each export under the item's own ErrorMode. All four methods
' share state through CLS_ProcessInfo, CLS_FormProgress and CLS_CrystalReport, and each returns
' True at once when CLS_UserStopped is set.
Imports System.Threading
Imports System.Data.SqlClient
Imports FenvaRel
Imports FenvaRel.SDL
Imports System.Security.Cryptography
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Windows
Imports System.IO

Partial Public Class TallaBexClass
#Region "Variable Definitions"

#End Region
#Region "Public Functions"

    ''' <summary>
    ''' Returns True when every item has either completed or been skipped under Proceed. Returns
    ''' False on a Fail, when Pause retries run out, when the bulk trial has expired, or on an
    ''' unexpected exception.
    ''' </summary>
    Public Function ProcessErrorItems(ByVal Obj_GroupDetail As ProcessGroup, ByVal obj_JobInfo As FenvaRel.SDL.JobDetail) As Boolean
        ' At is a fixed location code passed to every LogEvent call and to ErrorHasHappened in
        ' this procedure. ErrorCount counts attempts for the current item and is reset for each
        ' item.
        Dim At As Short, StartError As DateTime, ItemCount As Short, ErrorCount As Short
        Dim Collection() As FenvaRel.SDL.ItemDetail, obj_ItemDetail As FenvaRel.SDL.ItemDetail
        Dim Process As Single
        ' This early return happens before the Try, so no entry or exit trace is written. A
        ' stopped run reports success.
        If CLS_UserStopped Then Return True
        At = 3325
        'Process Setup
        ItemCount = 0
        ErrorCount = 0
        StartError = Nothing

        If CLS_SystemLogLevel >= SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Entering proceedure (ProcessErrorItems)", "")

        Try
            'Get Collection
            Collection = SyrotorDataAccess.GetCollectionOfItems(obj_JobInfo.IDNum)
            If CLS_DisplayProgress Then
                CLS_FormProgress.txtItemTotal.Text = Collection.Count
                CLS_FormProgress.Refresh()
            End If

            'Process Each Item

            For Each obj_ItemDetail In Collection

                ItemCount += 1
                ErrorCount = 0

                ' The first item always runs. From the second item on, if bulk is not enabled,
                ' DateDiff by day counts whole days since the trial date. For example, a trial
                ' date 36 hours ago gives 1 and the whole job stops with False, while 10 hours ago
                ' gives 0 and processing continues.
                If ItemCount > 1 Then
                    If Not SyrotorDataAccess.clsCurrentSoftwareState.HasBulkEnabled Then
                        If DateDiff(DateInterval.Day, SyrotorDataAccess.clsCurrentSoftwareState.HasBulkTrialDate, Now()) > 0 Then
                            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Bulk Distribution module has expired.", "")
                            Return False

                        End If
                    End If
                End If

                If CLS_SystemLogLevel >= SystemLogLevel.High Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Processing item: " & obj_ItemDetail.IDNum.ToString, "")
                If CLS_DisplayProgress Then
                    CLS_FormProgress.txtItemDetail.Text = obj_ItemDetail.IDNum.ToString & " " & obj_ItemDetail.Description
                    CLS_FormProgress.txtItemCurrent.Text = ItemCount
                    CLS_FormProgress.Refresh()
                End If

                'Setup Process Variables
                CLS_ProcessInfo.ItemID = obj_ItemDetail.IDNum
                CLS_ProcessInfo.ItemName = obj_ItemDetail.Name
                CLS_ProcessInfo.ItemDesc = obj_ItemDetail.Description
                ' Each pass of this loop is one attempt at the item. A success or Proceed leaves
                ' the loop, Fail or exhausted retries return False, and a Pause waits and then
                ' repeats the attempt.
                Do While True
                    ErrorCount += 1
                    ' Timing restarts on every attempt, so only the successful attempt is measured
                    ' and earlier pauses are excluded. For example, a start at 10:00:00 and
                    ' success at 10:00:42 gives LastProcessTime 42, adds 42 to TotalProcessTime
                    ' and adds 1 to TotalRuns.
                    StartError = Now
                    If ProcessReportItem(obj_ItemDetail, Obj_GroupDetail, obj_JobInfo) Then
                        If CLS_SystemLogLevel >= SystemLogLevel.High Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Item: " & obj_ItemDetail.IDNum.ToString & " Completed", "")
                        If CLS_DisplayProgress Then CLS_FormProgress.txtItemStatus.Text = "Completed"
                        Process = DateDiff(DateInterval.Second, StartError, Now)
                        obj_ItemDetail.LastProcessTime = Process
                        obj_ItemDetail.TotalProcessTime += Process
                        obj_ItemDetail.TotalRuns += 1
                        ' Updated run statistics are saved only after a successful attempt. Failed
                        ' or proceeded items keep their stored values.
                        SyrotorDataAccess.PutItemobject(obj_ItemDetail)
                        Exit Do
                    Else 'Failed Case
                        If CLS_DisplayProgress Then
                            CLS_FormProgress.txtItemErrCount.Text = ErrorCount
                            ' ErrorRetry is shown as the total number of attempts allowed for
                            ' comparison with the current count.
                            CLS_FormProgress.txtItemErrTotal.Text = obj_JobInfo.ErrorMode.ErrorRetry
                            CLS_FormProgress.Refresh()
                        End If

                        'Check to see what type off error are we handling
                        If obj_JobInfo.ErrorMode.ErrorType = FenvaRel.SDL.ErrorType.Fail Then
                            ' Under Fail, the first failed attempt ends the whole job with no
                            ' retry.
                            If CLS_SystemLogLevel >= SystemLogLevel.High Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Item: " & obj_ItemDetail.IDNum.ToString & " Failed!", "")
                            If CLS_DisplayProgress Then
                                CLS_FormProgress.txtItemStatus.Text = "Failed"
                                CLS_FormProgress.txtItemErrCount.Text = ErrorCount
                                CLS_FormProgress.txtItemErrTotal.Text = obj_JobInfo.ErrorMode.ErrorRetry
                                CLS_FormProgress.Refresh()
                            Else
                                ' An email notification is sent only when no progress form is
                                ' shown; with the form, the status text reports the failure
                                ' instead.
                                NotifyErrorByEmail(FenvaRel.SDL.ErrorType.Fail, False, False, True)
                            End If

                            Return False 'Hard error no retries
                        ElseIf obj_JobInfo.ErrorMode.ErrorType = FenvaRel.SDL.ErrorType.Proceed Then
                            ' Under Proceed, the failed item is abandoned and the job can still
                            ' return True at the end.
                            If CLS_SystemLogLevel >= SystemLogLevel.High Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Item: " & obj_ItemDetail.IDNum.ToString & " Failed but proceeding!", "")
                            If CLS_DisplayProgress Then
                                CLS_FormProgress.txtItemStatus.Text = "Failed/Proceeding"
                                CLS_FormProgress.Refresh()
                            Else
                                NotifyErrorByEmail(FenvaRel.SDL.ErrorType.Proceed, False, False, True)
                            End If

                            Exit Do 'Proceed with the next item
                        ElseIf obj_JobInfo.ErrorMode.ErrorType = FenvaRel.SDL.ErrorType.Pause Then
                            'Check retries
                            If ErrorCount >= obj_JobInfo.ErrorMode.ErrorRetry Then
                                'Log Error
                                If CLS_SystemLogLevel >= SystemLogLevel.High Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Item: " & obj_ItemDetail.IDNum.ToString & " Failed!", "")
                                ' Reached when ErrorCount >= ErrorRetry. With ErrorRetry 3,
                                ' attempts 1 and 2 each pause and attempt 3 ends the job. An
                                ' ErrorRetry of 0 or 1 ends it on the first failure.
                                If CLS_DisplayProgress Then
                                    CLS_FormProgress.txtItemStatus.Text = "Failed"
                                    CLS_FormProgress.Refresh()
                                Else
                                    ' This is notified as a Fail rather than a Pause because no
                                    ' retries remain.
                                    NotifyErrorByEmail(FenvaRel.SDL.ErrorType.Fail, False, False, True)
                                End If
                                Return False 'Hard error no further retries
                            Else
                                'Log Error
                                If CLS_SystemLogLevel >= SystemLogLevel.High Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Item: " & obj_ItemDetail.IDNum.ToString & " Failed but pausing", "")
                                ' Retries remain, so the group is marked Paused for the wait and
                                ' set back to Processing before the loop retries the same item.
                                If CLS_DisplayProgress Then
                                    CLS_FormProgress.txtItemStatus.Text = "Paused"
                                    CLS_FormProgress.Refresh()
                                Else
                                    NotifyErrorByEmail(FenvaRel.SDL.ErrorType.Pause, False, False, True)
                                End If
                                'Update status to delay
                                SyrotorDataAccess.UpdateGrpStatus(CLS_ProcessInfo.ProGrpID, GroupStatus.Paused, False)
                                ' The wait length is ErrorPause multiplied by CLS_TimerMultipler.
                                ' The group status updates on either side bracket the wait.
                                Delay(obj_JobInfo.ErrorMode.ErrorPause * CLS_TimerMultipler)
                                SyrotorDataAccess.UpdateGrpStatus(CLS_ProcessInfo.ProGrpID, GroupStatus.Processing, False)
                            End If
                        End If
                    End If
                Loop
            Next
            ' Reached once the loop has gone through every item; an empty collection also returns
            ' True.
            Return True
        Catch ex As System.Threading.ThreadAbortException
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", At, "Thread Aborting", Nothing)
        Catch ex As System.Threading.ThreadInterruptedException
            ' The thread catches only log against CurrentRptIdNum, raise no event and send no
            ' email. When such an exception is caught, the function ends with the default Boolean
            ' value False.
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", At, "Thread Aborting", Nothing)
        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            ' Subscribers to ErrorHasHappened receive the location code and the exception details.
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & At.ToString, ex.Message, ex.StackTrace.ToString, True)
            If CLS_DisplayProgress Then
                CLS_FormProgress.txtItemStatus.Text = "Failed"
                CLS_FormProgress.Refresh()
            Else
                NotifyErrorByEmail(FenvaRel.SDL.ErrorType.Fail, False, False, True)
            End If
            Return False
        Finally
            ' The Finally block writes the exit trace on every path inside the Try, including the
            ' early Returns in the loop.
            If (CLS_SystemLogLevel >= SystemLogLevel.OMG) Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Exiting proceedure", "")
        End Try
    End Function
    ''' <summary>
    ''' Prepares one item's report, then either prints it through ProcessErrorDestination or exports
    ''' it into a new folder and optionally encrypts it. A False result sends the caller into its
    ''' job-level error handling.
    ''' </summary>
    Public Function ProcessReportItem(ByVal obj_ItemDetail As ItemDetail, ByVal obj_GroupInfo As FenvaRel.SDL.ProcessGroup, ByVal obj_JobDetail As FenvaRel.SDL.JobDetail) As Boolean ' Returns Boolean
        Dim At As Short, ItemObjectPath As String, FolderName As String

        ' Returning True here makes ProcessErrorItems treat the item as completed, so it also
        ' records run time and saves the item.
        If CLS_UserStopped Then Return True

        At = 3330
        If CLS_SystemLogLevel >= SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Entering proceedure (ProcessReportItem)", "")
        Try
            'Step 1: Open and Validate the report
            'Retrieve report information
            Dim ReportMain As Report = SyrotorDataAccess.GetRptMain(obj_ItemDetail.RptIDNum)
            ' Path is used here only to derive the report file name. ProcessReportID chooses
            ' between Path and PublicPath when it opens the report.
            Dim ReportMasterPath As String = ReportMain.Path
            'Used to get the filename of the report for exporting
            Dim FileInfo As New System.IO.FileInfo(ReportMasterPath)
            ' Replace removes the extension text from the name, so "Sales.rpt" becomes "Sales".
            CLS_ProcessInfo.CurrentRPTName = Replace(FileInfo.Name, FileInfo.Extension, "")
            ' Reports accumulates the names of processed reports separated by "|". For example,
            ' the first gives "Sales" and the next gives "Sales|Stock". A Nothing or empty value
            ' both compare equal to Nothing here, so no leading separator is added.
            If CLS_ProcessInfo.Reports = Nothing Then
                CLS_ProcessInfo.Reports = CLS_ProcessInfo.Reports & Replace(FileInfo.Name, FileInfo.Extension, "")
            Else
                CLS_ProcessInfo.Reports = CLS_ProcessInfo.Reports & "|" & Replace(FileInfo.Name, FileInfo.Extension, "")
            End If

            If CLS_DisplayProgress Then
                CLS_FormProgress.txtItemStatus.Text = "Processing"
                CLS_FormProgress.Refresh()
            End If

            ' If ProcessReportID fails, no output is produced and this method returns False.
            If ProcessReportID(obj_ItemDetail) Then
                ' When NoRecordsExport is 0, an empty report ends the item as a success with no
                ' export or destination. Any other value skips the record check and goes on to
                ' output.
                If obj_ItemDetail.NoRecordsExport = 0 Then
                    If Not HasRecords() Then
                        If CLS_SystemLogLevel >= SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ItemID, "CR12", At, "No records were found.", "")
                        If CLS_DisplayProgress Then
                            CLS_FormProgress.txtItemStatus.Text = "No records found"
                            CLS_FormProgress.Refresh()
                        End If
                        Return True
                    End If
                End If

                'Step 3: Export to printer
                If obj_JobDetail.ExportType = ExportType.Printer Then
                    ' Printer jobs create no folder, run no file exports and apply no encryption.
                    ' The result of ProcessErrorDestination alone decides the return value.
                    If CLS_SystemLogLevel >= SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Bypassing exports due to printer export type.", "")
                    If ProcessErrorDestination(obj_GroupInfo, obj_JobDetail) Then
                        If CLS_UserStopped Then
                            Return True
                        End If
                        Return True
                    Else
                        Return False
                    End If
                End If
                'Step 3b: Get the folder path set up
                ItemObjectPath = Nothing
                FolderName = Nothing
                ' The name is "Item" plus the trimmed item ID, an underscore and a GenerateSalt(5)
                ' value. The salt is regenerated until the path under CLS_MasterExportPath does
                ' not exist, so a retried item gets a new folder instead of reusing the previous
                ' one.
                Do
                    FolderName = "Item" & obj_ItemDetail.IDNum.ToString.Trim & "_" & SyrotorDataAccess.GenerateSalt(5)
                    ItemObjectPath = CLS_MasterExportPath & "\" & FolderName
                Loop Until Not Directory.Exists(ItemObjectPath)

                'Build the folder
                Directory.CreateDirectory(ItemObjectPath)

                'Step 4: Perform Exports
                If ProcessErrorExport(obj_ItemDetail, ItemObjectPath) Then
                    ' Encryption runs only when both the job and the item enable it, and then
                    ' EncryptItem decides the result. In every other case the exports stay
                    ' unencrypted and the method returns True.
                    If obj_JobDetail.Encrypt = EncryptAttachments.Enabled Then
                        If obj_ItemDetail.Encrypt = EncryptAttachments.Enabled Then
                            If EncryptItem(obj_JobDetail, obj_ItemDetail, ItemObjectPath) Then
                                Return True
                            Else
                                Return False
                            End If
                        Else
                            If CLS_SystemLogLevel >= SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Encryption module not enabled", "")
                        End If

                    Else
                        If CLS_SystemLogLevel >= SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Encryption module not enabled", "")
                    End If
                    Return True
                Else
                    Return False
                End If
            Else
                ' A failure to prepare the report returns False, which lets ProcessErrorItems
                ' apply the job's ErrorMode.
                Return False
            End If
        Catch ex As System.Threading.ThreadAbortException
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", At, "Thread Aborting", Nothing)
        Catch ex As System.Threading.ThreadInterruptedException
            ' For a thread abort or interrupt, control leaves the catch with no Return, so the
            ' function ends with the default value False.
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", At, "Thread Aborting", Nothing)
        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & At.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        Finally
            If (CLS_SystemLogLevel >= SystemLogLevel.OMG) Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Exiting proceedure", "")
            ' Closing the shared report in Finally runs after every path inside the Try, including
            ' the printer and no-records returns, so the next attempt or item starts from a closed
            ' report.
            CLS_CrystalReport.Close()
        End Try
    End Function
    ''' <summary>
    ''' Prepares the item's report in a fixed order: open, apply connection properties, refresh,
    ''' then apply parameters. The first failing step returns False.
    ''' </summary>
    Public Function ProcessReportID(ByVal obj_ItemDetail As ItemDetail) As Boolean 'Returns Boolean
        Dim At As Short, FsoInfo As FileInfo, ReportSource As String
        If CLS_UserStopped Then Return True

        At = 3335
        If CLS_SystemLogLevel >= SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Entering proceedure", "")
        ReportSource = Nothing
        ' Both branches load the same report record. Client mode opens PublicPath and otherwise
        ' Path is used.
        If SyrotorDataAccess.clsCurrentSoftwareState.ClientMode Then
            Dim ReportMain As Report = SyrotorDataAccess.GetRptMain(obj_ItemDetail.RptIDNum)
            ReportSource = ReportMain.PublicPath
        Else
            Dim ReportMain As Report = SyrotorDataAccess.GetRptMain(obj_ItemDetail.RptIDNum)
            ReportSource = ReportMain.Path
        End If
        FsoInfo = New FileInfo(ReportSource)
        Dim Counter As Short = 0
        Try
            ' The step checkboxes are cleared so that they reflect only this report's progress.
            If CLS_DisplayProgress Then
                CLS_FormProgress.chkItemParameters.Checked = False
                CLS_FormProgress.chkItemLoad.Checked = False
                CLS_FormProgress.chkItemConnection.Checked = False
                CLS_FormProgress.Refresh()
            End If
            'Step 2 Open report and confirm that it is good have crystal xi do validations.
            If Not OpenReport(ReportSource) Then
                If CLS_SystemLogLevel >= SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Exiting proceedure", "")
                Return False
            Else
                If CLS_DisplayProgress Then
                    CLS_FormProgress.chkItemLoad.Checked = True
                    CLS_FormProgress.Refresh()
                End If
            End If

            'We should have a validated report Now apply connection properties
            If Not ApplyConnectionProperties(obj_ItemDetail.RptIDNum) Then
                If CLS_SystemLogLevel >= SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Exiting proceedure", "")
                Return False
            Else
                If CLS_DisplayProgress Then
                    CLS_FormProgress.chkItemConnection.Checked = True
                    CLS_FormProgress.Refresh()
                End If
            End If
            'Step 4 Refresh report
            RefreshReport()

            'Add Parameters
            If Not ApplyParameters(obj_ItemDetail.IDNum) Then
                If CLS_SystemLogLevel >= SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Exiting proceedure", "")
                Return False
            Else
                If CLS_DisplayProgress Then
                    CLS_FormProgress.chkItemParameters.Checked = True
                    CLS_FormProgress.Refresh()
                End If
            End If
            If CLS_SystemLogLevel >= SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Exiting proceedure", "")
            Return True

        Catch ex As System.Threading.ThreadAbortException
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", At, "Thread Aborting", Nothing)
        Catch ex As System.Threading.ThreadInterruptedException
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", At, "Thread Aborting", Nothing)
            ' Unlike the other two catches, an interrupt here returns False explicitly.
            Return False
        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & At.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        End Try
        Return True

    End Function
    ''' <summary>
    ''' Runs every export defined for the item under the item's own ErrorMode rather than the job's.
    ''' A False result fails the item in ProcessReportItem, which then falls under the job's
    ''' ErrorMode in ProcessErrorItems.
    ''' </summary>
    Public Function ProcessErrorExport(ByVal obj_ItemDetail As ItemDetail, ByVal ItemObjectPath As String) As Boolean
        Dim At As Short, ErrorCount As Short, ExportCount As Short
        If CLS_UserStopped Then Return True
        At = 3340
        ErrorCount = 0
        ExportCount = 0

        Dim Collection() As ExportObject, obj_ExportDetail As ExportObject

        ' The entry trace here is logged against ProGrpID, while later messages use JobID.
        If CLS_SystemLogLevel >= SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", At, "Entering proceedure (ProcessExport)", "")
        Try
            Collection = SyrotorDataAccess.GetCollectionofExports(obj_ItemDetail.IDNum)
            ' The total is displayed only when a collection was returned.
            If CLS_DisplayProgress AndAlso Collection IsNot Nothing Then
                CLS_FormProgress.txtExportTotal.Text = Collection.Count
                CLS_FormProgress.Refresh()
            End If
            ' Having no exports is not an error. It is always logged regardless of log level, and
            ' the method returns True.
            If Collection Is Nothing Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "No exports defined", "")
                Return True
            End If

            For Each obj_ExportDetail In Collection
                ' The attempt counter restarts for each export, so the retry limit applies per
                ' export rather than per item.
                ErrorCount = 0
                ExportCount += 1
                CLS_ProcessInfo.ExportID = obj_ExportDetail.IDNum
                If CLS_SystemLogLevel >= SystemLogLevel.High Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Processing Export : " & obj_ExportDetail.IDNum.ToString, "")
                If CLS_DisplayProgress Then CLS_FormProgress.txtExportCurrent.Text = ExportCount
                Do While True
                    ErrorCount += 1
                    If CLS_DisplayProgress Then
                        CLS_FormProgress.txtExportDetail.Text = obj_ExportDetail.IDNum.ToString
                        CLS_FormProgress.txtExportStatus.Text = "Processing"
                        CLS_FormProgress.Refresh()
                    End If
                    ' ExportID is set again on every attempt so CLS_ProcessInfo names the export
                    ' being tried.
                    CLS_ProcessInfo.ExportID = obj_ExportDetail.IDNum
                    ' DoExport receives the item's newly created folder as its target path.
                    If DoExport(obj_ExportDetail, ItemObjectPath) Then
                        If CLS_SystemLogLevel >= SystemLogLevel.High Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Export : " & obj_ExportDetail.IDNum.ToString & " completed", "")
                        If CLS_DisplayProgress Then
                            CLS_FormProgress.txtExportStatus.Text = "Completed"
                            CLS_FormProgress.Refresh()
                        End If
                        Exit Do
                    Else
                        If CLS_DisplayProgress Then
                            CLS_FormProgress.txtExportErrCount.Text = ErrorCount
                            CLS_FormProgress.txtExportErrTotal.Text = obj_ItemDetail.ErrorMode.ErrorRetry
                            CLS_FormProgress.Refresh()
                        End If
                        'Check to see if we are in the catch all condition
                        If obj_ItemDetail.ErrorMode.ErrorType = ErrorType.Proceed Then
                            ' Proceed is checked before the other modes, so the failed export is
                            ' skipped and the method can still return True.
                            If CLS_SystemLogLevel >= SystemLogLevel.High Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Export : " & obj_ExportDetail.IDNum.ToString & " Failed but proceeding", "")
                            If CLS_DisplayProgress Then
                                CLS_FormProgress.txtExportStatus.Text = "Failed/Proceeding"
                                CLS_FormProgress.Refresh()
                            End If
                            Exit Do
                        End If

                        ' Under Fail, the first failed attempt ends the item's exports with False
                        ' and no retry. Unlike ProcessErrorItems, no email is sent here.
                        If obj_ItemDetail.ErrorMode.ErrorType = ErrorType.Fail Then
                            If CLS_SystemLogLevel >= SystemLogLevel.High Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Export : " & obj_ExportDetail.IDNum.ToString & " Failed!", "")
                            If CLS_DisplayProgress Then
                                CLS_FormProgress.txtExportStatus.Text = "Failed"
                                CLS_FormProgress.Refresh()
                            End If

                            Return False
                        ElseIf obj_ItemDetail.ErrorMode.ErrorType = ErrorType.Pause Then
                            'Check retries
                            If ErrorCount >= obj_ItemDetail.ErrorMode.ErrorRetry Then
                                'Log Error
                                If CLS_SystemLogLevel >= SystemLogLevel.High Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Export : " & obj_ExportDetail.IDNum.ToString & " Failed!", "")
                                ' Retries are exhausted when ErrorCount >= ErrorRetry. With
                                ' ErrorRetry 2, the first failure pauses and the second returns
                                ' False.
                                If CLS_DisplayProgress Then
                                    CLS_FormProgress.txtExportStatus.Text = "Failed"
                                    CLS_FormProgress.Refresh()
                                End If
                                Return False 'Hard error no further retries
                            Else
                                'Log Error
                                If CLS_SystemLogLevel >= SystemLogLevel.High Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Export : " & obj_ExportDetail.IDNum.ToString & " Failed but pausing", "")
                                If CLS_DisplayProgress Then
                                    CLS_FormProgress.txtExportStatus.Text = "Paused"
                                    CLS_FormProgress.Refresh()
                                End If
                                'Update status to delay
                                SyrotorDataAccess.UpdateGrpStatus(CLS_ProcessInfo.ProGrpID, GroupStatus.Paused, False)
                                ' The pause is ErrorPause scaled by CLS_TimerMultipler, with the
                                ' group shown as Paused during the wait.
                                Delay(obj_ItemDetail.ErrorMode.ErrorPause * CLS_TimerMultipler)
                                ' The group is set back to Processing after the wait, and the loop
                                ' then repeats the same export.
                                SyrotorDataAccess.UpdateGrpStatus(CLS_ProcessInfo.ProGrpID, GroupStatus.Processing, False)
                            End If
                        End If
                    End If
                Loop
            Next
            ' Reached after each export has completed or been skipped under Proceed.
            Return True
        Catch ex As Exception
            ' This method has no separate thread catches, so any exception, including a thread
            ' interrupt, is logged, raised through ErrorHasHappened and returns False.
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & At.ToString, ex.Message, ex.StackTrace.ToString, True)
            If CLS_DisplayProgress Then
                CLS_FormProgress.txtExportStatus.Text = "Failed"
                CLS_FormProgress.Refresh()
            End If
            Return False
        Finally
            If (CLS_SystemLogLevel >= SystemLogLevel.OMG) Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", At, "Exiting proceedure", "")
        End Try
    End Function

#End Region
End Class
