' Lets an operator manage client users and parts of an import screen on a database utility form.
' On the Users tab, LoadCurrentUsers decrypts each user row into a ClientInfoTV and places it in a
' tree grouped by client type. Selecting a node fills the detail fields, and for master clients
' LoadReports shows the report list with the user's allowed reports ticked. The Change/Save button
' uses its own caption as the edit state. On save it reads the level and lock flag from the Tags
' that the option and checkbox handlers keep current, then resets through btnCancelUser_Click. All
' data access goes through the single BelrotroSettings instance, while the import handlers only
' toggle controls and write the import log to a file.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.StringReader
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports V5Encryption

Partial Public Class DBUtility
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Carries a FenvaRel.SDL.ExportObject together with a Boolean CreatedOK flag; the other Check*
    ''' structures below follow the same flag-plus-object shape for their own types.
    ''' </summary>
    Public Structure CheckExportItem
        Dim CreatedOK As Boolean
        Dim ExportItem As FenvaRel.SDL.ExportObject
    End Structure

    Public Structure CheckJob
        Dim CreatedOK As Boolean
        Dim JobObject As FenvaRel.SDL.JobDetail
    End Structure

    Public Structure CheckParameter
        Dim CreatedOK As Boolean
        Dim ParameterObject As FenvaRel.SDL.ParameterObject
    End Structure

    Public Structure CheckProcessGroup
        Dim CreatedOK As Boolean
        Dim ProcessGroup As FenvaRel.SDL.ProcessGroup
    End Structure

    Public Structure CheckReportItem
        Dim CreatedOK As Boolean
        Dim ReportItem As FenvaRel.SDL.ItemDetail
    End Structure

    Public Structure CheckSchedule
        Dim CreatedOK As Boolean
        Dim ScheduleObject As FenvaRel.SDL.Schedule
    End Structure

    ''' <summary>
    ''' Report record with an Int16 ID, an Int16 job number and a name.
    ''' </summary>
    Public Structure V5Reports
        Dim ID As Int16
        Dim V5OrgJobNum As Int16
        Dim Name As String
    End Structure

    ' ********** Format V5 Structures *************
    Public Structure V5Parms
        ''' <summary>
        ''' V5Parms holds one parameter as strings, with short counts for the two Vari pairs and the
        ''' Dynam* strings as a separate group.
        ''' </summary>
        Dim IDNum As Int16 '// Used for lookup
        Dim ParmName As String
        Dim ParmValue As String
        Dim ParmType As String
        Dim RStart As String
        Dim REnd As String
        Dim RType As String
        Dim VariType As String
        Dim VariAmount As Short
        Dim VariType2 As String
        Dim VariAmount2 As Short
        Dim DynamODBC As String
        Dim DynamUID As String
        Dim DynamPW As String
        Dim DynamTable As String
        Dim DynamField As String
        Dim DynamFilterField As String
        Dim DynamFilterCondition As String
        Dim DynamFilterText As String
    End Structure

    ''' <summary>
    ''' V5Jobs holds one job's settings; apart from the strings and the NextRun date, every setting
    ''' is an Int16, including the on/off style options.
    ''' </summary>
    Public Structure V5Jobs
        Dim IDNum As Int16 ' // Used For Lookup
        Dim Name As String
        Dim Path As String
        Dim NextRun As DateTime
        Dim HoldOccurs As Int16
        Dim Owner As String
        Dim Status As Int16
        Dim ProcessingTime As Int16
        Dim Occurs As Int16
        Dim OccursAt As String
        Dim IncludeWeekEnd As Int16
        Dim DayofWeek As String
        Dim DayofMonth As Int16
        Dim AdvMonth As Int16
        Dim OutputTo As Int16
        Dim EmailAddress As String
        Dim Subject As String
        Dim Body As String
        Dim PrintDriver As String
        Dim PrinterName As String
        Dim PrinterPort As String
        Dim ExportType As Int16
        Dim ZeroRecord As Int16
        Dim ErrorRetry As Int16
        Dim ErrorCount As Int16
        Dim EAmount As Int16
        Dim EInterval As Int16
        Dim FileLocation As String
        Dim AppendDT As Int16
        Dim AppendTime As Int16
        Dim NumOfCopies As Int16
        Dim AlternateApp As Int16
        Dim MultiDestination As Int16
        Dim FTPServer As String
        Dim FTPAddPath As String
        Dim HTMLMsgBody As String
        Dim ZipExport As String
        Dim ZipPassword As String
        Dim CC As String
        Dim BCC As String

        'XLSNew Object Parts
        Dim Priority As Int16
        ''' <summary>
        ''' The Excel* members, EnableArchive included, are all Int16 values alongside the string
        ''' ArchivePath.
        ''' </summary>
        Dim ExcelUseConstantColumnWidth As Int16
        Dim ExcelAreaNum As Int16
        Dim ExcelAreaType As Int16
        Dim ExcelChopHeader As Int16
        Dim ExcelConstantColumnWidth As Int16
        Dim ExcelConvertDate As Int16
        Dim ExcelExportImages As Int16
        Dim ExcelExportPageAreaPair As Int16
        Dim ExcelMaintainColumnAlignment As Int16
        Dim ExcelMaintainRelativeObjectPosition As Int16
        Dim ExcelPageBreaks As Int16
        Dim ExcelShowGridLine As Int16
        Dim ExcelTabHasColumnHeadings As Int16
        Dim ExcelUseFormatinDataOnly As Int16
        Dim ExcelUseTabularFormat As Int16
        Dim ExcelUseWorksheetFunctions As Int16
        Dim EnableArchive As Int16
        Dim ArchivePath As String
    End Structure

    ''' <summary>
    ''' FTP server record: name, address, path and credentials as strings, keyed by V6IdNum.
    ''' </summary>
    Public Structure V5FtpServers
        Dim V6IdNum As Int16 ' // Used for lookup
        Dim Name As String
        Dim Address As String
        Dim Path As String
        Dim UID As String
        Dim PW As String
    End Structure

    ''' <summary>
    ''' Mail settings with port and EmailOnError as Int16 and the rest as strings, apart from the
    ''' Int16 V6IdNum.
    ''' </summary>
    Public Structure V5EmailSettings
        Dim PortNum As Int16
        Dim ServerName As String
        Dim UID As String
        Dim Password As String
        Dim Reply As String
        Dim Anonymous As String
        Dim EmailOnError As Int16
        Dim ErrorEmail As String
        Dim V6IdNum As Int16
    End Structure

    ''' <summary>
    ''' Pairs a job ID with one schedule date.
    ''' </summary>
    Public Structure V5CustomSchedule
        Dim JobIdNum As Int16
        Dim ScheduleDate As DateTime
    End Structure
    ''' <summary>
    ''' The RS* filter members form four field/condition/filter sets, with an RSOper value after
    ''' each of the first three.
    ''' </summary>
    Public Structure V5MassDistribution
        Dim JobNum As Int16
        'DynamicRecepientsODBC
        Dim OdbcName As String
        Dim OdbcUID As String
        Dim OdbcPW As String
        Dim TableName As String
        Dim ExportFieldName As String
        Dim AppendExportField As String

        'ParameterTab
        Dim ParamterField As String
        Dim ParameterName As String
        '//Destination Record Filter
        Dim RSField1 As String
        Dim RSField1Cond As String
        Dim RSField1Filter As String
        Dim RSOper1 As String
        Dim RSField2 As String
        Dim RSField2Cond As String
        Dim RSField2Filter As String
        Dim RSOper2 As String
        Dim RSField3 As String
        Dim RSField3Cond As String
        Dim RSField3Filter As String
        Dim RSOper3 As String
        Dim RSField4 As String
        Dim RSField4Cond As String
        Dim RSField4Filter As String
        '// Physical ODBC Process Variable
        Dim StartField As String
        Dim StartSet As String
        Dim Successfiled As String
        Dim SuccessSet As String
        Dim Failedfield As String
        Dim FailedSet As String
    End Structure

    ''' <summary>
    ''' Stored in the Tag of each user node in trvClientList and read back in
    ''' trvClientList_AfterSelect. ID, ClientType and Locked are Single, so the decrypted text
    ''' converts to a number when assigned, and non-numeric text throws.
    ''' </summary>
    Private Structure ClientInfoTV
        Dim ID As Single
        Dim Name As String
        Dim Computer As String
        Dim ClientType As Single
        Dim Locked As Single
    End Structure

    ''' <summary>
    ''' Writes each line of lstImportDetails to ImportLog.txt in the folder the user picks, then
    ''' shows the full path. Cancelling the dialog writes nothing.
    ''' </summary>
    Private Sub btnExportImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportImport.Click
        With SaveFile
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = 0
            .Description = "Select destination location."
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Dim sfilename As String = .SelectedPath & "\ImportLog.txt"
                ' A StreamWriter given only a path creates the file or overwrites an existing
                ' ImportLog.txt.
                Dim sWriter As New System.IO.StreamWriter(sfilename)
                For Each lstLine As Object In lstImportDetails.Items
                    ' WriteLine(Object) writes each item's ToString text.
                    sWriter.WriteLine(lstLine)
                Next
                sWriter.Close()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                MessageBox.Show("File was saved to:" & Chr(10) & Chr(10) & sfilename, "Save", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shared by both time options, so a switch raises it twice. Both calls see the same checked
    ''' state and store the same TimeFrom value.
    ''' </summary>
    Private Sub optDatabaseTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLocalTime.CheckedChanged, optDatabaseTime.CheckedChanged
        'Udpate to settings
        If optDatabaseTime.Checked = True Then
            BelrotroSettings.clsCurrentSoftwareSettings.TimeFrom = FenvaRel.SDL.TimeAs.Database
        ElseIf optLocalTime.Checked = True Then
            BelrotroSettings.clsCurrentSoftwareSettings.TimeFrom = FenvaRel.SDL.TimeAs.Local
        End If
    End Sub
#Region " Windows Form Designer generated code "

    'This call is required by the Windows Form Designer.
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The single data-access object that every handler here uses for reads, writes and decryption,
    ''' and that also holds the current software settings.
    ''' </summary>
    Private BelrotroSettings As New FenvaRel.DAL
    Private ImportSqlConn As New SqlConnection
    Private ImportSQLCommand1 As New SqlCommand
#Region "Users"
    ''' <summary>
    ''' Clears and rebuilds both the client tree and the transfer combo on every call, so a repeated
    ''' call leaves no duplicates.
    ''' </summary>
    Private Function LoadCurrentUsers() As Boolean
        Dim nodTemp As TreeNode
        cmbCurrentUsers.Items.Clear()
        trvClientList.Nodes.Clear()
        'Load computers
        nodTemp = New TreeNode("Master")
        ' The root Names are the keys used by the Nodes("...") lookups in the loop below; renaming
        ' one breaks adding users under it.
        nodTemp.Name = "nodMaster"
        trvClientList.Nodes.Add(nodTemp)
        nodTemp = New TreeNode("Administrators")
        nodTemp.Name = "nodAdminClients"
        trvClientList.Nodes.Add(nodTemp)
        nodTemp = New TreeNode("Remote Clients")
        nodTemp.Name = "nodClients"
        trvClientList.Nodes.Add(nodTemp)
        nodTemp = New TreeNode("Viewer Clients")
        nodTemp.Name = "nodViewer"
        trvClientList.Nodes.Add(nodTemp)
        nodTemp = New TreeNode("Service Module")
        nodTemp.Name = "nodService"
        trvClientList.Nodes.Add(nodTemp)

        ' Each user row supplies UserIDNum plus four encrypted columns, Data1 to Data4.
        Dim dsList As DataSet = BelrotroSettings.GetListOfUsers()
        Dim dtbData As DataTable = dsList.Tables(0)
        For Each dr As DataRow In dtbData.Rows
            Dim sId As String = dr("UserIDNum").ToString
            ' Each column decrypts with clsPrivatePassWD and is split on ":", and only element 1
            ' is used. For example, decrypted text "X:ABC" gives "ABC". Text with no colon has no
            ' element 1 and throws.
            Dim strdata1() = BelrotroSettings.DecryptData(dr("Data1").ToString, BelrotroSettings.clsPrivatePassWD).Split(":")
            Dim strdata2() = BelrotroSettings.DecryptData(dr("Data2").ToString, BelrotroSettings.clsPrivatePassWD).Split(":")
            Dim strdata3() = BelrotroSettings.DecryptData(dr("Data3").ToString, BelrotroSettings.clsPrivatePassWD).Split(":")
            Dim strdata4() = BelrotroSettings.DecryptData(dr("Data4").ToString, BelrotroSettings.clsPrivatePassWD).Split(":")
            Dim ClientInfo As ClientInfoTV
            ClientInfo.ID = sId
            ClientInfo.Name = strdata1(1)
            ClientInfo.Computer = strdata2(1)
            ClientInfo.ClientType = strdata3(1)
            ClientInfo.Locked = strdata4(1)
            ' The node shows the upper-cased name, and the user ID becomes its Name, so the ID is
            ' the node's key in the tree.
            nodTemp = New TreeNode(strdata1(1).ToUpper)
            nodTemp.Name = sId
            nodTemp.Tag = ClientInfo
            ' Chooses by the raw type text. A value outside 4, 5, 6, 8 and 9 matches no case, so
            ' that user is added to neither the tree nor the combo.
            Select Case strdata3(1)
                Case "4" 'Normal client
                    trvClientList.Nodes("nodClients").Nodes.Add(nodTemp)
                    ' Combo entries read "(ID) NAME". cmdTransfer_Click takes the ID back from
                    ' between "(" and ")", so this format and that parse must change together.
                    cmbCurrentUsers.Items.Add("(" & nodTemp.Name & ") " & nodTemp.Text)
                Case "5" 'Master client
                    trvClientList.Nodes("nodMaster").Nodes.Add(nodTemp)
                    cmbCurrentUsers.Items.Add("(" & nodTemp.Name & ") " & nodTemp.Text)
                Case "6" 'service client
                    ' Service clients are shown by upper-cased computer name and are never put in
                    ' the combo, so they cannot be chosen as transfer targets.
                    nodTemp.Text = strdata2(1).ToUpper
                    trvClientList.Nodes("nodService").Nodes.Add(nodTemp)
                Case "8" ' Admin client
                    trvClientList.Nodes("nodAdminClients").Nodes.Add(nodTemp)
                    cmbCurrentUsers.Items.Add("(" & nodTemp.Name & ") " & nodTemp.Text)
                Case "9" ' Viewer client
                    trvClientList.Nodes("nodViewer").Nodes.Add(nodTemp)
                    cmbCurrentUsers.Items.Add("(" & nodTemp.Name & ") " & nodTemp.Text)
            End Select
        Next

    End Function

    ''' <summary>
    ''' Builds one root node per distinct value of column 3 and one child per report row, with
    ''' column 1 as its text and column 0 as its Tag. A child is ticked when its column 0 appears in
    ''' column 0 of the allowed list for txtUserID2, so txtUserID2 must be set before this is
    ''' called.
    ''' </summary>
    Private Sub LoadReports()
        Dim blnLoadded As Boolean
        Dim dtbReports As DataTable = Nothing
        Dim drwReports As DataRow = Nothing
        Dim dtbUsersRPTs As DataTable = Nothing
        Dim drwUsersRPTs As DataRow = Nothing

        trvReportList.Nodes.Clear()
        Dim dsReports As DataSet = BelrotroSettings.GetAllRPT
        dtbReports = dsReports.Tables(0)

        Dim dsUsersRPTs As DataSet = BelrotroSettings.GetUsersAllowedRPT(txtUserID2.Text)
        dtbUsersRPTs = dsUsersRPTs.Tables(0)

        ' For each report, the roots already added are scanned first, and a missing root is
        ' created before the child is added.
        For Each drwReports In dtbReports.Rows
            For Each nodRoot As TreeNode In trvReportList.Nodes
                If nodRoot.Text = drwReports.Item(3) Then
                    blnLoadded = True
                    Exit For
                End If
            Next
            If blnLoadded = False Then
                Dim nodRoot As New TreeNode
                nodRoot.Text = drwReports.Item(3)
                nodRoot.Name = drwReports.Item(3)
                trvReportList.Nodes.Add(nodRoot)
            End If
            ' Reset after each row so the next row's root search starts unfound.
            blnLoadded = False
            Dim nodChild As New TreeNode
            nodChild.Text = drwReports.Item(1)
            nodChild.Name = drwReports.Item(1)
            nodChild.Tag = drwReports.Item(0)

            For Each drwUsersRPTs In dtbUsersRPTs.Rows
                ' Compares the two IDs as Objects by late binding; the first match ticks the child
                ' and ends the scan.
                If drwUsersRPTs.Item(0) = drwReports.Item(0) Then
                    nodChild.Checked = 1
                    Exit For
                End If
            Next

            ' Finds the root by key, which works because the root's Name was set to the same
            ' column-3 value. For example, rows (1,"A",…,"Sales") and (2,"B",…,"Sales") yield one
            ' "Sales" root holding children A and B.
            trvReportList.Nodes.Item(drwReports.Item(3)).Nodes.Add(nodChild)
        Next
        ' The select and clear buttons appear only once a list exists; btnCancelUser_Click hides
        ' them again.
        Button3.Visible = True
        Button5.Visible = True
    End Sub

    ''' <summary>
    ''' "Select All" ticks every report in the list and "Clear All" clears them; Save stores them.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click, Button5.Click
        For Each nodRoot As TreeNode In trvReportList.Nodes
            For Each nodChild As TreeNode In nodRoot.Nodes
                ' The sender decides the state: Button3 ticks, and any other sender, here Button5,
                ' clears.
                nodChild.Checked = (sender Is Button3)
            Next
        Next
    End Sub

    Private Sub trvClientList_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvClientList.AfterSelect
        ' Group nodes carry no Tag, and converting Nothing to this structure gives its default
        ' value, so their ID is 0.
        Dim objUser As ClientInfoTV = trvClientList.SelectedNode.Tag

        txtUserID2.Text = objUser.ID
        txtComputerName.Text = objUser.Computer
        txtUserName.Text = objUser.Name

        ' ID 0, as on a group node, hides the user panels and leaves before any client-type
        ' handling.
        If objUser.ID = 0 Then
            grdUserProcessGroups.Visible = False
            grpTransferTo.Visible = False
            lblUserGroups.Visible = False

            grdUserProcessGroups.DataSource = Nothing
            grdUserProcessGroups.Rows.Clear()

            Label58.Visible = False
            trvReportList.Visible = False
            cmdChangeClientType.Enabled = False

            Exit Sub

        Else
            grpUserGeneral.Visible = True
            grpClientType.Visible = True
            grdUserProcessGroups.Visible = True
            grpTransferTo.Visible = True
            lblUserGroups.Visible = True
            cmdChangeClientType.Enabled = True
            ' Stored Locked 0 ticks the box and 1 clears it; any other value leaves it as it was.
            ' Changing the box also updates its Tag through chkClientLocked_CheckedChanged.
            If objUser.Locked = 0 Then chkClientLocked.Checked = True Else If objUser.Locked = 1 Then chkClientLocked.Checked = False

        End If
        ' Process groups are loaded for normal, master and admin clients only. Master is the only
        ' type that shows the report list here.
        If objUser.ClientType = 4 Then
            ' Checking an option raises optClientMaster_CheckedChanged, which records the matching
            ' level in optClientMaster.Tag for a later save.
            optClientNormal.Checked = True
            grdUserProcessGroups.DataSource = BelrotroSettings.GetUsersProcessGroups(objUser.ID).Tables(0)
            Label58.Visible = False
            trvReportList.Visible = False
        ElseIf objUser.ClientType = 9 Then
            Label58.Visible = False
            trvReportList.Visible = False
            optClientViewer.Checked = True
        ElseIf objUser.ClientType = 5 Then
            optClientMaster.Checked = True
            grdUserProcessGroups.DataSource = BelrotroSettings.GetUsersProcessGroups(objUser.ID).Tables(0)
            Label58.Visible = True
            trvReportList.Visible = True
            ' Runs after txtUserID2 was filled above, which LoadReports needs for the user's
            ' allowed reports.
            LoadReports()
        ElseIf objUser.ClientType = 6 Then
            Label58.Visible = False
            trvReportList.Visible = False
            grpClientType.Visible = True
            optClientService.Checked = True
            grdUserProcessGroups.Visible = False
            grpTransferTo.Visible = False
            lblUserGroups.Visible = False
        ElseIf objUser.ClientType = 8 Then
            Label58.Visible = False
            trvReportList.Visible = False
            trvReportList.Visible = False
            optClientAdmin.Checked = True
            grdUserProcessGroups.DataSource = BelrotroSettings.GetUsersProcessGroups(objUser.ID).Tables(0)
        End If

    End Sub

    ''' <summary>
    ''' The caption acts as the mode. "Change" enables the edit controls and disables the client
    ''' tree so the selection cannot move during editing. "Save" asks for confirmation; answering No
    ''' leaves edit mode on.
    ''' </summary>
    Private Sub cmdChangeClientType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeClientType.Click

        Select Case cmdChangeClientType.Text
            Case "Change"
                optClientAdmin.Enabled = True
                optClientMaster.Enabled = True
                optClientNormal.Enabled = True
                optClientViewer.Enabled = True
                optClientService.Enabled = True
                chkClientLocked.Enabled = True
                trvClientList.Enabled = False
                trvReportList.Enabled = True
                btnDeleteUser.Enabled = True
                btnCancelUser.Enabled = True
                grdUserProcessGroups.Enabled = True
                txtComputerName.Enabled = True
                cmdChangeClientType.Text = "Save"
            Case "Save"

                If MessageBox.Show("Do you what to save changes to this user?", "Save", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' The level and lock flag come from the Tags kept by
                    ' optClientMaster_CheckedChanged and chkClientLocked_CheckedChanged.
                    If BelrotroSettings.ChangeClientType(txtUserID2.Text, optClientMaster.Tag, chkClientLocked.Tag, txtComputerName.Text) = True Then
                        ' The ticked reports of a shown report list replace the user's allowed reports.
                        If trvReportList.Visible AndAlso BelrotroSettings.RemoveUsersAllowedRPT(txtUserID2.Text) Then
                            For Each nodRoot As TreeNode In trvReportList.Nodes
                                For Each nodChild As TreeNode In nodRoot.Nodes
                                    If nodChild.Checked Then BelrotroSettings.AddUserRPT(txtUserID2.Text, nodChild.Tag)
                                Next
                            Next
                        End If

                    Else
                        MessageBox.Show("Failed to update client ID", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End If
                    ' Success and failure both end by resetting, which reloads users and sets the
                    ' caption back to "Change".
                    btnCancelUser_Click(Nothing, Nothing)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Returns the Users tab to its read-only state and clears the detail fields. It also restores
    ''' the "Change" caption that cmdChangeClientType_Click reads as its mode, and it runs after
    ''' save, delete, transfer and on entering the tab.
    ''' </summary>
    Private Sub btnCancelUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelUser.Click
        grpTransferTo.Visible = False
        lblUserGroups.Visible = False
        grdUserProcessGroups.Visible = False

        ' The grid is unbound first because a DataGridView throws on Rows.Clear while it has a
        ' DataSource.
        grdUserProcessGroups.DataSource = Nothing
        grdUserProcessGroups.Rows.Clear()

        grdUserProcessGroups.Enabled = False

        Label58.Visible = False
        trvReportList.Visible = False
        Button3.Visible = False
        Button5.Visible = False
        cmdChangeClientType.Enabled = False

        optClientAdmin.Enabled = False
        optClientMaster.Enabled = False
        optClientNormal.Enabled = False
        optClientViewer.Enabled = False
        optClientService.Enabled = False
        chkClientLocked.Enabled = False
        trvClientList.Enabled = True
        trvReportList.Enabled = False
        btnDeleteUser.Enabled = False
        btnCancelUser.Enabled = False
        txtUserID2.Text = ""
        txtUserName.Text = ""
        txtComputerName.Text = ""
        txtComputerName.Enabled = False
        ' Rebuilding the tree drops the old selection, so no stale user stays selected.
        LoadCurrentUsers()
        cmdChangeClientType.Text = "Change"
    End Sub

    ''' <summary>
    ''' Deletes the user whose ID is in txtUserID2 after confirmation, reports the outcome and
    ''' resets either way.
    ''' </summary>
    Private Sub btnDeleteUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteUser.Click
        If MessageBox.Show("Do you wish to delete the selected user?", "User", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If BelrotroSettings.DeleteUser(txtUserID2.Text) Then

                MessageBox.Show("User deleted successfully", "User", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Failed to delete user ID", "User", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If
            btnCancelUser_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Shared by all five options, and the chosen level is always stored on optClientMaster.Tag
    ''' whichever option raised the event. The admin option maps to ClientLevels.MasterClient as
    ''' written.
    ''' </summary>
    Private Sub optClientMaster_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optClientMaster.CheckedChanged, optClientAdmin.CheckedChanged, optClientNormal.CheckedChanged, optClientViewer.CheckedChanged, optClientService.CheckedChanged
        If optClientMaster.Checked = True Then
            optClientMaster.Tag = FenvaRel.SDL.ClientLevels.Master
        ElseIf optClientAdmin.Checked = True Then
            optClientMaster.Tag = FenvaRel.SDL.ClientLevels.MasterClient
        ElseIf optClientNormal.Checked = True Then
            optClientMaster.Tag = FenvaRel.SDL.ClientLevels.Client
        ElseIf optClientViewer.Checked = True Then
            optClientMaster.Tag = FenvaRel.SDL.ClientLevels.Viewer
        ElseIf optClientService.Checked = True Then
            optClientMaster.Tag = FenvaRel.SDL.ClientLevels.Service
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Entering the Users tab resets the tab, and because btnCancelUser_Click already calls
    ''' LoadCurrentUsers, the list is built twice.
    ''' </summary>
    Private Sub TabSelect() Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab Is tabUsers Then
            btnCancelUser_Click(Nothing, Nothing)
            LoadCurrentUsers()

        End If
    End Sub

    Private Sub chkClientLocked_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkClientLocked.CheckedChanged

        If chkClientLocked.Checked = True Then
            ' The Tag mirrors Checked as a Boolean and is passed as the lock flag on save.
            chkClientLocked.Tag = True
        Else
            chkClientLocked.Tag = False
        End If

    End Sub

    Private Sub cmdTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTransfer.Click
        ' Holds the target ID parsed from the combo; for example, "(12) BOB" has ")" at index 3,
        ' so Substring(1, 2) gives "12", which converts to 12.
        Dim sClientId As Int16
        ' Testing for empty text first, with AndAlso, avoids converting "" to a number for the
        ' non-zero test, a conversion that would throw.
        If txtUserID2.Text <> "" AndAlso txtUserID2.Text <> 0 Then
            If cmbCurrentUsers.Text <> "" Then
                ' The ID between "(" and ")" of "(ID) NAME" is converted to Int16. This matches the
                ' format built in LoadCurrentUsers.
                sClientId = cmbCurrentUsers.Text.Substring(1, cmbCurrentUsers.Text.IndexOf(")") - 1)

                If MessageBox.Show("Do you wish to transfer all process groups to user :" & sClientId.ToString & "?", "Transfer", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' Moves the groups from the selected user to the chosen one; the call's result
                    ' is not checked.
                    Call BelrotroSettings.ChangeProcessGrpOwner(Me.txtUserID2.Text, sClientId)

                    LoadCurrentUsers()
                    btnCancelUser_Click(Nothing, Nothing)
                End If
            Else
                MessageBox.Show("You must select a new user to tranfser the process groups to")
            End If
        End If

    End Sub
#End Region

    Private Sub DBUtility_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Shown fires once, after the form first appears, so startup runs with the form already
        ' visible.
        MainStartup()
    End Sub

    ''' <summary>
    ''' "All jobs" disables choosing and ticks every job through btnImportSelectAll_Click, while
    ''' "selected jobs" re-enables the controls and keeps the ticks as they are.
    ''' </summary>
    Private Sub optImportAllJobs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optImportSelectedJobs.CheckedChanged, optImportAllJobs.CheckedChanged
        If optImportAllJobs.Checked Then
            lstImportJobsList.Enabled = False
            btnImportSelectAll.Enabled = False
            btnImportDeselectAll.Enabled = False
            chkImportGroupReports.Enabled = False

            btnImportSelectAll_Click(Nothing, Nothing)

        ElseIf optImportSelectedJobs.Checked = True Then
            lstImportJobsList.Enabled = True
            btnImportSelectAll.Enabled = True
            btnImportDeselectAll.Enabled = True
            chkImportGroupReports.Enabled = True
        End If
    End Sub

    Private Sub btnImportSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportSelectAll.Click
        ' Ticks each entry by index; an empty list does nothing.
        For i As Integer = 0 To lstImportJobsList.Items.Count - 1
            lstImportJobsList.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btnImportDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportDeselectAll.Click
        ' Clears each tick by index.
        For i As Integer = 0 To lstImportJobsList.Items.Count - 1
            lstImportJobsList.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub btnCloseImportDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseImportDetails.Click
        ' Hides the details panel and restores the options panel and the conversion button.
        grpImportDetails.Visible = False
        grpImportOptions.Visible = True
        cmdStartConversion.Enabled = True
    End Sub

End Class
