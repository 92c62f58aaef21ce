Imports FenvaRel

Imports System.IO
Imports RaldeRo

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.ComponentModel
Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports Chilkat


Partial Public Class UserInterface
    Inherits System.Windows.Forms.Form

    Private Sub mnuProcessRunNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProcessRunNow.Click
        Dim lngGroupID As Short = 0
        Dim strGroupName As String = Nothing
        Dim crEngine As RaldeRo.TallaBexClass
        Dim strGroupAr() As String
        'determine which grid is active
        If grdProcessGroup.Tag = 1 Then
            lngGroupID = CType(grdProcessGroup.SelectedRows(0).Cells.Item(0).Value, Short)
            strGroupName = CType(grdProcessGroup.SelectedRows(0).Cells.Item(2).Value, String)
        ElseIf grdHoldProcessGroup.Tag = 1 Then
            lngGroupID = CType(grdHoldProcessGroup.SelectedRows(0).Cells.Item(0).Value, Short)
            strGroupName = CType(grdHoldProcessGroup.SelectedRows(0).Cells.Item(2).Value, String)
        ElseIf grdLateProcessGroup.Tag = 1 Then
            lngGroupID = CType(grdLateProcessGroup.SelectedRows(0).Cells.Item(0).Value, Short)
            strGroupName = CType(grdLateProcessGroup.SelectedRows(0).Cells.Item(2).Value, String)
        End If
        strGroupAr = {"Do you wish to run process group (", lngGroupID.ToString, ") ", strGroupName, " now?"}

        If MessageBox.Show(String.Concat(strGroupAr), "Run Now", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            crEngine = New RaldeRo.TallaBexClass(True, True)
            crEngine.LoadGrpIDNum(lngGroupID, "RNG" & lngGroupID.ToString.Trim & "_" & SyrotorDataAccess.GenerateSalt(15), False)
            If crEngine.ProcessEntireGroup() = True Then
                If crEngine.CLS_UserStopped = True Then
                    MessageBox.Show("Process group canceled by user.", "Completion", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Process group completed successfully", "Completion", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Else
                MessageBox.Show("Process group failed to process.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            crEngine.CloseProgress()
        End If
    End Sub

    Private Sub mnuProcessRunNowService_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProcessRunNowService.Click
        Dim lngGroupID As Short = 0
        Dim strGroupName As String = Nothing
        Dim strGroupAr() As String
        'determine which grid is active
        If grdProcessGroup.Tag = 1 Then
            lngGroupID = CType(grdProcessGroup.SelectedRows(0).Cells.Item(0).Value, Short)
            strGroupName = CType(grdProcessGroup.SelectedRows(0).Cells.Item(2).Value, String)
        ElseIf grdHoldProcessGroup.Tag = 1 Then
            lngGroupID = CType(grdHoldProcessGroup.SelectedRows(0).Cells.Item(0).Value, Short)
            strGroupName = CType(grdHoldProcessGroup.SelectedRows(0).Cells.Item(2).Value, String)
        ElseIf grdLateProcessGroup.Tag = 1 Then
            lngGroupID = CType(grdLateProcessGroup.SelectedRows(0).Cells.Item(0).Value, Short)
            strGroupName = CType(grdLateProcessGroup.SelectedRows(0).Cells.Item(2).Value, String)
        End If
        strGroupAr = {"Do you wish the service module to run process group (", lngGroupID.ToString, ") ", strGroupName, " now?"}
        If MessageBox.Show(String.Concat(strGroupAr), "Run Now", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If SyrotorDataAccess.SetRunNow(lngGroupID) = True Then
                MessageBox.Show("Run Now flag has been set! The service will run this process group when the queue is open.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Failed to set the Run Now flag!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub mnuProcessGrpEdit_Click() Handles mnuProcessEdit.Click
        Dim frmProcessG As frmProcessGroup
        Dim lngGroupID As Short = 0
        Dim strGroupName As String = Nothing
        If grdProcessGroup.Tag = 1 Then
            'use grd processgroup
            lngGroupID = CType(grdProcessGroup.SelectedRows(0).Cells.Item(0).Value, Short)
            strGroupName = CType(grdProcessGroup.SelectedRows(0).Cells.Item(2).Value, String)
        ElseIf grdHoldProcessGroup.Tag = 1 Then
            'use grd proess group hold
            lngGroupID = CType(grdHoldProcessGroup.SelectedRows(0).Cells.Item(0).Value, Short)
            strGroupName = CType(grdHoldProcessGroup.SelectedRows(0).Cells.Item(2).Value, String)
        ElseIf grdLateProcessGroup.Tag = 1 Then
            'use grdlateprocess
            lngGroupID = CType(grdLateProcessGroup.SelectedRows(0).Cells.Item(0).Value, Short)
            strGroupName = CType(grdLateProcessGroup.SelectedRows(0).Cells.Item(2).Value, String)
        End If
        frmProcessG = New frmProcessGroup(SyrotorDataAccess, lngGroupID)
        AddHandler frmProcessG.ProcessGroupSaved, AddressOf RefreshProcessGroupGrid
        frmProcessG.Show()
    End Sub

    Private Sub mnuProcessDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProcessDelete.Click
        Dim lngGroupID As Short = 0
        Dim strGroupName As String = Nothing
        If grdProcessGroup.Tag = 1 Then
            'use grd processgroup
            lngGroupID = CType(grdProcessGroup.SelectedRows(0).Cells.Item(0).Value, Short)
            strGroupName = CType(grdProcessGroup.SelectedRows(0).Cells.Item(2).Value, String)
        ElseIf grdHoldProcessGroup.Tag = 1 Then
            'use grd proess group hold
            lngGroupID = CType(grdHoldProcessGroup.SelectedRows(0).Cells.Item(0).Value, Short)
            strGroupName = CType(grdHoldProcessGroup.SelectedRows(0).Cells.Item(2).Value, String)
        ElseIf grdLateProcessGroup.Tag = 1 Then
            'use grdlateprocess
            lngGroupID = CType(grdLateProcessGroup.SelectedRows(0).Cells.Item(0).Value, Short)
            strGroupName = CType(grdLateProcessGroup.SelectedRows(0).Cells.Item(2).Value, String)
        End If
        Dim strDeleteArray() As String = {"Do you wish to delete process group (", lngGroupID.ToString, ")   ", _
                                          strGroupName, "    and all of its related objects?"}
        If MessageBox.Show(String.Concat(strDeleteArray), "Delete", _
                           MessageBoxButtons.YesNo) = _
                        Windows.Forms.DialogResult.Yes Then
            'THIS code will go through and delete the returned id
            If SyrotorDataAccess.DeleteProcessGrp(lngGroupID) Then
                MessageBox.Show("Delete Successful", "Deletion", MessageBoxButtons.OK)
                RefreshProcessGroupGrid()
            End If
        End If
    End Sub

    Private Sub mnuProcessAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProcessAdd.Click
        cmdNewProcessGroup.PerformClick()
        'begin a new process group
    End Sub


    Private Sub mnuProcessRecalculate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuProcessRecalculate.Click
        Dim lngGroupID As Short = 0
        Dim strGroupName As String = Nothing
        If grdProcessGroup.Tag = 1 Then
            'use grd processgroup
            lngGroupID = CType(grdProcessGroup.SelectedRows(0).Cells.Item(0).Value, Short)
            strGroupName = CType(grdProcessGroup.SelectedRows(0).Cells.Item(2).Value, String)
        ElseIf grdHoldProcessGroup.Tag = 1 Then
            'use grd proess group hold
            lngGroupID = CType(grdHoldProcessGroup.SelectedRows(0).Cells.Item(0).Value, Short)
            strGroupName = CType(grdHoldProcessGroup.SelectedRows(0).Cells.Item(2).Value, String)
        ElseIf grdLateProcessGroup.Tag = 1 Then
            'use grdlateprocess
            lngGroupID = CType(grdLateProcessGroup.SelectedRows(0).Cells.Item(0).Value, Short)
            strGroupName = CType(grdLateProcessGroup.SelectedRows(0).Cells.Item(2).Value, String)
        End If
        SyrotorDataAccess.CalculateAllSchedules(lngGroupID)
        Call RefreshProcessGroupGrid()
        MessageBox.Show("Reschedule Completed", "Reschedule", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub chkShowIDS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowIDS.CheckedChanged
        'redraw the grid
        RefreshProcessGroupGrid()
    End Sub

    Private Sub cmdReportAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReportAdd.Click
        'create new report object bind to the event handler
        Me.Cursor = Cursors.WaitCursor
        Dim rptObject As New ReportObject(SyrotorDataAccess, 0) 'only add, do not edit
        Me.Cursor = Cursors.Default

        AddHandler rptObject.SavedReportObject, AddressOf RPTSavedRpt
        rptObject.ShowDialog()
    End Sub

    Private Sub mnuReportDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportDelete.Click
        Dim rptName As String = CType(grdRpt.Item(1, grdRpt.SelectedCells(0).RowIndex).Value, String)
        Dim rptID As Short = CType(grdRpt.Item(0, grdRpt.SelectedCells(0).RowIndex).Value, Short)
        Dim dsGroups As DataSet = SyrotorDataAccess.GetGroupsForReport(rptID)
        If dsGroups.Tables(0).Rows.Count = 0 Then
            If MessageBox.Show("Do you wish to delete report (" & rptID.ToString & ")   " & rptName & "?", _
                                          "Delete", MessageBoxButtons.YesNo) = _
                                       Windows.Forms.DialogResult.Yes Then
                'THIS code will go through and delete the returned id

                If SyrotorDataAccess.DeleteRPTNumber(CType(grdRpt.Item(0, grdRpt.SelectedCells(0).RowIndex).Value, Short)) = True Then
                    'refresh rpt list
                    RPTSavedRpt()
                Else
                    MessageBox.Show("Delete failed")
                End If
            End If
        Else
            MessageBox.Show("Sorry, this report is attached to at least one job.  Please delete the report item first before deleting.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub mnuReportAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportAdd.Click
        'create new report object bind to the event handler
        Me.Cursor = Cursors.WaitCursor
        Dim rptObject As New ReportObject(SyrotorDataAccess, 0) 'only add, do not edit
        Me.Cursor = Cursors.Default
        AddHandler rptObject.SavedReportObject, AddressOf RPTSavedRpt
        rptObject.ShowDialog()
    End Sub

    Private Sub chkShowRPTIDS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowRPTIDS.CheckedChanged
        RefreshRPTGrid()
    End Sub

    Private Sub mnuGroupAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGroupAdd.Click
        Dim rptGroupObject As New ReportGroup(SyrotorDataAccess, 0)

        If rptGroupObject.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'refresh report group
            RefreshRPTGroupGrid()
        End If
    End Sub

    Private Sub mnuGroupDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGroupDelete.Click
        'verify
        If MessageBox.Show("You you wish to delete this Report Group?" + Chr(10) + grdRptGroups.Item(1, grdRptGroups.SelectedCells(0).RowIndex).Value, _
            "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            SyrotorDataAccess.DeleteRPTGroup(CType(grdRptGroups.Item(0, grdRptGroups.SelectedCells(0).RowIndex).Value, Short))
            RefreshRPTGroupGrid()
        End If
    End Sub

    Private Sub mnuGroupEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGroupEdit.Click
        Dim rptGroupObject As New ReportGroup(SyrotorDataAccess, CType(grdRptGroups.Item(0, grdRptGroups.SelectedCells(0).RowIndex).Value, Short))

        If rptGroupObject.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'refresh report group
            RefreshRPTGroupGrid()
        End If
    End Sub

    Private Sub chkShowGroupRecord_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowGroupRecord.CheckedChanged
        'shows the record number
        RefreshRPTGroupGrid()
    End Sub

    Private Sub grdRptGroups_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdRptGroups.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            ' Get the index of the item the mouse is below.
            Dim ht As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If ht.Type = DataGridViewHitTestType.Cell Then
                If (Not (grdRptGroups.Rows(ht.RowIndex).Selected)) Then
                    grdRptGroups.ClearSelection()
                    grdRptGroups.Rows(ht.RowIndex).Selected = True

                End If
            End If
        End If
    End Sub

    Private Sub grdFTPServers_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdFTPServers.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            ' Get the index of the item the mouse is below.
            Dim ht As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If ht.Type = DataGridViewHitTestType.Cell Then
                If (Not (grdFTPServers.Rows(ht.RowIndex).Selected)) Then
                    grdFTPServers.ClearSelection()
                    grdFTPServers.Rows(ht.RowIndex).Selected = True

                End If
            End If
        End If
    End Sub

    Private Sub grdEmailAccounts_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdEmailAccounts.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            ' Get the index of the item the mouse is below.
            Dim ht As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If ht.Type = DataGridViewHitTestType.Cell Then
                If (Not (grdEmailAccounts.Rows(ht.RowIndex).Selected)) Then
                    grdEmailAccounts.ClearSelection()
                    grdEmailAccounts.Rows(ht.RowIndex).Selected = True

                End If
            End If
        End If
    End Sub

    Private Sub grdRpt_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdRpt.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            ' Get the index of the item the mouse is below.
            Dim ht As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If ht.Type = DataGridViewHitTestType.Cell Then
                If (Not (grdRpt.Rows(ht.RowIndex).Selected)) Then
                    grdRpt.ClearSelection()
                    grdRpt.Rows(ht.RowIndex).Selected = True

                End If
            End If
        End If
    End Sub

    Private Sub grdUserProcessGroups_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdUserProcessGroups.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            ' Get the index of the item the mouse is below.
            Dim ht As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If ht.Type = DataGridViewHitTestType.Cell Then
                If (Not (grdUserProcessGroups.Rows(ht.RowIndex).Selected)) Then
                    grdUserProcessGroups.ClearSelection()
                    grdUserProcessGroups.Rows(ht.RowIndex).Selected = True
                End If
            End If
        End If
    End Sub

    Private Sub mnuReport_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuReport.Opening

    End Sub

    Private Sub mnuProcessGrpEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub chkUseSMTPSSL_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkUseSMTPSSL.CheckedChanged
        If chkUseSMTPSSL.Checked = True Then
            chkUseSMTPSSL.Tag = 1
        Else
            chkUseSMTPSSL.Tag = 0
        End If
    End Sub

    Private Sub grdEmailAccounts_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdEmailAccounts.CellContentClick

    End Sub

    Private Sub btnDeleteUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteUser.Click
        'delete user
        If MessageBox.Show("Do you wish to delete the selected user?", "User", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If SyrotorDataAccess.DeleteUser(CShort(txtUserID.Text)) = True Then
                MessageBox.Show("User deleted successfully", "User", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else
                MessageBox.Show("Failed to delete user ID", "User", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            'refresh account tree
            btnCancelUser_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub btnCancelUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelUser.Click
        grpTransferTo.Visible = False
        lblUserGroups.Visible = False
        grdUserProcessGroups.Visible = False
        grdUserProcessGroups.DataSource = Nothing
        grdUserProcessGroups.Rows.Clear()
        grdUserProcessGroups.Enabled = False
        Label58.Visible = False
        trvReportList.Visible = False
        cmdChangeClientType.Enabled = False
        optClientMaster.Checked = True
        optClientAdmin.Enabled = False
        optClientMaster.Enabled = False
        optClientNormal.Enabled = False
        optClientViewer.Enabled = False
        optClientService.Enabled = False
        chkClientLocked.Enabled = False
        chkClientLocked.Checked = False
        trvClientList.Enabled = True
        trvReportList.Enabled = False
        btnDeleteUser.Enabled = False
        btnCancelUser.Enabled = False
        txtUserID.Text = ""
        txtUserName.Text = ""
        txtComputerName.Text = ""
        LoadCurrentUsers()
        cmdChangeClientType.Text = "Change"
    End Sub

    Private Sub cmdFTPTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFTPTest.Click
        Dim sftp As Chilkat.SFtp = Nothing
        Dim ftp As Chilkat.Ftp2 = Nothing
        Try
            If optFTPSFTP.Checked = True Then
                'try to send an FTP
                sftp = New Chilkat.SFtp()

                Dim success As Boolean = sftp.UnlockComponent("CHILKAT_SSH_UNLOCK_CODE")
                If (success <> True) Then
                    MessageBox.Show("Failed to unlock ChilKat." & vbLf & sftp.LastErrorText, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return 'exit function
                End If
                'first try to connect to server
                'Set the connect timeout to 5 seconds.  If the connection
                'is not established within 5 seconds, the Connect method will fail.
                sftp.ConnectTimeoutMs = 5000

                'Set the handshake idle timeout to 10 seconds.  The Connect 
                'method will fail if the SSH handshake is not completed within 10 seconds.
                sftp.IdleTimeoutMs = 10000

                'Connect to the SSH server.
                'The standard SSH port = 22
                'The hostname may be a hostname or IP address.
                Dim portNum As Integer
                portNum = CType(txtFTPPortNum.Text, Integer)
                success = sftp.Connect(txtFTPServerName.Text, portNum)
                If (success <> True) Then
                    MessageBox.Show("Failed to connect to server." & vbLf & sftp.LastErrorText, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return 'exit function
                End If

                'now authenticate the connection
                success = sftp.AuthenticatePw(txtFTPUserName.Text, txtFTPPassword.Text)
                If (success <> True) Then
                    MessageBox.Show("Failed to verify password." & vbLf & sftp.LastErrorText, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return 'exit function
                End If

                'Once authenticated, we initialize the SFTP subsystem.  Most SSH servers
                'support SFTP.  This is the first step in SFTP communications.
                success = sftp.InitializeSftp()
                If (success <> True) Then
                    MessageBox.Show("Failed to initialize SFTP." & vbLf & sftp.LastErrorText, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return 'exit function
                End If

                'try to upload a file to test
                success = sftp.UploadFileByName("FTPTest.txt", My.Application.Info.DirectoryPath & "\FTPTest.txt")
                If (success <> True) Then
                    MessageBox.Show("Failed to transfer file." & vbLf & sftp.LastErrorText, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return 'exit function
                Else
                    'got it!
                    MessageBox.Show("File transfered!", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return 'exit function
                End If
            Else
                'try to send an FTP
                ftp = New Chilkat.Ftp2
                Dim success As Boolean = ftp.UnlockComponent("CHILKAT_FTP_UNLOCK_CODE")
                If success = True Then
                    If optFTPPassive.Checked = True Then
                        'set passive mode
                        ftp.Passive = True
                    Else
                        ftp.Passive = False
                    End If

                    ftp.Hostname = txtFTPServerName.Text
                    ftp.Username = txtFTPUserName.Text
                    ftp.Password = txtFTPPassword.Text
                    ftp.Port = CType(txtFTPPortNum.Text, Integer)
                    'FTP encryption options
                    If SyrotorDataAccess.clsCurrentSoftwareState.HasEncryptionEnabled = True Then
                        'encryption is only available in enterprise edition
                        If optFTPSecAuthTLS.Checked = True Then
                            'authentication TLS is enabled
                            ftp.AuthTls = True
                        ElseIf optFTPSecSSL.Checked = True Then
                            'ssl encryption layer
                            ftp.AuthSsl = True
                        End If
                    End If

                    'Connect and login to the FTP server.
                    success = ftp.Connect()
                    If (success <> True) Then
                        MessageBox.Show("Failed to connect FTP server." & vbLf & ftp.LastErrorText, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    Else
                        If txtFTPDefaultPath.Text.Trim() <> "" Then
                            'need to change folder before uploading
                            If (ftp.ChangeRemoteDir(txtFTPDefaultPath.Text)) Then
                                success = ftp.PutFile(My.Application.Info.DirectoryPath & "\FTPTest.txt", "FTPTest.txt")
                                If success = True Then
                                    MessageBox.Show("File transfered!", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Return
                                Else
                                    'an error occurred
                                    MessageBox.Show("Failed to transfer file." & vbLf & ftp.LastErrorText, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Return
                                End If
                            Else
                                'failed to change default directory
                                MessageBox.Show("Failed to default directory." & vbLf & ftp.LastErrorText, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Return
                            End If
                        Else
                            success = ftp.PutFile(My.Application.Info.DirectoryPath & "\FTPTest.txt", "FTPTest.txt")
                            If success = True Then
                                MessageBox.Show("File transfered!", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return
                            Else
                                'an error occurred
                                MessageBox.Show("Failed to transfer file." & vbLf & ftp.LastErrorText, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Return
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Failed to send FTP test file." & vbLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If sftp IsNot Nothing Then sftp.Disconnect()
            If ftp IsNot Nothing Then ftp.Disconnect()
        End Try
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        MessageBox.Show(SyrotorDataAccess.GetDatabaseDateTime.ToString())
    End Sub
End Class
