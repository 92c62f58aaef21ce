' Handles several form tasks and an installer. It enables the process-group context menu based on
' whichever grid is active, and keeps the report tree's parent check state and its "(Some
' Selected)" marker in line with the children. It also runs the custom-period editor. Add and
' double-click put the form into edit mode, Save validates the form and writes a record through
' SyrotorDataAccess, and Cancel returns the form to browse mode. The grid's up, down and delete
' actions reorder or remove records and then refresh the grid. A separate Installer class runs a
' setup step after installation and supplies helpers for AES hex encryption and random
' alphanumeric strings.
Imports System.Collections.Generic
Imports System.Windows
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Net.Sockets
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Xml.XPath
Imports Microsoft.Win32
Imports System.DirectoryServices.ActiveDirectory
Imports System.DirectoryServices
Imports System.Security.Cryptography
Imports System.Drawing.Imaging
Imports FenvaRel
Imports System.Drawing
Imports DevComponents.AdvTree


Partial Public Class UserInterface
  Inherits System.Windows.Forms.Form

#Region "Client Info"
  ''' <summary>
  ''' Groups one client's ID, name, computer, type and lock state; every numeric field is held as
  ''' Single rather than an integer type.
  ''' </summary>
  Private Structure ClientInfoTV
    Dim ID As Single
    Dim Name As String
    Dim Computer As String
    Dim ClientType As Single
    Dim Locked As Single
  End Structure
#End Region

