' Drives the settings area of the main form. A set of option buttons chooses which settings panel
' fills the right side, and one page shows a Crystal Reports event report. The email and FTP
' editors switch between an idle state and an editing state through their Add/Save, Edit, Delete
' and Cancel buttons. Each editor keeps its mode in the Add button's Tag (1 idle, 2 save) and the
' record ID in the description box's Tag, and ends every save or delete by clicking its own Cancel
' button. The refresh routines bind each grid to the first table of a DataSet from
' SyrotorDataAccess and narrow or auto-size the ID column.
Imports System
Imports Microsoft.Win32
Imports FenvaRel
Imports System.Data
Imports System.Net.Mail
Imports Chilkat
Imports System.Windows.Forms


Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared


Partial Public Class UserInterface
    Inherits System.Windows.Forms.Form


#Region "Control Panels"
    ''' <summary>
    ''' Shared click handler for all nine option buttons, run in three steps. First it sets which
    ''' buttons the current software level allows. Then it hides every panel. Last it shows the
    ''' panel matching the clicked button's name. The clicked button is then disabled to mark the
    ''' open page, and the next click's first step resets every button to its level default.
    ''' </summary>
    Private Sub ControlOptions(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOptionsService.Click, cmdOptionsGeneral.Click, cmdOptionsRegistration.Click, cmdEventLog.Click, cmdOptionsEmail.Click, cmdOptionsFTP.Click, cmdOptionsGroups.Click, cmdOptionsPeriods.Click, cmdOptionsStatus.Click


        'setup toolbar
        If SyrotorDataAccess.clsCurrentSoftwareState.Level = SDL.SoftwareLevels.FreeWare Then
            cmdOptionsGeneral.Enabled() = True
            cmdOptionsService.Enabled() = False
            cmdOptionsEmail.Enabled() = False
            cmdOptionsGroups.Enabled() = True
            cmdOptionsFTP.Enabled() = False
            cmdEventLog.Enabled() = True
            cmdOptionsStatus.Enabled() = False
            cmdOptionsRegistration.Enabled() = False
            cmdOptionsPeriods.Enabled() = False
        Else
            cmdOptionsGeneral.Enabled() = True
            cmdOptionsService.Enabled() = True
            cmdOptionsEmail.Enabled() = True
            cmdOptionsGroups.Enabled() = True
            cmdOptionsFTP.Enabled() = True
            cmdEventLog.Enabled() = True
            cmdOptionsStatus.Enabled() = True
            cmdOptionsRegistration.Enabled() = True
            cmdOptionsPeriods.Enabled() = True
         
        End If

       
        'reset panels
        pnlOptionsGeneral.Visible() = False
        pnlOptionsService.Visible() = False
        pnlOptionsEmail.Visible() = False
        pnlOptionsGroups.Visible() = False
        pnlOptionsFTp.Visible() = False
        pnlOptionsINI.Visible() = False
        pnlOptionsStatus.Visible() = False
        pnlOptionsReg.Visible() = False
        pnlOptionsPeriods.Visible() = False


        'Show appropritate panel
        Dim sName As String = CType(sender, System.Windows.Forms.Button).Name 'name of the button that raised the click event
        ' The sender's Name chooses the branch, so renaming a button in the designer sends it to
        ' the Case Else message. The cast needs the sender to be a Button, which both real clicks
        ' and PerformClick provide.
        Select Case sName
            Case "cmdOptionsGeneral"
                ' Each panel that is laid out here is placed at x = 160 and sized from the form:
                ' width = form width − 180, height = form height − 70. For a 1000 × 700 form that
                ' gives an 820 × 630 panel at (160, 0). The size is worked out again on every
                ' click, so a resized form is picked up the next time the page opens.
                pnlOptionsGeneral.Location() = New Point(160, 0)
                pnlOptionsGeneral.Width() = Me.Width - 10 - 170
                pnlOptionsGeneral.Height() = Me.Height - 70
                cmdOptionsGeneral.Enabled() = False
                pnlOptionsGeneral.BringToFront()
                pnlOptionsGeneral.Visible() = True

            Case "cmdOptionsService"
                pnlOptionsService.Location() = New Point(160, 0)
                pnlOptionsService.Width() = Me.Width - 10 - 170
                pnlOptionsService.Height() = Me.Height - 70
                cmdOptionsService.Enabled() = False
                pnlOptionsService.BringToFront()
                pnlOptionsService.Visible() = True
            Case "cmdOptionsEmail"
                pnlOptionsEmail.Location() = New Point(160, 0)
                pnlOptionsEmail.Width() = Me.Width - 10 - 170
                pnlOptionsEmail.Height() = Me.Height - 70
                cmdOptionsEmail.Enabled() = False
                pnlOptionsEmail.BringToFront()
                pnlOptionsEmail.Visible() = True
                ' The account grid is reloaded each time the page opens, so it shows the current
                ' database rows.
                RefreshEmailAccounts()
            Case "cmdOptionsGroups"
                pnlOptionsGroups.Location() = New Point(160, 0)
                pnlOptionsGroups.Width() = Me.Width - 10 - 170
                pnlOptionsGroups.Height() = Me.Height - 70
                cmdOptionsGroups.Enabled() = False
                pnlOptionsGroups.BringToFront()
                pnlOptionsGroups.Visible() = True
                ' Reloading the group grid also sets the ID column width again for the current
                ' state of chkShowGroupRecord.
                RefreshRPTGroupGrid()
            Case "cmdOptionsFTP"
                pnlOptionsFTp.Location() = New Point(160, 0)
                pnlOptionsFTp.Width() = Me.Width - 10 - 170
                pnlOptionsFTp.Height() = Me.Height - 70
                cmdOptionsFTP.Enabled() = False
                pnlOptionsFTp.BringToFront()
                pnlOptionsFTp.Visible() = True
                ' Clicking the FTP editor's Cancel clears any half-entered server and puts the
                ' buttons back in the idle Add state before the list is reloaded.
                btnFTPCancel.PerformClick()
                RefreshFTPServers()


            Case "cmdEventLog"
                pnlOptionsINI.Location() = New Point(160, 0)
                pnlOptionsINI.Width() = Me.Width - 10 - 170
                pnlOptionsINI.Height() = Me.Height - 70
                cmdEventLog.Enabled() = False
                pnlOptionsINI.BringToFront()
                pnlOptionsINI.Visible() = True
                ' The report now shown is kept here so it can be closed and disposed only after
                ' the viewer has its new source.
                Dim oldDocument As ReportDocument = TryCast(crvEvents.ReportSource, ReportDocument)
                Dim rptDocument As New ReportDocument
                Dim connection As IConnectionInfo


                'Apply Report Properties
                rptDocument.Load(My.Application.Info.DirectoryPath & "\events.rpt")
                ' Saved data is turned off so the viewer reads rows from the database instead of
                ' data stored in the file.
                rptDocument.ReportOptions.EnableSaveDataWithReport = False
                ' Only the first data source connection is pointed at the database, using a SQL
                ' login (integrated security off) built from the server, database, user and
                ' password in the current software settings.
                connection = (rptDocument.DataSourceConnections.Item(0))
                connection.IntegratedSecurity = False
                connection.SetConnection(SyrotorDataAccess.clsCurrentSoftwareSettings.DBServerName, SyrotorDataAccess.clsCurrentSoftwareSettings.DBName, SyrotorDataAccess.clsCurrentSoftwareSettings.DBUserId, SyrotorDataAccess.clsCurrentSoftwareSettings.DBPassword)


                'Add Report To crvEvents
                crvEvents.Zoom(0)
                CType(crvEvents, Control).Refresh()
                ' The new source is assigned before the old document is closed, so the viewer
                ' never holds a disposed report.
                crvEvents.ReportSource = rptDocument
                If oldDocument IsNot Nothing Then
                    oldDocument.Close()
                    oldDocument.Dispose()
                End If

            Case "cmdOptionsStatus"
                
                ' The status and registration panels keep their designer position and size; unlike
                ' the other pages they are not moved or resized here.
                cmdOptionsStatus.Enabled() = False
                pnlOptionsStatus.BringToFront()
                pnlOptionsStatus.Visible() = True
            Case "cmdOptionsRegistration"
                
                cmdOptionsRegistration.Enabled() = False
                pnlOptionsReg.BringToFront()
                pnlOptionsReg.Visible() = True
            Case "cmdOptionsPeriods"
                pnlOptionsPeriods.Location() = New Point(160, 0)
                pnlOptionsPeriods.Width() = Me.Width - 10 - 170
                pnlOptionsPeriods.Height() = Me.Height - 70
                cmdOptionsPeriods.Enabled() = False
                pnlOptionsPeriods.BringToFront()
                pnlOptionsPeriods.Visible() = True
                RefreshCustomPeriods()
                ' After the custom periods are reloaded, the grid's cell-click handler is called
                ' directly with Nothing for both arguments, so its code runs once without a cell
                ' having been clicked.
                grdCustomPeriod_CellClick(Nothing, Nothing)
                
            Case Else
                MessageBox.Show("Opps,not ready yet!!")
        End Select
    End Sub

    ''' <summary>
    ''' Shared handler for the email account editor. Add doubles as Save: with Tag 1 it unlocks the
    ''' entry panel for a new account, and otherwise it writes the fields back through
    ''' SyrotorDataAccess. Cancel is the one reset point, and both Save and Delete end by clicking
    ''' it, so fields, buttons and the grid are restored the same way each time.
    ''' </summary>
    Private Sub ControlEmailAccounts(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEmailAdd.Click, btnEmailEdit.Click, btnEmailDelete.Click, btnEmailCancel.Click


        Dim sName As String = CType(sender, System.Windows.Forms.Button).Name
        ' Names are compared in lower case, so each Case string must be the lower-case form of a
        ' designer name.
        Select Case LCase(sName)

            Case "btnemailadd"
                ' Tag 1 is the idle state set by Cancel; any other value goes to the save branch.
                If btnEmailAdd.Tag = 1 Then
                    pnlEmailAccounts.Enabled() = True
                    grdEmailAccounts.Enabled() = False
                    btnEmailEdit.Enabled() = False
                    btnEmailDelete.Enabled() = False
                    btnEmailCancel.Enabled() = True
                    btnEmailAdd.Text() = "Save"
                    btnEmailAdd.Tag() = 2
                    ' The stored ID is reset to 0 so a previously selected account's ID is not
                    ' carried into the new record.
                    txtEmailDescription.Tag() = 0
                    txtEmailDescription.Focus()
                Else
                    Dim mEmailAcct As SDL.EmailAccount
                    ' The record ID comes from the description box's Tag, which Add sets to 0 and
                    ' Edit leaves as it was.
                    mEmailAcct.IDNum = txtEmailDescription.Tag
                    mEmailAcct.Description = txtEmailDescription.Text
                    mEmailAcct.ServerName = txtEmailServer.Text
                    mEmailAcct.PortNum = txtEmailPort.Text
                    mEmailAcct.Reply = txtEmailReply.Text
                    ' AnonymousLogin takes the 1 or 0 that chkAnonymousLogin_CheckedChanged writes
                    ' into the check box's Tag, not its Checked state.
                    mEmailAcct.AnonymousLogin = chkAnonymousLogin.Tag
                    mEmailAcct.UserName = txtEmailUserName.Text
                    mEmailAcct.Password = txtEmailPassword.Text
                    mEmailAcct.UseSSLTSL = chkUseSMTPSSL.Tag

                    SyrotorDataAccess.AddUpdateEmailAccount(mEmailAcct)
                    btnEmailCancel.PerformClick()
                End If

            ' Edit only puts Add into Save mode and unlocks the fields; the grid stays enabled and
            ' the fields keep whatever they already hold.
            Case "btnemailedit"
                btnEmailAdd.Text() = "Save"
                btnEmailAdd.Tag() = 2
                btnEmailAdd.Enabled() = True
                pnlEmailAccounts.Enabled() = True
                btnEmailEdit.Enabled() = False
                btnEmailDelete.Enabled() = True
                btnEmailCancel.Enabled() = True
            Case "btnemailcancel"
                ' Unticking the check boxes raises chkAnonymousLogin_CheckedChanged when it was
                ' ticked, which sets its Tag back to 0 and shows the credential fields again.
                txtEmailDescription.Clear()
                txtEmailDescription.Tag() = 0
                txtEmailServer.Clear()
                txtEmailPort.Clear()
                txtEmailReply.Clear()
                txtEmailUserName.Clear()
                txtEmailPassword.Clear()
                chkAnonymousLogin.Checked() = False
                chkUseSMTPSSL.Checked() = False
                pnlEmailAccounts.Enabled() = False
                grdEmailAccounts.Enabled() = True
                btnEmailAdd.Text() = "Add"
                btnEmailAdd.Tag() = 1
                btnEmailAdd.Enabled() = True
                btnEmailEdit.Enabled() = False
                btnEmailDelete.Enabled() = False
                btnEmailCancel.Enabled() = False
                RefreshEmailAccounts()
            Case "btnemaildelete"
                ' Delete uses the ID in txtEmailDescription.Tag; in this code only Edit enables
                ' the Delete button, so the ID is whatever was stored when Edit was pressed.
                If MessageBox.Show("You you wish to delete this email account?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    SyrotorDataAccess.DeleteEmailAccount(txtEmailDescription.Tag)
                    btnEmailCancel.PerformClick()
                End If
                

        End Select
        ' This runs after every branch, including a declined delete, so LoadEmailDropDowns is
        ' called on each button click.
        LoadEmailDropDowns()
    End Sub


    ''' <summary>
    ''' SFTP can only be chosen in active transfer mode. Choosing passive disables the SFTP option
    ''' and, if SFTP was selected, moves the selection to no security. Going back to active enables
    ''' SFTP again but does not select it.
    ''' </summary>
    Private Sub ControlFTPTransMode(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFTPActive.CheckedChanged, optFTPPassive.CheckedChanged
        If optFTPActive.Checked = True Then
            optFTPSFTP.Enabled = True
        ElseIf optFTPPassive.Checked = True Then
            optFTPSFTP.Enabled = False
            If optFTPSFTP.Checked = True Then
                optFTPSecNone.Checked = True
            End If
          
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for the FTP server editor, built like the email editor: Add's Tag 1 means
    ''' idle and 2 means save, txtFTPDescription.Tag holds the record ID, and Save and Delete both
    ''' end by clicking Cancel.
    ''' </summary>
    Private Sub ControlFTP(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFTPAdd.Click, btnFTPEdit.Click, btnFTPDelete.Click, btnFTPCancel.Click


        Dim sName As String = CType(sender, System.Windows.Forms.Button).Name
        Select Case LCase(sName)

            Case "btnftpadd"
                If btnFTPAdd.Tag = 1 Then
                    btnFTPAdd.Tag() = 2
                    btnFTPAdd.Text() = "Save"
                    txtFTPDescription.Tag() = 0
                    pnlFTPServers.Enabled() = True
                    grdFTPServers.Enabled() = False
                    btnFTPCancel.Enabled() = True
                    btnFTPEdit.Enabled() = False
                    btnFTPDelete.Enabled() = False
                    ' The security options are offered only when the software state has encryption
                    ' enabled. Otherwise the panel is locked with no security selected, so a
                    ' server saved from that state gets SecurityMode None.
                    If SyrotorDataAccess.clsCurrentSoftwareState.HasEncryptionEnabled = True Then
                        pnlFTPSecurity.Enabled() = True
                    Else
                        pnlFTPSecurity.Enabled() = False
                        optFTPSecNone.Checked() = True
                    End If
                Else
                    Dim mFTPSite As SDL.FTPServer
                    mFTPSite.IDNum = txtFTPDescription.Tag()
                    mFTPSite.Description = txtFTPDescription.Text()
                    mFTPSite.ServerName = txtFTPServerName.Text()
                    mFTPSite.DefaultPath = txtFTPDefaultPath.Text()
                    mFTPSite.PortNum = txtFTPPortNum.Text()
                    ' The user name and password are copied only for user logins; an anonymous
                    ' server leaves those fields at their default.
                    If chkFTPAnonymous.Checked Then
                        mFTPSite.AnonymousLogin = SDL.LoginType.Anonymous
                    Else
                        mFTPSite.AnonymousLogin = SDL.LoginType.User
                        mFTPSite.UserName = txtFTPUserName.Text
                        mFTPSite.Password = txtFTPPassword.Text
                    End If
                    ' If none of the four security options is checked, SecurityMode keeps the
                    ' structure's default value.
                    If optFTPSecNone.Checked Then
                        mFTPSite.SecurityMode = SDL.ServerSecurity.None
                    ElseIf optFTPSecAuthTLS.Checked Then
                        mFTPSite.SecurityMode = SDL.ServerSecurity.AuthSSLTSL
                    ElseIf optFTPSecSSL.Checked Then
                        mFTPSite.SecurityMode = SDL.ServerSecurity.ImplicitSSL
                    ElseIf optFTPSFTP.Checked Then
                        mFTPSite.SecurityMode = SDL.ServerSecurity.SFTP
                    End If

                    ' Any state other than Active is saved as Passive, including when neither
                    ' option is checked.
                    If optFTPActive.Checked Then
                        mFTPSite.TransferMode = SDL.TransferType.Active
                    Else
                        mFTPSite.TransferMode = SDL.TransferType.Passive
                    End If
                    SyrotorDataAccess.AddUpdateFTPServer(mFTPSite)
                    btnFTPCancel.PerformClick()
                End If

            ' Edit applies the same encryption check as Add, so a server opened while encryption
            ' is off is saved with no security.
            Case "btnftpedit"
                btnFTPAdd.Tag() = 2
                btnFTPAdd.Text() = "Save"
                btnFTPAdd.Enabled() = True
                pnlFTPServers.Enabled() = True
                btnFTPEdit.Enabled() = False
                btnFTPDelete.Enabled() = True
                btnFTPCancel.Enabled() = True
                If SyrotorDataAccess.clsCurrentSoftwareState.HasEncryptionEnabled = True Then
                    pnlFTPSecurity.Enabled() = True
                Else
                    pnlFTPSecurity.Enabled() = False
                    optFTPSecNone.Checked() = True
                End If
            Case "btnftpdelete"
                If MessageBox.Show("You you wish to delete this FTP server?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    SyrotorDataAccess.DeleteFTPServer(txtFTPDescription.Tag())
                    btnFTPCancel.PerformClick()
                End If
               

            ' Cancel returns every control to the idle state. Unticking chkFTPAnonymous and
            ' selecting Active can raise their change handlers, which unlock the credential boxes
            ' and the SFTP option before no security is selected.
            Case "btnftpcancel"
                btnFTPAdd.Tag() = 1
                btnFTPAdd.Text() = "Add"
                btnFTPAdd.Enabled() = True
                btnFTPEdit.Enabled() = False
                btnFTPDelete.Enabled() = False
                btnFTPCancel.Enabled() = False
                grdFTPServers.Enabled() = True
                pnlFTPServers.Enabled() = False
                txtFTPUserName.Clear()
                txtFTPUserName.Clear()
                txtFTPDescription.Clear()
                txtFTPDescription.Tag() = 0
                txtFTPDefaultPath.Clear()
                txtFTPServerName.Clear()
                txtFTPPortNum.Clear()
                txtFTPUserName.Clear()
                txtFTPPassword.Clear()
                chkFTPAnonymous.Checked() = False
                optFTPActive.Checked() = True
                optFTPSecNone.Checked() = True
                ' The list is reloaded last so it shows any save or delete that led to this reset.
                RefreshFTPServers()

        End Select

    End Sub

#End Region

#Region "Refresh Panels"
    ''' <summary>
    ''' Binds the report group grid to the first table from GetAllRPTGroups; if the result is
    ''' Nothing, the grid keeps its previous data.
    ''' </summary>
    Private Sub RefreshRPTGroupGrid()
        Dim rptInfo As DataSet
        rptInfo = SyrotorDataAccess.GetAllRPTGroups()
        If rptInfo IsNot Nothing Then
            grdRptGroups.DataSource = rptInfo.Tables(0)

            'fix id visibility
            If chkShowGroupRecord.Checked = False Then
                ' Column 0 is shrunk to 5 pixels rather than removed, because the double-click
                ' handler reads the group ID from column 0.
                grdRptGroups.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                grdRptGroups.Columns(0).Width = 5 ' Mono refuses a width under MinimumWidth (5)
                grdRptGroups.Columns(0).Resizable = DataGridViewTriState.False
            Else
                'For autorized users only, future
                grdRptGroups.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            End If
        End If

    End Sub

    ''' <summary>
    ''' Binds the first table of email accounts. There is no Nothing check here, so a Nothing
    ''' DataSet raises an exception on this line.
    ''' </summary>
    Private Sub RefreshEmailAccounts()
        Dim rptInfo As DataSet
        rptInfo = SyrotorDataAccess.GetAllEmailAccounts()
        grdEmailAccounts.DataSource = rptInfo.Tables(0)

    End Sub
#End Region

#Region "Refresh Grids"
    ''' <summary>
    ''' Same pattern as RefreshRPTGroupGrid for the report grid, with chkShowRPTIDS deciding whether
    ''' the ID column is narrowed.
    ''' </summary>
    Private Sub RefreshRPTGrid()
        Dim rptInfo As DataSet
        rptInfo = SyrotorDataAccess.GetAllRPT()
        If rptInfo IsNot Nothing Then
            grdRpt.DataSource = SyrotorDataAccess.GetAllRPT().Tables(0)

            'fix id visibility
            If chkShowRPTIDS.Checked = False Then
                grdRpt.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                grdRpt.Columns(0).Width = 5 ' Mono refuses a width under MinimumWidth (5)
                grdRpt.Columns(0).Resizable = DataGridViewTriState.False
            Else
                'For autorized users only, future
                grdRpt.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            End If
        End If

    End Sub

    ''' <summary>
    ''' Binds the first table of FTP servers; as with email accounts, a Nothing DataSet raises an
    ''' exception here.
    ''' </summary>
    Private Sub RefreshFTPServers()
        Dim rptInfo As DataSet
        rptInfo = SyrotorDataAccess.GetAllFTPServers()
        grdFTPServers.DataSource = rptInfo.Tables(0)

    End Sub

    ''' <summary>
    ''' Refreshes three process group grids in turn: on-time, late and hold. Client-level installs
    ''' query with their own client ID, and every other level passes 0. For each grid, a Nothing
    ''' result unbinds and empties it. Otherwise the first table is bound, the saved sort is applied
    ''' again, and chkShowIDS sets the ID column width.
    ''' </summary>
    Private Sub RefreshProcessGroupGrid()
        'clear out and reload
        Dim rptInfo As Object = Nothing

        If SyrotorDataAccess.clsCurrentSoftwareState.ClientLevel = SDL.ClientLevels.Client Then
            rptInfo = SyrotorDataAccess.GetOnTimeProcessGroups(SyrotorDataAccess.clsCurrentSoftwareState.ClientIDNum)
        Else
            rptInfo = SyrotorDataAccess.GetOnTimeProcessGroups(0)
        End If
        If rptInfo IsNot Nothing Then
            If rptInfo.tables.count > 0 Then
                'fix grid for proper sorting anytime this refresh method is called (which is often)
                grdProcessGroup.DataSource = rptInfo.Tables(0)
                Try
                    ' Settings are reloaded first so a sort saved since startup is used. Grid1Sort
                    ' holds "column-direction". For "2-2", column 2 is sorted with direction 2 − 1
                    ' = 1, Descending; "2-1" gives 0, Ascending. A missing or malformed value
                    ' throws, is caught below and makes a beep.
                    My.MySettingsProperty.Settings.Reload()
                    Dim strSortInfo As String() = My.MySettingsProperty.Settings.Grid1Sort.Split(New Char() {"-"c})
                    Me.grdProcessGroup.Sort(grdProcessGroup.Columns(CInt(strSortInfo(0))), CType(CInt(strSortInfo(1)) - 1, System.ComponentModel.ListSortDirection))
                Catch ex As Exception
                    Beep()
                End Try
            End If
            'show id or not
            If chkShowIDS.Checked = False Then
                grdProcessGroup.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                grdProcessGroup.Columns(0).Width = 5 ' Mono refuses a width under MinimumWidth (5)
                grdProcessGroup.Columns(0).Resizable = DataGridViewTriState.False
            Else
                'For authorized users only, future
                grdProcessGroup.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            End If
        Else
            ' DataSource is cleared before Rows.Clear because a DataGridView does not allow
            ' Rows.Clear while it is data-bound.
            grdProcessGroup.DataSource = Nothing
            grdProcessGroup.Rows.Clear()
        End If

        'late group
        If SyrotorDataAccess.clsCurrentSoftwareState.ClientLevel = SDL.ClientLevels.Client Then
            rptInfo = SyrotorDataAccess.GetAllLateProcessGroups(SyrotorDataAccess.clsCurrentSoftwareState.ClientIDNum)
        Else
            rptInfo = SyrotorDataAccess.GetAllLateProcessGroups(0)
        End If
        If rptInfo IsNot Nothing Then
            If rptInfo.tables.count > 0 Then
                grdLateProcessGroup.DataSource = rptInfo.Tables(0)
                Try
                    My.MySettingsProperty.Settings.Reload()
                    ' Grid2Sort uses the same "column-direction" format, but a bad value is
                    ' ignored without a beep.
                    Dim strSortInfo As String() = My.MySettingsProperty.Settings.Grid2Sort.Split(New Char() {"-"c})
                    Me.grdLateProcessGroup.Sort(grdLateProcessGroup.Columns(CInt(strSortInfo(0))), CType(CInt(strSortInfo(1)) - 1, System.ComponentModel.ListSortDirection))
                Catch ex As Exception
                    'nothing
                End Try
            End If
            If chkShowIDS.Checked = False Then
                grdLateProcessGroup.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                grdLateProcessGroup.Columns(0).Width = 5 ' Mono refuses a width under MinimumWidth (5)
                grdLateProcessGroup.Columns(0).Resizable = DataGridViewTriState.False
            Else
                'For autorized users only, future
                grdLateProcessGroup.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            End If
        Else
            grdLateProcessGroup.DataSource = Nothing
            grdLateProcessGroup.Rows.Clear()
        End If

        If SyrotorDataAccess.clsCurrentSoftwareState.ClientLevel = SDL.ClientLevels.Client Then
            ' Hold groups follow the same steps, and a bad Grid3Sort value is also ignored without
            ' a sound.
            rptInfo = SyrotorDataAccess.FindHoldProcessGroup(SyrotorDataAccess.clsCurrentSoftwareState.ClientIDNum)
        Else
            rptInfo = SyrotorDataAccess.FindHoldProcessGroup(0)
        End If
        If rptInfo IsNot Nothing Then
            If rptInfo.tables.count > 0 Then
                grdHoldProcessGroup.DataSource = rptInfo.Tables(0)
                Try
                    My.MySettingsProperty.Settings.Reload()
                    Dim strSortInfo As String() = My.MySettingsProperty.Settings.Grid3Sort.Split(New Char() {"-"c})
                    Me.grdHoldProcessGroup.Sort(grdHoldProcessGroup.Columns(CInt(strSortInfo(0))), CType(CInt(strSortInfo(1)) - 1, System.ComponentModel.ListSortDirection))
                Catch ex As Exception
                    'nothing
                End Try
            End If
            If chkShowIDS.Checked = False Then
                grdHoldProcessGroup.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                grdHoldProcessGroup.Columns(0).Width = 5 ' Mono refuses a width under MinimumWidth (5)
                grdHoldProcessGroup.Columns(0).Resizable = DataGridViewTriState.False
            Else
                'For autorized users only, future
                grdHoldProcessGroup.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            End If
        Else
            grdHoldProcessGroup.DataSource = Nothing
            grdHoldProcessGroup.Rows.Clear()
        End If

        'show id or not
        If chkShowIDS.Checked = False Then
        End If
    End Sub


    ''' <summary>
    ''' Binds the custom period grid to the first table; if the result is Nothing, the grid keeps
    ''' its previous rows.
    ''' </summary>
    Private Sub RefreshCustomPeriods()
        Dim rptInfo As DataSet
        rptInfo = SyrotorDataAccess.GetAllCustPeriods()
        If Not rptInfo Is Nothing Then

            grdCustomPeriod.DataSource = rptInfo.Tables(0)
        End If
       

    End Sub
#End Region


    ''' <summary>
    ''' Copies the check state into Tag as 1 or 0 for the email Save branch. While anonymous login
    ''' is ticked it hides the user name, password and SSL fields. They are hidden, not cleared, so
    ''' their text stays in the boxes.
    ''' </summary>
    Private Sub chkAnonymousLogin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAnonymousLogin.CheckedChanged
        If chkAnonymousLogin.CheckState = CheckState.Checked Then
            chkAnonymousLogin.Tag() = 1
            txtEmailUserName.Visible() = False
            txtEmailPassword.Visible() = False
            lblEmailUserName.Visible() = False
            lblEmailPassword.Visible() = False
            chkUseSMTPSSL.Visible() = False
        Else
            chkAnonymousLogin.Tag() = 0
            txtEmailUserName.Visible() = True
            txtEmailPassword.Visible() = True
            lblEmailUserName.Visible() = True
            lblEmailPassword.Visible() = True
            chkUseSMTPSSL.Visible() = True
        End If

    End Sub

    ''' <summary>
    ''' Ticking anonymous FTP clears and locks the credentials, selects no security and locks the
    ''' security panel. Unticking it unlocks the credentials, but the security panel is enabled
    ''' again only in active mode, and this check does not look at whether encryption is enabled.
    ''' </summary>
    Private Sub chkFTPAnonymous_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFTPAnonymous.CheckedChanged

        If chkFTPAnonymous.Checked = True Then
            txtFTPUserName.Enabled() = False
            txtFTPPassword.Enabled() = False
            txtFTPUserName.Clear()
            txtFTPPassword.Clear()
            optFTPSecNone.Checked() = True
            pnlFTPSecurity.Enabled() = False
        Else
            txtFTPUserName.Enabled() = True
            txtFTPPassword.Enabled() = True
            If optFTPActive.Checked = True Then
                pnlFTPSecurity.Enabled() = True
            Else
                pnlFTPSecurity.Enabled() = False
            End If
          
        End If
    End Sub

    ''' <summary>
    ''' Opens the ReportGroup dialog for the row holding the current cell, passing the data access
    ''' object and that row's column-0 ID. The group grid is reloaded only when the dialog returns
    ''' OK.
    ''' </summary>
    Private Sub grdRptGroups_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRptGroups.CellDoubleClick
        Dim dlgForm As New ReportGroup(SyrotorDataAccess, grdRptGroups.Item(0, grdRptGroups.CurrentCell.RowIndex).Value)
        If dlgForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RefreshRPTGroupGrid()
        End If
    End Sub
End Class
