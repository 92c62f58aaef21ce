''' <summary>
''' Edits one stored report record: its number, group, local and public paths, name and description,
''' and the database connection settings to apply to each data source of a Crystal Reports file. The
''' constructor either reserves a new number and writes a stub record, or loads an existing record.
''' ScanRPT reads the report's connections into ReportConnectionInfo and merges them into
''' StoredConnectionInfo, which the Next and Previous buttons, preview and save all work on through
''' CurrentConnectionNum. Edits on screen reach StoredConnectionInfo only through
''' SaveCurrentConnection, so each path that moves to another connection, previews or saves calls it
''' first. SaveData writes the record and the merged connection list back through the data layer,
''' and closing an unsaved new record deletes the reserved number. An advanced panel lists the raw
''' logon properties and attributes of each main or subreport connection in a tree and two grids,
''' and applies edited values directly to cls_CrystalReport.
''' </summary>
Public Class ReportObject
    ''' <summary>
    ''' Raised after a successful save through cmdSave and after a successful delete, just before
    ''' the form closes, so listeners can refresh.
    ''' </summary>
    Public Event SavedReportObject()

    ''' <summary>
    ''' Used only by ScanRPT, to open the file named in txtRPTLocation and list its data source
    ''' connections.
    ''' </summary>
    Private CREngine As New RaldeRo.TallaBexClass(False, True)
    Private SyrotorDataAccess As FenvaRel.DAL
    ''' <summary>
    ''' Index into ReportConnectionInfo of the connection shown in the connection panel;
    ''' UpdateButtonStatus keeps it between 0 and the array's upper bound.
    ''' </summary>
    Private CurrentConnectionNum As Int16
    ''' <summary>
    ''' Connection settings to apply to the report. After ScanRPT merges them, there is an entry for
    ''' every report connection. Entries are matched to report connections by Source, ConnectionName
    ''' and ConnectionNum, not by position.
    ''' </summary>
    Private StoredConnectionInfo() As FenvaRel.SDL.CRConnectionInfo
    ''' <summary>
    ''' Connections as read from the report file by ScanRPT; their values fill the default section
    ''' of the connection panel.
    ''' </summary>
    Private ReportConnectionInfo() As FenvaRel.SDL.CRConnectionInfo
    ''' <summary>
    ''' Main record for this report, sent to PutRptMain by the constructor, by Open_Report and by
    ''' SaveData.
    ''' </summary>
    Private RptInfo As New FenvaRel.SDL.Report
    Private ChangedInfo As Boolean
    ''' <summary>
    ''' Hold tab pages 1 and 2 while they are out of the tab control, so ScanRPT can put the same
    ''' pages back once a report file is found.
    ''' </summary>
    Private TempTab1, TempTab2 As TabPage
    ''' <summary>
    ''' Report number for this form: reserved from GetNextRptNumber for a new record or passed in
    ''' for an existing one. It keys every record and connection read, write and delete.
    ''' </summary>
    Private cls_RPTIDNum As Int16

    ''' <summary>
    ''' Document loaded separately from CREngine for preview, database verification and the advanced
    ''' connection panel. ApplyConnectionToReport and the Button handlers read its connections, so
    ''' it must be loaded before they run.
    ''' </summary>
    Private cls_CrystalReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument

    ''' <summary>
    ''' An RPTNum of 0 means a new report: the next number is reserved and a stub record is stored
    ''' at once, so FormClosing can delete it if the user declines to save. Any other value loads
    ''' that record into the text boxes and selects its group.
    ''' </summary>
    Public Sub New(ByVal SyrotorDAL As FenvaRel.DAL, ByVal RPTNum As Int16)

        '  This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SyrotorDataAccess = SyrotorDAL
        ' These pages are hidden here and removed in ReportObject_Load; they come back only after
        ' ScanRPT finds the report file.
        tabMainTabControl.TabPages(1).Hide()
        tabMainTabControl.TabPages(2).Hide()

        ' Groups must be bound before the new-record branch reads the selected group and before
        ' the existing-record branch searches the list.
        LoadGroups()

        If RPTNum = 0 Then

            cls_RPTIDNum = SyrotorDataAccess.GetNextRptNumber

            ' Takes column 0 of the group row selected after binding as the new record's group.
            RptInfo.RPTGrpIDNum = cmbGroupList.SelectedItem(0)
            RptInfo.IDNum = cls_RPTIDNum

            txtOrgJobNumber.Text = cls_RPTIDNum
            chkNewRecord.Checked = True
            ' Writes the stub record now so the number is taken; choosing No at the save prompt in
            ' FormClosing removes it again.
            SyrotorDataAccess.PutRptMain(RptInfo)
        Else

            cls_RPTIDNum = RPTNum
            txtOrgJobNumber.Text = cls_RPTIDNum
            chkNewRecord.Checked = False
            ' Delete is enabled only for a record that already exists; cmdApply enables it after a
            ' first save of a new record.
            cmdReportDelete.Enabled = True

            RptInfo = SyrotorDataAccess.GetRptMain(cls_RPTIDNum)
            txtRPTLocation.Text = RptInfo.Path
            txtReportName.Text = RptInfo.Name
            txtDescription.Text = RptInfo.Description
            txtPublicPath.Text = RptInfo.PublicPath

            With cmbGroupList
                Dim i As Integer
                For i = 0 To .Items.Count - 1
                    ' Column 0 is trimmed before comparing, so padded group ids still match the
                    ' stored group number.
                    If CStr(.Items(i)(0)).Trim = RptInfo.RPTGrpIDNum Then
                        .SelectedIndex = i
                        Exit For
                    End If

                Next
                ' After Exit For, i stays below Items.Count. When no row matches, the loop ends
                ' with i equal to Items.Count, and the selection is cleared instead of keeping the
                ' default selected by the binding.
                If i >= .Items.Count Then .SelectedIndex = -1
            End With
        End If

        Dim objDataset As DataSet
        ' Fills the grid of groups that use this report number.
        objDataset = SyrotorDataAccess.GetGroupsForReport(cls_RPTIDNum)
        grdReportUsed.DataSource = objDataset.Tables(0)

    End Sub

    Private Sub LoadGroups()
        ' Binds the group table so SelectedValue yields the "ID Num" column while the user sees
        ' "Name". If the data layer returns Nothing, the combo keeps its previous binding.
        Dim objDataset As DataSet = SyrotorDataAccess.GetAllRPTGroups
        If Not objDataset Is Nothing Then
            With cmbGroupList
                .DataSource = objDataset.Tables("Syrotor_RPT_Group")
                .DisplayMember = "Name"
                .ValueMember = "ID Num"
            End With
        End If
    End Sub

    Private Sub ReportObject_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' References are kept before removal so ScanRPT can reinsert the same pages with their
        ' controls intact.
        TempTab1 = tabMainTabControl.TabPages(1)
        TempTab2 = tabMainTabControl.TabPages(2)

        tabMainTabControl.TabPages.RemoveAt(1)
        ' Removing index 1 twice drops both pages, because the former page 2 moves to index 1
        ' after the first removal.
        tabMainTabControl.TabPages.RemoveAt(1)

    End Sub

    Private Sub ReportMaintenance_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Client mode checks the public path and otherwise the local path. ScanRPT itself always
        ' tests and opens txtRPTLocation, so here the public path only decides whether the scan
        ' starts.
        If SyrotorDataAccess.clsCurrentSoftwareState.ClientMode Then
            If txtPublicPath.Text <> "" Then
                Me.Cursor = Cursors.WaitCursor
                ScanRPT()
                Me.Cursor = Cursors.Default
            End If
        Else
            If txtRPTLocation.Text <> "" Then
                Me.Cursor = Cursors.WaitCursor
                ScanRPT()
                Me.Cursor = Cursors.Default
            End If
        End If

    End Sub

    Private Sub ReportMaintenance_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim diagResponse As DialogResult

        ' Only a record not yet saved prompts. cmdSave and cmdApply clear this box after a
        ' successful save, so a saved form closes without asking.
        If chkNewRecord.Checked Then

            diagResponse = MessageBox.Show("Do you want to save this Item?", "Save", MessageBoxButtons.YesNoCancel)

            If diagResponse = Windows.Forms.DialogResult.Yes Then

                ' PerformClick runs cmdSave_Click, which clears chkNewRecord and closes the form
                ' on success, and restores the box on failure. The box still being checked here
                ' therefore means the save failed, and the close is cancelled.
                cmdSave.PerformClick()
                If chkNewRecord.Checked Then e.Cancel = True

            ElseIf diagResponse = Windows.Forms.DialogResult.No Then

                ' Declining to save removes the stub record the constructor stored for the
                ' reserved number.
                SyrotorDataAccess.DeleteRPTNumber(cls_RPTIDNum)

            ElseIf diagResponse = Windows.Forms.DialogResult.Cancel Then

                e.Cancel = True

            End If

        End If
    End Sub

