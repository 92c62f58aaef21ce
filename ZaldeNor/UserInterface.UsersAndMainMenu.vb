' Handles the user-maintenance screen and the main menu of the UserInterface form. ControlMainMenu
' hides every content panel and shows one; the "User Maintenance" choice calls LoadCurrentUsers,
' which fills trvClientList and cmbCurrentUsers from decrypted user rows. Selecting a tree node
' fills the user fields and shows the controls for that client type; for viewers it calls
' LoadReports, which reads txtUserID. The option buttons and lock box keep the chosen values in
' the Tags of optClientMaster and chkClientLocked. The Save step reads those Tags, then rewrites
' the user's allowed reports from the checked tree nodes.
Imports RaldeRo
Imports FenvaRel
Imports System.Object
Imports System.DateTime
Imports System.Drawing.Color
Imports System.IO.Stream
Imports System.Reflection
Imports System.String
Imports System.Diagnostics
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Math
Imports System.Byte
Imports System.Convert
Imports System.Array
Imports System.Threading.Thread
Imports System.Drawing.Drawing2D
Imports DevComponents.Editors.ComboItem
Imports DevComponents.DotNetBar
Imports System.Runtime.InteropServices.Marshal
Imports System.Windows.Forms
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports


Imports System.DirectoryServices
Imports System.Net.Mail
Imports ChilkatDotNet2