#Region "Process Group Menu"
  ''' <summary>
  ''' Finds the active grid by checking each grid's Tag for 1, in the order process, hold, late; the
  ''' first match wins. It reads the group ID from column 0 of the first selected row. If no grid is
  ''' active or nothing is selected, the ID stays 0 and every menu item is disabled.
  ''' </summary>
  Private Sub mnuProcessGroup_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuProcessGroup.Opening

    Dim intGroupID As Short
    Dim strGroupName As String = Nothing

    If grdProcessGroup.Tag = 1 Then
      If grdProcessGroup.SelectedRows.Count > 0 Then
        ' Column 0 is converted to Short, so a real group ID of 0 would be treated the same as no
        ' selection.
        intGroupID = CShort(grdProcessGroup.SelectedRows(0).Cells(0).Value)
        strGroupName = CStr(grdProcessGroup.SelectedRows(0).Cells(2).Value)
      End If
    ElseIf grdHoldProcessGroup.Tag = 1 Then
      If grdHoldProcessGroup.SelectedRows.Count > 0 Then
        intGroupID = CShort(grdHoldProcessGroup.SelectedRows(0).Cells(0).Value)
        strGroupName = CStr(grdHoldProcessGroup.SelectedRows(0).Cells(2).Value)
      End If
    ElseIf grdLateProcessGroup.Tag = 1 Then
      If grdLateProcessGroup.SelectedRows.Count > 0 Then
        intGroupID = CShort(grdLateProcessGroup.SelectedRows(0).Cells(0).Value)
        strGroupName = CStr(grdLateProcessGroup.SelectedRows(0).Cells(2).Value)
      End If
    End If

    ' A group ID of zero disables all seven items, including Resume and the service run.
    If intGroupID = 0 Then
      mnuProcessRunNow.Enabled = False
      mnuProcessDelete.Enabled = False
      mnuProcessEdit.Enabled = False
      mnuProcessHold.Enabled = False
      mnuProcessRecalculate.Enabled = False
      mnuProcessResume.Enabled = False
      mnuProcessRunNowService.Enabled = False
    Else
      mnuProcessRunNow.Enabled = True
      mnuProcessDelete.Enabled = True
      mnuProcessEdit.Enabled = True
      mnuProcessRecalculate.Enabled = True
      ' Outside client mode, the service run is allowed only while the timer button reads "service
      ' running" in any letter case; in client mode it is always allowed.
      If SyrotorDataAccess.clsCurrentSoftwareState.ClientMode = False Then
        If cmdStartMainTimer.Text.ToLower = "service running" Then
          mnuProcessRunNowService.Enabled = True
        Else
          mnuProcessRunNowService.Enabled = False
        End If
      Else
        mnuProcessRunNowService.Enabled = True
      End If
      ' Only the hold grid offers Resume; the other two grids offer Hold instead, so exactly one
      ' of the pair is enabled.
      If grdHoldProcessGroup.Tag = 1 Then
        mnuProcessResume.Enabled = True
        mnuProcessHold.Enabled = False
      Else
        mnuProcessResume.Enabled = False
        mnuProcessHold.Enabled = True
      End If
    End If

  End Sub
#End Region

#Region "Tree Node"
  ''' <summary>
  ''' Code that sets Checked raises AfterCheck with Action Unknown, and those events are ignored.
  ''' That stops this handler from recursing into itself, so each user click changes only the direct
  ''' children and updates only the direct parent. Grandchildren are not touched.
  ''' </summary>
  Private Sub trvReportList_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvReportList.AfterCheck
    Dim itmNode As TreeNode
    Dim blnCheck As Boolean
    Dim blnSomeCheck As Boolean
    If e.Action = TreeViewAction.Unknown Then
      'do nothing, didn't cause by user
    Else
      If e.Node.Checked = True Then
        'Verify all child nodes are checked
        For Each itmNode In e.Node.Nodes
          itmNode.Checked = True
        Next
      Else
        'Verify all child nodes are unchecked
        For Each itmNode In e.Node.Nodes
          itmNode.Checked = False
        Next
      End If
      'Removed folder removal of text when 0 child nodes may be selected.
      If e.Node.Nodes.Count > 0 Then
        ' After a cascade, every child matches the clicked node, so any partial marker on it no
        ' longer applies.
        e.Node.Text = e.Node.Text.Replace("   (Some Selected)", "")
      End If
      'verify the parent node
      If Not e.Node.Parent Is Nothing Then
        'If at least one child checked then verify parent
        'Otherwise uncheck the parent
        For Each itmNode In e.Node.Parent.Nodes
          If itmNode.Checked = False Then
            blnCheck = False
            Exit For
          Else
            blnCheck = True
          End If
        Next
        ' blnSomeCheck ends True only when no sibling is checked, because the first checked
        ' sibling sets it to False and exits. The parent always contains e.Node, so the loop is
        ' never empty.
        For Each itmNode In e.Node.Parent.Nodes
          If itmNode.Checked = False Then
            blnSomeCheck = True
          Else
            blnSomeCheck = False
            Exit For
          End If
        Next
        ' All children checked: check the parent, restore its colour if it changed, and drop the
        ' marker.
        If blnCheck = True Then
          If e.Node.Parent.Checked = False Then
            e.Node.Parent.Checked = True
            e.Node.Parent.ForeColor = Color.Black
          End If
          e.Node.Parent.Text = e.Node.Parent.Text.Replace("   (Some Selected)", "")
        Else
          If e.Node.Parent.Checked = True Then
            e.Node.Parent.Checked = False
          End If
          ' No children checked means the parent shows no marker. A mixed state, for example 2 of
          ' 3 checked, adds the marker once; the IndexOf test stops it from being appended twice.
          If blnSomeCheck = True Then
            e.Node.Parent.Text = e.Node.Parent.Text.Replace("   (Some Selected)", "")
          Else
            If e.Node.Parent.Text.IndexOf("   (Some Selected)") = -1 Then
              e.Node.Parent.Text = e.Node.Parent.Text + "   (Some Selected)"
            End If
          End If
        End If
      End If
    End If

  End Sub
#End Region

