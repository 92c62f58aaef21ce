' Edits one process group in a dialog: its name, description, priority, run statistics and error
' handling, plus the schedules, jobs and report items under it, each shown in its own grid. Every
' read and write goes through the FenvaRel.DAL instance passed to the constructor, keyed by
' GrpIDNum. A new group, opened with ID 0, is written to storage at once, and chkNewRecord marks
' it so that closing without saving deletes it again. The selected job decides what the items grid
' shows. All three grids keep the record ID in column 0, and chkShowIDs decides how that column is
' shown. Child dialogs signal their saves through events that call back into the refresh methods.
Imports FenvaRel

Public Class frmProcessGroup
    ''' <summary>
    ''' Shared by every handler and handed on to each child dialog; declared WithEvents so the
    ''' Handles clause on TestEvent can bind to its ErrorHasHappened event.
    ''' </summary>
    Private WithEvents SyrotorDataAccess As FenvaRel.DAL

    ''' <summary>
    ''' Key of the group being edited, set once in the constructor either from the caller or from
    ''' GetNextProcessGroupNumber, and used for every load, save, delete and child dialog.
    ''' </summary>
    Private GrpIDNum As Int16
    ''' <summary>
    ''' Holds the loaded group's status so SaveData can write it back; a new group keeps the initial
    ''' value, which SaveData then turns into Normal.
    ''' </summary>
    Private CLS_CurrentGrpStatus As SDL.GroupStatus = Nothing

    ''' <summary>
    ''' Raised only after PutProcessGrpMain succeeds, from either save button or from the Yes answer
    ''' when closing.
    ''' </summary>
    Public Event ProcessGroupSaved()

    Private Sub TestEvent(ByVal Msg As String, ByVal MSG2 As String, ByVal Stack As String, ByVal Close As Boolean) Handles SyrotorDataAccess.ErrorHasHappened

    End Sub

    ''' <summary>
    ''' IDNum 0 creates a group and any other value loads an existing one; either way GrpIDNum is
    ''' fixed here before Load fires and the grids are filled.
    ''' </summary>
    Public Sub New(ByVal SyrotorDAL As FenvaRel.DAL, ByVal IDNum As Int16)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        SyrotorDataAccess = SyrotorDAL

        Dim cls_Processgrp As New SDL.ProcessGroup

        If IDNum = 0 Then

            ' A zero ID takes the next free group number from the DAL instead of using the
            ' argument.
            GrpIDNum = SyrotorDataAccess.GetNextProcessGroupNumber()

            cls_Processgrp.IDNum = GrpIDNum

            cls_Processgrp.UserIDNum = SyrotorDataAccess.clsCurrentSoftwareState.ClientIDNum

            ' Flags the record as unsaved, which makes FormClosing ask whether to keep or delete
            ' it.
            chkNewRecord.Checked = True

            ' The placeholder row is stored with only IDNum and UserIDNum set, so it exists before
            ' the user adds schedules, jobs or items to it.
            SyrotorDataAccess.PutProcessGrpMain(cls_Processgrp)
        Else
            GrpIDNum = IDNum
            cls_Processgrp = SyrotorDataAccess.GetProcessGrpDetails(GrpIDNum)
            ' The title shows the stored name followed by the ID in brackets, for example "Process
            ' Group     Nightly  (12)".
            Me.Text = "Process Group     " + cls_Processgrp.Name + "  (" + cls_Processgrp.IDNum.ToString + ")"
            txtGroupName.Text = cls_Processgrp.Name
            txtGroupDescription.Text = cls_Processgrp.Description
            sldPriority.Value = cls_Processgrp.Priority
            txtLastProcessingTime.Text = cls_Processgrp.LastProcessTime
            txtTotalNumberofRuns.Text = cls_Processgrp.TotalRuns
            txtTotalProcessingTime.Text = cls_Processgrp.TotalProcessTime

            ' At most one option is checked, and only if ErrorType matches one of these four
            ' values; otherwise all four keep their designer state.
            If cls_Processgrp.ErrorMode.ErrorType = SDL.ErrorType.Proceed Then optErrorContinue.Checked = True
            If cls_Processgrp.ErrorMode.ErrorType = SDL.ErrorType.Fail Then optErrorFail.Checked = True
            If cls_Processgrp.ErrorMode.ErrorType = SDL.ErrorType.Pause Then optErrorPause.Checked = True
            If cls_Processgrp.ErrorMode.ErrorType = SDL.ErrorType.Reschedule Then optErrorReschedule.Checked = True

            txtErrorPause.Text = cls_Processgrp.ErrorMode.ErrorPause
            txtErrorRetry.Text = cls_Processgrp.ErrorMode.ErrorRetry

            ' Remembered so that SaveData can decide whether to keep the status or reset it.
            CLS_CurrentGrpStatus = cls_Processgrp.Status
        End If

        ' Both branches end here, so the ID box always shows the number that SaveData will write.
        txtIDNum.Text = CStr(GrpIDNum)

    End Sub

    Private Sub frmProcessGroup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only an unsaved new group prompts; after a successful save SaveData clears chkNewRecord,
        ' so later closes pass straight through.
        If chkNewRecord.Checked = True Then
            Dim result As DialogResult = MessageBox.Show("Do you want to save this process group?", "Save", MessageBoxButtons.YesNoCancel)

            If result = System.Windows.Forms.DialogResult.Yes Then
                ' PerformClick runs cmdSaveGroup_Click, which brings the same validation, the
                ' error message and the ProcessGroupSaved event.
                cmdSaveGroup.PerformClick()
            ElseIf result = System.Windows.Forms.DialogResult.No Then
                ' Removes the placeholder written by the constructor, so declining leaves no empty
                ' group behind.
                SyrotorDataAccess.DeleteProcessGrp(GrpIDNum)
            ElseIf result = System.Windows.Forms.DialogResult.Cancel Then
                ' Setting e.Cancel keeps the form open, and the unsaved group and its flag stay as
                ' they were.
                e.Cancel = True
                Return
            End If
        End If
    End Sub

    ''' <summary>
    ''' The job grid must be filled first, because RefreshJobGrid selects row 0 and the button-state
    ''' handler reads that selection.
    ''' </summary>
    Private Sub frmProcessGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshScheuleGrid()
        RefreshJobGrid()
        ' The click handler is called directly with Nothing arguments (it reads neither) to set
        ' the up and down buttons and reload the items for the first job.
        grdJobs_CellContentClick(Nothing, Nothing)
    End Sub

    Private Sub cmdAddSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddSchedule.Click

        ' Opens the schedule dialog with 0 as the last argument, where mnuScheduleEdit_Click
        ' passes the selected schedule's ID.
        Dim CLS_NewSchedule As New Form2(SyrotorDataAccess, GrpIDNum, 0)

        ' The handler is attached to this one dialog instance, so the grid reloads each time that
        ' dialog raises ScheduleSaved.
        AddHandler CLS_NewSchedule.ScheduleSaved, AddressOf RefreshScheuleGrid

        CLS_NewSchedule.ShowDialog()

    End Sub

    Private Sub cmdAddJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddJob.Click

        ' Same pattern as schedules: the job dialog gets ID 0, and JobDetailSaved reloads the job
        ' grid, which in turn reloads the items grid.
        Dim CLS_NewJob As New Job(SyrotorDataAccess, GrpIDNum, 0)

        AddHandler CLS_NewJob.JobDetailSaved, AddressOf RefreshJobGrid

        CLS_NewJob.ShowDialog()


    End Sub

    ''' <summary>
    ''' All three grids are rebuilt so that column 0 picks up the new width mode.
    ''' </summary>
    Private Sub chkShowIDs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowIDs.CheckedChanged
        RefreshScheuleGrid()
        RefreshJobGrid()
        RefreshItemsGrid()
    End Sub

    ''' <summary>
    ''' ds is typed Object, so Tables(0) is bound late; when the DAL returns Nothing the grid keeps
    ''' its previous contents.
    ''' </summary>
    Private Sub RefreshScheuleGrid()

        Dim ds As Object = SyrotorDataAccess.GetAllSchedules(GrpIDNum)

        If Not ds Is Nothing Then

            grdSchedules.DataSource = ds.Tables(0)

            If chkShowIDs.Checked = False Then

                ' Column 0 holds the record ID that the edit, delete and move handlers read. When
                ' IDs are hidden, the column is squeezed to 5 pixels rather than removed.
                grdSchedules.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                grdSchedules.Columns(0).Width = 5 ' Mono refuses a width under MinimumWidth (5)
                grdSchedules.Columns(0).Resizable = DataGridViewTriState.False

            Else

                grdSchedules.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells

            End If

        End If
    End Sub

    ''' <summary>
    ''' Reloads the jobs, selects the first row and then reloads the items for it, so after any call
    ''' the items grid belongs to job row 0.
    ''' </summary>
    Private Sub RefreshJobGrid()

        Dim ds As Object = SyrotorDataAccess.GetAllJobs(GrpIDNum)

        If Not ds Is Nothing Then

            grdJobs.DataSource = ds.Tables(0)

            If chkShowIDs.Checked = False Then

                grdJobs.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                ' Same ID-column handling as the schedule grid, so the handlers that read column 0
                ' as the job ID still find it.
                grdJobs.Columns(0).Width = 5 ' Mono refuses a width under MinimumWidth (5)
                grdJobs.Columns(0).Resizable = DataGridViewTriState.False

            Else

                grdJobs.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells

            End If

            ' Without this selection RefreshItemsGrid would see no selected row and leave the
            ' items grid unchanged.
            If grdJobs.RowCount > 0 Then
                grdJobs.Rows.Item(0).Selected = True
            End If

            RefreshItemsGrid()

        End If


    End Sub

    ''' <summary>
    ''' Public so that outside code can force a reload; it does nothing while no job row is
    ''' selected.
    ''' </summary>
    Public Sub RefreshItemsGrid()
        If grdJobs.SelectedRows.Count > 0 Then

            ' The first selected cell's value is passed as the job key, and with full-row
            ' selection of a job that is its column 0 ID.
            Dim ds As DataSet = SyrotorDataAccess.GetAllItems(grdJobs.SelectedCells.Item(0).Value)

            If Not ds Is Nothing Then

                grdReportItems.DataSource = ds.Tables(0)

                If chkShowIDs.Checked = False Then

                    grdReportItems.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    grdReportItems.Columns(0).Width = 5 ' Mono refuses a width under MinimumWidth (5)
                    grdReportItems.Columns(0).Resizable = DataGridViewTriState.False

                Else

                    grdReportItems.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells

                End If

            End If

        End If

    End Sub

    Private Sub grdSchedules_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdSchedules.CellDoubleClick

        ' A double-click anywhere in the grid opens the selected schedule for editing.
        mnuScheduleEdit_Click()

    End Sub

    Private Sub grdSchedules_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdSchedules.CellDoubleClick

    End Sub

    ''' <summary>
    ''' Edit and delete are enabled only when the current row's ID in column 0 is greater than zero.
    ''' </summary>
    Private Sub grdSchedules_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdSchedules.MouseUp
        Try
            If grdSchedules.Item(0, grdSchedules.CurrentCell.RowIndex).Value > 0 Then
                mnuScheduleDelete.Enabled = True
                mnuScheduleEdit.Enabled = True
            Else
                mnuScheduleDelete.Enabled = False
                mnuScheduleEdit.Enabled = False
            End If
        Catch ex As Exception
            ' Any exception, such as when no cell is current, disables both menu items.
            mnuScheduleDelete.Enabled = False
            mnuScheduleEdit.Enabled = False
        End Try
    End Sub

    Private Sub mnuScheduleAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScheduleAdd.Click

        Dim CLS_NewSchedule As New Form2(SyrotorDataAccess, GrpIDNum, 0)

        AddHandler CLS_NewSchedule.ScheduleSaved, AddressOf RefreshScheuleGrid

        CLS_NewSchedule.ShowDialog()

    End Sub

    ''' <summary>
    ''' Declared without parameters and bound to Click through a relaxed delegate, so the
    ''' double-click handler can also call it directly.
    ''' </summary>
    Private Sub mnuScheduleEdit_Click() Handles mnuScheduleEdit.Click
        ' An empty grid returns early; otherwise the ID of the first selected row is cast to Short
        ' for the dialog.
        If grdSchedules.RowCount = 0 Then Return

        Dim CLS_NewSchedule As New Form2(SyrotorDataAccess, GrpIDNum, CShort(grdSchedules.Item(0, grdSchedules.SelectedRows(0).Index).Value))

        AddHandler CLS_NewSchedule.ScheduleSaved, AddressOf RefreshScheuleGrid
        CLS_NewSchedule.ShowDialog()

    End Sub

    Private Sub mnuScheduleDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScheduleDelete.Click

        Dim MessageResult As MsgBoxResult
        ' The prompt shows the ID from column 0 and the name from column 1 on separate lines,
        ' joined with Chr(10).
        MessageResult = MessageBox.Show("Do you wish to delete schedule:" + Chr(10) + "ID: " + grdSchedules.Item(0, grdSchedules.SelectedRows(0).Index).Value.ToString + Chr(10) + "Name: " + grdSchedules.Item(1, grdSchedules.SelectedRows(0).Index).Value.ToString + "", "Delete", MessageBoxButtons.YesNo)
        If MessageResult = System.Windows.Forms.DialogResult.Yes Then
            ' DeleteSchedule's Boolean result decides whether to reload the grid or to report
            ' failure.
            If SyrotorDataAccess.DeleteSchedule(CShort(grdSchedules.Item(0, grdSchedules.SelectedRows(0).Index).Value)) = True Then
                'delete succesfull
                RefreshScheuleGrid()
            Else
                'deletion failed
                MessageBox.Show("Deletion Failed")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike cmdSaveClose_Click, the form stays open after a successful save.
    ''' </summary>
    Private Sub cmdSaveGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveGroup.Click

        If SaveData() = False Then
            MessageBox.Show("Failed to save the process group.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            RaiseEvent ProcessGroupSaved()
        End If

    End Sub

    ''' <summary>
    ''' Searches depth-first and returns True at the first TextBox with a red background; TextBoxes
    ''' are not searched for children.
    ''' </summary>
    Private Function SearchContainer(ByVal TheControl As Control) As Boolean
        Dim ctr As Control = Nothing

        For Each ctr In TheControl.Controls
            If TypeOf ctr Is TextBox Then

                Dim Txt As TextBox
                Txt = ctr

                If Txt.BackColor = Color.Red Then Return True

            Else
                If ctr.HasChildren Then

                    If SearchContainer(ctr) = True Then
                        Return True
                    End If

                End If
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Validates, builds a new SDL.ProcessGroup from the controls and writes it with the same ID,
    ''' returning True only when PutProcessGrpMain succeeds.
    ''' </summary>
    Private Function SaveData()

        Dim NewProcessGroup As New SDL.ProcessGroup

        Dim ctr As Control = Nothing

        ' Direct TextBox children are checked here, and containers are handed to SearchContainer.
        ' Red means a TextChanged handler found text at or above the length stored in the box's
        ' Tag.
        For Each ctr In Me.Controls
            If TypeOf ctr Is TextBox Then

                Dim Txt As TextBox
                Txt = ctr

                If Txt.BackColor = Color.Red Then
                    MessageBox.Show("One or more of the fields are to long to store. Please shorten and save again.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            Else
                If ctr.HasChildren Then
                    If SearchContainer(ctr) = True Then
                        MessageBox.Show("One or more of the fields are to long to store. Please shorten and save again.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
                End If
            End If
        Next

        ' Every field is taken from the form, so values loaded in the constructor but not shown on
        ' the form are not carried over.
        NewProcessGroup.IDNum = GrpIDNum
        NewProcessGroup.Name = txtGroupName.Text
        NewProcessGroup.Description = txtGroupDescription.Text
        NewProcessGroup.Priority = sldPriority.Value

        ' The statistics boxes hold whole numbers, either as loaded or as set to "0" by
        ' cmdReset_Click.
        NewProcessGroup.TotalProcessTime = CType(txtTotalProcessingTime.Text, Int32)
        NewProcessGroup.TotalRuns = CType(txtTotalNumberofRuns.Text, Int32)
        NewProcessGroup.LastProcessTime = CType(txtLastProcessingTime.Text, Int32)

        ' The four options are checked in order, so if more than one were checked the last match
        ' (Reschedule) would win.
        If optErrorContinue.Checked = True Then NewProcessGroup.ErrorMode.ErrorType = SDL.ErrorType.Proceed
        If optErrorFail.Checked = True Then NewProcessGroup.ErrorMode.ErrorType = SDL.ErrorType.Fail
        If optErrorPause.Checked = True Then NewProcessGroup.ErrorMode.ErrorType = SDL.ErrorType.Pause
        If optErrorReschedule.Checked = True Then NewProcessGroup.ErrorMode.ErrorType = SDL.ErrorType.Reschedule

        ' Only these two conversions are guarded. Text that is not a number returns False after
        ' its own message, and the caller then shows its generic failure message too.
        Try
            NewProcessGroup.ErrorMode.ErrorPause = CType(txtErrorPause.Text, Int16)
            NewProcessGroup.ErrorMode.ErrorRetry = CType(txtErrorRetry.Text, Int16)
        Catch ex As InvalidCastException
            MessageBox.Show("The pause and retry values must be whole numbers.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        ' Example: a loaded status of Processing is kept, while any other value, including the
        ' initial one for a new group, is saved as Normal.
        If CLS_CurrentGrpStatus <> SDL.GroupStatus.Processing Then CLS_CurrentGrpStatus = SDL.GroupStatus.Normal

        NewProcessGroup.Status = CLS_CurrentGrpStatus

        ' Clearing chkNewRecord on success stops FormClosing from prompting and stops it deleting
        ' the now-saved group.
        If SyrotorDataAccess.PutProcessGrpMain(NewProcessGroup) = True Then
            chkNewRecord.Checked = False
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Edits the first selected job; the ID in column 0 is cast to Short for the job dialog.
    ''' </summary>
    Private Sub mnuJobsEdit_Click() Handles mnuJobsEdit.Click
        If grdJobs.SelectedRows.Count = 0 Then Return

        Dim CLS_NewJob As New Job(SyrotorDataAccess, GrpIDNum, CShort(grdJobs.Item(0, grdJobs.SelectedRows(0).Index).Value))

        AddHandler CLS_NewJob.JobDetailSaved, AddressOf RefreshJobGrid

        CLS_NewJob.ShowDialog()

    End Sub

    ''' <summary>
    ''' Although the name says content, it handles CellDoubleClick, so double-clicking any cell
    ''' edits the job.
    ''' </summary>
    Private Sub grdJobs_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdJobs.CellDoubleClick
        mnuJobsEdit_Click()
    End Sub

    Private Sub mnuJobsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJobsDelete.Click
        Dim MessageResult As MsgBoxResult
        MessageResult = MessageBox.Show("Do you wish to delete Job:" + Chr(10) + "ID: " + grdJobs.Item(0, grdJobs.SelectedRows(0).Index).Value.ToString + Chr(10) + "Name: " + grdJobs.Item(1, grdJobs.SelectedRows(0).Index).Value.ToString + "", "Delete", MessageBoxButtons.YesNo)

        If MessageResult = System.Windows.Forms.DialogResult.Yes Then
            ' A failed delete shows an error, but both grids are reloaded either way.
            If SyrotorDataAccess.DeleteJobDetail(grdJobs.Item(0, grdJobs.SelectedRows(0).Index).Value) = False Then MessageBox.Show("Deletion failed", "Delete", MessageBoxButtons.OK, MessageBoxIcon.Error)
            RefreshJobGrid()
            RefreshItemsGrid()
        End If
    End Sub

    ''' <summary>
    ''' Saves and then closes; because SaveData cleared chkNewRecord, FormClosing does not prompt
    ''' again.
    ''' </summary>
    Private Sub cmdSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveClose.Click
        If SaveData() = False Then
            MessageBox.Show("Failed to save the process group.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            RaiseEvent ProcessGroupSaved()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Bound to CellClick and also called directly with Nothing arguments. Example with 3 rows:
    ''' index 0 enables only Down, index 2 enables only Up, and index 1 enables both.
    ''' </summary>
    Private Sub grdJobs_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdJobs.CellClick
        If grdJobs.RowCount <= 1 Then
            btnJobUp.Enabled = False
            btnJobDown.Enabled = False
        Else
            If grdJobs.SelectedRows(0).Index = 0 Then
                btnJobUp.Enabled = False
                btnJobDown.Enabled = True
            ElseIf grdJobs.SelectedRows(0).Index = grdJobs.Rows.Count - 1 Then
                btnJobUp.Enabled = True
                btnJobDown.Enabled = False
            Else
                btnJobUp.Enabled = True
                btnJobDown.Enabled = True
            End If
        End If

        ' Reloads the items for whichever job is selected now.
        RefreshItemsGrid()

    End Sub

    ''' <summary>
    ''' All four options share this handler. The pause and retry boxes are enabled only for Pause
    ''' and Reschedule; for Proceed and Fail they keep their text but are disabled.
    ''' </summary>
    Private Sub ErrorType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optErrorPause.CheckedChanged, optErrorReschedule.CheckedChanged, optErrorContinue.CheckedChanged, optErrorFail.CheckedChanged
        If optErrorPause.Checked = True Then
            txtErrorPause.Enabled = True
            txtErrorRetry.Enabled = True
        ElseIf optErrorReschedule.Checked = True Then
            txtErrorPause.Enabled = True
            txtErrorRetry.Enabled = True
        Else
            txtErrorPause.Enabled = False
            txtErrorRetry.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only the text boxes change; the reset statistics reach storage on the next successful save.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        If MessageBox.Show("Do you wish to rest all the statictics for this process group?", "Reset Statictics", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
            txtLastProcessingTime.Text = "0"
            txtTotalNumberofRuns.Text = "0"
            txtTotalProcessingTime.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Runs the selected job straight away, outside any schedule, using its column 0 ID.
    ''' </summary>
    Private Sub mnuJobsRunNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJobsRunNow.Click
        If MessageBox.Show("Do you wish to process job :" + grdJobs.Item(0, grdJobs.SelectedRows(0).Index).Value.ToString + "?", "Run Now", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            Dim ProcessJob As SDL.JobDetail = SyrotorDataAccess.GetJobDetailDetails(grdJobs.Item(0, grdJobs.SelectedRows(0).Index).Value.ToString)
            ' The export path is "RNJ", then the trimmed job ID, an underscore and the value from
            ' GenerateSalt(15).
            Dim Tallabex As New RaldeRo.TallaBexClass(True, True)
            Tallabex.SetMasterExportPath("RNJ" & ProcessJob.IDNum.ToString.Trim & "_" & SyrotorDataAccess.GenerateSalt(15))

            Dim ClsProcessGroup As New SDL.ProcessGroup
            ' The process group passed on carries only IDNum, taken from txtIDNum, and no other
            ' field.
            ClsProcessGroup.IDNum = CShort(txtIDNum.Text)

            If Tallabex.DoJobNumber(ClsProcessGroup, ProcessJob, False) = True Then
                Me.Cursor = Cursors.Default
                MessageBox.Show("Job completed successfully", "Run Now", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Me.Cursor = Cursors.Default
                MessageBox.Show("run now has failed to process the job.", "Run Now", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' Called after both outcomes, once the cursor has been restored and the result shown.
            Tallabex.CloseReportDocument()
        End If
    End Sub

    Private Sub mnuJobAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJobAdd.Click
        Dim CLS_NewJob As New Job(SyrotorDataAccess, GrpIDNum, 0)

        AddHandler CLS_NewJob.JobDetailSaved, AddressOf RefreshJobGrid

        CLS_NewJob.ShowDialog()
    End Sub

    ''' <summary>
    ''' A right-click selects the row under the pointer when it is not already selected, so the
    ''' context menu actions that read SelectedRows(0) work on that row.
    ''' </summary>
    Private Sub grdSchedules_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdSchedules.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim hti As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If hti.Type = DataGridViewHitTestType.Cell Then
                If Not Me.grdSchedules.Rows(hti.RowIndex).Selected Then
                    Me.grdSchedules.ClearSelection()
                    Me.grdSchedules.Rows(hti.RowIndex).Selected = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same right-click selection as the schedule grid.
    ''' </summary>
    Private Sub grdJobs_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdJobs.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim hti As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If hti.Type = DataGridViewHitTestType.Cell Then
                If Not Me.grdJobs.Rows(hti.RowIndex).Selected Then
                    Me.grdJobs.ClearSelection()
                    Me.grdJobs.Rows(hti.RowIndex).Selected = True
                End If
            End If
            ' Runs on every right-click, even outside a cell, so the items grid follows the job
            ' the menu will act on.
            RefreshItemsGrid()

        End If

    End Sub

    ''' <summary>
    ''' Reuses the edit menu's Click handler through PerformClick.
    ''' </summary>
    Private Sub grdReportItems_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdReportItems.CellDoubleClick
        mnuItemsEdit.PerformClick()
    End Sub

    Private Sub grdReportItems_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdReportItems.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim hti As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If hti.Type = DataGridViewHitTestType.Cell Then
                If Not Me.grdReportItems.Rows(hti.RowIndex).Selected Then
                    Me.grdReportItems.ClearSelection()
                    Me.grdReportItems.Rows(hti.RowIndex).Selected = True
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Opens the items dialog for a new item (ID 0) under the selected job, with flags derived from
    ''' that job's export and HTML settings.
    ''' </summary>
    Private Sub mnuItemsAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuItemsAdd.Click

        If grdJobs.SelectedRows.Count < 1 Then
            MessageBox.Show("You must select a Job to add a new Report Item.", "Invaid Selection", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Without the bulk feature, adding is refused once the items grid has more than one row.
        If SyrotorDataAccess.clsCurrentSoftwareState.HasBulkEnabled = False Then
            If grdReportItems.RowCount > 1 Then
                MessageBox.Show("You can only add additional reports with the Bulk Distribution Module.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        ' The flags below are worked out from the stored job, not from the grid. Example:
        ' FileEmail with HTML40 gives AddPagination True, Addexcel False, AddIndex True and
        ' AddShading True.
        Dim cls_Job As SDL.JobDetail = SyrotorDataAccess.GetJobDetailDetails(grdJobs.SelectedRows(0).Cells(0).Value)

        Dim AddPagination As Boolean
        ' Printer jobs get no exports (the Items form's AllowExports).
        If cls_Job.ExportType = SDL.ExportType.Printer Then
            AddPagination = False
        Else
            AddPagination = True
        End If

        Dim Addexcel As Boolean

        ' This check must come after the Printer check because it overrides AddPagination. An embedded
        ' e-mail job is the Items form's JobIsEmbedded and gets no exports.
        If cls_Job.ExportType = SDL.ExportType.EmbeddedEmail Then
            Addexcel = True
            AddPagination = False
        Else
            Addexcel = False
        End If

        Dim AddIndex As Boolean
        ' AddIndex depends only on the job's HtmlType, whatever its ExportType.
        If cls_Job.HtmlType = SDL.HtmlType.HTML40 Then
            AddIndex = True
        Else
            AddIndex = False
        End If

        Dim AddShading As Boolean

        ' Only jobs that e-mail their attachments (Email, FileEmail, FTPEmail) pass True here.
        If cls_Job.ExportType = SDL.ExportType.Email Then
            AddShading = True
        ElseIf cls_Job.ExportType = SDL.ExportType.FileEmail Then
            AddShading = True
        ElseIf cls_Job.ExportType = SDL.ExportType.FTPEmail Then
            AddShading = True
        Else
            AddShading = False
        End If

        Me.Cursor = Cursors.WaitCursor

        ' The argument order is Addexcel, AddIndex, item ID, AddPagination, AddShading, and
        ' mnuItemsEdit_Click uses the same order.
        Dim cls_Item As New Items(SyrotorDataAccess, GrpIDNum, grdJobs.SelectedRows(0).Cells(0).Value, Addexcel, AddIndex, 0, AddPagination, AddShading)

        Me.Cursor = Cursors.Default

        ' OK reloads the job grid, which reselects job row 0, so after OK the items grid shows the
        ' first job's items.
        If cls_Item.ShowDialog = Windows.Forms.DialogResult.OK Then
            RefreshJobGrid()
        End If

        RefreshItemsGrid()

    End Sub

    Private Sub cmdAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddItem.Click
        mnuItemsAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Repeats the flag derivation in mnuItemsAdd_Click, so the two must be changed together; only
    ''' the item ID differs.
    ''' </summary>
    Private Sub mnuItemsEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuItemsEdit.Click

        Dim cls_Job As SDL.JobDetail = SyrotorDataAccess.GetJobDetailDetails(grdJobs.SelectedRows(0).Cells(0).Value)

        Dim AddPagination As Boolean
        If cls_Job.ExportType = SDL.ExportType.Printer Then
            AddPagination = False
        Else
            AddPagination = True
        End If

        Dim Addexcel As Boolean

        If cls_Job.ExportType = SDL.ExportType.EmbeddedEmail Then
            Addexcel = True
            AddPagination = False
        Else
            Addexcel = False
        End If

        Dim AddIndex As Boolean
        If cls_Job.HtmlType = SDL.HtmlType.HTML40 Then
            AddIndex = True
        Else
            AddIndex = False
        End If

        Dim AddShading As Boolean

        If cls_Job.ExportType = SDL.ExportType.Email Then
            AddShading = True
        ElseIf cls_Job.ExportType = SDL.ExportType.FileEmail Then
            AddShading = True
        ElseIf cls_Job.ExportType = SDL.ExportType.FTPEmail Then
            AddShading = True
        Else
            AddShading = False
        End If

        Me.Cursor = Cursors.WaitCursor

        ' The selected item's column 0 ID takes the place of the 0 used when adding.
        Dim cls_Item As New Items _
            (SyrotorDataAccess, GrpIDNum, grdJobs.SelectedRows(0).Cells(0).Value, Addexcel, AddIndex, grdReportItems.SelectedRows(0).Cells(0).Value, AddPagination, AddShading)

        Me.Cursor = Cursors.Default

        If cls_Item.ShowDialog = Windows.Forms.DialogResult.OK Then
            RefreshJobGrid()
        End If

        RefreshItemsGrid()

    End Sub

    ''' <summary>
    ''' DeleteItemObject's result is not checked, and the items grid is reloaded whether or not the
    ''' user confirmed.
    ''' </summary>
    Private Sub mnuItemsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuItemsDelete.Click
        If MessageBox.Show("Do you wish to delete Item: " + Chr(10) + " ID: " + grdReportItems.Item(0, grdReportItems.SelectedRows(0).Index).Value.ToString + Chr(10) + " Name: " + grdReportItems.Item(1, grdReportItems.SelectedRows(0).Index).Value.ToString + Chr(10) + "", "Edit Process Group", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            SyrotorDataAccess.DeleteItemObject(CShort(grdReportItems.Item(0, grdReportItems.SelectedRows(0).Index).Value))
        End If

        RefreshItemsGrid()
    End Sub

    Private Sub grdReportItems_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdReportItems.CellContentClick


    End Sub

    ''' <summary>
    ''' Loads the selected item by its ID, processes it and shows a preview, with a wait cursor in
    ''' the meantime.
    ''' </summary>
    Private Sub mnuItemsPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuItemsPreview.Click
        Me.Cursor = Cursors.WaitCursor

        Dim ProcessItem As New RaldeRo.TallaBexClass(False, True)
        ProcessItem.ProcessReportID(SyrotorDataAccess.GetItemObject(CShort(grdReportItems.Item(0, grdReportItems.SelectedRows(0).Index).Value)))
        ProcessItem.ShowPreview()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' The Tag holds the length limit and is compared as a number. Example: with Tag 50, 49
    ''' characters keep the default colour and 50 turn the box red, which blocks SaveData.
    ''' </summary>
    Private Sub txtGroupName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGroupName.TextChanged
        Dim txt As TextBox = sender

        If txt.Text.Length >= txt.Tag Then
            txt.BackColor = Color.Red
        Else
            txt.BackColor = Color.Empty
        End If
    End Sub

    ''' <summary>
    ''' Same rule as for the name, using this box's own Tag.
    ''' </summary>
    Private Sub txtGroupDescription_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroupDescription.TextChanged
        Dim txt As TextBox = sender

        If txt.Text.Length >= txt.Tag Then
            txt.BackColor = Color.Red
        Else
            txt.BackColor = Color.Empty
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected job by its column 0 ID and then reloads both grids, whether or not the
    ''' copy worked.
    ''' </summary>
    Private Sub mnuJobsClone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJobsClone.Click

        Dim JobID As Int16 = grdJobs.Item(0, grdJobs.SelectedRows(0).Index).Value

        ' Success needs no message; only failure is reported.
        If SyrotorDataAccess.CopyJob(JobID) = True Then

        Else
            MessageBox.Show("Failed to copy Job", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        RefreshJobGrid()
        RefreshItemsGrid()

    End Sub

    ''' <summary>
    ''' Fills the transfer dialog with every process group and the job's ID, then reloads the grids
    ''' once it closes.
    ''' </summary>
    Private Sub mnuJobsMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJobsMove.Click
        Dim JobID As Int16 = grdJobs.Item(0, grdJobs.SelectedRows(0).Index).Value
        Dim JobName As String = grdJobs.Item(1, grdJobs.SelectedRows(0).Index).Value

        If MessageBox.Show("Do you wish to transfer job: " & JobName & " (" & JobID.ToString & ") to another process group?", "Transfer", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            Dim ClsProcessGroup As DataSet = SyrotorDataAccess.GetAllProcessGroups

            Dim MoveForm As New frmTranfer(SyrotorDataAccess)
            ' The table from GetAllProcessGroups must have columns named "ID No" and "IDName" for
            ' these bindings.
            MoveForm.cmbProcessGroupList.DataSource = ClsProcessGroup.Tables(0)
            MoveForm.cmbProcessGroupList.ValueMember = "ID No"
            MoveForm.cmbProcessGroupList.DisplayMember = "IDName"
            MoveForm.Jobnumber = JobID
            MoveForm.lblJobToMove.Text = "(" & JobID.ToString & ") " & JobName
            MoveForm.ShowDialog()

            ' Reloaded whatever the transfer dialog's result, because the job may have left this
            ' group.
            RefreshJobGrid()
            RefreshItemsGrid()

        End If

    End Sub

    ''' <summary>
    ''' Copies the selected item, under the same bulk-feature row limit as adding.
    ''' </summary>
    Private Sub mnuItemCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuItemCopy.Click

        If SyrotorDataAccess.clsCurrentSoftwareState.HasBulkEnabled = False Then

            If grdReportItems.RowCount > 1 Then
                MessageBox.Show("You can only add additional reports with the Bulk Distribution Module.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        End If


        ' The ID is passed with CInt here, while delete and preview use CShort.
        If SyrotorDataAccess.CopyItem(CInt(grdReportItems.SelectedRows(0).Cells(0).Value)) = False Then
            MessageBox.Show("Failed to copy report item.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        RefreshItemsGrid()

    End Sub

    ''' <summary>
    ''' Same flow as mnuJobsMove_Click but for one report item, using frmMoveItem and its
    ''' ItemNumber.
    ''' </summary>
    Private Sub mnuItemMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuItemMove.Click

        Dim ItemID As Short = grdReportItems.SelectedRows(0).Cells(0).Value

        Dim Itemname As String = grdReportItems.SelectedRows(0).Cells(1).Value

        If MessageBox.Show("Do you wish to transfer report item: (" & ItemID.ToString & ") " & Itemname & " to another job?", "Transfer", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            Dim ClsProcessGroup As DataSet = SyrotorDataAccess.GetAllProcessGroups

            Dim MoveForm As New frmMoveItem(SyrotorDataAccess)
            MoveForm.cmbProcessGroupList.DataSource = ClsProcessGroup.Tables(0)
            MoveForm.cmbProcessGroupList.ValueMember = "ID No"
            MoveForm.cmbProcessGroupList.DisplayMember = "IDName"
            MoveForm.ItemNumber = ItemID
            MoveForm.lblJobToMove.Text = "(" & ItemID.ToString & ") " & Itemname
            MoveForm.ShowDialog()

            RefreshJobGrid()
            RefreshItemsGrid()

        End If
    End Sub

    ''' <summary>
    ''' The button is enabled only when the selected row is not the first, so the index minus one is
    ''' never negative.
    ''' </summary>
    Private Sub btnJobUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJobUp.Click

        ' The value comes from column 1 of the selected row and is converted with CSng before
        ' being passed to MoveJobUp.
        Dim JobIDNum As Single = CSng(grdJobs.Item(1, grdJobs.SelectedRows(0).Index).Value)

        Dim Oldjobindex As Single = CSng(grdJobs.SelectedRows(0).Index)

        ' The index is saved first, because RefreshJobGrid resets the selection to row 0.
        SyrotorDataAccess.MoveJobUp(JobIDNum, GrpIDNum)
        RefreshJobGrid()

        grdJobs.ClearSelection()

        ' Example: a job at index 3 moves up, so row 2 is selected again to follow it.
        grdJobs.Rows(CInt(Oldjobindex - 1)).Selected = True

        ' Resets the up and down buttons and reloads the items for the newly selected row,
        ' replacing the row-0 items loaded during the refresh.
        grdJobs_CellContentClick(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Mirror of btnJobUp_Click. It is enabled only when the selected row is not the last, so the
    ''' index plus one stays in range.
    ''' </summary>
    Private Sub btnJobDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJobDown.Click

        Dim JobIDNum As Single = CSng(grdJobs.Item(1, grdJobs.SelectedRows(0).Index).Value)

        Dim Oldjobindex As Single = CSng(grdJobs.SelectedRows(0).Index)

        SyrotorDataAccess.MoveJobDown(JobIDNum, GrpIDNum)

        RefreshJobGrid()

        grdJobs.ClearSelection()

        ' Example: a job at index 1 moves down, so row 2 is selected to follow it.
        grdJobs.Rows(CInt(Oldjobindex + 1)).Selected = True

        grdJobs_CellContentClick(Nothing, Nothing)
    End Sub
End Class
