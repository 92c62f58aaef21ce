' Event handlers for the report item editing form, covering parameter value entry, saving the
' item, exports, encryption and error options, and an ODBC import connection. Parameter values are
' edited in grdParameters, whose column layout is rebuilt for the selected parameter's kind
' (discrete or range). cmdAddValue switches between Add and Save modes, and a grid double-click
' puts it into Save mode. Saving validates the form, moves the grid into MyReportsParameters, then
' writes through SyrotorDataAccess. chkNewRecord acts as an unsaved-new-item flag that SaveData
' clears and Items_FormClosing reads.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.IO.FileStream
Imports System.ServiceProcess
Imports System.Runtime.CompilerServices
Imports Microsoft.VisualBasic
Imports FenvaRel
Imports System.Configuration.Install
Imports Microsoft.Win32
Imports System.Reflection
Imports System.IO.Compression
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Runtime.InteropServices.Marshal

Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports System.Data.Common
Imports System.Drawing.Printing

Partial Public Class Items
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds the values in the edit fields to grdParameters. The row shape depends on txtPrompType,
    ''' so it must match the columns that lstParmsList_SelectedIndexChanged built for the current
    ''' parameter kind. The edit fields are cleared afterwards.
    ''' </summary>
    Private Sub cmdAddParm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddValue.Click

        Dim TmpType As SDL.RangeType
        Dim TmpType2 As SDL.RangeType
        Dim i As Single

        '------------------------------------------------------
        'Check to see if we are in editing Mode
        '------------------------------------------------------

        If cmdAddValue.Text.ToLower = "save" Then

            ' In Save mode, set by a grid double-click, the row being edited is removed here and
            ' re-added below from the edit fields. An edited row therefore moves to the end, so
            ' editing row 1 of 3 leaves it as row 3. The grid and buttons are then returned to Add
            ' mode.
            Me.grdParameters.Rows.RemoveAt(grdParameters.SelectedRows(0).Index)
            Me.grdParameters.Enabled = True
            Me.cmdAddValue.Text = "Add"
            Me.cmdDeleteValue.Enabled = False
            Me.cmdCancelValue.Enabled = False

        End If

        '------------------------------------------------------
        'Based on the parameter of this Variable add it to
        'the list and clean up the screen for more imput
        '------------------------------------------------------

        If txtPrompType.Text.ToLower = "discrete" Then
            '--------
            'Discert
            '--------
            If cmbDynamicVari1.Text = "ODBC Import" Then
                ' With ODBC Import and the static option, the value in the first cell of every
                ' import preview row becomes its own discrete value, with variable "None" and
                ' adjustment "0". With any other choice, one row is added from the edit fields.
                If optImportTypeStatic.Checked = True Then
                    For i = 0 To grdImportPreview.RowCount - 1
                        grdParameters.Rows.Add( _
                            grdImportPreview.Rows(i).Cells(0).Value, _
                            "None", _
                            "0")
                    Next
                Else
                    grdParameters.Rows.Add( _
                    cmbCurrentValue1.Text, cmbDynamicVari1.Text, txtAmount1.Text.ToString)
                End If
            Else
                grdParameters.Rows.Add( _
                cmbCurrentValue1.Text, cmbDynamicVari1.Text, txtAmount1.Text.ToString)
            End If
        ElseIf txtPrompType.Text.ToLower = "range" Then
            '--------
            'Range
            '--------
            If chkLowerAmount.Checked = True Then
                ' Start bound type code: 0 when chkLowerAmount is checked (grpStart is hidden in
                ' that case). Otherwise it is 2 when the lower end is included and 1 when it is
                ' not.
                TmpType = 0
            Else
                If chkIncludeLower.Checked = True Then
                    TmpType = 2
                Else
                    TmpType = 1
                End If
            End If
            ' End bound type code, built the same way from chkUpperAmount and chkIncludeUpper. For
            ' example, an unchecked upper box with include checked gives 2.
            If chkUpperAmount.Checked = True Then
                TmpType2 = 0
            Else
                If chkIncludeUpper.Checked = True Then
                    TmpType2 = 2
                Else
                    TmpType2 = 1
                End If
            End If
            ' Eight cells in the order of the range grid's columns: start value, start variable,
            ' adjustment and start type, followed by the same four for the end.
            grdParameters.Rows.Add( _
            cmbCurrentValue1.Text, _
            cmbDynamicVari1.Text, _
            txtAmount1.Text.ToString, _
            TmpType, _
            cmbCurrentValue2.Text, _
            cmbDynamicVari2.Text, _
            txtAmount2.Text.ToString, _
            TmpType2)

        End If

        '------------------------------------------------------
        'Clear the screen for the next entry
        '------------------------------------------------------

        ClearDisplayedValues()

    End Sub


    ''' <summary>
    ''' Depth-first search of a container for any TextBox whose BackColor is Red, which SaveData
    ''' treats as a field too long to store. It returns True at the first match. TextBoxes are not
    ''' searched into, while other controls with children are searched recursively. A container with
    ''' no controls returns False.
    ''' </summary>
    Private Function SearchContainer(ByVal TheControl As Control) As Boolean

        Dim ctl As Control
        Dim tempTextBox As TextBox
        Dim ReturnValue As Boolean

        For Each ctl In TheControl.Controls
            If TypeOf (ctl) Is TextBox Then
                tempTextBox = DirectCast(ctl, TextBox)
                If tempTextBox.BackColor = Color.Red Then
                    Return True
                End If

            ElseIf ctl.HasChildren() Then
                ReturnValue = SearchContainer(ctl)
                If ReturnValue Then Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Validates the form, then persists the item. It returns False before any write if a red
    ''' TextBox is found or the passwords differ. On success the order is: clear chkNewRecord, move
    ''' the grid into MyReportsParameters, store the parameters, store the item, then rebuild
    ''' exports for embedded jobs.
    ''' </summary>
    Private Function SaveData() As Boolean

        Dim themessage As String
        Dim ctl As Control
        Dim tempTextBox As TextBox

        ' Top-level pass over the form's controls. Nested containers are passed to
        ' SearchContainer, so a red TextBox at any depth blocks the save.
        For Each ctl In Me.Controls
            If TypeOf (ctl) Is TextBox Then
                tempTextBox = DirectCast(ctl, TextBox)
                If tempTextBox.BackColor = Color.Red Then
                    themessage = "One or more of the fields are to long to store. Please shorten and save again."
                    MessageBox.Show(themessage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            ElseIf ctl.HasChildren() Then
                If SearchContainer(ctl) = True Then
                    themessage = "One or more of the fields are to long to store. Please shorten and save again."
                    MessageBox.Show(themessage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
        Next

        ' Compared as plain text, so two empty boxes count as matching.
        If txtPassword.Text <> txtConfirmPassword.Text Then
            themessage = "The high encryption module passwords do not match!"
            MessageBox.Show(themessage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End If

        ' Cleared only after every check has passed. Items_FormClosing reads this box after
        ' triggering a save, to tell whether the save got past validation.
        chkNewRecord.Checked = False

        'Go save the grid to the parameters variable
        SaveGridToParmObject()

        'Cal the data access function
        SyrotorDataAccess.PutParameterData(MyReportsParameters, cls_ItemIDNum, True)

        'Get all the Item properties and save them
        SaveItemObject()

        ' For embedded jobs, all of the item's existing exports are deleted and exactly one HTML
        ' export named "Attachment.HTML" is written in their place.
        If cls_JobIsEmbedded = True Then
            Dim Tmp_Attach_Obj As SDL.ExportObject
            Dim Tmp_Attachs As DataTable

            'First Remove all exports before adding new ones

            Tmp_Attachs = SyrotorDataAccess.GetAllExports(cls_ItemIDNum).Tables(0)
            ' Each existing export row is deleted by its "ID No" column, converted to Short.
            For Each sRow As DataRow In Tmp_Attachs.Rows
                SyrotorDataAccess.DeleteExport(CType(sRow("ID No"), Short))
            Next

            ' cls_HtmlExport40 chooses HTML4 over HTML3 for the replacement export.
            If cls_HtmlExport40 = True Then
                Tmp_Attach_Obj.AttachmentType = SDL.AttachType.HTML4
            Else
                Tmp_Attach_Obj.AttachmentType = SDL.AttachType.HTML3
            End If

            Tmp_Attach_Obj.FileName = "Attachment.HTML"
            ' The new export's ID is requested after the deletions, and the export is tied to this
            ' item through cls_ItemIDNum.
            Tmp_Attach_Obj.IDNum = SyrotorDataAccess.GetNextExportNumber
            Tmp_Attach_Obj.ItemIdNum = cls_ItemIDNum

            SyrotorDataAccess.PutExportObject(Tmp_Attach_Obj)

        End If

        Return True

    End Function

    ''' <summary>
    ''' Raises ItemSaved only when SaveData returns True, so listeners are not told about a save
    ''' that stopped at validation.
    ''' </summary>
    Private Sub cmdSavetoDatabase(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        If SaveData() = True Then
            RaiseEvent ItemSaved()
        Else
            MessageBox.Show("Failed to save the report item.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' After a Yes answer, sets only the three statistics text boxes to "0". This handler writes
    ''' nothing to the database itself.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReset.Click

        Dim Tmp As DialogResult

        Tmp = MessageBox.Show("Do you wish to rest all the statictics for this report item?", "Reset Statictics", MessageBoxButtons.YesNo)

        If Tmp = System.Windows.Forms.DialogResult.Yes Then

            Me.txtLastProcessingTime.Text = "0"
            Me.txtTotalNumberofRuns.Text = "0"
            Me.txtTotalProcessingTime.Text = "0"

        End If

    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires on a user's choice, not on programmatic changes, so filling
    ''' the list in code does not trigger a reload.
    ''' </summary>
    Private Sub cmbRPTGrpList_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRPTGrpList.SelectionChangeCommitted

        LoadRptDropDown()

    End Sub

    ''' <summary>
    ''' Shows the parameter selected in lstParmsList: prompt details, apply mode, a grid of its
    ''' stored values rebuilt for its kind, and the default values for the drop-downs.
    ''' </summary>
    Private Sub lstParmsList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstParmsList.SelectedIndexChanged

        Dim j As Short
        Dim k As Short
        Dim h As Short
        Dim g As Short
        Dim y As Short
        Dim z As Short
        Dim TmpItem(2) As Object
        Dim TmpItem2(7) As Object

        ClearDisplayedValues()
        ' Runs before the grid is cleared below, while the grid still holds the rows of the
        ' previously selected parameter.
        SaveGridToParmObject()

        ' Linear search of MyReportsParameters by Name. Exit For stops at the first match, so of
        ' two parameters with the same name only the first is ever shown. With no match, the
        ' display stays cleared.
        For g = 0 To UBound(MyReportsParameters)
            If lstParmsList.SelectedItem = MyReportsParameters(g).Name Then
                txtFieldPrompt.Text = MyReportsParameters(g).Prompt
                txtFieldDataType.Text = MyReportsParameters(g).ParmType.ToString
                txtFieldAllowMulti.Text = MyReportsParameters(g).AllowMultiValues
                txtPrompType.Text = MyReportsParameters(g).ParmKind.ToString

                'Used to restore state of display when switching parameters.
                LastParameterSelected = lstParmsList.SelectedItem
                ' These two fields hold the parameter and kind now on display, for restoring the
                ' display when the user switches parameters.
                LastParameterType = MyReportsParameters(g).ParmKind

                'Set the Apply
                If MyReportsParameters(g).Apply = SDL.ParmApply.Before Then
                    ' If Apply is none of the three values, no radio button is changed and the
                    ' previous choice stays checked.
                    Me.optApplyBefore.Checked = True
                ElseIf MyReportsParameters(g).Apply = SDL.ParmApply.Normal Then
                    Me.optApplyDefault.Checked = True
                ElseIf MyReportsParameters(g).Apply = SDL.ParmApply.After Then
                    Me.optApplyAfter.Checked = True
                End If

                ' Discrete layout: three columns, matching the three cells cmdAddParm_Click adds
                ' for a discrete value.
                If MyReportsParameters(g).ParmKind = SDL.ParmKind.Discrete Then

                    grdParameters.Columns.Clear()
                    Me.grdParameters.Rows.Clear()
                    Me.grdParameters.ColumnCount = 3
                    grdParameters.Columns(0).Name = "Value"
                    grdParameters.Columns(1).Name = "Variable Name"
                    grdParameters.Columns(2).Name = "Adjustment"

                    ' A StoredValues of Nothing means no saved values, and the grid is left empty.
                    ' Otherwise each entry becomes one row of value, variable and adjustment.
                    If Not MyReportsParameters(g).StoredValues Is Nothing Then

                        For k = 0 To UBound(MyReportsParameters(g).StoredValues)

                            Dim CrntSelVariable As FenvaRel.SDL.DBParameterObject

                            CrntSelVariable = MyReportsParameters(g).StoredValues(k)
                            TmpItem(0) = CrntSelVariable.DiscreteValue
                            TmpItem(1) = CrntSelVariable.VariStartType
                            TmpItem(2) = CrntSelVariable.VariStartAmount.ToString
                            Me.grdParameters.Rows.Add(TmpItem)

                        Next
                    End If

                    ' Discrete values use only the start group, so the end group and the
                    ' range-only bound checkboxes are hidden.
                    Me.grpStart.Visible = True
                    Me.grpEnd.Visible = False
                    chkUpperAmount.Visible = False
                    grpStart.Text = "Discrete Value"
                    chkLowerAmount.Visible = False
                    lblIncludeLower1.Visible = False
                    lblIncludeLower2.Visible = False
                    chkIncludeLower.Visible = False

                    'Load the dropdown lists incase they select add
                    Me.cmbCurrentValue1.Items.Clear()
                    ' The parameter's default values become the choices in the start value
                    ' drop-down.
                    For h = 0 To UBound(MyReportsParameters(g).DefaultValues)
                        Me.cmbCurrentValue1.Items.Add(MyReportsParameters(g).DefaultValues(h))
                    Next

                ElseIf (MyReportsParameters(g).ParmKind = SDL.ParmKind.Range) Then

                    ' Range layout: eight columns, four for the start bound and four for the end.
                    ' The double-click handler reads the cells by these positions.
                    grdParameters.Columns.Clear()
                    Me.grdParameters.Rows.Clear()
                    Me.grdParameters.ColumnCount = 8
                    grdParameters.Columns(0).Name = "Start Value"
                    grdParameters.Columns(1).Name = "Start Variable Name"
                    grdParameters.Columns(2).Name = "Adjustment"
                    grdParameters.Columns(3).Name = "Start Value Type"
                    grdParameters.Columns(4).Name = "End Value"
                    grdParameters.Columns(5).Name = "End Variable Name"
                    grdParameters.Columns(6).Name = "Adjustment"
                    grdParameters.Columns(7).Name = "End Value Type"

                    If Not MyReportsParameters(g).StoredValues Is Nothing Then

                        For j = 0 To UBound(MyReportsParameters(g).StoredValues)

                            Dim CrntSelVariable As FenvaRel.SDL.DBParameterObject

                            CrntSelVariable = MyReportsParameters(g).StoredValues(j)
                            ' The start and end type cells carry the same 0/1/2 bound codes that
                            ' cmdAddParm_Click writes and the double-click handler reads back.
                            TmpItem2(0) = CrntSelVariable.RangeStart
                            TmpItem2(1) = CrntSelVariable.VariStartType
                            TmpItem2(2) = CrntSelVariable.VariStartAmount.ToString
                            TmpItem2(3) = CrntSelVariable.RangeStartType
                            TmpItem2(4) = CrntSelVariable.RangeEnd
                            TmpItem2(5) = CrntSelVariable.VariEndType
                            TmpItem2(6) = CrntSelVariable.VariEndAmount
                            TmpItem2(7) = CrntSelVariable.RangeEndType
                            Me.grdParameters.Rows.Add(TmpItem2)

                        Next

                    End If

                    ' Range values show both groups and the bound checkboxes, and the start group
                    ' is relabelled.
                    Me.grpStart.Visible = True
                    Me.grpEnd.Visible = True
                    Me.chkUpperAmount.Visible = True
                    Me.grpStart.Text = "Range Start"
                    Me.chkLowerAmount.Visible = True
                    Me.lblIncludeLower1.Visible = True
                    Me.lblIncludeLower2.Visible = True
                    Me.chkIncludeLower.Visible = True

                    'Load the dropdown lists incase they select add
                    Me.cmbCurrentValue1.Items.Clear()
                    For z = 0 To UBound(MyReportsParameters(g).DefaultValues)
                        Me.cmbCurrentValue1.Items.Add(MyReportsParameters(g).DefaultValues(z))
                    Next

                    ' Both bound drop-downs are offered the same default values.
                    Me.cmbCurrentValue2.Items.Clear()
                    For y = 0 To UBound(MyReportsParameters(g).DefaultValues)
                        Me.cmbCurrentValue2.Items.Add(MyReportsParameters(g).DefaultValues(y))
                    Next



                Else
                    'Nothing to display
                    Me.grpStart.Visible = False
                    ' Kinds other than Discrete and Range hide both edit groups.
                    Me.grpEnd.Visible = False
                End If

                Exit For

            End If



        Next

    End Sub

    ''' <summary>
    ''' Runs on DropDownClosed, so a scan happens each time the list closes. The combo is disabled
    ''' and the form repainted, with DoEvents, before ScanRPT runs on the UI thread. It is
    ''' re-enabled afterwards.
    ''' </summary>
    Private Sub cmbReportList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReportList.DropDownClosed

        'cmbRPTGrpList and cmbRPTList have been combinded into one form.

        Me.cmbReportList.Enabled = False
        GroupBox1.Refresh()
        barScan.Refresh()
        Me.Refresh()
        cmbReportList.Refresh()
        System.Windows.Forms.Application.DoEvents()

        ScanRPT()
        Me.cmbReportList.Enabled = True

    End Sub

    ''' <summary>
    ''' A checked box means the start is unbounded (code 0), so the start value is blanked and its
    ''' group hidden.
    ''' </summary>
    Private Sub chkLowerAmount_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLowerAmount.CheckedChanged

        If chkLowerAmount.Checked = True Then
            Me.cmbCurrentValue1.Text = ""
            Me.grpStart.Visible = False
        Else
            Me.grpStart.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Same as the start bound: a checked box means an unbounded end (code 0).
    ''' </summary>
    Private Sub chkUpperAmount_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUpperAmount.CheckedChanged

        If chkUpperAmount.Checked = True Then
            Me.cmbCurrentValue2.Text = ""
            Me.grpEnd.Visible = False
        Else
            Me.grpEnd.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' The start-side variable and amount controls pass 1 to CalcVariValue, and the end-side ones
    ''' pass 2.
    ''' </summary>
    Private Sub cmbDynamicVari1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDynamicVari1.SelectedIndexChanged

        CalcVariValue(1)

    End Sub

    Private Sub cmbDynamicVari2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDynamicVari2.SelectedIndexChanged

        CalcVariValue(2)

    End Sub

    ''' <summary>
    ''' All three radio buttons share this handler, which fires on both uncheck and check. The mode
    ''' of whichever button is currently checked is always stored on optApplyBefore.Tag, whichever
    ''' button raised the event.
    ''' </summary>
    Private Sub optApply(ByVal sender As Object, ByVal e As System.EventArgs) Handles optApplyBefore.CheckedChanged, optApplyDefault.CheckedChanged, optApplyAfter.CheckedChanged

        If optApplyBefore.Checked = True Then
            optApplyBefore.Tag = SDL.ParmApply.Before
        ElseIf optApplyDefault.Checked = True Then
            optApplyBefore.Tag = SDL.ParmApply.Normal
        ElseIf optApplyAfter.Checked = True Then
            optApplyBefore.Tag = SDL.ParmApply.After
        End If

    End Sub

    ''' <summary>
    ''' Selecting fires before the tab changes. If no report is selected, the warning is shown and
    ''' SelectedIndex is forced back to the first tab unless it is already 0.
    ''' </summary>
    Private Sub TabChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMainStuff.Selecting

        If cmbReportList.SelectedValue Is Nothing And Not tabMainStuff.SelectedIndex = 0 Then
            MessageBox.Show("You must first select a report to process", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.tabMainStuff.SelectedIndex = 0

        End If

    End Sub
    ''' <summary>
    ''' Handles CellDoubleClick. Loads the selected row into the edit fields and puts cmdAddValue
    ''' into Save mode. The grid is disabled, so that same row is still selected when
    ''' cmdAddParm_Click removes it.
    ''' </summary>
    Private Sub grdParameters_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdParameters.CellDoubleClick

        Dim i As Short
        Dim iA As Short
        Dim iB As Short

        cmdAddValue.Text = "Save"
        cmdDeleteValue.Enabled = True
        cmdCancelValue.Enabled = True
        Me.grdParameters.Enabled = False

        If Me.txtPrompType.Text.ToLower = "range" Then

            ' Reads selected cells by position in the range layout. The start type cell is mapped
            ' back to the checkboxes: for example, 2 leaves chkLowerAmount clear and
            ' chkIncludeLower checked, and 0 checks chkLowerAmount.
            Me.cmbCurrentValue1.Text = grdParameters.SelectedCells(0).Value
            ' Selects the variable by matching the cell value against the drop-down items. With no
            ' match, the previous selection stays.
            For i = 0 To Me.cmbDynamicVari1.Items.Count - 1
                If Me.grdParameters.SelectedCells(1).Value = Me.cmbDynamicVari1.Items(i) Then
                    Me.cmbDynamicVari1.SelectedIndex = i
                    Exit For
                End If
            Next
            Me.txtAmount1.Value = Me.grdParameters.SelectedCells(2).Value
            If Me.grdParameters.SelectedCells(3).Value = 0 Then
                Me.chkLowerAmount.Checked = True
            ElseIf Me.grdParameters.SelectedCells(3).Value = 1 Then
                Me.chkLowerAmount.Checked = False
                Me.chkIncludeLower.Checked = False
            ElseIf Me.grdParameters.SelectedCells(3).Value = 2 Then
                Me.chkLowerAmount.Checked = False
                Me.chkIncludeLower.Checked = True

            End If

            ' End bound, read from cells 4 to 7 with the same mapping onto the upper checkboxes.
            Me.cmbCurrentValue2.Text = grdParameters.SelectedCells(4).Value
            For iA = 0 To Me.cmbDynamicVari2.Items.Count - 1
                If Me.grdParameters.SelectedCells(5).Value = Me.cmbDynamicVari2.Items(iA) Then
                    Me.cmbDynamicVari2.SelectedIndex = iA
                    Exit For
                End If
            Next
            Me.txtAmount2.Value = Me.grdParameters.SelectedCells(6).Value
            If Me.grdParameters.SelectedCells(7).Value = 0 Then
                Me.chkUpperAmount.Checked = True
            ElseIf Me.grdParameters.SelectedCells(7).Value = 1 Then
                Me.chkUpperAmount.Checked = False
                Me.chkIncludeUpper.Checked = False
            ElseIf Me.grdParameters.SelectedCells(7).Value = 2 Then
                Me.chkUpperAmount.Checked = False
                Me.chkIncludeUpper.Checked = True
            End If

        ElseIf Me.txtPrompType.Text.ToLower = "discrete" Then

            ' Discrete rows have only three cells: value, variable and adjustment.
            Me.cmbCurrentValue1.Text = Me.grdParameters.SelectedCells(0).Value
            For iB = 0 To Me.cmbDynamicVari1.Items.Count - 1
                If Me.grdParameters.SelectedCells(1).Value = Me.cmbDynamicVari1.Items(iB) Then
                    Me.cmbDynamicVari1.SelectedIndex = iB
                    Exit For
                End If
            Next
            Me.txtAmount1.Value = Me.grdParameters.SelectedCells(2).Value

        End If

    End Sub
    ''' <summary>
    ''' Changing the start amount recomputes side 1, just as changing the start variable does.
    ''' </summary>
    Private Sub txtAmount1_ValueChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount1.ValueChanged

        CalcVariValue(1)

    End Sub

    ''' <summary>
    ''' Changing the end amount recomputes side 2.
    ''' </summary>
    Private Sub txtAmount2_ValueChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount2.ValueChanged

        CalcVariValue(2)

    End Sub

    ''' <summary>
    ''' The attachment and password groups are usable only while encryption is enabled.
    ''' </summary>
    Private Sub chkEnableEncryption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableEncryption.CheckedChanged

        If chkEnableEncryption.Checked = True Then
            grpEncryptAttach.Enabled = True
            grpEncryptPassword.Enabled = True
        Else
            grpEncryptAttach.Enabled = False
            grpEncryptPassword.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' One handler for all three options. The password boxes are disabled only for the random
    ''' option, and both password-based options enable them.
    ''' </summary>
    Private Sub optEncyptionSendRandom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optEncyptionSendRandom.CheckedChanged, optEncyptionSendPassword.CheckedChanged, optEncyptionUsePassword.CheckedChanged

        If optEncyptionSendRandom.Checked = True Then
            txtPassword.Enabled = False
            txtConfirmPassword.Enabled = False
        Else
            txtPassword.Enabled = True
            txtConfirmPassword.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' Double-clicking an export reuses the Edit menu action.
    ''' </summary>
    Private Sub grdExports_CellDblClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdExports.CellDoubleClick

        Me.mnuExportEdit_Click()

    End Sub

    ''' <summary>
    ''' Opens the Export dialog for the ID in column 0 of the first selected row. RefreshExportGrid
    ''' is subscribed to that dialog's ExportSaved before it opens, so the grid reloads after a
    ''' save.
    ''' </summary>
    Private Sub mnuExportEdit_Click() Handles mnuExportEdit.Click

        Dim TmpAddWnd As Export

        TmpAddWnd = New Export(SyrotorDataAccess, cls_ProGrpIDNum, cls_JobIDNum, cls_ItemIDNum, grdExports.Item(0, grdExports.SelectedRows(0).Index).Value)
        AddHandler TmpAddWnd.ExportSaved, AddressOf RefreshExportGrid
        TmpAddWnd.ShowDialog()

    End Sub

    ''' <summary>
    ''' Confirms with the ID and Description from columns 0 and 1, then deletes by the ID and
    ''' reloads the grid.
    ''' </summary>
    Private Sub mnuExportDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExportDelete.Click

        Dim Tmp As DialogResult

        Tmp = MessageBox.Show("Do you wish to delete export: " & vbLf & _
                   " ID: " & grdExports.Item(0, grdExports.SelectedRows(0).Index).Value.ToString & vbLf & _
                   " Description: " & grdExports.Item(1, grdExports.SelectedRows(0).Index).Value.ToString & vbLf, "Delete Export", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' Only a Yes answer deletes anything.
        If Tmp = System.Windows.Forms.DialogResult.Yes Then

            ' Remove the item from the list
            SyrotorDataAccess.DeleteExport(grdExports.Item(0, grdExports.SelectedRows(0).Index).Value)

            'Call the public subroutine for updating
            Me.RefreshExportGrid()

        End If

    End Sub

    ''' <summary>
    ''' Adding an export from the menu runs the cmdAddExport button's own click handling.
    ''' </summary>
    Private Sub mnuExportAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExportAdd.Click

        cmdAddExport.PerformClick()

    End Sub

    ''' <summary>
    ''' chkNewRecord still checked means the item was never saved. Yes triggers a save, No deletes
    ''' the item from the database, and Cancel keeps the form open.
    ''' </summary>
    Private Sub Items_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim tempResult As System.Windows.Forms.DialogResult

        If Me.chkNewRecord.Checked = True Then

            tempResult = MessageBox.Show("Do you want to save this Item?", "Save", MessageBoxButtons.YesNoCancel)

            If tempResult = System.Windows.Forms.DialogResult.Yes Then
                ' PerformClick runs the save synchronously, so the check below sees its result.
                cmdSave.PerformClick()
                ' SaveData clears the new-record box only once its checks pass.
                If Me.chkNewRecord.Checked = True Then
                    e.Cancel = True
                End If

            ElseIf tempResult = System.Windows.Forms.DialogResult.No Then
                ' remove the Item from the database 
                ' because it was cancelled before being saved.
                SyrotorDataAccess.DeleteItemObject(cls_ItemIDNum)

            ElseIf tempResult = System.Windows.Forms.DialogResult.Cancel Then
                'cancel the form closing
                e.Cancel = True
            End If

        Else
            'Nothing to worry about
        End If

    End Sub
    ''' <summary>
    ''' The pause and retry inputs are enabled only while the Pause option is chosen.
    ''' </summary>
    Private Sub ErrorType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optErrorFail.CheckedChanged, optErrorContinue.CheckedChanged, optErrorPause.CheckedChanged

        If Me.optErrorPause.Checked = False Then
            txtErrorPause.Enabled = False
            txtErrorRetry.Enabled = False
        Else
            txtErrorPause.Enabled = True
            txtErrorRetry.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Toggles the ODBC connection, choosing the action from the button text. Disconnecting closes
    ''' cls_DatabaseConnection and resets the table and filter controls, the preview grid and the
    ''' credential inputs.
    ''' </summary>
    Private Sub cmdImportConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdImportConnect.Click

        Dim DSNName As String

        If cmdImportConnect.Text = "Disconnect" Then
            cls_DatabaseConnection.Close()
            cmdImportConnect.Text = "Connect"

            Me.grpImportTable.Visible = False
            Me.cmbImportTables.Items.Clear()
            Me.cmbImportFieldName.Items.Clear()

            Me.grpImportRecordSelection.Visible = False
            Me.cmbRecordSelect.Items.Clear()
            Me.cmbCondition.SelectedIndex = -1
            Me.txtFilter.Text = ""

            Me.cmbDSNList.Enabled = True
            Me.txtImportUID.Enabled = True
            Me.txtImportPassword.Enabled = True
            Me.chkImportTables.Enabled = True
            Me.chkImportViews.Enabled = True
            Me.chkImportProcedures.Enabled = True

            ' The data source is detached before Rows.Clear and Columns.Clear, which work only on
            ' a grid with no data source bound.
            If Me.grdImportPreview.DataSource Is Nothing = False Then
                Me.grdImportPreview.DataSource = Nothing
            End If
            Me.grdImportPreview.Rows.Clear()
            Me.grdImportPreview.Columns.Clear()

        Else

            Try

                If Me.cmbDSNList.SelectedIndex = -1 Then
                    MessageBox.Show("You must select a DSN name before you connect.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                ' The DSN name is the text before " (". For example, "Sales (SQL Server)" has "("
                ' at index 6, so Substring(0, 5) gives "Sales". Text without "(" makes Substring
                ' throw, which goes to the Catch below.
                DSNName = Me.cmbDSNList.Text.Substring(0, Me.cmbDSNList.Text.IndexOf("(") - 1).Trim
                ' The ODBC connection string is built from the DSN, user ID and password.
                cls_DatabaseConnection.ConnectionString = "DSN=" & DSNName & ";UID=" & Me.txtImportUID.Text & ";PWD=" & Me.txtImportPassword.Text & ";"
                cls_DatabaseConnection.Open()

                ' hides the configure password settings 
                ' and shows the filter settings
                cmdImportConnect.Text = "Disconnect"
                ' On success the table and filter groups are shown and the credential inputs
                ' locked, until Disconnect reverses it.
                Me.grpImportTable.Visible = True
                Me.grpImportRecordSelection.Visible = True
                Me.cmbDSNList.Enabled = False
                Me.txtImportUID.Enabled = False
                Me.txtImportPassword.Enabled = False
                Me.chkImportTables.Enabled = False
                Me.chkImportViews.Enabled = False
                Me.chkImportProcedures.Enabled = False

                ' The success message is shown only when called with event arguments, so a call
                ' passing Nothing connects silently.
                If Not e Is Nothing Then
                    MessageBox.Show("Connection for the selected data source was successful.", "Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                ' open table and read table names here
                If Not LoadTablesNames() Then
                    ' If table names cannot be read, the button goes back to Connect and the
                    ' connection is closed.
                    MessageBox.Show("Unable to read the names of the tables in the selected data source.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    cmdImportConnect.Text = "Connect"
                    cls_DatabaseConnection.Close()
                End If


            Catch ex As Exception

                ' Any exception from parsing the DSN or opening the connection ends here, with
                ' only this warning and no control changes.
                MessageBox.Show("Connection failed to the selected data source.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End Try

        End If

    End Sub

End Class