#Region " CUSTOM PERIOD SECTION "

  ''' <summary>
  ''' Puts the editor into add mode. The grid and reorder buttons are locked so the selection cannot
  ''' change while a record is being entered. The Save caption stays at "Save", as last reset by
  ''' Cancel.
  ''' </summary>
  Private Sub btnPeriodAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPeriodAdd.Click

    'Basically open everything up.
    pnlPeriodPre.Enabled = True
    pnlPeriodPost.Enabled = True
    cmbStartMonth.Enabled = True
    cmbStartDay.Enabled = True
    cmbFinishMonth.Enabled = True
    cmbFinishDay.Enabled = True
    txtValue.Enabled = True
    chkPeriodStart.Enabled = True
    btnPeriodUp.Enabled = False
    btnPeriodDown.Enabled = False
    grdCustomPeriod.Enabled = False
    btnPeriodAdd.Enabled = False
    btnPeriodCancel.Enabled = True
    btnPeriodSave.Enabled = True

  End Sub

  ''' <summary>
  ''' Checks that the start and end dates both exist in the current year, copies every control into
  ''' a CustomPeriod and saves it. The first failed check shows a message and returns without
  ''' saving.
  ''' </summary>
  Private Sub btnPeriodSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPeriodSave.Click

    Dim udtSave As SDL.CustomPeriod
    Dim datTemp As DateTime
    Dim datStart As DateTime
    Dim datEnd As DateTime

    'Sanity Check.
    If cmbStartMonth.SelectedIndex >= 0 Then
      If cmbStartDay.SelectedIndex >= 0 Then
        Try
          datTemp = Now()
          ' Month is the combo index plus one, and the day is parsed from the combo text.
          ' Impossible dates such as 30 February throw and are reported. Whether 29 February
          ' passes depends on whether the current year is a leap year.
          datStart = New DateTime(datTemp.Year, cmbStartMonth.SelectedIndex + 1, CInt(cmbStartDay.Text))
        Catch ex As Exception
          MessageBox.Show("Starting date is not valid.")
          Return
        End Try
      Else
        MessageBox.Show("Please select a valid starting day.")
        Return
      End If
    Else
      MessageBox.Show("Please select a valid starting month.")
      Return
    End If

    If cmbFinishMonth.SelectedIndex >= 0 Then
      If cmbFinishDay.SelectedIndex >= 0 Then
        Try
          datTemp = Now()
          datEnd = New DateTime(datTemp.Year, cmbFinishMonth.SelectedIndex + 1, CInt(cmbFinishDay.Text))
        Catch ex As Exception
          MessageBox.Show("Ending date is not valid.")
          Return
        End Try
      Else
        MessageBox.Show("Please select a valid ending day.")
        Return
      End If
    Else
      MessageBox.Show("Please select a valid ending month.")
      Return
    End If

    'OK Haul out the data out.
    udtSave = New SDL.CustomPeriod
    ' A blank sequence number leaves SeqNum at the structure's default.
    If txtSeqNum.Text <> "" Then
      udtSave.SeqNum = CInt(txtSeqNum.Text)
    End If

    ' Each radio group maps its options 0/1/2 to the stored digit code; if no option is checked,
    ' the field keeps its default.
    If (optPreAdd0.Checked = True) Then
      udtSave.PreAddDigit = 0
    Else
      If optPreAdd1.Checked = True Then
        udtSave.PreAddDigit = 1
      ElseIf optPreAdd2.Checked = True Then
        udtSave.PreAddDigit = 2
      End If
    End If

    If optPreChange0.Checked = True Then
      udtSave.PreChangeDigit = 0
    Else
      If optPreChange1.Checked = True Then
        udtSave.PreChangeDigit = 1
      ElseIf optPreChange2.Checked = True Then
        udtSave.PreChangeDigit = 2
      End If
    End If

    ' Validation parsed the day combo's text, but the stored day is its index plus one. This
    ' matches the index-minus-one mapping used when a row is loaded for editing.
    udtSave.StartMonth = cmbStartMonth.SelectedIndex + 1
    udtSave.StartDay = cmbStartDay.SelectedIndex + 1
    udtSave.EndMonth = cmbFinishMonth.SelectedIndex + 1
    udtSave.EndDay = cmbFinishDay.SelectedIndex + 1

    ' The value text is stored exactly as typed, with no validation.
    udtSave.TheValue = txtValue.Text

    ' The start flag is stored as the number 1 or 0, not as a Boolean.
    If chkPeriodStart.Checked = True Then
      udtSave.PeriodStart = 1
    Else
      udtSave.PeriodStart = 0
    End If

    If optPostAdd0.Checked = True Then
      udtSave.PostAddDigit = 0
    Else
      If optPostAdd1.Checked = True Then
        udtSave.PostAddDigit = 1
      ElseIf optPostAdd2.Checked = True Then
        udtSave.PostAddDigit = 2
      End If
    End If

    If optPostChange0.Checked = True Then
      udtSave.PostChangeDigit = 0
    Else
      If optPostChange1.Checked = True Then
        udtSave.PostChangeDigit = 1
      ElseIf optPostChange2.Checked = True Then
        udtSave.PostChangeDigit = 2
      End If
    End If

    ' On success, the Cancel handler is reused with empty arguments to reset the form to browse
    ' mode before the grid reloads.
    If SyrotorDataAccess.PutCustPeriod(udtSave) = True Then
      btnPeriodCancel_Click(Nothing, Nothing)
      RefreshCustomPeriods()
    Else
      MessageBox.Show("Failed to save current record.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End If

  End Sub

  ''' <summary>
  ''' Shows a preview of the year prefix. One handler is wired to all six buttons, so switching an
  ''' option runs it twice: once for the button being unchecked and once for the one being checked.
  ''' Option 1 uses the last two digits of the year, and option 2 uses all four. The change option
  ''' subtracts or adds one year; with a year ending in 25, Subtract shows 24. The subtraction works
  ''' because VB converts the substring to a number.
  ''' </summary>
  Private Sub optPre_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreChange0.CheckedChanged, optPreChange2.CheckedChanged, optPreChange1.CheckedChanged, optPreAdd0.CheckedChanged, optPreAdd2.CheckedChanged, optPreAdd1.CheckedChanged

    If optPreAdd0.Checked = True Then
      txtPreValue.Text = ""
      ' Setting this button re-enters the same handler, which takes the Add0 branch again, so the
      ' recursion stops there.
      optPreChange0.Checked = True
      grpPreChange.Enabled = False
    ElseIf optPreAdd1.Checked = True Then
      grpPreChange.Enabled = True
      If optPreChange0.Checked = True Then
        txtPreValue.Text = Now.Year.ToString.Substring(2)
      ElseIf optPreChange1.Checked = True Then
        txtPreValue.Text = Now.Year.ToString.Substring(2) - 1
      ElseIf optPreChange2.Checked = True Then
        txtPreValue.Text = Now.Year.ToString.Substring(2) + 1
      End If
    ElseIf optPreAdd2.Checked = True Then
      ' Four-digit form: the year itself, adjusted by one year down or up.
      grpPreChange.Enabled = True
      If optPreChange0.Checked = True Then
        txtPreValue.Text = Now.Year
      ElseIf optPreChange1.Checked = True Then
        txtPreValue.Text = Now.Year - 1
      ElseIf optPreChange2.Checked = True Then
        txtPreValue.Text = Now.Year + 1
      End If
    End If

  End Sub

  ''' <summary>
  ''' Same preview logic as the prefix handler, applied to the suffix controls.
  ''' </summary>
  Private Sub optPost_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPostAdd0.CheckedChanged, optPostAdd2.CheckedChanged, optPostAdd1.CheckedChanged, optPostChange0.CheckedChanged, optPostChange2.CheckedChanged, optPostChange1.CheckedChanged

    If optPostAdd0.Checked = True Then
      txtPostValue.Text = ""
      optPostChange0.Checked = True
      grpPostChange.Enabled = False
    ElseIf optPostAdd1.Checked = True Then
      grpPostChange.Enabled = True
      If optPostChange0.Checked = True Then
        txtPostValue.Text = Now.Year.ToString.Substring(2)
      ElseIf optPostChange1.Checked = True Then
        txtPostValue.Text = Now.Year.ToString.Substring(2) - 1
      ElseIf optPostChange2.Checked = True Then
        txtPostValue.Text = Now.Year.ToString.Substring(2) + 1
      End If
    ElseIf optPostAdd2.Checked = True Then
      grpPostChange.Enabled = True
      If optPostChange0.Checked = True Then
        txtPostValue.Text = Now.Year
      ElseIf optPostChange1.Checked = True Then
        txtPostValue.Text = Now.Year - 1
      ElseIf optPostChange2.Checked = True Then
        txtPostValue.Text = Now.Year + 1
      End If
    End If

  End Sub

  ''' <summary>
  ''' Returns the editor to browse mode and clears every input. The Save handler also calls it after
  ''' a successful save. Setting the zero-option radios fires the preview handlers, which blank the
  ''' preview boxes again.
  ''' </summary>
  Private Sub btnPeriodCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPeriodCancel.Click

    pnlPeriodPre.Enabled = False
    pnlPeriodPost.Enabled = False
    cmbStartMonth.Enabled = False
    cmbStartDay.Enabled = False
    cmbFinishMonth.Enabled = False
    cmbFinishDay.Enabled = False
    txtValue.Enabled = False
    chkPeriodStart.Enabled = False
    btnPeriodUp.Enabled = False
    btnPeriodDown.Enabled = False
    grdCustomPeriod.Enabled = True
    btnPeriodAdd.Enabled = True
    btnPeriodCancel.Enabled = False
    btnPeriodSave.Enabled = False

    'Clear out Data.
    btnPeriodSave.Text = "Save"
    ' Clearing the sequence number means the next Save carries no sequence number unless a row is
    ' loaded first.
    txtSeqNum.Text = ""
    cmbStartMonth.SelectedIndex = -1
    cmbStartDay.SelectedIndex = -1
    cmbFinishMonth.SelectedIndex = -1
    cmbFinishDay.SelectedIndex = -1
    txtPreValue.Text = ""
    txtPostValue.Text = ""
    txtValue.Text = ""
    optPostAdd0.Checked = True
    optPreAdd0.Checked = True
    optPostChange0.Checked = True
    optPreChange0.Checked = True
    chkPeriodStart.Checked = False

  End Sub

  ''' <summary>
  ''' Enables Up and Down from the selected row's position. It reads only grid state, so other
  ''' handlers can call it with empty arguments. In a grid of 4 rows, selecting index 3 enables Up
  ''' only, and a grid of one row or none disables both.
  ''' </summary>
  Private Sub grdCustomPeriod_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdCustomPeriod.CellClick

    If grdCustomPeriod.RowCount <= 1 Then
      btnPeriodUp.Enabled = False
      btnPeriodDown.Enabled = False
    ElseIf grdCustomPeriod.SelectedRows(0).Index = 0 Then
      btnPeriodUp.Enabled = False
      btnPeriodDown.Enabled = True
    ElseIf grdCustomPeriod.SelectedRows(0).Index = grdCustomPeriod.Rows.Count - 1 Then
      btnPeriodUp.Enabled = True
      btnPeriodDown.Enabled = False
    Else
      btnPeriodUp.Enabled = True
      btnPeriodDown.Enabled = True
    End If

  End Sub

  ''' <summary>
  ''' Loads the record whose ID is in column 0 of the current row and copies it into the controls.
  ''' It then switches the editor to update mode. Checking the radio buttons fires the preview
  ''' handlers, so the preview boxes fill in as well.
  ''' </summary>
  Private Sub grdCustomPeriod_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdCustomPeriod.CellDoubleClick

    Dim CurrentPeriod As SDL.CustomPeriod

    CurrentPeriod = SyrotorDataAccess.GetCustPeriodObject(CInt(grdCustomPeriod.Item(0, grdCustomPeriod.CurrentCell.RowIndex).Value))

    txtSeqNum.Text = CurrentPeriod.SeqNum
    ' AddDigits None, Two and Four select options 0, 1 and 2; the ChangeDigit cases below map
    ' None, Subtract and Add the same way.
    Select Case CurrentPeriod.PreAddDigit
      Case SDL.AddDigits.None
        optPreAdd0.Checked = True
      Case SDL.AddDigits.Two
        optPreAdd1.Checked = True
      Case SDL.AddDigits.Four
        optPreAdd2.Checked = True
    End Select
    Select Case CurrentPeriod.PreChangeDigit
      Case SDL.ChangeDigit.None
        optPreChange0.Checked = True
      Case SDL.ChangeDigit.Subtract
        optPreChange1.Checked = True
      Case SDL.ChangeDigit.Add
        optPreChange2.Checked = True
    End Select
    ' Subtracting one reverses the index-plus-one mapping used by Save.
    cmbStartMonth.SelectedIndex = CurrentPeriod.StartMonth - 1
    cmbStartDay.SelectedIndex = CurrentPeriod.StartDay - 1
    cmbFinishMonth.SelectedIndex = CurrentPeriod.EndMonth - 1
    cmbFinishDay.SelectedIndex = CurrentPeriod.EndDay - 1
    txtValue.Text = CurrentPeriod.TheValue
    If CurrentPeriod.PeriodStart = 1 Then
      chkPeriodStart.Checked = True
    Else
      chkPeriodStart.Checked = False
    End If
    Select Case CurrentPeriod.PostAddDigit
      Case SDL.AddDigits.None
        optPostAdd0.Checked = True
      Case SDL.AddDigits.Two
        optPostAdd1.Checked = True
      Case SDL.AddDigits.Four
        optPostAdd2.Checked = True
    End Select
    Select Case CurrentPeriod.PostChangeDigit
      Case SDL.ChangeDigit.None
        optPostChange0.Checked = True
      Case SDL.ChangeDigit.Subtract
        optPostChange1.Checked = True
      Case SDL.ChangeDigit.Add
        optPostChange2.Checked = True
    End Select

    btnPeriodAdd.Enabled = False
    btnPeriodSave.Enabled = True
    ' Only the caption changes; Update and Save run the same save handler, which here carries the
    ' loaded sequence number.
    btnPeriodSave.Text = "Update"
    btnPeriodCancel.Enabled = True
    grdCustomPeriod.Enabled = False
    pnlPeriodPre.Enabled = True
    pnlPeriodPost.Enabled = True
    cmbStartMonth.Enabled = True
    cmbStartDay.Enabled = True
    cmbFinishMonth.Enabled = True
    cmbFinishDay.Enabled = True
    txtValue.Enabled = True
    chkPeriodStart.Enabled = True


  End Sub

  ''' <summary>
  ''' A right-click on a cell selects that row first, so the context menu's delete acts on the row
  ''' under the cursor. A row that is already selected keeps the current selection.
  ''' </summary>
  Private Sub grdCustomPeriod_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdCustomPeriod.MouseDown

    If e.Button = Windows.Forms.MouseButtons.Right Then
      ' HitTest is called on sender through late binding, which works only because the sender is
      ' this DataGridView.
      Dim HTI As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
      If HTI.Type = DataGridViewHitTestType.Cell Then
        If Not grdCustomPeriod.Rows(HTI.RowIndex).Selected Then
          grdCustomPeriod.ClearSelection()
          grdCustomPeriod.Rows(HTI.RowIndex).Selected = True
        End If
      End If
    End If

  End Sub

  ''' <summary>
  ''' Moves the selected item up one place and then reselects it. The row index is remembered before
  ''' the grid reloads, and the selection is moved to the row just above it; for example, the item
  ''' at row 2 is selected again at row 1. This relies on the refresh listing rows in their new
  ''' order.
  ''' </summary>
  Private Sub btnPeriodUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPeriodUp.Click

    Dim ItemID As Single
    Dim LastPos As Single

    ItemID = CType(grdCustomPeriod.Item(0, grdCustomPeriod.SelectedRows(0).Index).Value, Single)
    LastPos = CType(grdCustomPeriod.SelectedRows(0).Index, Single)
    SyrotorDataAccess.MoveCustomPeriodUp(ItemID)
    RefreshCustomPeriods()
    ' The Single index is converted implicitly back to a row index.
    grdCustomPeriod.Rows(LastPos - 1).Selected = True
    ' Recomputes the Up and Down buttons for the row's new position.
    grdCustomPeriod_CellClick(Nothing, Nothing)

  End Sub

  ''' <summary>
  ''' Mirror of the Up handler: after the move and refresh, it reselects the row one below the old
  ''' index.
  ''' </summary>
  Private Sub btnPeriodDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPeriodDown.Click

    Dim ItemID As Single
    Dim LastPos As Single

    ItemID = CType(grdCustomPeriod.Item(0, grdCustomPeriod.SelectedRows(0).Index).Value, Single)
    LastPos = CType(grdCustomPeriod.SelectedRows(0).Index, Single)
    SyrotorDataAccess.MoveCustomPeriodDown(ItemID)
    RefreshCustomPeriods()
    grdCustomPeriod.Rows(LastPos + 1).Selected = True
    grdCustomPeriod_CellClick(Nothing, Nothing)

  End Sub

  ''' <summary>
  ''' Shows the result of CalcCustomPeriod in a message box.
  ''' </summary>
  Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

    MessageBox.Show(SyrotorDataAccess.CalcCustomPeriod())

  End Sub

  ''' <summary>
  ''' Asks for confirmation, showing the ID from column 0, then deletes that record. On success it
  ''' reloads the grid and recomputes the Up and Down buttons; on failure the grid is left as it
  ''' was.
  ''' </summary>
  Private Sub mnuCustomDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCustomDelete.Click

    Dim ItemID As Single

    ItemID = CType(grdCustomPeriod.Item(0, grdCustomPeriod.SelectedRows(0).Index).Value, Single)
    If MessageBox.Show("Do you wish to delete SEQ Number:" & ItemID.ToString & " ?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
      If SyrotorDataAccess.DeleteCustomPeriod(ItemID) = False Then
        MessageBox.Show("Failed to delete the selected record", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Else
        'All Ok so refresh the data screen.
        RefreshCustomPeriods()
        grdCustomPeriod_CellClick(Nothing, Nothing)
      End If
    End If

  End Sub

#End Region

  Private Sub SplitContainer1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitContainer1.SizeChanged
    'just a place holder to be able to reduce the form size

  End Sub

  Private Sub grdProcessGroup_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdProcessGroup.CellContentClick


  End Sub

  Private Sub grdLateProcessGroup_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdLateProcessGroup.CellContentClick

  End Sub

  Private Sub grdFTPServers_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdFTPServers.CellContentClick

  End Sub
End Class

''' <summary>
''' Marked with RunInstaller(True), so installer tools run this class during setup.
''' </summary>
<RunInstaller(True)> _
Public Class Installer
  Inherits System.Configuration.Install.Installer

#Region " Component Designer generated code "

  Public Sub New()
    MyBase.New()

    'This call is required by the Component Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

  End Sub

  'Component overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    ' The Finally block makes sure the base class is disposed even if disposing the component
    ' container throws.
    Try
      If disposing Then
        If Not components Is Nothing Then
          components.Dispose()
        End If
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Component Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Component Designer
  'It can be modified using the Component Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    components = New System.ComponentModel.Container
  End Sub

#End Region

  ''' <summary>
  ''' After installation, calls the DAL's CreatePrivateInfo with False and 30.
  ''' </summary>
  Private Sub IAfterInstall(ByVal sender As Object, ByVal e As System.Configuration.Install.InstallEventArgs) Handles Me.AfterInstall
    Dim SysInfo As New FenvaRel.DAL
    SysInfo.CreatePrivateInfo(False, 30)
  End Sub

  ''' <summary>
  ''' Encrypts the text with 128-bit AES. The key is generated from a fixed passphrase, and the
  ''' result is returned as hex. Any exception shows an installation error box and returns Nothing
  ''' in place of ciphertext.
  ''' </summary>
  Private Function EncryptData(ByVal Data As String) As String
    Try
      Dim crypt As New Chilkat.Crypt2()
      crypt.UnlockComponent("CHILKAT_UNLOCK_CODE")
      crypt.CryptAlgorithm = "aes"
      crypt.PaddingScheme = 4
      crypt.KeyLength = 128
      crypt.SecretKey = crypt.GenerateSecretKey("ENCRYPTION_PASSPHRASE")
      crypt.EncodingMode = "hex"

      Dim strEncrypted As String = Nothing
      strEncrypted = crypt.EncryptStringENC(Data)
      Return strEncrypted

    Catch exError As Exception
      System.Windows.Forms.MessageBox.Show("Error creating system information.", "Error Installing", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
      Return Nothing
    End Try

  End Function

  ''' <summary>
  ''' Builds a string of Size characters drawn from digits and upper- and lower-case letters. Random
  ''' is seeded from the current millisecond. The 457 ms sleep puts the next call's seed later in
  ''' time.
  ''' </summary>
  Public Function GenerateSalt(ByVal Size As Single) As String

    Dim bytes As String = ""
    'seed the random number
    Dim intI As Integer
    Dim rndNum As Random = New Random(DateTime.Now.Millisecond)
    Threading.Thread.Sleep(457)

    Do
      ' Next returns codes from 48 to 121. Codes in the punctuation gaps, 58–64 and 91–96, are
      ' dropped and the loop draws again. For example, 65 adds "A".
      intI = rndNum.Next(48, 122)
      If intI >= 48 And intI <= 57 Then
        'these are numbers
        bytes = bytes & Convert.ToChar(intI)
      ElseIf intI >= 97 And intI <= 122 Then
        'these are lower case letters
        bytes = bytes & Convert.ToChar(intI)
      ElseIf intI >= 65 And intI <= 90 Then
        'these are upper case letters
        bytes = bytes & Convert.ToChar(intI)
      End If
    Loop Until bytes.Length = Size
    ' One character is added per accepted draw, so the loop ends when the length reaches Size.
    Return bytes

  End Function

End Class
