' Fills the report pickers, loads the chosen report's parameters with their saved values, turns
' grid edits back into parameter records and writes the item's settings to the store.
' LoadReportGroups binds the group combo and selects the first group, which feeds LoadRptDropDown.
' ScanRPT then fills the form field MyReportsParameters and the parameter list, and
' SaveGridToParmObject later copies grdParameters rows into the entry named by
' LastParameterSelected. GetAllDSN lists data sources into cmbDSNList as "name    (description)"
' text, which SaveItemObject splits to store the import source name. ResetStandardScreen and
' ClearDisplayedValues reset the editing controls, CalcVariValue turns a relative date choice and
' an amount into a value, and RefreshExportGrid rebinds the export list.
Imports FenvaRel.SDL
Imports DevComponents.DotNetBar2
Imports System.Runtime.InteropServices
Imports ZaldeNor.SyrotorDataAccess
Imports RaldeRo.TallaBexClass
Partial Public Class Items
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calls SQLDataSources once per entry until it returns non-zero, adds each entry to
    ''' cmbDSNList, then drops adjacent duplicates. The environment handle is released in Finally,
    ''' whether or not the enumeration finished.
    ''' </summary>
    Private Sub GetAllDSN()

        Dim Ret As Short
        Dim henv As IntPtr
        Dim direction As SQLVals
        Dim DSNDesc As Char()
        Dim DSN As Char()
        Dim DSNItem As String
        Dim DSNDescItem As String
        Dim DSNName As String
        Dim DSNDescName As String
        Dim ActualDSNLen As Short
        Dim ActualDSNDescLen As Short
        Dim CtrDSN As Integer
        Dim CtrDesc As Integer
        Dim mycounter As Integer
        Dim MyDSNRemove As Short
        Dim myCountTrue As Boolean
        Dim ac As IntPtr
        Dim bc As Boolean

        Try
            'alloc Handle
            ac = henv
            ' The handle is read back from ac after the call. A zero handle skips the whole
            ' enumeration, and the Finally then has nothing to free.
            SQLAllocEnv(ac)
            henv = ac
            'Check proceed            
            myCountTrue = (henv = IntPtr.Zero)
            If (myCountTrue = False) Then

                'Initialize Variable
                ActualDSNLen = 0
                ActualDSNDescLen = 0
                Ret = 0
                ' New Char(64) declares an upper bound, so each array holds 65 characters. The
                ' strings built from them are the receive buffers, and 64 is passed as their size.
                DSN = New Char(64) {}
                DSNDesc = New Char(64) {}
                DSNName = New String(DSN)
                DSNDescName = New String(DSNDesc)
                direction = SQLVals.SQL_HANDLE_ENV
                mycounter = 0

                DSNItem = ""
                DSNDescItem = ""

                'Loop
                While Ret = 0

                    ' SQLDataSources returns 0 while it yields an entry; the call that ends the
                    ' loop leaves it before the body below runs, so no entry is added for it.
                    Ret = SQLDataSources(henv, direction, DSNName, 64, ActualDSNLen, DSNDescName, 64, ActualDSNDescLen)
                    If (Ret <> 0) Then
                        Exit While
                    End If

                    DSNItem = ""
                    DSNDescItem = ""
                    ' Only the first ActualDSNLen characters are copied, so buffer padding never
                    ' reaches the list. A returned length of 0 makes the loop run zero times and
                    ' gives an empty name.
                    For CtrDSN = 0 To ActualDSNLen - 1
                        DSNItem = DSNItem + CType(DSNName.Substring(CtrDSN, 1), String)

                    Next

                    For CtrDesc = 0 To ActualDSNDescLen - 1
                        DSNDescItem = DSNDescItem + CType(DSNDescName.Substring(CtrDesc, 1), String)

                    Next

                    ' A source "Sales" described as "Access data" is listed as "Sales    (Access
                    ' data)". SaveItemObject depends on the "(" in this format.
                    cmbDSNList.Items.Add(DSNItem + "    (" + DSNDescItem + ")")

                End While

                ' Only neighbouring duplicates are removed. Walking down from the last index means
                ' RemoveAt never shifts an item that has not yet been compared. With A, A, B the
                ' loop keeps B, then finds index 1 equal to index 0 and removes index 1.
                bc = cmbDSNList.Items.Count > 1
                If (bc = True) Then

                    For MyDSNRemove = cmbDSNList.Items.Count - 1 To 0 Step -1
                        ' Index 0 has no predecessor to compare with, so it is skipped.
                        If (MyDSNRemove <> 0) Then
                            If cmbDSNList.Items.Item(MyDSNRemove) = cmbDSNList.Items.Item(MyDSNRemove - 1) Then
                                cmbDSNList.Items.RemoveAt(MyDSNRemove)
                            End If
                        End If
                    Next
                End If
            End If


        Finally
            ' The environment is freed only when allocation produced a handle. This also runs when
            ' an exception leaves the Try.
            bc = henv <> 0
            If (bc = True) Then
                SQLFreeEnv(henv)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Rebinds cmbReportList to the reports of the selected group. The parameter controls are
    ''' emptied first, so nothing from the previous report stays on screen.
    ''' </summary>
    Private Sub LoadRptDropDown()

        ' The binding is removed before Items.Clear, because WinForms refuses to change Items
        ' while DataSource is set.
        cmbReportList.DataSource = Nothing
        cmbReportList.Items.Clear()
        ResetStandardScreen()

        With cmbReportList

            Dim dstData As DataSet
            Dim bc As Boolean
            ' When no group is selected, the report list is left empty.
            bc = cmbRPTGrpList.SelectedIndex >= 0



            If (bc = True) Then

                ' SelectedValue is the group's "ID Num" value, as set up by LoadReportGroups.
                dstData = SyrotorDataAccess.GetAllRPT(cmbRPTGrpList.SelectedValue)


                bc = Not dstData Is Nothing
                If (bc = True) Then


                    ' The table name "Syrotor_Rpt" and the columns "Name" and "ID No" must match
                    ' what GetAllRPT returns, or the binding fails.
                    .DataSource = dstData.Tables("Syrotor_Rpt")
                    .DisplayMember = "Name"
                    .ValueMember = "ID No"

                    bc = .Items.Count > 0
                    If (bc = True) Then
                        ' Binding selects the first row. Resetting to -1 means no report counts as
                        ' chosen until the user picks one.
                        .SelectedIndex = -1
                    End If


                End If

            End If

        End With

    End Sub

    ''' <summary>
    ''' Binds the groups. When at least one exists, it selects the first group and calls
    ''' LoadRptDropDown itself to load that group's reports.
    ''' </summary>
    Private Sub LoadReportGroups()

        With cmbRPTGrpList

            .DataSource = SyrotorDataAccess.GetAllRPTGroups.Tables("Syrotor_Rpt_Group")
            .DisplayMember = "Description"
            .ValueMember = "ID Num"

            If (Me.cmbRPTGrpList.Items.Count > 0) Then
                .SelectedIndex = 0
                LoadRptDropDown()
            End If

        End With

    End Sub
    ''' <summary>
    ''' Loads the selected report, reads its parameter definitions into MyReportsParameters, lists
    ''' their names and attaches the values saved for this item. The progress bar moves through 2,
    ''' 5, 8 and 10 between stages. Every failure resets it to 0 and shows an error.
    ''' </summary>
    Private Sub ScanRPT()

        Try

            Dim myReport As RaldeRo.TallaBexClass

            Cursor.Current = Cursors.WaitCursor

            Me.Refresh()

            Dim iPosition As Short

            ' A report with a positive id must be chosen. With no selection the test fails, and
            ' the same message as a failed load is shown.
            If (cmbReportList.SelectedValue > 0) Then

                ResetStandardScreen()


                barScan.Value = 2
                GroupBox1.Refresh()
                barScan.Refresh()
                Me.Refresh()
                ' DoEvents lets the bar repaint while the load runs on the UI thread. It also
                ' processes queued input, so other handlers can run between stages.
                Application.DoEvents()

                myReport = New RaldeRo.TallaBexClass(False, True)


                ' The id goes in by value: LoadRPTIDNum takes it ByRef, and writing the Int16 back
                ' through SelectedValue clears the selection under Mono.
                If (myReport.LoadRPTIDNum((cmbReportList.SelectedValue))) = True Then

                    '------------------------------------------------------------------------------------
                    'this section will read the parameters of the selected report 
                    'and load their stored values from the database
                    '------------------------------------------------------------------------------------
                    barScan.Value = 5
                    GroupBox1.Refresh()
                    barScan.Refresh()
                    Me.Refresh()
                    Application.DoEvents()

                    ' The array is kept in a form field, where SaveGridToParmObject later finds
                    ' entries by Name.
                    MyReportsParameters = myReport.GetAllParameterInfo()

                    barScan.Value = 8
                    GroupBox1.Refresh()
                    barScan.Refresh()
                    Me.Refresh()
                    Application.DoEvents()

                    If (Not MyReportsParameters Is Nothing) Then

                        ' UBound gives the last index, and names are added to lstParmsList in
                        ' array order.
                        For iPosition = 0 To UBound(MyReportsParameters)

                            lstParmsList.Items.Add(MyReportsParameters(iPosition).Name)

                            ' Saved values are looked up by item id, parameter name and kind.
                            MyReportsParameters(iPosition).StoredValues = SyrotorDataAccess.GetParameterData(cls_ItemIDNum, MyReportsParameters(iPosition).Name, MyReportsParameters(iPosition).ParmKind)

                            If (Not MyReportsParameters(iPosition).StoredValues Is Nothing) Then
                                ' Apply is taken only from the first stored record and only when
                                ' it is 0, 1 or 2. Any other value leaves the Apply that
                                ' GetAllParameterInfo returned.
                                If (MyReportsParameters(iPosition).StoredValues(0).Apply = 1) Then
                                    MyReportsParameters(iPosition).Apply = 1
                                ElseIf (MyReportsParameters(iPosition).StoredValues(0).Apply = 0) Then
                                    MyReportsParameters(iPosition).Apply = 0
                                ElseIf (MyReportsParameters(iPosition).StoredValues(0).Apply = 2) Then
                                    MyReportsParameters(iPosition).Apply = 2
                                End If
                            End If

                        Next
                    End If

                    barScan.Value = 10
                    GroupBox1.Refresh()
                    barScan.Refresh()
                    Me.Refresh()
                    Application.DoEvents()

                    ' The main tabs are shown only after a successful load.
                    tabMainStuff.Visible = True

                Else

                    barScan.Value = 0

                    MessageBox.Show("Failed to load report!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            Else

                barScan.Value = 0

                MessageBox.Show("Failed to load report!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

        Catch ex As Exception
            ' Any exception in loading is reported to the user.
            Beep()
            barScan.Value = 0
            MessageBox.Show("Failed to load report!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try


    End Sub

    ''' <summary>
    ''' Finds the parameter whose Name equals LastParameterSelected, sets its Apply from
    ''' optApplyBefore.Tag and rebuilds its StoredValues from the grid rows. Discrete rows use
    ''' columns 0 to 2. Range rows use 0 to 3 for the start (value, variable type, amount, bound)
    ''' and 4 to 7 for the end.
    ''' </summary>
    Private Sub SaveGridToParmObject()

        If (Not MyReportsParameters Is Nothing) Then

            Dim GridRecs() As FenvaRel.SDL.DBParameterObject

            Dim iObjcount As Short
            Dim iGrdLast As Short
            Dim iGrdCnt As Short

            For iObjcount = 0 To UBound(MyReportsParameters)

                If (LastParameterSelected = MyReportsParameters(iObjcount).Name) Then


                    GridRecs = Nothing
                    ' A fresh array is built on each save. With zero rows the bounds are 0 To -1,
                    ' giving an empty array, and StoredValues is then set to Nothing instead.
                    ReDim GridRecs(0 To grdParameters.Rows.Count - 1)

                    ' Val reads the leading number of the Tag text and yields 0 when the text does
                    ' not start with one.
                    MyReportsParameters(iObjcount).Apply = Val(optApplyBefore.Tag)

                    If (grdParameters.Rows.Count = 0) Then
                        MyReportsParameters(iObjcount).StoredValues = Nothing
                    Else

                        iGrdLast = grdParameters.Rows.Count - 1
                        For iGrdCnt = 0 To iGrdLast

                            ' For a kind other than Discrete or Range, no columns are read, but
                            ' the array of default records is still stored.
                            If (LastParameterType = ParmKind.Discrete) Then

                                GridRecs(iGrdCnt).DiscreteValue = grdParameters(0, iGrdCnt).Value.ToString
                                GridRecs(iGrdCnt).VariStartType = grdParameters(1, iGrdCnt).Value.ToString
                                GridRecs(iGrdCnt).VariStartAmount = grdParameters(2, iGrdCnt).Value

                            ElseIf (LastParameterType = ParmKind.Range) Then

                                GridRecs(iGrdCnt).RangeStart = grdParameters(0, iGrdCnt).Value.ToString
                                GridRecs(iGrdCnt).VariStartType = grdParameters(1, iGrdCnt).Value.ToString
                                GridRecs(iGrdCnt).VariStartAmount = grdParameters(2, iGrdCnt).Value
                                ' Bound text is compared in lower case, so "BoundInclusive" and
                                ' "boundinclusive" give the same result. Unrecognised text leaves
                                ' RangeStartType at its default.
                                If (grdParameters(3, iGrdCnt).Value.ToString.ToLower = "nobound") Then
                                    GridRecs(iGrdCnt).RangeStartType = FenvaRel.SDL.RangeType.NoBound
                                ElseIf (grdParameters(3, iGrdCnt).Value.ToString.ToLower = "boundexclusive") Then
                                    GridRecs(iGrdCnt).RangeStartType = FenvaRel.SDL.RangeType.BoundExclusive
                                ElseIf (grdParameters(3, iGrdCnt).Value.ToString.ToLower = "boundinclusive") Then
                                    GridRecs(iGrdCnt).RangeStartType = FenvaRel.SDL.RangeType.BoundInclusive
                                End If
                                GridRecs(iGrdCnt).RangeEnd = grdParameters(4, iGrdCnt).Value.ToString
                                GridRecs(iGrdCnt).VariEndType = grdParameters(5, iGrdCnt).Value.ToString
                                GridRecs(iGrdCnt).VariEndAmount = grdParameters(6, iGrdCnt).Value
                                ' The end bound in column 7 follows the same matching rules as the
                                ' start bound in column 3.
                                If (grdParameters(7, iGrdCnt).Value.ToString.ToLower = "nobound") Then
                                    GridRecs(iGrdCnt).RangeEndType = FenvaRel.SDL.RangeType.NoBound
                                ElseIf (grdParameters(7, iGrdCnt).Value.ToString.ToLower = "boundexclusive") Then
                                    GridRecs(iGrdCnt).RangeEndType = FenvaRel.SDL.RangeType.BoundExclusive
                                ElseIf (grdParameters(7, iGrdCnt).Value.ToString.ToLower = "boundinclusive") Then
                                    GridRecs(iGrdCnt).RangeEndType = FenvaRel.SDL.RangeType.BoundInclusive
                                End If

                            End If

                            'save to the obj variable
                            If (Not GridRecs Is Nothing) Then
                                ' The same array is assigned on every row, so once the last row is
                                ' done the parameter holds all rows.
                                MyReportsParameters(iObjcount).StoredValues = GridRecs
                            End If

                        Next

                    End If

                    ' Only the first parameter with a matching name is updated.
                    Exit Sub

                End If


            Next

        End If


    End Sub
    ''' <summary>
    ''' Empties the parameter list, progress bar and field details, hides the start and end groups,
    ''' and resets both value editors. Setting SelectedIndex to 0 requires each variable combo to
    ''' hold at least one item.
    ''' </summary>
    Private Sub ResetStandardScreen()

        ' The binding is cleared before Items.Clear, for the same reason as in LoadRptDropDown.
        lstParmsList.DataSource = Nothing
        lstParmsList.Items.Clear()

        barScan.Value = 0

        txtFieldAllowMulti.Text = ""
        txtFieldDataType.Text = ""
        txtFieldPrompt.Text = ""
        txtPrompType.Text = ""

        grpEnd.Visible = False
        grpStart.Visible = False

        cmbCurrentValue1.Items.Clear()
        cmbCurrentValue2.Items.Clear()

        cmbDynamicVari1.SelectedIndex = 0
        cmbDynamicVari2.SelectedIndex = 0
        txtAmount1.Value = 0.0
        txtAmount2.Value = 0.0


    End Sub
    ''' <summary>
    ''' Copies the form's controls into cls_ItemObject and hands the object to PutItemobject. For
    ''' any option group where no button is checked, the matching property keeps its previous value.
    ''' </summary>
    Private Sub SaveItemObject()

        'save the item object back to the database
        cls_ItemObject.Name = txtName.Text
        cls_ItemObject.Description = txtDescription.Text
        cls_ItemObject.LastProcessTime = txtLastProcessingTime.Text
        cls_ItemObject.TotalProcessTime = txtTotalProcessingTime.Text
        cls_ItemObject.TotalRuns = txtTotalNumberofRuns.Text

        ' An empty selection converts to 0.
        cls_ItemObject.RptIDNum = CShort(cmbReportList.SelectedValue)
        If (chkNoRecordsExport.Checked = True) Then
            cls_ItemObject.NoRecordsExport = 1
        Else
            cls_ItemObject.NoRecordsExport = 0
        End If


        '0=no
        '1=yes
        If (chkEnableEncryption.Checked = True) Then
            ' The attachment type and password are written only while encryption is enabled.
            ' Disabling encryption leaves their earlier values on the object.
            cls_ItemObject.Encrypt = EncryptAttachments.Enabled

            '--------Encryption Type-------------------
            If (optEncyptionEXE.Checked = True) Then
                cls_ItemObject.AttachmentType = FenvaRel.SDL.AttachmentType.AttachEXE
            ElseIf (optEncyptionZip.Checked = True) Then
                cls_ItemObject.AttachmentType = FenvaRel.SDL.AttachmentType.AttachZip
            End If
            '--------------------------------------------

            '--------EncyptionPassword Send/Use/Random-------------

            If (optEncyptionSendPassword.Checked = True) Then
                cls_ItemObject.PasswordType = FenvaRel.SDL.PasswordType.SendPassword
                cls_ItemObject.Password = txtPassword.Text
            ElseIf (optEncyptionSendRandom.Checked = True) Then
                ' With the random option, Password is not written and keeps whatever it held
                ' before.
                cls_ItemObject.PasswordType = FenvaRel.SDL.PasswordType.SendRandam
            ElseIf (optEncyptionUsePassword.Checked = True) Then
                cls_ItemObject.PasswordType = FenvaRel.SDL.PasswordType.UsePassword
                cls_ItemObject.Password = txtPassword.Text
            End If

            '--------------------------------------------
        Else
            cls_ItemObject.Encrypt = EncryptAttachments.Disabled
        End If

        'ImportType
        If (optImportTypeDisabled.Checked = True) Then
            cls_ItemObject.ImportType = ParmImportType.ImportDisabled
        ElseIf (optImportTypeStatic.Checked = True) Then
            cls_ItemObject.ImportType = ParmImportType.ImportDisabled
        ElseIf (optImportTypeDynamic.Checked = True) Then
            cls_ItemObject.ImportType = ParmImportType.ImportDynamic
            ' Takes the text before "(" and trims it. For "Sales    (Access data)", "(" is at 9,
            ' Substring(0, 8) is "Sales   ", and Trim gives "Sales". Text without "(" gives a
            ' negative length, and Substring throws.
            cls_ItemObject.ImportDSNName = cmbDSNList.Text.Substring(0, cmbDSNList.Text.IndexOf("(") - 1).Trim
            cls_ItemObject.ImportUserName = txtImportUID.Text
            cls_ItemObject.ImportPassword = txtImportPassword.Text
            cls_ItemObject.ImportTable = cmbImportTables.Text
            cls_ItemObject.ImportField = cmbImportFieldName.Text
            cls_ItemObject.ImportFilterField = cmbRecordSelect.Text
            cls_ItemObject.ImportFilterCondition = cmbCondition.Text
            cls_ItemObject.ImportFilter = txtFilter.Text
        End If

        'Error Mode
        If (optErrorContinue.Checked = True) Then
            cls_ItemObject.ErrorMode.ErrorType = FenvaRel.SDL.ErrorType.Proceed
        ElseIf (optErrorFail.Checked = True) Then
            cls_ItemObject.ErrorMode.ErrorType = FenvaRel.SDL.ErrorType.Fail
        ElseIf (optErrorPause.Checked = True) Then
            cls_ItemObject.ErrorMode.ErrorType = FenvaRel.SDL.ErrorType.Pause
        End If

        ' The pause and retry values are taken from the text boxes as typed.
        cls_ItemObject.ErrorMode.ErrorPause = txtErrorPause.Text
        cls_ItemObject.ErrorMode.ErrorRetry = txtErrorRetry.Text

        SyrotorDataAccess.PutItemobject(cls_ItemObject)

    End Sub
    ''' <summary>
    ''' Returns the value editor to its blank state, with both bounds included and both amount flags
    ''' cleared.
    ''' </summary>
    Private Sub ClearDisplayedValues()

        cmbDynamicVari1.SelectedIndex = 0
        cmbDynamicVari2.SelectedIndex = 0
        txtAmount1.Value = 0.0
        txtAmount2.Value = 0.0
        cmbCurrentValue1.SelectedIndex = -1
        cmbCurrentValue2.SelectedIndex = -1
        cmbCurrentValue1.Text = ""
        cmbCurrentValue2.Text = ""
        chkIncludeLower.Checked = True
        chkIncludeUpper.Checked = True
        chkLowerAmount.Checked = False
        chkUpperAmount.Checked = False



    End Sub
    ''' <summary>
    ''' Control 1 fills cmbCurrentValue1 and Control 2 fills cmbCurrentValue2. Any other value
    ''' leaves both untouched. The amount shifts the base date: in days, months or years for the
    ''' date cases, and in whole weeks for the weekday cases. With "none" the value stays Nothing,
    ''' which empties the text.
    ''' </summary>
    Private Sub CalcVariValue(ByVal Control As Short)


        Dim iAmount As Short
        Dim ImmediateValue As String = Nothing
        Dim ImmediateType As String = Nothing


        If (Control = 1) Then
            iAmount = txtAmount1.Value

            ImmediateType = cmbDynamicVari1.Text.ToLower

        ElseIf (Control = 2) Then

            iAmount = txtAmount2.Value

            ImmediateType = cmbDynamicVari2.Text.ToLower

        End If

        Select Case ImmediateType
            Case "none"

            Case "currentdate"
                ImmediateValue = (DateAdd(DateInterval.Day, iAmount, Now)).ToShortDateString
            Case "currentday"
                ' The integer is stored as text. Amount -1 in January gives "12" for currentmonth.
                ImmediateValue = CInt((DateAdd(DateInterval.Day, iAmount, Now)).Day)
            Case "currentmonth"
                ImmediateValue = CInt((DateAdd(DateInterval.Month, iAmount, Now)).Month)
            Case "currentyear"
                ImmediateValue = CInt((DateAdd(DateInterval.Year, iAmount, Now)).Year)
            Case "monthfirst"
                ' In November, amount 2 gives the first of January of the next year.
                ImmediateValue = DateAdd(Microsoft.VisualBasic.DateInterval.Month, iAmount, _
                                  New Date(Now.Year, Now.Month, 1)).ToShortDateString
            Case "monthlast"
                ' The value is the first day of the month 1 + amount months ahead, minus one day.
                ' Amount 0 gives the last day of this month, and -1 the last day of the previous
                ' month.
                ImmediateValue = DateAdd(DateInterval.Day, -1, _
                                         DateAdd(DateInterval.Month, 1 + iAmount, _
                                                New Date(Now.Year, Now.Month, 1))).ToShortDateString
            Case "sunday"
                ' DayOfWeek counts Sunday as 0, so weeks run Sunday to Saturday. On a Wednesday
                ' (3), "monday" adds 0 - 3 + 1 = -2 days, giving this week's Monday. Amount 1 adds
                ' 7 more days.
                ImmediateValue = Now.AddDays(0 - Now.DayOfWeek + 7 * iAmount).ToShortDateString
            Case "monday"
                ImmediateValue = Now.AddDays(0 - Now.DayOfWeek + 1 + 7 * iAmount).ToShortDateString
            Case "tuesday"
                ImmediateValue = Now.AddDays(0 - Now.DayOfWeek + 2 + 7 * iAmount).ToShortDateString
            Case "wednesday"
                ImmediateValue = Now.AddDays(0 - Now.DayOfWeek + 3 + 7 * iAmount).ToShortDateString
            Case "thursday"
                ImmediateValue = Now.AddDays(0 - Now.DayOfWeek + 4 + 7 * iAmount).ToShortDateString
            Case "friday"
                ImmediateValue = Now.AddDays(0 - Now.DayOfWeek + 5 + 7 * iAmount).ToShortDateString
            Case "saturday"
                ImmediateValue = Now.AddDays(0 - Now.DayOfWeek + 6 + 7 * iAmount).ToShortDateString

                ' added in 4.4
            Case "customperiod"
                ' The amount is not used for this case.
                ImmediateValue = SyrotorDataAccess.CalcCustomPeriod()


        End Select

        If (Control = 1) Then

            cmbCurrentValue1.Text = ImmediateValue

        ElseIf (Control = 2) Then

            cmbCurrentValue2.Text = ImmediateValue

        End If

    End Sub
    ''' <summary>
    ''' Loads this item's exports and binds the first table. The method is also the ExportSaved
    ''' handler, so the grid refreshes while an Export dialog is still open.
    ''' </summary>
    Private Sub RefreshExportGrid()

        Try


            Dim dataset As DataSet

            dataset = SyrotorDataAccess.GetAllExports(cls_ItemIDNum)


            If (Not dataset Is Nothing) Then

                ' Errors while loading the grid are reported and leave the previous contents in
                ' place.
                grdExports.DataSource = dataset.Tables(0)

                If (chkShowIDs.Checked = False) Then
                    grdExports.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    ' Column 0 holds the IDs. It is shrunk to 5 pixels and locked rather than
                    ' removed, so it stays in the bound table.
                    grdExports.Columns(0).Width = 5 ' Mono refuses a width under MinimumWidth (5)
                    grdExports.Columns(0).Resizable = DataGridViewTriState.False
                Else
                    ' When IDs are shown, column 0 is sized to its visible cells.
                    grdExports.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Failed to load the exports." & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#Region "Items"

    ''' <summary>
    ''' Leaves value editing: clears the editor, re-enables the grid and restores the Add caption.
    ''' </summary>
    Private Sub cmdCancelValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelValue.Click

        ClearDisplayedValues()
        grdParameters.Enabled = True
        cmdAddValue.Text = "Add"
        cmdDeleteValue.Enabled = False
        cmdCancelValue.Enabled = False

    End Sub
    Private Sub cmdDeleteValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteValue.Click

        If (MessageBox.Show("Do you wanted to delete the selected value?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes) Then


            ' The first selected row is removed, so a selected row must exist. The parameter
            ' object changes only when SaveGridToParmObject next copies the grid.
            grdParameters.Rows.RemoveAt(grdParameters.SelectedRows.Item(0).Index)
            ClearDisplayedValues()
            grdParameters.Enabled = True
            cmdAddValue.Text = "Add"
            cmdDeleteValue.Enabled = False
            cmdCancelValue.Enabled = False

        End If

    End Sub
    Private Sub cmdSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveClose.Click

        If (SaveData() = True) Then

            ' ItemSaved is raised only after SaveData succeeds. Setting DialogResult closes the
            ' form when it is shown modally.
            RaiseEvent ItemSaved()
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            MessageBox.Show("Failed to save the report item.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On failure the form stays open, so the user can correct the data.
            Exit Sub
        End If

    End Sub
#End Region
#Region "Exports"


    Private Sub cmdAddExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddExport.Click

        ' The dialog gets the data access object and the group, job and item ids.
        Dim OptionsForm As New Export(SyrotorDataAccess, cls_ProGrpIDNum, cls_JobIDNum, cls_ItemIDNum, 0)
        AddHandler OptionsForm.ExportSaved, AddressOf RefreshExportGrid

        If OptionsForm.ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If
        ' The handler is removed and the dialog disposed once ShowDialog returns, whatever its
        ' result, so the closed dialog keeps no reference to this form. The grid refresh depends
        ' on ExportSaved, not on the OK result.
        RemoveHandler OptionsForm.ExportSaved, AddressOf RefreshExportGrid
        OptionsForm.Dispose()

    End Sub


#End Region

End Class
