' Provides the form's handlers for the email, FTP, report, schedule, Windows service and
' process-group tabs. Double-clicking an account or server row loads the record by the ID in
' column 0 and puts the form into edit mode. Report edits open a ReportObject dialog whose
' SavedReportObject event reloads the report grid. The in-process schedule runs on wrkMainSearch,
' which polls the database for the next process group, while wrkActivity reports the activity text
' every 2 seconds. The UI-thread progress handler uses each report to sync the service buttons,
' stop the local schedule when the service runs, and optionally reload the grids.
Imports FenvaRel
Imports FenvaRel.TableFields
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports System.ComponentModel
Imports System.ServiceProcess
Imports System.Text.RegularExpressions

Partial Public Class UserInterface
    Inherits System.Windows.Forms.Form

#Region "Event Procedures and Functions"

    Private Sub grdEmailAccounts_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdEmailAccounts.CellDoubleClick
        Dim ELItemInfo As FenvaRel.SDL.EmailAccount
        ' Column 0 of the row holding the current cell carries the account ID, which is used to
        ' fetch the full record rather than reading the other grid columns.
        ELItemInfo = SyrotorDataAccess.GetEmailAccountDetails(grdEmailAccounts.Item(0, grdEmailAccounts.CurrentCell.RowIndex).Value)
        ' The account's IDNum is kept in txtEmailDescription.Tag, so the ID stays with the loaded
        ' fields without needing a visible control.
        txtEmailDescription.Tag = ELItemInfo.IDNum
        txtEmailDescription.Text = ELItemInfo.Description
        txtEmailServer.Text = ELItemInfo.ServerName
        txtEmailPort.Text = ELItemInfo.PortNum
        txtEmailReply.Text = ELItemInfo.Reply
        txtEmailUserName.Text = ELItemInfo.UserName
        txtEmailPassword.Text = ELItemInfo.Password
        ' UseSSLTSL is an integer flag. Only 1 ticks the box; any other value, such as 0 or 2,
        ' clears it.
        If ELItemInfo.UseSSLTSL = 1 Then
            chkUseSMTPSSL.Checked = True
        Else
            chkUseSMTPSSL.Checked = False
        End If

        If ELItemInfo.AnonymousLogin = 1 Then
            chkAnonymousLogin.Checked = True
        Else
            chkAnonymousLogin.Checked = False
        End If
        ' Once loaded, the form enters edit mode: Add is off, Cancel is on, and the grid is
        ' disabled so a second double-click cannot overwrite the fields being edited.
        btnEmailEdit.Enabled = True
        btnEmailAdd.Enabled = False
        grdEmailAccounts.Enabled = False
        btnEmailCancel.Enabled = True
        btnEmailEdit.Focus()
    End Sub

    Private Sub grdFTPServers_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdFTPServers.CellDoubleClick
        'Grid is set to full row selection, so just getting column 0 value.  Selected row will automatically be highlighted.
        Dim FTPItemInfo As FenvaRel.SDL.FTPServer
        FTPItemInfo = SyrotorDataAccess.GetFTPServerDetails(grdFTPServers.Item(0, grdFTPServers.CurrentCell.RowIndex).Value)
        txtFTPDescription.Text = FTPItemInfo.Description
        txtFTPDescription.Tag = FTPItemInfo.IDNum
        txtFTPServerName.Text = FTPItemInfo.ServerName
        txtFTPPortNum.Text = FTPItemInfo.PortNum
        txtFTPDefaultPath.Text = FTPItemInfo.DefaultPath
        txtFTPUserName.Text = FTPItemInfo.UserName
        txtFTPPassword.Text = FTPItemInfo.Password

        If (FTPItemInfo.AnonymousLogin = 1) Then
            chkFTPAnonymous.Checked = True
        Else
            chkFTPAnonymous.Checked = False
        End If

        ' Only TransferMode 1 selects passive; any other value falls through to active.
        If (FTPItemInfo.TransferMode = 1) Then
            optFTPPassive.Checked = True
        Else
            optFTPActive.Checked = True
        End If

        ' SecurityMode 0 to 3 maps to none, AUTH TLS, SSL and SFTP. A value outside 0 to 3 checks
        ' no option, so whatever a previously loaded row selected stays selected.
        If (FTPItemInfo.SecurityMode = 0) Then
            optFTPSecNone.Checked = True
        ElseIf (FTPItemInfo.SecurityMode = 1) Then
            optFTPSecAuthTLS.Checked = True
        ElseIf ((FTPItemInfo.SecurityMode = 2)) Then
            optFTPSecSSL.Checked = True
        ElseIf ((FTPItemInfo.SecurityMode = 3)) Then
            optFTPSFTP.Checked = True
        End If
        btnFTPEdit.Enabled = True
        btnFTPAdd.Enabled = False
        grdFTPServers.Enabled = False
        btnFTPEdit.Enabled = True
        btnFTPEdit.Focus()
        btnFTPCancel.Enabled = True

    End Sub

    ''' <summary>
    ''' The wait cursor covers only the ReportObject constructor, where the report is loaded, and is
    ''' reset before the modal dialog appears.
    ''' </summary>
    Private Sub grdRpt_CellDoubleClick() Handles grdRpt.CellDoubleClick
        'Grid is set to full row selection, so just getting column 0 value.  Selected row will automatically be highlighted.
        Me.Cursor = Cursors.WaitCursor
        Dim frmEditReport As New ReportObject(SyrotorDataAccess, grdRpt.Item(0, grdRpt.CurrentCell.RowIndex).Value)
        Me.Cursor = Cursors.Default
        ' Saving inside the dialog raises SavedReportObject, which RPTSavedRpt turns into a report
        ' grid reload. ShowDialog blocks until the dialog closes.
        AddHandler frmEditReport.SavedReportObject, AddressOf RPTSavedRpt
        frmEditReport.ShowDialog()
    End Sub

    ''' <summary>
    ''' Public so it can be attached with AddHandler to the SavedReportObject event from both the
    ''' double-click and the context-menu edit paths.
    ''' </summary>
    Public Sub RPTSavedRpt()
        Call RefreshRPTGrid()
    End Sub

    ''' <summary>
    ''' Builds the test from the current text boxes rather than a saved account, so unsaved edits
    ''' can be tried. The message is sent from the reply address to itself.
    ''' </summary>
    Private Sub btnEmailSendTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEmailSendTest.Click
        Try
            Dim mailman As New Chilkat.MailMan()
            mailman.UnlockComponent("YOUR-CHILKAT-UNLOCK-CODE")
            mailman.SmtpHost = txtEmailServer.Text
            ' The port text is converted implicitly. Non-numeric text throws, and the catch below
            ' shows the exception message.
            mailman.SmtpPort = txtEmailPort.Text
            ' With anonymous login ticked, no username or password is set on the MailMan object.
            If chkAnonymousLogin.Checked = False Then
                mailman.SmtpUsername = txtEmailUserName.Text
                mailman.SmtpPassword = txtEmailPassword.Text
            End If
            ' The SSL box maps to Chilkat's StartTLS, where the connection starts plain and is
            ' upgraded with the STARTTLS command, not to an implicit SSL connection.
            If chkUseSMTPSSL.Checked = True Then
                mailman.StartTLS = True
            Else
                mailman.StartTLS = False
            End If
            Dim msg As Chilkat.Email = New Chilkat.Email()
            msg.Body = "Test completed."
            msg.Subject = "Test email from Belrotro Report Manager"
            ' The reply address is passed as both the display name and the address.
            msg.AddTo(txtEmailReply.Text, txtEmailReply.Text)
            ' Set the SMTP Server "From" domain/address.
            msg.From = txtEmailReply.Text
            ' SendEmail reports ordinary failures through its Boolean result; exceptions reach the
            ' catch block instead.
            Dim success As Boolean = mailman.SendEmail(msg)
            If success = True Then
                MessageBox.Show("Email was sent.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Error sending email", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("Error:" & ex.Message)
        End Try
    End Sub

#End Region

    Private Sub Button12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button12.Click
    End Sub


    ''' <summary>
    ''' This is the context-menu version of the report double-click. It reads the row from
    ''' SelectedCells(0) rather than CurrentCell, and the right-click MouseDown handling is what
    ''' decides the selection.
    ''' </summary>
    Private Sub ReportMenuEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        Me.Cursor = Cursors.WaitCursor
        Dim frmEditReport As New ReportObject(SyrotorDataAccess, grdRpt.Item(0, grdRpt.SelectedCells(0).RowIndex).Value)
        Me.Cursor = Cursors.Default
        AddHandler frmEditReport.SavedReportObject, AddressOf RPTSavedRpt
        frmEditReport.ShowDialog()
    End Sub
    Private Sub ReportMenuPreview(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem1.Click
        Me.Cursor = Cursors.WaitCursor
        Dim RPTObj As New RaldeRo.TallaBexClass(False, True)
        ' The software state's ClientMode decides the second argument passed to LoadRPTIDNum. The
        ' cursor stays as a wait cursor until ShowPreview returns.
        If SyrotorDataAccess.clsCurrentSoftwareState.ClientMode = True Then
            RPTObj.LoadRPTIDNum(grdRpt.Item(0, grdRpt.SelectedCells(0).RowIndex).Value, True)
        Else
            RPTObj.LoadRPTIDNum(grdRpt.Item(0, grdRpt.SelectedCells(0).RowIndex).Value, False)
        End If
        RPTObj.ShowPreview()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdNewProcessGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewProcessGroup.Click
        ' The form is shown modeless with Show, so the main form stays usable. Its
        ' ProcessGroupSaved event reloads the process-group grids.
        Dim myobj As New frmProcessGroup(SyrotorDataAccess, 0)
        AddHandler myobj.ProcessGroupSaved, AddressOf RefreshProcessGroupGrid
        myobj.Show()
    End Sub

    ''' <summary>
    ''' The button's Tag holds the schedule state: 0 means stopped, 1 means running and 2 means stop
    ''' pending. While the state is 2 the button is disabled, so no click can arrive until
    ''' RunWorkerCompleted sets it back to 0.
    ''' </summary>
    Private Sub cmdStartMainTimer_Click() Handles cmdStartMainTimer.Click
        If cmdStartMainTimer.Tag = 0 Then
            cmdStartMainTimer.Text = "Stop Schedule"
            cmdStartMainTimer.Tag = 1
            ' Cancellation support must be on before RunWorkerAsync, because the stop branch calls
            ' CancelAsync, which a BackgroundWorker rejects otherwise.
            wrkMainSearch.WorkerReportsProgress = True
            wrkMainSearch.WorkerSupportsCancellation = True
            wrkMainSearch.RunWorkerAsync()
        ElseIf cmdStartMainTimer.Tag = 1 Then
            ' Stopping only requests cancellation. The loop sees the request within one 3-second
            ' poll, or after any group it is processing finishes, and then the completed handler
            ' re-enables the button.
            cmdStartMainTimer.Text = "Stop Pending"
            cmdStartMainTimer.Tag = 2
            cmdStartMainTimer.Enabled = False
            cmdStartMainTimer.Refresh()
            wrkMainSearch.CancelAsync()
            SyrotorDataAccess.UpdateDBActivity("") 'Force it to be blank and so someone else can run it and not interfer with our change here
        End If
        'Main Timer Should be running to run any reports.

    End Sub

    ''' <summary>
    ''' Background scheduling loop. It opens its own DAL connection instead of using SyrotorDataAccess
    ''' and polls every 3 seconds until cancelled. Any exception ends the loop without a message;
    ''' RunWorkerCompleted then puts the start button back to the stopped state.
    ''' </summary>
    Private Sub wrkMainSearch_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles wrkMainSearch.DoWork
        'This is the main engine image of the whole report manager.
        'It constantly loops through the database, comparing findomg every three seconds which item has to be printed.  Go to sleep if Nothing.
        Try


            Dim ChkDB As New FenvaRel.DAL
            ChkDB.Unlock("YOUR-DAL-UNLOCK-KEY")
            ChkDB.Connect(True)
            Dim NextSchPrt As SDL.CurrentActivity
            Dim CurrentTimeDay As DateTime
            While True

                ' Each pass asks for the next scheduled group. The result is acted on only when
                ' its minute matches the current minute.
                NextSchPrt = ChkDB.FindNextProcessGroupToRun(Date.MinValue)

                Dim CTFixed As New DateTime
                Dim NextRunTimeFixed As DateTime
                CurrentTimeDay = ChkDB.GetDatabaseDateTime
                ' The current time comes from the database, not the local clock. Both times are
                ' truncated to the minute, so a database time of 14:05:47 and a next run of
                ' 14:05:10 both become 14:05:00.
                CTFixed = New DateTime(CurrentTimeDay.Year, CurrentTimeDay.Month, CurrentTimeDay.Day, CurrentTimeDay.Hour, CurrentTimeDay.Minute, 0) 'Reset seconds to ignore
                NextRunTimeFixed = New DateTime(NextSchPrt.NextRun.Year, NextSchPrt.NextRun.Month, NextSchPrt.NextRun.Day, NextSchPrt.NextRun.Hour, NextSchPrt.NextRun.Minute, 0)  'Reset seconds to ignore

                ' DateDiff in minutes on the truncated values is 0 only when both times fall in
                ' the same calendar minute. A next run already past, such as 14:03 against 14:05,
                ' gives -2 and is not run here. The schedule is marked InQueue before processing
                ' begins.
                If DateDiff(DateInterval.Minute, CTFixed, NextRunTimeFixed) = 0 Then
                    ChkDB.UpdateScheduleStatus(NextSchPrt.NextScheduleID, SDL.GroupStatus.InQueue)
                    'Everything ok to run.
                    'ProcessGroup count is completed by CR engine 
                    Dim RPTObj As New RaldeRo.TallaBexClass(False, True)
                    ' The job name is "GRP", the trimmed group number, an underscore and
                    ' GenerateSalt(15); for example, group 7 gives "GRP7_" followed by that value.
                    ' ProcessEntireGroup runs synchronously on this worker thread, so a cancel
                    ' request waits until it returns.
                    RPTObj.LoadGrpIDNum(NextSchPrt.NextProGrp, "GRP" & NextSchPrt.NextProGrp.ToString.Trim & "_" & ChkDB.GenerateSalt(15), True)
                    RPTObj.SetScheduleID(NextSchPrt.NextScheduleID)
                    RPTObj.ProcessEntireGroup()
                    RPTObj = Nothing

                End If

                ' Cancellation is checked both before and after the sleep. A stop request is
                ' therefore noticed right after a run, or after the wait, without making another
                ' database query.
                If wrkMainSearch.CancellationPending Then
                    Exit While
                End If
                System.Threading.Thread.Sleep(3000)
                If wrkMainSearch.CancellationPending Then
                    Exit While
                End If
            End While
            ChkDB = Nothing
        Catch ex As Exception

        End Try

    End Sub

    Private Sub wrkMainSearch_Progress(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles wrkMainSearch.ProgressChanged

    End Sub

    ''' <summary>
    ''' Runs on the UI thread when DoWork ends, whether by cancellation or by an exception. The
    ''' service-status handler also calls it directly to reset the button at once.
    ''' </summary>
    Private Sub wrkMainSearch_Completed() Handles wrkMainSearch.RunWorkerCompleted
        cmdStartMainTimer.Text = "Start Schedule"
        cmdStartMainTimer.Tag = 0
        cmdStartMainTimer.Enabled = True
        SyrotorDataAccess.UpdateDBActivity("Schedule off") 'Force it to be blank so someone else can run it and not interfer with our change here
    End Sub


    ''' <summary>
    ''' The loop never exits on its own. Every 2 seconds it passes the activity text as UserState,
    ''' so ProgressChanged applies it on the UI thread.
    ''' </summary>
    Private Sub wrkActivity_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles wrkActivity.DoWork
        Dim ObjChk As New FenvaRel.DAL
        ObjChk.Unlock("YOUR-DAL-UNLOCK-KEY")
        ObjChk.Connect(True)
        While True
            wrkActivity.ReportProgress(0, ObjChk.GetUpdateActivity())
            System.Threading.Thread.Sleep(2000)
        End While

    End Sub

    ''' <summary>
    ''' Runs on the UI thread about every 2 seconds. Each tick syncs the service buttons to the live
    ''' service status, shows the activity text and, if chosen, reloads the grids.
    ''' </summary>
    Private Sub wrkActivity_Progress(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles wrkActivity.ProgressChanged
        Try
            ' ServiceController caches Status until Refresh is called, so without this the buttons
            ' would show a stale state. Where no service manager answers (Mono), Refresh throws
            ' and the catch below leaves the buttons as they are.
            ServiceController1.Refresh()
            'APPLYING SERVICE CONTROL BUTTON SETTINGS AND STATUS TOP LEFT
            Select Case ServiceController1.Status
                ' While the service runs, only Pause and Stop are offered. A running local
                ' schedule is cancelled and its button reset immediately, then relabelled and
                ' disabled, so the form's scheduler does not run beside the service. If
                ' RunWorkerCompleted later re-enables the button, the next tick takes the not-busy
                ' branch and disables it again.
                Case ServiceControllerStatus.Running
                    cmdServicePause.Enabled = True
                    cmdServiceRestart.Enabled = False
                    cmdServiceStart.Enabled = False
                    cmdServiceStop.Enabled = True
                    If wrkMainSearch.IsBusy Then
                        If Not wrkMainSearch.CancellationPending Then
                            wrkMainSearch.CancelAsync()
                            wrkMainSearch_Completed()
                            cmdStartMainTimer.Enabled = False
                            cmdStartMainTimer.Text = "Service Running"
                        End If
                    Else
                        cmdStartMainTimer.Enabled = False
                        cmdStartMainTimer.Text = "Service Running"
                    End If

                ' While the service is stopped, only Start is offered. The schedule button is
                ' re-enabled only when the worker is idle, so a running or stop-pending schedule
                ' keeps its label.
                Case ServiceControllerStatus.Stopped
                    cmdServicePause.Enabled = False
                    cmdServiceRestart.Enabled = False
                    cmdServiceStart.Enabled = True
                    cmdServiceStop.Enabled = False
                    If wrkMainSearch.IsBusy = False Then
                        cmdStartMainTimer.Enabled = True
                        cmdStartMainTimer.Text = "Start Schedule"
                    End If
                ' A paused service can only be continued, through the Restart button. The local
                ' schedule stays blocked while the service is paused, as it is while the service
                ' runs.
                Case ServiceControllerStatus.Paused
                    cmdServicePause.Enabled = False
                    cmdServiceRestart.Enabled = True
                    cmdServiceStart.Enabled = False
                    cmdServiceStop.Enabled = False
                    cmdStartMainTimer.Enabled = False
                    cmdStartMainTimer.Text = "Service Running"
            End Select
        Catch ex As Exception
            'Adding additional error check.
            'An error condition exists where service disappears (uninstalled while RMV running). 
        End Try

        ' UserState is the string that wrkActivity read from GetUpdateActivity.
        txtCurrentActivity.Text = e.UserState 'Still using trusty activity monitor!
        ' With auto refresh on, the grids are reloaded on every tick and kept disabled. They
        ' become usable again on the first tick after the box is cleared.
        If chkAutoRefresh.Checked = True Then
            RefreshProcessGroupGrid() 'full load everytime may slow down RMV if running large group count! VERY INEFFICIENT AND ANNOYING TO SCROLLING IN GRID
            grdProcessGroup.Enabled = False
            grdLateProcessGroup.Enabled = False
        Else
            grdProcessGroup.Enabled = True
            grdLateProcessGroup.Enabled = True
        End If
    End Sub


#Region "Service Controls"

    Private Sub cmdAutoRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAutoRefresh.Click
        RefreshProcessGroupGrid()
    End Sub

    ''' <summary>
    ''' The button is disabled before the call and stays disabled if the call fails. The next status
    ''' tick then sets it from the real service state.
    ''' </summary>
    Private Sub cmdServiceStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdServiceStart.Click
        Try
            cmdServiceStart.Enabled = False
            ServiceController1.Start()
        Catch ex As Exception
            ' The message depends on the Windows identity. Members of the local Administrators
            ' group get a generic error, and everyone else is told that administrator rights are
            ' needed.
            If My.User.IsAuthenticated Then
                If My.User.IsInRole("Administrators") Then
                    MessageBox.Show("Error updating or displaying service status.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("You must be administrator to change the service module settings.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Else
                MessageBox.Show("You must be administrator to change the service module settings.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End Try

    End Sub

    Private Sub cmdServicePause_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdServicePause.Click
        Try
            cmdServicePause.Enabled = False
            ServiceController1.Pause()
        Catch ex As Exception
            If My.User.IsAuthenticated Then
                If My.User.IsInRole("Administrators") Then
                    MessageBox.Show("Error updating or displaying service status.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("You must be administrator to change the service module settings.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Else
                MessageBox.Show("You must be administrator to change the service module settings.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End Try
    End Sub

    Private Sub cmdServiceRestart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdServiceRestart.Click
        Try
            cmdServiceRestart.Enabled = False
            ' Continue resumes a paused service; this handler does not stop and start the service.
            ServiceController1.Continue()
        Catch ex As Exception
            If My.User.IsAuthenticated Then
                If My.User.IsInRole("Administrators") Then
                    MessageBox.Show("Error updating or displaying service status.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("You must be administrator to change the service module settings.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Else
                MessageBox.Show("You must be administrator to change the service module settings.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End Try
    End Sub

    Private Sub cmdServiceStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdServiceStop.Click
        Try
            cmdServiceStop.Enabled = False
            ServiceController1.Stop()
        Catch ex As Exception
            If My.User.IsAuthenticated Then
                If My.User.IsInRole("Administrators") Then
                    MessageBox.Show("Error updating or displaying service status.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("You must be administrator to change the service module settings.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Else
                MessageBox.Show("You must be administrator to change the service module settings.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End Try
    End Sub

    Private Sub ServiceStartUpChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRunReschedule.CheckedChanged, optReschedule.CheckedChanged, optNothing.CheckedChanged
        ' This can fire before SyrotorDataAccess is assigned, for example while the controls are being
        ' initialized. Changes here stay in memory until cmdSavePublicSettings calls
        ' PutPublicData.
        If SyrotorDataAccess Is Nothing Then Exit Sub
        ' CheckedChanged fires on both the option being unchecked and the one being checked, so
        ' each call re-reads which option is checked now instead of using the sender.
        If optNothing.Checked Then
            SyrotorDataAccess.clsCurrentSoftwareSettings.ServerStartUpMode = FenvaRel.SDL.ServiceStart.Normal
        ElseIf optReschedule.Checked Then
            SyrotorDataAccess.clsCurrentSoftwareSettings.ServerStartUpMode = FenvaRel.SDL.ServiceStart.Reschedule
        ElseIf optRunReschedule.Checked Then
            SyrotorDataAccess.clsCurrentSoftwareSettings.ServerStartUpMode = FenvaRel.SDL.ServiceStart.RunReschedule
        End If
    End Sub

    Private Sub numQueueDepth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numQueueDepth.ValueChanged
        If SyrotorDataAccess Is Nothing Then Exit Sub
        ' Like the startup options, the value is held in the in-memory settings until it is saved.
        SyrotorDataAccess.clsCurrentSoftwareSettings.QueueDepth = numQueueDepth.Value
    End Sub

    Private Sub numHangAmount_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numHangAmount.ValueChanged
        If SyrotorDataAccess Is Nothing Then Exit Sub
        SyrotorDataAccess.clsCurrentSoftwareSettings.ServerHangTime = numHangAmount.Value
    End Sub

    Private Sub cmdSavePublicSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSavePublicSettings.Click
        ' The Boolean result of PutPublicData alone chooses the message; no error detail is shown.
        If SyrotorDataAccess.PutPublicData() Then
            MessageBox.Show("Saved data completed")
        Else
            MessageBox.Show("Saved data failed")
        End If
    End Sub

    Private Sub cmdClearLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClearLog.Click
        ' The log is cleared only when the user answers Yes.
        If MessageBox.Show("Do you wish to permanently remove all the events from the database.", "Removal", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If SyrotorDataAccess.ClearLogEvent Then
                MessageBox.Show("Removal completed")
            Else
                MessageBox.Show("Removal failed")
            End If
        End If
    End Sub

#End Region

#Region "ProcessGroupEvents"

    Private Sub grdProcessGroup_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdProcessGroup.ColumnHeaderMouseClick
        ' Stored as "column-direction", using the SortOrder values None 0, Ascending 1 and
        ' Descending 2; for example, column 2 with an ascending glyph gives "2-1". Save is called
        ' immediately, so the sort choice survives a restart.
        My.Settings.Grid1Sort = e.ColumnIndex.ToString & "-" & CInt(grdProcessGroup.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection).ToString
        My.Settings.Save()
    End Sub

    Private Sub grdLateProcessGroup_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdLateProcessGroup.ColumnHeaderMouseClick
        My.Settings.Grid2Sort = e.ColumnIndex.ToString & "-" & CInt(grdLateProcessGroup.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection).ToString
        My.Settings.Save()
    End Sub

    Private Sub grdHoldProcessGroup_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdHoldProcessGroup.ColumnHeaderMouseClick
        My.Settings.Grid3Sort = e.ColumnIndex.ToString & "-" & CInt(grdHoldProcessGroup.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection).ToString
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' A right-click on a cell selects that row unless it is already selected. The context-menu
    ''' actions read SelectedRows(0), so they act on the clicked row, and an existing multi-row
    ''' selection is kept when the click lands inside it.
    ''' </summary>
    Private Sub grdProcessGroup_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProcessGroup.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim hti As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If hti.Type = Windows.Forms.DataGridViewHitTestType.Cell Then
                If grdProcessGroup.Rows(hti.RowIndex).Selected = False Then
                    grdProcessGroup.ClearSelection()
                    grdProcessGroup.Rows(hti.RowIndex).Selected = True
                End If
            End If
        End If
    End Sub

    Private Sub grdLateProcessGroup_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdLateProcessGroup.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim hti As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If hti.Type = Windows.Forms.DataGridViewHitTestType.Cell Then
                If grdLateProcessGroup.Rows(hti.RowIndex).Selected = False Then
                    grdLateProcessGroup.ClearSelection()
                    grdLateProcessGroup.Rows(hti.RowIndex).Selected = True
                End If
            End If
        End If
    End Sub

    Private Sub grdHoldProcessGroup_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdHoldProcessGroup.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim hti As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If hti.Type = Windows.Forms.DataGridViewHitTestType.Cell Then
                If grdHoldProcessGroup.Rows(hti.RowIndex).Selected = False Then
                    grdHoldProcessGroup.ClearSelection()
                    grdHoldProcessGroup.Rows(hti.RowIndex).Selected = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tag 1 marks the grid the mouse last moved over, and the other two are reset to 0. The Hold
    ''' and Resume handlers use this to decide whose selection to act on, since a context menu is
    ''' opened over a grid.
    ''' </summary>
    Private Sub ProcessGroupsTags(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProcessGroup.MouseMove, grdLateProcessGroup.MouseMove, grdHoldProcessGroup.MouseMove
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Select Case dgv.Name
            Case grdProcessGroup.Name
                grdProcessGroup.Tag = 1
                grdLateProcessGroup.Tag = 0
                grdHoldProcessGroup.Tag = 0
            Case grdLateProcessGroup.Name
                grdProcessGroup.Tag = 0
                grdLateProcessGroup.Tag = 1
                grdHoldProcessGroup.Tag = 0
            Case grdHoldProcessGroup.Name
                grdProcessGroup.Tag = 0
                grdLateProcessGroup.Tag = 0
                grdHoldProcessGroup.Tag = 1
        End Select

    End Sub

    ''' <summary>
    ''' All three grids route their double-click to the same edit handler that the context menu
    ''' uses.
    ''' </summary>
    Private Sub grdProcessGroup_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdProcessGroup.CellDoubleClick
        mnuProcessGrpEdit_Click()
    End Sub

    Private Sub grdLateProcessGroup_Doubleclick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdLateProcessGroup.CellDoubleClick
        mnuProcessGrpEdit_Click()
    End Sub

    Private Sub grdHoldProcessGroup_Doubleclick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdHoldProcessGroup.CellDoubleClick
        mnuProcessGrpEdit_Click()
    End Sub

    Private Sub mnuProcessHold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProcessHold.Click
        Dim grpid As Int16 = 0
        Dim grpName As String = Nothing
        ' The grids are checked in the order main, hold, late, and only one has Tag 1 at a time.
        ' If the mouse has not yet moved over any grid, grpid stays 0 and that value is passed on.
        ' Cells(0) holds the group ID and Cells(2) its name.
        If grdProcessGroup.Tag = 1 Then
            grpid = grdProcessGroup.SelectedRows(0).Cells(0).Value
            grpName = grdProcessGroup.SelectedRows(0).Cells(2).Value
        ElseIf grdHoldProcessGroup.Tag = 1 Then
            grpid = grdHoldProcessGroup.SelectedRows(0).Cells(0).Value
            grpName = grdHoldProcessGroup.SelectedRows(0).Cells(2).Value
        ElseIf grdLateProcessGroup.Tag = 1 Then
            grpid = grdLateProcessGroup.SelectedRows(0).Cells(0).Value
            grpName = grdLateProcessGroup.SelectedRows(0).Cells(2).Value
        End If

        ' Hold passes False as the third argument, while Resume passes True with the Normal
        ' status. The grids are reloaded straight after so the row shows its new status.
        SyrotorDataAccess.UpdateGrpStatus(grpid, FenvaRel.SDL.GroupStatus.Hold, False)
        RefreshProcessGroupGrid()
    End Sub

    Private Sub mnuProcessResume_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProcessResume.Click
        Dim grpid As Int16 = 0
        Dim grpName As String = Nothing
        If grdProcessGroup.Tag = 1 Then
            grpid = grdProcessGroup.SelectedRows(0).Cells(0).Value
            grpName = grdProcessGroup.SelectedRows(0).Cells(2).Value
        ElseIf grdHoldProcessGroup.Tag = 1 Then
            grpid = grdHoldProcessGroup.SelectedRows(0).Cells(0).Value
            grpName = grdHoldProcessGroup.SelectedRows(0).Cells(2).Value
        ElseIf grdLateProcessGroup.Tag = 1 Then
            grpid = grdLateProcessGroup.SelectedRows(0).Cells(0).Value
            grpName = grdLateProcessGroup.SelectedRows(0).Cells(2).Value
        End If
        SyrotorDataAccess.UpdateGrpStatus(grpid, FenvaRel.SDL.GroupStatus.Normal, True)
        RefreshProcessGroupGrid()
    End Sub


#End Region

End Class