Partial Public Class UserInterface
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Category nodes from LoadCurrentUsers carry no Tag, so the ClientInfoTV read here has default
    ''' fields and ID 0, which the first branch below treats as "no user selected".
    ''' </summary>
    Private Sub trvClientList_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvClientList.AfterSelect
        Dim SelectedClientObj As ClientInfoTV = trvClientList.SelectedNode.Tag
        txtUserID.Text = SelectedClientObj.ID
        txtComputerName.Text = SelectedClientObj.Computer
        txtUserName.Text = SelectedClientObj.Name
        If SelectedClientObj.ID = 0 Then
            'removes the list box when no user is selected and clicks the main node
            grdUserProcessGroups.Visible = False
            grpTransferTo.Visible = False
            lblUserGroups.Visible = False
            grdUserProcessGroups.DataSource = Nothing
            grdUserProcessGroups.Rows.Clear()
            Label58.Visible = False
            trvReportList.Visible = False
            cmdChangeClientType.Enabled = False
            optClientMaster.Checked = True
            chkClientLocked.Checked = False
            ' Clearing the ID makes cmdTransfer_Click do nothing until a real user is picked.
            txtUserID.Text = ""
        Else
            grpUserGeneral.Visible = True
            grpClientType.Visible = True
            grdUserProcessGroups.Visible = True
            grpTransferTo.Visible = True
            lblUserGroups.Visible = True
            cmdChangeClientType.Enabled = True
            ' The DAL stores a locked row as 0 (Disabled) and an unlocked one as 1 (Enabled).
            If SelectedClientObj.Locked = SDL.EnabledDisabled.Disabled Then
                chkClientLocked.Checked = True
            ElseIf SelectedClientObj.Locked = SDL.EnabledDisabled.Enabled Then
                chkClientLocked.Checked = False
            End If

            ' Client, MASTER and MasterClient users get their process groups bound from the first
            ' table of GetUsersProcessGroups; Viewer users get the report tree instead, and
            ' Service users get neither.
            If SelectedClientObj.ClientType = SDL.ClientLevels.Client Then
                optClientNormal.Checked = True
                'populate the list
                grdUserProcessGroups.DataSource = SyrotorDataAccess.GetUsersProcessGroups(SelectedClientObj.ID).Tables(0)
                Label58.Visible = False
                trvReportList.Visible = False
            ElseIf SelectedClientObj.ClientType = SDL.ClientLevels.VIEWER Then
                'hide the list
                Label58.Visible = True
                trvReportList.Visible = True
                grpTransferTo.Visible = False
                lblUserGroups.Visible = False
                grdUserProcessGroups.Visible = False
                optClientViewer.Checked = True
                ' LoadReports takes the user ID from txtUserID, so it must run after that box is
                ' set above.
                LoadReports()

            ElseIf SelectedClientObj.ClientType = SDL.ClientLevels.MASTER Then
                optClientMaster.Checked = True
                grdUserProcessGroups.DataSource = SyrotorDataAccess.GetUsersProcessGroups(SelectedClientObj.ID).Tables(0)
                Label58.Visible = False
                trvReportList.Visible = False
            ElseIf SelectedClientObj.ClientType = SDL.ClientLevels.Service Then
                'hide the list 
                Label58.Visible = False
                trvReportList.Visible = False
                grpClientType.Visible = True
                optClientService.Checked = True
                grdUserProcessGroups.Visible = False
                grpTransferTo.Visible = False
                lblUserGroups.Visible = False

            ElseIf SelectedClientObj.ClientType = SDL.ClientLevels.MasterClient Then

                'hide the list 
                Label58.Visible = False
                trvReportList.Visible = False
                trvReportList.Visible = False
                optClientAdmin.Checked = True
                grdUserProcessGroups.DataSource = SyrotorDataAccess.GetUsersProcessGroups(SelectedClientObj.ID).Tables(0)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds both lists from scratch; the five category nodes are given fixed Names that the
    ''' Select Case below uses as keys to place each user.
    ''' </summary>
    Private Function LoadCurrentUsers() As Boolean

        cmbCurrentUsers.Items.Clear()
        trvClientList.Nodes.Clear()
        Dim ClientsRow As DataRow
        Dim tblClients As DataTable
        Dim UsersDataset As DataSet
        Dim MasterNode As New TreeNode("Master")
        MasterNode.Name = "nodMaster"
        trvClientList.Nodes.Add(MasterNode)
        MasterNode = New TreeNode("Administrators")
        MasterNode.Name = "nodAdminClients"
        trvClientList.Nodes.Add(MasterNode)
        MasterNode = New TreeNode("Remote Clients")
        MasterNode.Name = "nodClients"
        trvClientList.Nodes.Add(MasterNode)
        MasterNode = New TreeNode("Viewer Clients")
        MasterNode.Name = "nodViewer"
        trvClientList.Nodes.Add(MasterNode)
        MasterNode = New TreeNode("Service Module")
        MasterNode.Name = "nodService"
        trvClientList.Nodes.Add(MasterNode)


        UsersDataset = SyrotorDataAccess.GetListOfUsers()
        tblClients = UsersDataset.Tables(0)

        For Each ClientsRow In tblClients.Rows

            ' Each row holds UserIDNum plus four encrypted fields; each field is decrypted with
            ' clsPrivatePassWD and split on ":", and only element 1 is kept, so a decrypted
            ' "label:value" yields "value". A decrypted field without a colon throws when index 1
            ' is read.
            Dim UserIDNumField As String = ClientsRow("UserIDNum").ToString
            '@Field1 Bin(User Full Name), 
            '@Field2 Bin(Computer Name), 
            '@Field3 Bin(ClientType), 
            '@Field4 Bin(CLientLocked), 

            Dim arrData1 As String() = SyrotorDataAccess.DecryptData(ClientsRow("Data1").ToString, SyrotorDataAccess.clsPrivatePassWD).Split(CChar(":"))
            Dim arrData2 As String() = SyrotorDataAccess.DecryptData(ClientsRow("Data2").ToString, SyrotorDataAccess.clsPrivatePassWD).Split(CChar(":"))
            Dim arrData3 As String() = SyrotorDataAccess.DecryptData(ClientsRow("Data3").ToString, SyrotorDataAccess.clsPrivatePassWD).Split(CChar(":"))
            Dim arrData4 As String() = SyrotorDataAccess.DecryptData(ClientsRow("Data4").ToString, SyrotorDataAccess.clsPrivatePassWD).Split(CChar(":"))

            ' ClientObj is declared without New and its fields are set directly, so it is a value
            ' type; each node gets its own copy in its Tag.
            Dim ClientObj As ClientInfoTV
            ClientObj.ID = CType(UserIDNumField, Single)
            ClientObj.Name = arrData1(1)
            ClientObj.Computer = arrData2(1)
            ClientObj.ClientType = CType(arrData3(1), Single)
            ClientObj.Locked = CType(arrData4(1), Single)


            ' The node's Name is the user ID and its Text the upper-cased name, giving combo
            ' entries such as "(12) NAME" that cmdTransfer_Click parses back into an ID.
            Dim TreeNode As New TreeNode(arrData1(1).ToUpper)
            TreeNode.Name = UserIDNumField
            TreeNode.Tag = ClientObj

            ' The decrypted type string is matched against the enum values; Service users are
            ' shown by computer name and are left out of cmbCurrentUsers, so they can't be
            ' transfer targets, and a type matching no case is not listed at all.
            Select Case arrData3(1)
                Case SDL.ClientLevels.Client  '4
                    trvClientList.Nodes("nodClients").Nodes.Add(TreeNode)
                    cmbCurrentUsers.Items.Add("(" & TreeNode.Name & ") " & TreeNode.Text)
                Case SDL.ClientLevels.MASTER '5
                    trvClientList.Nodes("nodMaster").Nodes.Add(TreeNode)
                    cmbCurrentUsers.Items.Add("(" & TreeNode.Name & ") " & TreeNode.Text)
                Case SDL.ClientLevels.Service '6
                    TreeNode.Text = arrData2(1).ToUpper
                    trvClientList.Nodes("nodService").Nodes.Add(TreeNode)
                Case SDL.ClientLevels.MasterClient '8
                    trvClientList.Nodes("nodAdminClients").Nodes.Add(TreeNode)
                    cmbCurrentUsers.Items.Add("(" & TreeNode.Name & ") " & TreeNode.Text)
                Case SDL.ClientLevels.VIEWER '9
                    trvClientList.Nodes("nodViewer").Nodes.Add(TreeNode)
                    cmbCurrentUsers.Items.Add("(" & TreeNode.Name & ") " & TreeNode.Text)

            End Select

        Next


    End Function

    ''' <summary>
    ''' Builds one parent node per distinct category in column 3 of GetAllRPT; each report becomes a
    ''' child showing "(id)  name" with the id in its Tag, checked when that id appears in column 0
    ''' of the user's allowed-report rows.
    ''' </summary>
    Private Sub LoadReports()
        'get all reports
        'get all reports available to user
        'load user
        'create parent nodes
        'create children and sign if applicable to user


        Dim CurrentRow As DataRow = Nothing
        Dim userRptRow As DataRow = Nothing
        Dim RPTCopyLists As DataTable = Nothing
        Dim CopyListRow As DataRow = Nothing

        trvReportList.Nodes.Clear()


        'first list all the entrys in the syslist
        'then go thrue the userrptlist and check the reports that belong to the user
        Dim tblRPT As DataTable = SyrotorDataAccess.GetAllRPT.Tables(0)
        Dim tempDataSet As DataSet = SyrotorDataAccess.GetUsersAllowedRPT(CInt(txtUserID.Text))
        RPTCopyLists = tempDataSet.Tables(0)

        For Each CurrentRow In tblRPT.Rows
            Dim NodeItem As New TreeNode()

            ' A Dim without an initializer inside a loop keeps its value across iterations, which
            ' is why ParentFound is reset to False after each use.
            Dim ParentFound As Boolean
            Dim ChildNodeItem As TreeNode

            'update
            For Each ChildNodeItem In trvReportList.Nodes
                ' Parents are matched by Text; this still works because the "(Some Selected)"
                ' suffix is only appended after this loop ends.
                If ChildNodeItem.Text = CurrentRow(3) Then
                    ParentFound = True
                    Exit For
                End If
            Next

            If ParentFound = False Then
                NodeItem = New TreeNode()
                NodeItem.Text = CurrentRow(3)
                NodeItem.Name = CurrentRow(3)
                trvReportList.Nodes.Add(NodeItem)
            End If
            ParentFound = False

            ' The child is filed under its parent by key, which relies on the parent's Name being
            ' set to the category text.
            NodeItem = New TreeNode
            NodeItem.Text = "(" + CurrentRow(0).ToString + ")  " + CurrentRow(1)
            NodeItem.Name = CurrentRow(1)
            NodeItem.Tag = CurrentRow(0)

            For Each userRptRow In RPTCopyLists.Rows
                If userRptRow(0) = CurrentRow(0) Then
                    NodeItem.Checked = True
                    Exit For
                End If
            Next

            'ok new item now needs to be placed (sorted into catagories
            trvReportList.Nodes.Item(CurrentRow(3)).Nodes.Add(NodeItem)
        Next

        ' Second pass sets each parent's state: all children checked marks the parent checked;
        ' otherwise a parent with at least one checked child gets "   (Some Selected)" appended.
        ' Example: children checked, checked, unchecked stops the first loop with FoundForNode
        ' False, the second loop meets a checked child first, so the suffix is added.
        Dim CheckNode As TreeNode
        Dim FoundForNode As Boolean
        Dim NoCheckMark As Boolean
        Dim ChildCheckNode As TreeNode
        For Each CheckNode In trvReportList.Nodes
            For Each ChildCheckNode In CheckNode.Nodes
                If ChildCheckNode.Checked = True Then
                    FoundForNode = True
                Else
                    FoundForNode = False
                    Exit For
                End If
            Next
            If FoundForNode = True Then
                CheckNode.Checked = True
                CheckNode.Text = CheckNode.Text.Replace("   (Some Selected)", "")
            Else

                For Each ChildCheckNode In CheckNode.Nodes
                    If ChildCheckNode.Checked = False Then
                        NoCheckMark = True
                    Else
                        NoCheckMark = False
                        Exit For
                    End If
                Next
                If NoCheckMark = True Then
                    CheckNode.Text = CheckNode.Text.Replace("   (Some Selected)", "")
                Else
                    CheckNode.Text &= "   (Some Selected)"
                End If
            End If


        Next


    End Sub

    ''' <summary>
    ''' One handler for all five option buttons keeps the chosen level in optClientMaster.Tag,
    ''' whichever button fired; the Save step reads it from there. Checking a button in AfterSelect
    ''' also runs this, so the Tag follows the displayed type.
    ''' </summary>
    Private Sub optClientMaster_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optClientAdmin.CheckedChanged, optClientViewer.CheckedChanged, optClientNormal.CheckedChanged, optClientMaster.CheckedChanged, optClientService.CheckedChanged

        If optClientMaster.Checked = True Then
            optClientMaster.Tag = SDL.ClientLevels.MASTER
        ElseIf optClientAdmin.Checked = True Then
            optClientMaster.Tag = SDL.ClientLevels.MasterClient
        ElseIf optClientNormal.Checked = True Then
            optClientMaster.Tag = SDL.ClientLevels.Client
        ElseIf optClientViewer.Checked = True Then
            optClientMaster.Tag = SDL.ClientLevels.VIEWER
        ElseIf optClientService.Checked = True Then
            optClientMaster.Tag = SDL.ClientLevels.Service
        End If
    End Sub

    ''' <summary>
    ''' The Tag is read as a Boolean on Save; until this first runs it is Nothing, which CType turns
    ''' into False.
    ''' </summary>
    Private Sub chkClientLocked_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkClientLocked.CheckedChanged

        If chkClientLocked.Checked = True Then
            chkClientLocked.Tag = True
        Else
            chkClientLocked.Tag = False
        End If

    End Sub

    Private Sub cmdTransfer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTransfer.Click
        ' AndAlso stops an empty ID from reaching the numeric comparison with 0, which would
        ' throw.
        If txtUserID.Text <> "" AndAlso txtUserID.Text <> 0 Then
            If cmbCurrentUsers.Text <> "" Then
                ' For "(12) NAME" the ")" is at index 3, so Substring(1, 2) gives "12"; when ")"
                ' is found before index 2 the code takes three characters after the "(" instead.
                Dim CloseIndex As Integer = cmbCurrentUsers.Text.IndexOf(")")
                If CloseIndex < 2 Then CloseIndex = 4
                Dim UserNumber As Short = CShort(cmbCurrentUsers.Text.Substring(1, CloseIndex - 1))
                If MessageBox.Show("Do you wish to transfer all process groups to user :" & UserNumber.ToString & "?", "Transfer", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    SyrotorDataAccess.ChangeProcessGrpOwner(CType(txtUserID.Text, Short), CType(UserNumber, Short))

                    LoadCurrentUsers()
                    btnCancelUser_Click(Nothing, Nothing)
                End If
            Else
                MessageBox.Show("You must select a new user to tranfser the process groups to")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Two-state button driven by its own caption: "Change" unlocks the editing controls and
    ''' disables the client tree so the selection can't move mid-edit; "Save" applies the changes.
    ''' </summary>
    Private Sub cmdChangeClientType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeClientType.Click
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
                cmdChangeClientType.Text = "Save"
            Case "Save"
                If MessageBox.Show("Do you what to save changes to this user?", "Save", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then 'true = lock
                    ' Saving runs in order: change type and lock from the two Tags, delete all of
                    ' the user's allowed reports, then re-add the checked ones, so unchecked
                    ' reports drop out. Any failure shows an error, and every path ends in
                    ' btnCancelUser_Click.
                    If SyrotorDataAccess.ChangeClientType(CType(txtUserID.Text, Short), CType(optClientMaster.Tag, SDL.ClientLevels), CType(chkClientLocked.Tag, Boolean), "") Then
                        If SyrotorDataAccess.RemoveUsersAllowedRPT(CInt(txtUserID.Text)) Then
                            If UpdateUserAllowedRPT() = True Then
                                btnCancelUser_Click(Nothing, Nothing)
                            Else
                                MessageBox.Show("Failed to update users allowed reports!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                btnCancelUser_Click(Nothing, Nothing)
                            End If
                        Else
                            MessageBox.Show("Failed to update user configuration!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            btnCancelUser_Click(Nothing, Nothing)
                        End If
                    Else
                        MessageBox.Show("Failed to update user configuration!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        btnCancelUser_Click(Nothing, Nothing)
                    End If
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Walks only the top two tree levels; parents have no numeric Tag and are skipped, and each
    ''' checked report adds one row. A failed AddUserRPT only shows a message and the loop goes on,
    ''' so False is returned only when an exception is thrown.
    ''' </summary>
    Private Function UpdateUserAllowedRPT() As Boolean
        Try
            For Each topNode As TreeNode In trvReportList.Nodes
                If topNode.Nodes.Count > 0 Then
                    For Each rptNode As TreeNode In topNode.Nodes
                        If IsNumeric(rptNode.Tag) Then
                            'do the insert
                            If rptNode.Checked = True Then
                                'this report needs to be added
                                If SyrotorDataAccess.AddUserRPT(CInt(txtUserID.Text), CInt(rptNode.Tag)) Then
                                Else
                                    MessageBox.Show("Failed to set permissions for report:" & rptNode.Tag.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End If
                            End If
                        Else
                        End If
                    Next
                End If

            Next
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' SelectionChangeCommitted fires only for a user's choice, not when the list is filled or set
    ''' in code, so binding the combo does not save anything.
    ''' </summary>
    Private Sub cmbEmailAccounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmailAccounts.SelectionChangeCommitted

        SyrotorDataAccess.SaveDefaultEmail(CType(cmbEmailAccounts.SelectedValue, Short))
    End Sub

    Private Sub cmbEmailError_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmailError.SelectionChangeCommitted
        SyrotorDataAccess.SaveErrorEmail(CType(cmbEmailError.SelectedValue, Short))
    End Sub
    Private Sub StartupFade_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartupFade.Tick

    End Sub

    Private Sub ShowBrowser()

    End Sub

    ''' <summary>
    ''' Hides all thirteen content panels, then shows one chosen by comparing sender.ToString with
    ''' fixed captions; a sender whose ToString matches no case leaves every panel hidden.
    ''' </summary>
    Private Sub ControlMainMenu(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStorage.Click, cmdSchedule.Click, cmdHome.Click, cmdOptions.Click, cmdUser.Click


        pnlReportStoage.Visible = False
        pnlUserMaintenance.Visible = False
        pnlSchedule.Visible = False
        pnlBackground.Visible = False
        pnlStoredReports.Visible = False
        pnlOptionsGeneral.Visible = False
        pnlOptionsService.Visible = False
        pnlOptionsEmail.Visible = False
        pnlOptionsGroups.Visible = False
        pnlOptionsFTp.Visible = False
        pnlOptionsINI.Visible = False
        pnlOptionsStatus.Visible = False
        pnlOptionsReg.Visible = False

        Select Case sender.ToString
            Case "Report Storage"
                ' Panels sit right of the 160-pixel menu and are sized from the form, so a 1024 x
                ' 768 form gives a 844 x 698 panel.
                pnlStoredReports.Location = New Point(160, 0)
                pnlStoredReports.Width = Me.Width - 10 - 170
                pnlStoredReports.Height = Me.Height - 70
                pnlStoredReports.Visible = True
                pnlStoredReports.BringToFront()
                RefreshRPTGrid()

            Case "Schedule"
                pnlSchedule.Location = New Point(160, 0)
                pnlSchedule.Width = Me.Width - 10 - 170
                pnlSchedule.Height = Me.Height - 70
                ' The schedule splitter sits 300 pixels above the form's bottom edge, leaving that
                ' much height for the lower pane.
                pnlSchedule.SplitterDistance = Me.Height - 300
                pnlSchedule.Visible = True
                pnlSchedule.BringToFront()
                RefreshProcessGroupGrid()

            Case "User Maintenance"

                pnlUserMaintenance.Location = New Point(160, 0)
                pnlUserMaintenance.Width = Me.Width - 10 - 170
                pnlUserMaintenance.Height = Me.Height - 70
                pnlUserMaintenance.Visible = True
                pnlUserMaintenance.BringToFront()
                LoadCurrentUsers()

            Case "Options"
                pnlOptionsGeneral.Visible = True
                ' Options shows the general panel and then clicks its button, leaving that
                ' button's handler to fill the panel.
                cmdOptionsGeneral.PerformClick()
                pnlOptionsGeneral.BringToFront()

            Case "Home"
                pnlBackground.Location = New Point(160, 0)
                pnlBackground.Width = Me.Width - 10 - 170
                pnlBackground.Height = Me.Height - 70
                pnlBackground.Visible = True
        End Select

    End Sub


End Class