#Region "Access Report"
    Private Sub Open_Report(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseLocation.Click

        ' Clearing FileName keeps the previous choice from being offered again.
        OpenFileDialog.Filter = "Crystal Reports (*.RPT)|*.RPT|All Files (*.*)|*.*"
        OpenFileDialog.FileName = ""
        Dim dgResult As DialogResult
        dgResult = OpenFileDialog.ShowDialog

        If dgResult = Windows.Forms.DialogResult.OK Then
            txtRPTLocation.Text = OpenFileDialog.FileName

            Me.Cursor = Cursors.WaitCursor
            ' Scanning enables the save and preview buttons and loads the connection panel, or
            ' disables them if the file cannot be found.
            ScanRPT()
            Me.Cursor = Cursors.Default

            txtReportName.Focus()

            ' An existing name is kept; otherwise the name defaults to the file name without its
            ' extension, so C:\Reports\Sales.rpt gives Sales.
            If txtReportName.Text = "" Then
                Dim fiFileInfo As New IO.FileInfo(OpenFileDialog.FileName)
                txtReportName.Text = fiFileInfo.Name.Replace(fiFileInfo.Extension, "")
            End If

            Try
                ' Paths starting with two backslashes are UNC and are accepted as they are. A path
                ' shorter than two characters throws here, and the empty Catch skips the whole
                ' drive check.
                If txtRPTLocation.Text.Substring(0, 2) = "\\" Then
                    ' UNC Path - Do Nothing 
                Else
                    ' DriveInfo takes the drive root of the path. Only a mapped network drive
                    ' raises the warning; fixed and other drive types pass silently.
                    Dim drdstDriveDst As New IO.DriveInfo(txtRPTLocation.Text)
                    If drdstDriveDst.DriveType = IO.DriveType.Fixed Then
                        ' local path - Do Nothing
                    ElseIf drdstDriveDst.DriveType = IO.DriveType.Network Then
                        ' Mapped network drive - Warn the user
                        MessageBox.Show("The selected path does not appear to be either a local or network path (UNC)." & vbLf & _
                                        "Using this drive may cause the report to fail when being processed by the service module.", _
                                        "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
            Catch ex As Exception
            End Try


            ' Writes the main record as soon as a file is chosen, before any save, using whatever
            ' is on screen at that moment.
            RptInfo.IDNum = cls_RPTIDNum
            RptInfo.Path = txtRPTLocation.Text
            RptInfo.Name = txtReportName.Text
            RptInfo.Description = txtDescription.Text
            RptInfo.RPTGrpIDNum = cmbGroupList.SelectedValue
            RptInfo.PublicPath = txtPublicPath.Text

            SyrotorDataAccess.PutRptMain(RptInfo)
        End If

    End Sub

    ''' <summary>
    ''' Validates the local file, re-enables the controls and tabs, reads the report's connections
    ''' and merges them into StoredConnectionInfo so that every report connection has an entry to
    ''' edit. barScanning moves through fixed steps from 1 to 10 as each stage completes. When the
    ''' file is missing, the save, apply and preview buttons and the options panel are disabled, and
    ''' the connection arrays are left as they were.
    ''' </summary>
    Private Function ScanRPT() As Boolean
        lblProgress.Visible = True
        lblCompleted.Visible = False

        barScanning.Value = 1

        If Not System.IO.File.Exists(txtRPTLocation.Text) Then
            MessageBox.Show("File not found.")
            txtRPTLocation.Focus()

            cmdSave.Enabled = False
            cmdApply.Enabled = False
            cmdPreview.Enabled = False
            pnlReportOptions.Enabled = False
        Else
            cmdSave.Enabled = True
            cmdApply.Enabled = True
            cmdPreview.Enabled = True
            pnlReportOptions.Enabled = True

            ' Contains keeps a second scan from inserting the pages twice; index 2 is valid
            ' because page 1 is inserted just before it.
            If Not tabMainTabControl.TabPages.Contains(TempTab1) Then tabMainTabControl.TabPages.Insert(1, TempTab1)
            If Not tabMainTabControl.TabPages.Contains(TempTab2) Then tabMainTabControl.TabPages.Insert(2, TempTab2)

            barScanning.Value = 2

            'Open the report in the CR engine
            CREngine.OpenReport(txtRPTLocation.Text)
            barScanning.Value = 4

            'get all the connection information for that report
            ReportConnectionInfo = CREngine.GetDatasourceConnections
            barScanning.Value = 6

            'grab any stored values we have
            StoredConnectionInfo = SyrotorDataAccess.GetAllConnectionData(cls_RPTIDNum)

            ' Resize arrays to be the same length
            If StoredConnectionInfo Is Nothing Then
                ' Grows the stored array to at least the report's upper bound so the merge below
                ' has slots to fill; an array that is already longer is left as it is. For
                ' example, 3 report connections and 1 stored entry give stored slots 0 to 2.
                ReDim Preserve StoredConnectionInfo(ReportConnectionInfo.GetUpperBound(0))
            ElseIf ReportConnectionInfo.GetUpperBound(0) > StoredConnectionInfo.GetUpperBound(0) Then
                ReDim Preserve StoredConnectionInfo(ReportConnectionInfo.GetUpperBound(0))
            End If

            ' Fill in report connections that have no stored values
            Dim i, ii As Int16
            Dim blnDFound As Boolean

            ' For each report connection, looks for a stored entry with the same Source,
            ' ConnectionName and ConnectionNum; matched entries keep their saved server, database
            ' and login.
            For i = 0 To ReportConnectionInfo.GetUpperBound(0)
                For ii = 0 To UBound(StoredConnectionInfo)
                    If ReportConnectionInfo(i).Source = StoredConnectionInfo(ii).Source And _
                       ReportConnectionInfo(i).ConnectionName = StoredConnectionInfo(ii).ConnectionName And _
                       ReportConnectionInfo(i).ConnectionNum = StoredConnectionInfo(ii).ConnectionNum Then
                        blnDFound = True
                        Exit For
                    End If
                Next
                ' An unmatched report connection is copied into the first empty slot, or a new
                ' slot, starting it with the report's defaults.
                If blnDFound = False Then
                    For ii = 0 To UBound(StoredConnectionInfo)
                        ' A slot whose Source is empty or Nothing counts as free. Tracing report
                        ' connections A, B and C against stored slots [B, empty, empty]: A goes to
                        ' slot 1, B is matched at slot 0, and C goes to slot 2.
                        If String.IsNullOrEmpty(StoredConnectionInfo(ii).Source) Then Exit For
                    Next
                    ' When the loop finds no free slot, ii ends at the old upper bound plus one,
                    ' so the array grows by exactly one slot for this connection.
                    If ii > UBound(StoredConnectionInfo) Then ReDim Preserve StoredConnectionInfo(ii)
                    StoredConnectionInfo(ii) = ReportConnectionInfo(i)
                End If
                ' Reset for the next report connection; without it, one match would mark every
                ' later connection as found.
                blnDFound = False
            Next


            barScanning.Value = 7

            'set the current connection number to 0
            '    If the report has only 1 connection, disable the next connection button
            '            else, enable the next connection button
            CurrentConnectionNum = 0
            If CurrentConnectionNum = ReportConnectionInfo.GetUpperBound(0) Then
                cmdNextConn.Enabled = False
            Else
                cmdNextConn.Enabled = True
            End If

            barScanning.Value = 8
            'load the connection info into the gui
            DisplayConnectionInfo()
            barScanning.Value = 9

            lblProgress.Visible = False
            lblCompleted.Visible = True

            ' The tabs were reinserted above; Show makes the pages that were hidden in the
            ' constructor visible again.
            tabMainTabControl.TabPages(1).Show()
            tabMainTabControl.TabPages(2).Show()

            barScanning.Value = 10
        End If
    End Function

#End Region

#Region "Connection Input Form"
    ''' <summary>
    ''' Serves both the Next and Previous buttons and tells them apart by the sender's Name in lower
    ''' case, so renaming either button would stop its case from matching. The current connection is
    ''' saved before moving so its edits are kept.
    ''' </summary>
    Private Sub UpdateButtonStatus(sender As Object, e As System.EventArgs) Handles cmdNextConn.Click, cmdPreviousConn.Click

        Dim strCallerName As String
        strCallerName = CType(sender, Button).Name

        'Store Current User values into the memory Array
        SaveCurrentConnection()

        'Update the Current Connection Number Based on what button was clicked
        Select Case strCallerName.ToLower
            Case "cmdnextconn"
                CurrentConnectionNum += 1
                ' Clamps at the upper bound; with 3 connections, pressing Next at index 2 leaves
                ' it at 2.
                If CurrentConnectionNum > ReportConnectionInfo.GetUpperBound(0) Then CurrentConnectionNum = ReportConnectionInfo.GetUpperBound(0)
            Case "cmdpreviousconn"
                CurrentConnectionNum -= 1
                If CurrentConnectionNum < 0 Then CurrentConnectionNum = 0
        End Select

        'Disable/Enable Buttons based on Connection Number
        If CurrentConnectionNum = 0 Then
            cmdPreviousConn.Enabled = False
        Else
            cmdPreviousConn.Enabled = True
        End If

        If CurrentConnectionNum = ReportConnectionInfo.GetUpperBound(0) Then
            cmdNextConn.Enabled = False
        Else
            cmdNextConn.Enabled = True
        End If

        'Update the Connection values based on the new Connection Number
        DisplayConnectionInfo()
    End Sub

    ''' <summary>
    ''' Fills the default fields from ReportConnectionInfo at CurrentConnectionNum, and the DB
    ''' fields from the stored entry with the same Source, ConnectionName and ConnectionNum. Without
    ''' such an entry, the DB fields copy the defaults with a blank password. Nothing changes when
    ''' the report has no connections.
    ''' </summary>
    Private Sub DisplayConnectionInfo()
        Dim i As Int16
        Dim blnFound As Boolean

        If ReportConnectionInfo.Count > 0 Then

            'load the connection source
            If ReportConnectionInfo(CurrentConnectionNum).Source = "M" Then
                txtConnSource.Text = "Main Report"
                txtConnSource.Tag = ReportConnectionInfo(CurrentConnectionNum).Source
            ElseIf ReportConnectionInfo(CurrentConnectionNum).Source = "S" Then
                txtConnSource.Text = "Sub Report"
                txtConnSource.Tag = ReportConnectionInfo(CurrentConnectionNum).Source
            End If

            'load the connection information in the default section
            txtConnName.Text = ReportConnectionInfo(CurrentConnectionNum).ConnectionName
            txtConnNum.Text = ReportConnectionInfo(CurrentConnectionNum).ConnectionNum
            txtConnServer.Text = ReportConnectionInfo(CurrentConnectionNum).ServerName
            txtConnDatabase.Text = ReportConnectionInfo(CurrentConnectionNum).DatabaseName

            ' CBool turns any non-zero IntegradedSecurity into True.
            chkConnTrusted.Checked = CBool(ReportConnectionInfo(CurrentConnectionNum).IntegradedSecurity)

            txtConnUser.Text = ReportConnectionInfo(CurrentConnectionNum).UserName

            'load the connection information for that connection
            ' if we have something set up in the DB

            If Not StoredConnectionInfo Is Nothing Then
                For i = 0 To UBound(StoredConnectionInfo)
                    If ReportConnectionInfo(CurrentConnectionNum).Source = StoredConnectionInfo(i).Source And _
                        ReportConnectionInfo(CurrentConnectionNum).ConnectionName = StoredConnectionInfo(i).ConnectionName And _
                        ReportConnectionInfo(CurrentConnectionNum).ConnectionNum = StoredConnectionInfo(i).ConnectionNum Then
                        txtConnServerDB.Text = StoredConnectionInfo(i).ServerName
                        txtConnDatabaseDB.Text = StoredConnectionInfo(i).DatabaseName

                        ' Any value but 0 is trusted: a stored row holds 1, a connection just read
                        ' from the report holds True as -1.
                        If StoredConnectionInfo(i).IntegradedSecurity = 0 Then
                            chkConnTrustedDB.Checked = False
                        Else
                            chkConnTrustedDB.Checked = True
                        End If

                        txtConnUserDB.Text = StoredConnectionInfo(i).UserName
                        txtConnPasswordDB.Text = StoredConnectionInfo(i).Password
                        blnFound = True
                        Exit For
                    End If
                Next
            End If

            ' Fallback when StoredConnectionInfo is Nothing or holds no matching entry. The
            ' password is left blank rather than copied.
            If Not blnFound Then
                txtConnServerDB.Text = txtConnServer.Text
                txtConnDatabaseDB.Text = txtConnDatabase.Text

                chkConnTrustedDB.Checked = chkConnTrusted.Checked

                txtConnUserDB.Text = txtConnUser.Text
                txtConnPasswordDB.Text = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the DB fields on screen into the stored entry that matches the current report
    ''' connection; if no entry matches, nothing is written. ConnectionName comes from the default
    ''' field, which holds the report's own name, so the matching key stays the same. Callers use it
    ''' before moving to another connection, previewing and saving, since until then edits exist
    ''' only in the text boxes.
    ''' </summary>
    Private Function SaveCurrentConnection() As Boolean
        Dim i As Int16

        For i = 0 To UBound(StoredConnectionInfo)
            If ReportConnectionInfo(CurrentConnectionNum).Source = StoredConnectionInfo(i).Source And _
                ReportConnectionInfo(CurrentConnectionNum).ConnectionName = StoredConnectionInfo(i).ConnectionName And _
                ReportConnectionInfo(CurrentConnectionNum).ConnectionNum = StoredConnectionInfo(i).ConnectionNum Then
                StoredConnectionInfo(i).ConnectionName = txtConnName.Text
                StoredConnectionInfo(i).ServerName = txtConnServerDB.Text
                StoredConnectionInfo(i).DatabaseName = txtConnDatabaseDB.Text

                ' Trusted is stored as 1, otherwise 0.
                If chkConnTrustedDB.Checked Then
                    StoredConnectionInfo(i).IntegradedSecurity = 1
                Else
                    StoredConnectionInfo(i).IntegradedSecurity = 0
                End If

                StoredConnectionInfo(i).UserName = txtConnUserDB.Text
                StoredConnectionInfo(i).Password = txtConnPasswordDB.Text
                Exit For
            End If
        Next


    End Function

    ''' <summary>
    ''' A trusted connection needs no user name, so the default user box is hidden while the box is
    ''' checked.
    ''' </summary>
    Private Sub chkConnTrusted_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkConnTrusted.CheckedChanged
        If chkConnTrusted.Checked Then
            txtConnUser.Visible = False
        Else
            txtConnUser.Visible = True
        End If
        pnlConnectionDetails.Invalidate()
    End Sub

    ''' <summary>
    ''' Tag mirrors the checked state as 1 or 0, the same encoding SaveCurrentConnection stores. The
    ''' user and password boxes are hidden for trusted logins.
    ''' </summary>
    Private Sub chkConnTrustedDB_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkConnTrustedDB.CheckedChanged
        If chkConnTrustedDB.Checked Then
            chkConnTrustedDB.Tag = 1
            txtConnUserDB.Visible = False
            txtConnPasswordDB.Visible = False
        Else
            chkConnTrustedDB.Tag = 0
            txtConnUserDB.Visible = True
            txtConnPasswordDB.Visible = True
        End If
        pnlConnectionDetails.Invalidate()
    End Sub

#End Region

#Region " Browse and Preview "
    ''' <summary>
    ''' Sets the public path even when the chosen file does not exist; the message only informs the
    ''' user.
    ''' </summary>
    Private Sub BrowsePulic(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowsePublic.Click

        OpenFileDialog.Filter = "Crystal Reports (*.RPT)|*.RPT|All Files (*.*)|*.*"
        OpenFileDialog.FileName = ""
        Dim dgResult As DialogResult
        dgResult = OpenFileDialog.ShowDialog

        If dgResult = Windows.Forms.DialogResult.OK Then

            If Not IO.File.Exists(OpenFileDialog.FileName) Then
                MessageBox.Show("Unable to find the selected report.", _
                                "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            txtPublicPath.Text = OpenFileDialog.FileName
        End If

    End Sub

    ''' <summary>
    ''' Client mode previews the file at the public path, and otherwise the local file. The current
    ''' on-screen connection is saved first so ApplyConnectionToReport sends the latest values.
    ''' </summary>
    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click

        SaveCurrentConnection()

        Dim ReportView As New RaldeRo.frmPreview


        If SyrotorDataAccess.clsCurrentSoftwareState.ClientMode Then
            cls_CrystalReport.Load(txtPublicPath.Text)
        Else
            cls_CrystalReport.Load(txtRPTLocation.Text)
        End If


        ' Must follow Load, because it reads the DataSourceConnections of the freshly loaded
        ' document.
        ApplyConnectionToReport()


        ReportView.CrystalReportViewer1.ReportSource = cls_CrystalReport

        ReportView.Show()
    End Sub

    ''' <summary>
    ''' Pushes every stored entry onto cls_CrystalReport. "M" entries set the main report connection
    ''' at index ConnectionNum. "S" entries open the subreport named by ConnectionName and set its
    ''' connection at ConnectionNum. Entries with any other Source, such as unused slots, are
    ''' skipped. An IntegradedSecurity of 0 sends user and password; any other value requests
    ''' integrated security with server and database only.
    ''' </summary>
    Private Function ApplyConnectionToReport() As Boolean
        Dim i As Int16

        For i = 0 To UBound(StoredConnectionInfo)

            If StoredConnectionInfo(i).Source = "M" Then

                Dim ConnInfo As CrystalDecisions.Shared.IConnectionInfo
                ConnInfo = cls_CrystalReport.DataSourceConnections(StoredConnectionInfo(i).ConnectionNum)

                If StoredConnectionInfo(i).IntegradedSecurity = 0 Then
                    ConnInfo.IntegratedSecurity = False

                    ConnInfo.SetConnection(StoredConnectionInfo(i).ServerName, _
                        StoredConnectionInfo(i).DatabaseName, _
                        StoredConnectionInfo(i).UserName, _
                        StoredConnectionInfo(i).Password)

                Else
                    ConnInfo.IntegratedSecurity = True

                    ConnInfo.SetConnection(StoredConnectionInfo(i).ServerName, _
                        StoredConnectionInfo(i).DatabaseName, True)

                End If
            ElseIf StoredConnectionInfo(i).Source = "S" Then
                Dim CrReportDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument
                CrReportDoc = cls_CrystalReport.OpenSubreport(StoredConnectionInfo(i).ConnectionName)

                Dim ConnInfo As CrystalDecisions.Shared.IConnectionInfo
                ConnInfo = CrReportDoc.DataSourceConnections(StoredConnectionInfo(i).ConnectionNum)

                If StoredConnectionInfo(i).IntegradedSecurity = 0 Then
                    ConnInfo.IntegratedSecurity = False

                    ConnInfo.SetConnection(StoredConnectionInfo(i).ServerName, _
                            StoredConnectionInfo(i).DatabaseName, _
                            StoredConnectionInfo(i).UserName, _
                            StoredConnectionInfo(i).Password)

                Else
                    ConnInfo.IntegratedSecurity = True

                    ConnInfo.SetConnection(StoredConnectionInfo(i).ServerName, _
                            StoredConnectionInfo(i).DatabaseName, True)

                End If
            End If


        Next

    End Function

#End Region

#Region " Save Function "
    ''' <summary>
    ''' Refuses to save while any of the four length-checked boxes is red. Otherwise it writes the
    ''' main record, captures the on-screen connection and writes all stored connections under the
    ''' report number. Any exception from these steps is shown and turned into False, so callers
    ''' need only check the result.
    ''' </summary>
    Private Function SaveData() As Boolean

        ' Confirm that we dont have any fields >  than their maximums
        If txtRPTLocation.BackColor = Color.Red OrElse txtPublicPath.BackColor = Color.Red OrElse _
           txtReportName.BackColor = Color.Red OrElse txtDescription.BackColor = Color.Red Then
            MessageBox.Show("One or more of the fields are to long to store. Please " & _
                            "shorten and save again.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            'save the report stuff
            Try
                RptInfo.IDNum = cls_RPTIDNum
                RptInfo.Path = txtRPTLocation.Text
                RptInfo.Name = txtReportName.Text
                RptInfo.Description = txtDescription.Text
                RptInfo.RPTGrpIDNum = cmbGroupList.SelectedValue
                RptInfo.PublicPath = txtPublicPath.Text


                SyrotorDataAccess.PutRptMain(RptInfo)

                ' Captures the edits to the connection on screen, which exist only in the text
                ' boxes, before the whole array is written.
                SaveCurrentConnection()

                SyrotorDataAccess.PutAllConnectionData(cls_RPTIDNum, StoredConnectionInfo)

                Return True
            Catch ex As Exception
                MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Return False
            End Try
        End If

    End Function

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' chkNewRecord is cleared before saving so the Close call below does not prompt again in
        ' FormClosing. On failure the old value is restored so the prompt still appears.
        Dim blnWasNew As Boolean = chkNewRecord.Checked
        chkNewRecord.Checked = False

        If SaveData() Then
            RaiseEvent SavedReportObject()
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Else
            chkNewRecord.Checked = blnWasNew
            MessageBox.Show("Failed to save report object data", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click

        ' Apply keeps the form open. After success the record counts as existing, so closing no
        ' longer prompts and delete becomes available.
        If SaveData() Then
            chkNewRecord.Checked = False
            cmdReportDelete.Enabled = True
        Else
            MessageBox.Show("Failed to save report object data", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
#End Region

#Region " Delete Function "
    Private Sub cmdReportDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReportDelete.Click

        If MessageBox.Show("Are you sure that you want to delete this report from the system?", "Delete Report", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            ' Deletes by report number; the event lets listeners refresh once the record is gone.
            If SyrotorDataAccess.DeleteRPTNumber(cls_RPTIDNum) Then
                RaiseEvent SavedReportObject()
                Me.Close()
            Else
                MessageBox.Show("Delete failed")
            End If
        End If

    End Sub
#End Region

#Region " Group Handling "
    Private Sub btnAddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddGroup.Click

        ' Opens the group editor modally; on OK the combo is rebound so a newly added group
        ' appears.
        Dim frmAddGroup As New ReportGroup(SyrotorDataAccess, 0)
        Dim RslAddGroup As DialogResult
        RslAddGroup = frmAddGroup.ShowDialog()

        If RslAddGroup = Windows.Forms.DialogResult.OK Then

            LoadGroups()

        End If

    End Sub
#End Region

#Region " Validate Text Fields "

    ''' <summary>
    ''' Tag holds the box's maximum length. Reaching it, not only passing it, turns the box red: 50
    ''' characters with a Tag of 50 is flagged. SaveData refuses to save while any box is red, and
    ''' the three handlers below apply the same rule to their own boxes.
    ''' </summary>
    Private Sub txtRPTLocation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRPTLocation.TextChanged
        With CType(sender, TextBox)
            If .Text.Length >= .Tag Then
                .BackColor = Color.Red
            Else
                .BackColor = Color.Empty
            End If
        End With
    End Sub

    Private Sub txtPublicPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPublicPath.TextChanged
        With CType(sender, TextBox)
            If .Text.Length >= .Tag Then
                .BackColor = Color.Red
            Else
                .BackColor = Color.Empty
            End If
        End With
    End Sub

    Private Sub txtReportName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReportName.TextChanged
        With CType(sender, TextBox)
            If .Text.Length >= .Tag Then
                .BackColor = Color.Red
            Else
                .BackColor = Color.Empty
            End If
        End With
    End Sub

    Private Sub txtDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged
        With CType(sender, TextBox)
            If .Text.Length >= .Tag Then
                .BackColor = Color.Red
            Else
                .BackColor = Color.Empty
            End If
        End With
    End Sub

#End Region


    ''' <summary>
    ''' Loads the local report afresh, applies the stored connections and runs VerifyDatabase
    ''' against them.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        cls_CrystalReport.Load(txtRPTLocation.Text)
        ApplyConnectionToReport()

        cls_CrystalReport.VerifyDatabase()

        MessageBox.Show("YES !!!!!!!!!!!!!")

    End Sub

    ''' <summary>
    ''' Lists the logon properties and attributes of the main report's first connection into the two
    ''' grids as name and value text; cls_CrystalReport must already be loaded.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Dim i As Integer
        Dim row() As String

        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()

        DataGridView1.Columns.Add("Name", "Name")
        DataGridView1.Columns.Add("Value", "Value")

        DataGridView2.Rows.Clear()
        DataGridView2.Columns.Clear()

        DataGridView2.Columns.Add("Name", "Name")
        DataGridView2.Columns.Add("Value", "Value")


        For Each PropertyIndex As CrystalDecisions.Shared.NameValuePair2 In cls_CrystalReport.DataSourceConnections(0).LogonProperties
            row = New String() {CStr(PropertyIndex.Name), PropertyIndex.Value.ToString}
            DataGridView1.Rows.Add(row)
        Next
        i = cls_CrystalReport.DataSourceConnections(0).Attributes.Collection.Count

        For Each PropertyIndex As CrystalDecisions.Shared.NameValuePair2 In cls_CrystalReport.DataSourceConnections(0).Attributes.Collection
            row = New String() {CStr(PropertyIndex.Name), PropertyIndex.Value.ToString}
            DataGridView2.Rows.Add(row)
        Next
    End Sub

    ''' <summary>
    ''' Reloads the local report, then applies the values in the DB fields and in both grids to
    ''' connection 0 and to every table of the main report. Grid rows with an empty name cell are
    ''' skipped.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click

        Dim LOI As CrystalDecisions.Shared.TableLogOnInfo
        Dim myTables As CrystalDecisions.CrystalReports.Engine.Tables

        cls_CrystalReport.Load(txtRPTLocation.Text)

        Dim ConnInfoNEW As New CrystalDecisions.Shared.ConnectionInfo

        With ConnInfoNEW
            .AllowCustomConnection = True
            .ServerName = txtConnServerDB.Text
            .DatabaseName = txtConnDatabaseDB.Text
            .UserID = txtConnUserDB.Text
            .Password = txtConnPasswordDB.Text
            ' The connection type is copied from the loaded report, so only the server, login and
            ' properties change.
            .Type = cls_CrystalReport.DataSourceConnections(0).Type
        End With

        Dim PropertyCollection As New CrystalDecisions.Shared.NameValuePairs2
        For Each objRow As DataGridViewRow In DataGridView1.Rows
            If objRow.Cells(0).Value <> Nothing Then
                PropertyCollection.Add(New CrystalDecisions.Shared.NameValuePair2(objRow.Cells(0).Value, objRow.Cells(1).Value))
            End If
        Next

        Dim COI As New CrystalDecisions.Shared.DbConnectionAttributes
        For Each objRow As DataGridViewRow In DataGridView2.Rows
            If objRow.Cells(0).Value <> Nothing Then
                COI.Collection.Add(New CrystalDecisions.Shared.NameValuePair2(objRow.Cells(0).Value, objRow.Cells(1).Value))

            End If
        Next

        ConnInfoNEW.Attributes = COI
        ConnInfoNEW.LogonProperties = PropertyCollection

        cls_CrystalReport.DataSourceConnections(0).SetLogonProperties(PropertyCollection)

        myTables = cls_CrystalReport.Database.Tables


        For Each myTable As CrystalDecisions.CrystalReports.Engine.Table In myTables
            LOI = myTable.LogOnInfo
            If LOI.ConnectionInfo.ServerName = ConnInfoNEW.ServerName Then
            End If
            ' Each table receives the same new connection, whatever its current server.
            LOI.ConnectionInfo = ConnInfoNEW
            myTable.ApplyLogOnInfo(LOI)

        Next myTable

        MessageBox.Show("Applied")

    End Sub

    ''' <summary>
    ''' Shows cls_CrystalReport as it stands, without reloading, so changes applied by the other
    ''' buttons are kept.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click

        Dim ReportView As New RaldeRo.frmPreview

        ReportView.CrystalReportViewer1.ReportSource = cls_CrystalReport

        ReportView.Show()

    End Sub

    ''' <summary>
    ''' Applies the logon properties in the first grid to the connection chosen in the tree. Node
    ''' names encode the target: "main:server^2" is main connection 2, and "sub:Orders~server^1" is
    ''' connection 1 of subreport Orders. Parse errors, including having no node selected, are
    ''' caught and shown.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click

        Dim crReportDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Dim intConnIndex As Integer = 0
        Dim crConnInfo As CrystalDecisions.Shared.ConnectionInfo
        Dim intDelimiter As Integer = 0

        crConnInfo = New CrystalDecisions.Shared.ConnectionInfo()

        Dim intSelectedConn As Integer

        Try
            If trvConnections.SelectedNode.Name.Substring(0, 4) = "main" Then
                intDelimiter = trvConnections.SelectedNode.Name.IndexOf("^")
                ' Everything after ^ is the connection index within the main report.
                intConnIndex = Convert.ToInt16(trvConnections.SelectedNode.Name.Substring(intDelimiter + 1))

                crConnInfo.AllowCustomConnection = True
                crConnInfo.Type = cls_CrystalReport.DataSourceConnections(intConnIndex).Type

                Dim ConnProperties As New CrystalDecisions.Shared.NameValuePairs2


                For Each objRow As DataGridViewRow In DataGridView1.Rows
                    If objRow.Cells(0).Value <> Nothing Then
                        ConnProperties.Add(New CrystalDecisions.Shared.NameValuePair2(objRow.Cells(0).Value, objRow.Cells(1).Value))
                    End If
                Next

                crConnInfo.LogonProperties = ConnProperties

                cls_CrystalReport.DataSourceConnections(intConnIndex).SetLogonProperties(ConnProperties)

            ElseIf trvConnections.SelectedNode.Name.Substring(0, 3) = "sub" Then
                If trvConnections.SelectedNode.Name.Contains("~") Then
                    intDelimiter = trvConnections.SelectedNode.Name.IndexOf("^")
                    intConnIndex = Convert.ToInt16(trvConnections.SelectedNode.Name.Substring(intDelimiter + 1))
                    ' Removing the prefix leaves name~server^index, and the text before ~ is the
                    ' subreport name; sub:Orders~srv^1 gives Orders and index 1.
                    Dim SubRptName As String = trvConnections.SelectedNode.Name.Replace("sub:", "")
                    Dim FirstDelimiter As Integer
                    FirstDelimiter = SubRptName.IndexOf("~")

                    crConnInfo.AllowCustomConnection = True
                    crConnInfo.Type = cls_CrystalReport.OpenSubreport(SubRptName.Substring(0, FirstDelimiter)).DataSourceConnections(intConnIndex).Type

                    Dim ConnProperties As New CrystalDecisions.Shared.NameValuePairs2

                    For Each objRow As DataGridViewRow In DataGridView1.Rows
                        If objRow.Cells(0).Value <> Nothing Then
                            ConnProperties.Add(New CrystalDecisions.Shared.NameValuePair2(objRow.Cells(0).Value, objRow.Cells(1).Value))
                        End If
                    Next

                    crConnInfo.LogonProperties = ConnProperties

                    cls_CrystalReport.OpenSubreport(SubRptName.Substring(0, FirstDelimiter)).DataSourceConnections(intConnIndex).SetLogonProperties(ConnProperties)

                End If
            End If

            intSelectedConn = CInt(trvConnections.SelectedNode.Name.Substring(trvConnections.SelectedNode.Name.IndexOf("^") + 1))

            MessageBox.Show("Applied")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs when the advanced option is checked and when it is unchecked, so the grids are cleared
    ''' either way before the panels swap.
    ''' </summary>
    Private Sub optStandardConnection_CheckedChanged(sender As Object, e As System.EventArgs) Handles optAdvancedConnection.CheckedChanged
        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()
        DataGridView2.Rows.Clear()
        DataGridView2.Columns.Clear()

        If optAdvancedConnection.Checked = True Then
            grpAdvConn.Visible = True
            grpStdGen.Visible = False
            pnlConnectionDetails.Visible = False
            LoadConnections()

        Else
            grpAdvConn.Visible = False
            grpStdGen.Visible = True
            pnlConnectionDetails.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from cls_CrystalReport, loading the local file only if nothing is loaded
    ''' yet. Main connections become children of nodMain, and each subreport becomes a child of
    ''' nodSub with its own connections beneath it. Node names carry the index that the AfterSelect
    ''' and Button5 handlers parse later.
    ''' </summary>
    Private Function LoadConnections() As Boolean


        trvConnections.Nodes.Clear()
        Dim i As Integer = 0
        Dim nodConn As New TreeNode("Main Report")
        nodConn.Name = "nodMain"
        trvConnections.Nodes.Add(nodConn)
        nodConn = New TreeNode("Sub Reports")
        nodConn.Name = "nodSub"
        trvConnections.Nodes.Add(nodConn)

        Dim crdsDataSource As CrystalDecisions.CrystalReports.Engine.InternalConnectionInfo
        Dim crReportDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim crSubDataSource As CrystalDecisions.CrystalReports.Engine.InternalConnectionInfo

        If cls_CrystalReport.IsLoaded = False Then cls_CrystalReport.Load(txtRPTLocation.Text)

        Try
            For Each crdsDataSource In cls_CrystalReport.DataSourceConnections()
                nodConn = New TreeNode(crdsDataSource.ServerName)
                ' The index after ^ counts main connections from 0 in enumeration order, matching
                ' DataSourceConnections(index).
                nodConn.Name = "main:" & crdsDataSource.ServerName.ToLower & "^" & i.ToString.Trim
                trvConnections.Nodes("nodMain").Nodes.Add(nodConn)
                i += 1
            Next

            For Each crReportDoc In cls_CrystalReport.Subreports

                nodConn = New TreeNode(crReportDoc.Name)
                nodConn.Name = "sub:" & crReportDoc.Name
                trvConnections.Nodes("nodSub").Nodes.Add(nodConn)

                ' Indices restart at 0 for each subreport because they address that subreport's
                ' own DataSourceConnections.
                i = 0
                For Each crSubDataSource In crReportDoc.DataSourceConnections
                    nodConn = New TreeNode(crSubDataSource.ServerName)
                    nodConn.Name = "sub:" & crReportDoc.Name & "~" & crSubDataSource.ServerName & "^" & i.ToString.Trim
                    ' Finds the subreport node added just above by its key name, so its
                    ' connections nest under it.
                    trvConnections.Nodes("nodSub").Nodes("sub:" & crReportDoc.Name.ToLower).Nodes.Add(nodConn)

                    i += 1
                Next
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Function


    ''' <summary>
    ''' Loads the grids for a connection node and enables the button that adds UserID and Password
    ''' rows. Subreport nodes without ~ and the two root nodes clear the grids instead.
    ''' </summary>
    Private Sub trvConnections_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles trvConnections.AfterSelect
        Dim strReportName As String
        Dim intDelimiter, intSecondDelimiter, intConnIndex As Integer

        Try
            ' Root names such as nodMain start with neither main nor sub, so they fall through to
            ' the last branch.
            If trvConnections.SelectedNode.Name.Substring(0, 4) = "main" Then

                intDelimiter = trvConnections.SelectedNode.Name.IndexOf("^")
                intConnIndex = Convert.ToInt16(trvConnections.SelectedNode.Name.Substring(intDelimiter + 1))
                btnAddMissingProps.Enabled = True
                LoadProperties(Nothing, intConnIndex)

            ElseIf trvConnections.SelectedNode.Name.Substring(0, 3) = "sub" Then
                If trvConnections.SelectedNode.Name.Contains("~") Then

                    intDelimiter = trvConnections.SelectedNode.Name.IndexOf("^")
                    intConnIndex = Convert.ToInt16(trvConnections.SelectedNode.Name.Substring(intDelimiter + 1))

                    strReportName = trvConnections.SelectedNode.Name.Replace("sub:", "")

                    intSecondDelimiter = strReportName.IndexOf("~")

                    btnAddMissingProps.Enabled = True
                    LoadProperties(strReportName.Substring(0, intSecondDelimiter), intConnIndex)
                Else
                    DataGridView1.Rows.Clear()
                    DataGridView1.Columns.Clear()
                    DataGridView2.Rows.Clear()
                    DataGridView2.Columns.Clear()
                    btnAddMissingProps.Enabled = False
                End If
            Else
                btnAddMissingProps.Enabled = False
                DataGridView1.Rows.Clear()
                DataGridView1.Columns.Clear()
                DataGridView2.Rows.Clear()
                DataGridView2.Columns.Clear()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the logon properties and connection attributes of one connection, taken from the named
    ''' subreport, or from the main report when SubReportName is Nothing. The name column is
    ''' read-only, so only values can be edited.
    ''' </summary>
    Private Function LoadProperties(ByVal SubReportName As String, ByVal ConnIndex As Integer) As Boolean


        Dim CrDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim row() As String

        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()

        DataGridView1.Columns.Add("Name", "Name")
        DataGridView1.Columns.Add("Value", "Value")
        DataGridView1.Columns(0).ReadOnly = True

        DataGridView2.Rows.Clear()
        DataGridView2.Columns.Clear()

        DataGridView2.Columns.Add("Name", "Name")
        DataGridView2.Columns.Add("Value", "Value")
        DataGridView2.Columns(0).ReadOnly = True

        If Not SubReportName Is Nothing Then
            CrDocument = cls_CrystalReport.OpenSubreport(SubReportName)
        Else
            CrDocument = cls_CrystalReport

        End If

        For Each PropertyIndex As CrystalDecisions.Shared.NameValuePair2 In CrDocument.DataSourceConnections(ConnIndex).LogonProperties
            row = New String() {CStr(PropertyIndex.Name), PropertyIndex.Value.ToString, ""}
            DataGridView1.Rows.Add(row)
        Next

        For Each PropertyIndex As CrystalDecisions.Shared.NameValuePair2 In CrDocument.DataSourceConnections(ConnIndex).Attributes.Collection
            row = New String() {CStr(PropertyIndex.Name), PropertyIndex.Value.ToString, ""}
            DataGridView2.Rows.Add(row)
        Next

    End Function

    ''' <summary>
    ''' Appends a UserID row, prefilled from the default user box, and an empty Password row, so the
    ''' apply buttons include them in the logon properties they send.
    ''' </summary>
    Private Sub btnAddMissingProps_Click(sender As System.Object, e As System.EventArgs) Handles btnAddMissingProps.Click
        Dim row() As String

        row = New String() {"UserID", txtConnUser.Text, ""}
        DataGridView1.Rows.Add(row)
        row = New String() {"Password", "", ""}
        DataGridView1.Rows.Add(row)
    End Sub

End Class
