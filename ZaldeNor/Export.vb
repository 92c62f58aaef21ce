' Form for creating or editing one saved export definition. The constructor either takes a fresh
' export number from the DAL or loads the existing ExportObject into the controls, then binds the
' email account list. Choosing an attachment type changes which option groups are visible and
' rewrites the file name's extension, and the same routine runs again on every edit of the file
' name. Placeholder tokens can be dragged from ListBox1 into the file name at the drop point. On
' Apply or Save, TextBoxes across the control tree are checked for the red over-length colour, the
' options for the chosen type are copied into the ExportObject, it is written back through
' PutExportObject, and ExportSaved is raised.
Imports FenvaRel.SDL
Imports FenvaRel

Public Class Export

    ''' <summary>
    ''' The four IDs are captured once in the constructor. Only the item and export numbers are
    ''' written into the saved object; the group and job numbers are only shown in their text boxes.
    ''' </summary>
    Private CLS_GrpIDNum As Short
    Private CLS_JobIDNum As Short
    Private CLS_ItemIDNum As Short
    Private CLS_ExportIDNum As Short

    Private SyrotorDataAccess As DAL
    ''' <summary>
    ''' Assigned only when the constructor gets a non-zero export ID. SaveExportObject and
    ''' LoadExportObject both read and write the export definition through this one instance.
    ''' </summary>
    Private CLS_ExportObject As SDL.ExportObject

    ''' <summary>
    ''' Windows edit-control message that returns the character nearest a client point;
    ''' TextBoxCursorPos asks the text box for it through GetCharIndexFromPosition.
    ''' </summary>
    Private Const EM_CHARFROMPOS = &HD7
    Private Declare Function SendMessageLong Lib "user32" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As Long

    ''' <summary>
    ''' Raised by both cmdApply and cmdSave, and only after SaveExportObject returns True.
    ''' </summary>
    Public Event ExportSaved()

    Private Structure POINTAPI
        Dim X As Integer
        Dim Y As Integer
    End Structure

    ''' <summary>
    ''' An ExportIDNum of 0 means a new export. Any other value is looked up and loaded into the
    ''' form. The order of the steps below matters, because setting control values fires the form's
    ''' own change handlers.
    ''' </summary>
    Sub New(ByVal SyrotorDAL As DAL, ByVal GrpIDNum As Short, ByVal JobIDNum As Short, ByVal ItemIDNum As Short, ByVal ExportIDNum As Short)

        ' This call is required by the designer.
        InitializeComponent()

        ' Setting index 0 fires cmbCSVExportMode_SelectedIndexChanged, which starts the form in
        ' standard CSV mode with the section groups enabled.
        cmbCSVExportMode.SelectedIndex = 0
        cmbCommonExcel.SelectedIndex = 0
        cmbExcelHeaderFooter.SelectedIndex = 0

        ' Setting the name and the PDF option both run AttachmentSelection. A new export therefore
        ' starts as "Attachment.pdf", with only the file-name group showing among the per-type
        ' groups.
        txtFileName.Text = "Attachment.pdf"
        optAttachPDF.Checked = True
        ' The secure PDF option can only be chosen when the current software state reports
        ' encryption as enabled.
        If SyrotorDAL.clsCurrentSoftwareState.HasEncryptionEnabled Then
            optAttachSecurePDF.Enabled = True
        Else
            optAttachSecurePDF.Enabled = False
        End If

        txtGrpIDNum.Text = GrpIDNum.ToString
        CLS_GrpIDNum = GrpIDNum

        txtJobIDNum.Text = JobIDNum.ToString
        CLS_JobIDNum = JobIDNum

        txtItemIDNum.Text = ItemIDNum.ToString
        CLS_ItemIDNum = ItemIDNum

        SyrotorDataAccess = SyrotorDAL

        ' New record path: the export number is reserved from the DAL's next number, and
        ' chkNewRecord is ticked.
        If ExportIDNum = 0 Then

            CLS_ExportIDNum = SyrotorDataAccess.GetNextExportNumber
            txtExportIDNum.Text = CLS_ExportIDNum
            chkNewRecord.Checked = True

        Else

            CLS_ExportIDNum = ExportIDNum
            txtExportIDNum.Text = CLS_ExportIDNum

            ' Existing record path: the stored object is fetched. LoadExportObject then pushes its
            ' values into the controls, which fires their change handlers in turn.
            CLS_ExportObject = SyrotorDataAccess.GetExportObject(ExportIDNum)

            Me.Text = "Exports" & "     (" & CLS_ExportObject.IDNum.ToString & ")"

            LoadExportObject()

        End If

        ' The account list comes from the Syrotor_Config_EmailAccounts table. It shows Description
        ' and uses "ID No" as the value that is saved as PreSendEmailIDNum.
        With cmbEmailAccount
            .DataSource = SyrotorDataAccess.GetAllEmailAccounts.Tables("Syrotor_Config_EmailAccounts")
            .DisplayMember = "Description"
            .ValueMember = "ID No"

            If .Items.Count > 0 Then
                .SelectedIndex = 0
            End If

        End With

        Dim CLS_Config As DBConfig = SyrotorDataAccess.GetDBConfig
        Dim N As Integer

        ' Looks for the configured default account by selecting each row in turn and comparing its
        ' value. The loop stops at the first match, leaving that row selected.
        With cmbEmailAccount
            For N = 0 To .Items.Count - 1

                .SelectedIndex = N
                If .SelectedValue = CLS_Config.DefaultEmailAccount Then
                    .SelectedIndex = N
                    Exit For
                End If

            Next N

            ' If no row matched, the loop runs to the end, so N equals Items.Count and the
            ' selection is cleared. For example, with 3 accounts and no match, N ends at 3 and
            ' SelectedIndex becomes -1.
            If N >= .Items.Count Then
                .SelectedIndex = -1
            End If

            ' For a secure PDF with either password pre-sent, the stored pre-send account replaces
            ' the default chosen above.
            If CLS_ExportObject.AttachmentType = AttachType.SPDF AndAlso (CLS_ExportObject.UserPasswordPreSend Or CLS_ExportObject.MasterPasswordPreSend) Then
                .SelectedValue = CLS_ExportObject.PreSendEmailIDNum
            End If
        End With

    End Sub

    ''' <summary>
    ''' Called from the file-name DragOver handler with the drag's screen coordinates. It returns
    ''' the character index nearest the drop point, which is used as the caret position.
    ''' </summary>
    Function TextBoxCursorPos(ByVal txt As TextBox, ByVal X As Single, ByVal Y As Single) As Long
        ' A textbox char position from screen coords
        Dim pt As Point

        ' PointToClient turns the screen position from the drag event into client coordinates. The
        ' Single values are converted implicitly into the Integer Point.
        pt = txtFileName.PointToClient(New System.Drawing.Point(X, Y))
        ' The text box answers EM_CHARFROMPOS itself: user32's SendMessageA exists only on Windows.
        Return txt.GetCharIndexFromPosition(pt)

    End Function

    ''' <summary>
    ''' Starting a press on a list entry begins a copy drag of that entry's placeholder token. Index
    ''' 0 gives "%grpid%", and index 25 gives "%md10%".
    ''' </summary>
    Private Sub ListBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseDown

        Dim strSelText As String = Nothing
        Select Case ListBox1.SelectedIndex
            Case 0 : strSelText = "%grpid%" '"Group ID"
            Case 1 : strSelText = "%grpname%" '"Group Name"
            Case 2 : strSelText = "%grpdes%" '"Group Description"

            Case 3 : strSelText = "%jobid%" '"Job ID"
            Case 4 : strSelText = "%jobname%" '"Job Name"
            Case 5 : strSelText = "%jobdes%" '"Job Description"

            Case 6 : strSelText = "%itemid%" '"Item ID"
            Case 7 : strSelText = "%itemname%" '"Item Name"
            Case 8 : strSelText = "%itemdes%" '"Item Description"
            Case 9 : strSelText = "%exportid%" '"Export ID"

            Case 10 : strSelText = "%date%" '"Short Date"
            Case 11 : strSelText = "%time%" '"Short Time"

            Case 12 : strSelText = "%month%" '"Month"
            Case 13 : strSelText = "%day%" '"Day"
            Case 14 : strSelText = "%year%" '"Year"

            Case 15 : strSelText = "%rptname%" '"Report Name"

            Case 16 : strSelText = "%md1%" '"Mass Distribution V1"
            Case 17 : strSelText = "%md2%" '"Mass Distribution V2"
            Case 18 : strSelText = "%md3%" '"Mass Distribution V3"
            Case 19 : strSelText = "%md4%" '"Mass Distribution V4"
            Case 20 : strSelText = "%md5%" '"Mass Distribution V5"
            Case 21 : strSelText = "%md6%" '"Mass Distribution V6"
            Case 22 : strSelText = "%md7%" '"Mass Distribution V7"
            Case 23 : strSelText = "%md8%" '"Mass Distribution V8"
            Case 24 : strSelText = "%md9%" '"Mass Distribution V9"
            Case 25 : strSelText = "%md10%" '"Mass Distribution V10"
        End Select
        ' No selection (index -1), or an index past 25, leaves the string Nothing, so no drag
        ' starts.
        If strSelText <> Nothing Then
            ListBox1.DoDragDrop(strSelText, DragDropEffects.Copy)
        End If
    End Sub

    ''' <summary>
    ''' Accepting the drag as Copy allows the drop. Moving the caret to a zero-length selection at
    ''' the pointer is what lets DragDrop insert the text at that spot.
    ''' </summary>
    Private Sub TextBox2_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFileName.DragOver
        ' OK, we can handle Text
        e.Effect = DragDropEffects.Copy

        ' Set the cursor to the drop point
        txtFileName.Select(TextBoxCursorPos(Me.txtFileName, e.X, e.Y), 0)
    End Sub

    ''' <summary>
    ''' Replacing SelectedText puts the dropped token at the caret set during DragOver, without
    ''' removing any existing text. The change then fires txtFileName_TextChanged.
    ''' </summary>
    Private Sub TextBox2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFileName.DragDrop
        ' Insert text at this pos

        txtFileName.SelectedText = e.Data.GetData(DataFormats.StringFormat)
    End Sub

    ''' <summary>
    ''' Shared handler for every attachment option and for file-name edits. It shows the option
    ''' groups for the checked type and swaps the file name's extension to match. Each radio switch
    ''' raises CheckedChanged twice, once for the option cleared and once for the option set. Both
    ''' runs give the same result because only the checked state is read.
    ''' </summary>
    Private Sub AttachmentSelection() Handles optAttachDOC.CheckedChanged, optAttachXLS.CheckedChanged, optAttachPDF.CheckedChanged, optAttachCSV.CheckedChanged, optAttachTXT.CheckedChanged, optAttachDOXLS.CheckedChanged, optAttachRPT.CheckedChanged, optAttachHTML.CheckedChanged, optAttachHTML32.CheckedChanged, optAttachHTML32.CheckedChanged, optAttachSecurePDF.CheckedChanged

        Dim AttachExtension As String = Nothing

        ' The branches are tested in this order, so the first checked option decides. grpFileName
        ' is shown in every branch. grpXLSCommon is shown only for the two Excel types, and
        ' grpSecurePDF only for secure PDF.
        If optAttachDOXLS.Checked Then

            grpCSV.Visible = False
            grpDOXLS.Visible = True
            grpXLS.Visible = False
            grpSecurePDF.Visible = False
            grpXLSCommon.Visible = True
            grpFileName.Visible = True

            AttachExtension = ".xls"
        ElseIf optAttachXLS.Checked Then

            grpCSV.Visible = False
            grpDOXLS.Visible = False
            grpSecurePDF.Visible = False
            grpXLS.Visible = True
            grpXLSCommon.Visible = True
            grpFileName.Visible = True

            AttachExtension = ".xls"

        ElseIf optAttachCSV.Checked Then

            grpCSV.Visible = True
            grpDOXLS.Visible = False
            grpXLS.Visible = False
            grpXLSCommon.Visible = False
            grpSecurePDF.Visible = False
            grpFileName.Visible = True

            AttachExtension = ".csv"
        ElseIf optAttachDOC.Checked Then

            grpCSV.Visible = False
            grpDOXLS.Visible = False
            grpXLS.Visible = False
            grpXLSCommon.Visible = False
            grpSecurePDF.Visible = False
            grpFileName.Visible = True

            AttachExtension = ".doc"
        ElseIf optAttachHTML32.Checked Then

            grpCSV.Visible = False
            grpDOXLS.Visible = False
            grpXLS.Visible = False
            grpXLSCommon.Visible = False
            grpSecurePDF.Visible = False
            grpFileName.Visible = True

            AttachExtension = ".htm"
        ElseIf optAttachHTML.Checked Then

            grpCSV.Visible = False
            grpDOXLS.Visible = False
            grpXLS.Visible = False
            grpXLSCommon.Visible = False
            grpSecurePDF.Visible = False
            grpFileName.Visible = True

            AttachExtension = ".htm"
        ElseIf optAttachPDF.Checked Then

            grpCSV.Visible = False
            grpDOXLS.Visible = False
            grpXLS.Visible = False
            grpXLSCommon.Visible = False
            grpSecurePDF.Visible = False
            grpFileName.Visible = True

            AttachExtension = ".pdf"
        ElseIf optAttachRPT.Checked Then

            grpCSV.Visible = False
            grpDOXLS.Visible = False
            grpXLS.Visible = False
            grpXLSCommon.Visible = False
            grpFileName.Visible = True
            grpSecurePDF.Visible = False

            AttachExtension = ".rpt"
        ElseIf optAttachTXT.Checked Then

            grpCSV.Visible = False
            grpDOXLS.Visible = False
            grpXLS.Visible = False
            grpXLSCommon.Visible = False
            grpFileName.Visible = True
            grpSecurePDF.Visible = False

            AttachExtension = ".txt"
        ElseIf optAttachSecurePDF.Checked Then

            grpCSV.Visible = False
            grpDOXLS.Visible = False
            grpXLS.Visible = False
            grpXLSCommon.Visible = False
            grpFileName.Visible = True
            grpSecurePDF.Visible = True

            AttachExtension = ".pdf"

        End If

        ' FileInfo throws on an empty name or on invalid path characters. The Catch then shows the
        ' format message and leaves the text as typed.
        Try
            Dim FInfo As New System.IO.FileInfo(txtFileName.Text)
            ' Every occurrence of the current extension is removed, and the type's extension is
            ' added. For example, "Report.pdf" with CSV checked becomes "Report" & ".csv". A name
            ' without an extension has an empty Extension, and String.Replace throws on an empty
            ' search string, so that case also ends in the format message. Assigning the result
            ' raises TextChanged again, but the second pass produces the same text, so the cycle
            ' stops.
            txtFileName.Text = txtFileName.Text.Replace(FInfo.Extension, "") & AttachExtension
            lblFormatError.Text = ""
        Catch
            lblFormatError.Text = "Error in file name format"
        End Try

    End Sub

    ''' <summary>
    ''' Every edit of the file name first reapplies the attachment extension and then checks the
    ''' length limit.
    ''' </summary>
    Private Sub txtFileName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileName.TextChanged

        AttachmentSelection()


        Dim txt As TextBox = CType(sender, TextBox)

        ' Tag holds the length limit when one is set. Reaching the limit, not only passing it,
        ' turns the box red. For example, with a Tag of 50, a 50-character name is already red.
        ' SaveExportObject refuses to save while any box is red.
        If txt.Tag <> Nothing Then
            If txt.Text.Length >= txt.Tag Then
                txt.BackColor = Color.Red
            Else
                txt.BackColor = Color.Empty
            End If
        End If

    End Sub

    ''' <summary>
    ''' Index 0 is the Standard CSV mode in SaveExportObject. Every other index saves Legacy, and
    ''' the report and group section options apply only in Standard mode.
    ''' </summary>
    Private Sub cmbCSVExportMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCSVExportMode.SelectedIndexChanged

        If cmbCSVExportMode.SelectedIndex = 0 Then

            grpReportPage.Enabled = True
            grpGroup.Enabled = True

        Else
            grpReportPage.Enabled = False
            grpGroup.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The isolate choice only makes sense when report sections are exported.
    ''' </summary>
    Private Sub optReportSectionsExport_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optReportSectionsExport.CheckedChanged

        If optReportSectionsExport.Checked Then
            chkReportIsolate.Enabled = True
        Else
            chkReportIsolate.Enabled = False
            ' Clearing the box here means a later save never stores ExportIsolated together with
            ' DoNotExport.
            chkReportIsolate.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Same rule as for report sections: isolation is only allowed, and only kept, while group
    ''' sections are exported.
    ''' </summary>
    Private Sub optGroupSectionsExport_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optGroupSectionsExport.CheckedChanged

        If optGroupSectionsExport.Checked Then
            chkGroupIsolate.Enabled = True
        Else
            chkGroupIsolate.Enabled = False
            chkGroupIsolate.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' When the tab box is ticked, the separator text is blanked and locked. On save, the tick is
    ''' stored as the separator value instead of any typed character.
    ''' </summary>
    Private Sub chkSeparatorTab_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSeparatorTab.CheckedChanged

        If chkSeparatorTab.Checked Then
            txtCSVSeparator.Text = ""
            txtCSVSeparator.Enabled = False
        Else
            txtCSVSeparator.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Constant column width and section-based width are exclusive. Only the inputs for the active
    ''' choice stay enabled, matching how SaveExportObject picks which values to write.
    ''' </summary>
    Private Sub chkUseConstant_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseConstant.CheckedChanged

        If chkUseConstant.Checked Then
            cmbCommonExcel.Enabled = False
            cntSection.Enabled = False
            cntConstant.Enabled = True
        Else
            cmbCommonExcel.Enabled = True
            cntSection.Enabled = True
            cntConstant.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Recursive depth-first search for a TextBox coloured red by the length check. It returns True
    ''' at the first one found. A TextBox's own child controls are not searched, because the TextBox
    ''' test comes first.
    ''' </summary>
    Private Function SearchContainer(ByVal TheControl As Control) As Boolean

        Dim OtherControl As Control = Nothing
        Dim txt As TextBox

        For Each OtherControl In TheControl.Controls

            If TypeOf OtherControl Is TextBox Then
                txt = CType(OtherControl, TextBox)
                If txt.BackColor = Color.Red Then
                    Return True
                End If

                ' Check for controls within controls
            ElseIf OtherControl.HasChildren Then
                If SearchContainer(OtherControl) Then
                    Return True
                End If
            End If

        Next OtherControl

        Return False

    End Function

    ''' <summary>
    ''' Returns False, without writing anything, when a field is over its length. Otherwise it fills
    ''' the shared ExportObject from the form and persists it through PutExportObject. Only the
    ''' properties for the checked attachment type are written. All other properties keep whatever
    ''' the object already held.
    ''' </summary>
    Private Function SaveExportObject() As Boolean

        Dim ctlValidate As Control = Nothing
        Dim txt As TextBox

        ' Top-level controls are checked directly, and containers are handed to SearchContainer.
        ' The callers show a second, general error message after this one.
        For Each ctlValidate In Me.Controls

            If TypeOf ctlValidate Is TextBox Then
                txt = CType(ctlValidate, TextBox)
                If txt.BackColor = Color.Red Then
                    MessageBox.Show("One or more of the fields are to long to store. Please shorten and save again.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If

                ' Check for controls within controls
            ElseIf ctlValidate.HasChildren Then
                If SearchContainer(ctlValidate) Then
                    MessageBox.Show("One or more of the fields are to long to store. Please shorten and save again.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

        Next ctlValidate

        ' The identity is set from the constructor's values, so the save goes to the export number
        ' reserved or loaded there.
        CLS_ExportObject.IDNum = CLS_ExportIDNum

        CLS_ExportObject.ItemIdNum = CLS_ItemIDNum

        'Attachment Type
        If optAttachCSV.Checked Then
            CLS_ExportObject.AttachmentType = AttachType.CSV
        ElseIf optAttachDOC.Checked Then
            CLS_ExportObject.AttachmentType = AttachType.DOC
        ElseIf optAttachDOXLS.Checked Then
            CLS_ExportObject.AttachmentType = AttachType.DOXLS
        ElseIf optAttachHTML32.Checked Then
            CLS_ExportObject.AttachmentType = AttachType.HTML3
        ElseIf optAttachHTML.Checked Then
            CLS_ExportObject.AttachmentType = AttachType.HTML4
        ElseIf optAttachPDF.Checked Then
            CLS_ExportObject.AttachmentType = AttachType.PDF
        ElseIf optAttachRPT.Checked Then
            CLS_ExportObject.AttachmentType = AttachType.RPT
        ElseIf optAttachTXT.Checked Then
            CLS_ExportObject.AttachmentType = AttachType.TXT
        ElseIf optAttachXLS.Checked Then
            CLS_ExportObject.AttachmentType = AttachType.XLS
        ElseIf optAttachSecurePDF.Checked Then
            CLS_ExportObject.AttachmentType = AttachType.SPDF
        End If

        'Save Check for all XLS Types Masters
        If optAttachXLS.Checked Or optAttachDOXLS.Checked Then

            ' This block is shared by XLS and DOXLS. Either a constant width is stored, or the
            ' section that column widths are based on is stored together with its section number.
            If chkUseConstant.Checked Then
                CLS_ExportObject.UseConstantWidth = True
                CLS_ExportObject.ConstantColumnWidth = CType(cntConstant.Value, Int16)
            Else
                CLS_ExportObject.UseConstantWidth = False

                ' The combo order is Whole Report, Report Header, Page Header, Group Header,
                ' Details, Group Footer, Page Footer, Report Footer. LoadExportObject maps the
                ' same list back to these indices.
                Select Case cmbCommonExcel.SelectedIndex
                    Case 0 : CLS_ExportObject.ColumnBasedOn = CRSections.WholeReport '"Whole Report"
                    Case 1 : CLS_ExportObject.ColumnBasedOn = CRSections.ReportHeader '"Report Header"
                    Case 2 : CLS_ExportObject.ColumnBasedOn = CRSections.PageHeader '"Page Header"
                    Case 3 : CLS_ExportObject.ColumnBasedOn = CRSections.GroupHeader '"Group Header"
                    Case 4 : CLS_ExportObject.ColumnBasedOn = CRSections.Detail '"Details"
                    Case 5 : CLS_ExportObject.ColumnBasedOn = CRSections.GroupFooter '"Group Footer"
                    Case 6 : CLS_ExportObject.ColumnBasedOn = CRSections.PageFooter '"Page Footer"
                    Case 7 : CLS_ExportObject.ColumnBasedOn = CRSections.ReportFooter '"Report Footer"
                End Select
                CLS_ExportObject.SectionNumber = CType(cntSection.Value, Int16)
            End If

        End If

        'Save ONLY File DOXLS
        If optAttachDOXLS.Checked Then
            CLS_ExportObject.ExportObjectFormatting = chkObjectFormatting.Checked
            CLS_ExportObject.ExportImages = chkExportImages.Checked
            CLS_ExportObject.UseWorksheetFunctions = chkWorksheetFunc.Checked
            CLS_ExportObject.MaintainRelativeObjectPosition = chkMaintainObjectPos.Checked
            CLS_ExportObject.MaintainColumnAlignment = chkMaintainColumnAlignment.Checked
            CLS_ExportObject.ExportPageHeaderAndPageFooter = chkExportHeaderFooter.Checked
            CLS_ExportObject.SimplifyPageHeaders = chkSimplifyPage.Checked
            CLS_ExportObject.ShowGroupOutlines = chkShowOutlines.Checked
        End If

        'Save Check for XLS
        If optAttachXLS.Checked Then

            ' Combo indices 0, 1 and 2 map to None, Once and EachPage. LoadExportObject sets the
            ' index straight from the enum's numeric value, so the round trip depends on those
            ' members having the values 0, 1 and 2.
            If cmbExcelHeaderFooter.SelectedIndex = 0 Then
                CLS_ExportObject.HeaderFooter = PageHeaderFooter.None
            ElseIf cmbExcelHeaderFooter.SelectedIndex = 1 Then
                CLS_ExportObject.HeaderFooter = PageHeaderFooter.Once
            ElseIf cmbExcelHeaderFooter.SelectedIndex = 2 Then
                CLS_ExportObject.HeaderFooter = PageHeaderFooter.EachPage
            End If

            CLS_ExportObject.PageBreak = chkCreatePageBreaks.Checked
            CLS_ExportObject.ConvertDates = chkConvertDates.Checked
            CLS_ExportObject.ShowGridLines = chkShowGridlines.Checked
            CLS_ExportObject.TabularFormating = chkUseTabularFormating.Checked
        End If

        'CSV Check for Mode
        If optAttachCSV.Checked Then

            ' Only the first character's code is stored, so "ab" saves 97. An empty box saves 0.
            If txtCSVDelimiter.Text = "" Then
                CLS_ExportObject.Delimiter = 0
            Else
                CLS_ExportObject.Delimiter = Asc(txtCSVDelimiter.Text)
            End If

            ' The tab box saves the fixed value 11. LoadExportObject treats exactly 11 as that box
            ' ticked.
            If chkSeparatorTab.Checked Then
                CLS_ExportObject.Separator = 11
            Else
                If txtCSVSeparator.Text = "" Then
                    CLS_ExportObject.Separator = 0
                Else
                    CLS_ExportObject.Separator = Asc(txtCSVSeparator.Text)
                End If
            End If

            ' Section options are written only in Standard mode. A Legacy save leaves the
            ' previously stored section options untouched.
            If cmbCSVExportMode.SelectedIndex = 0 Then

                CLS_ExportObject.ExportMode = CsvExportMode.Standard

                If optReportSectionsExport.Checked Then

                    If chkReportIsolate.Checked = False Then
                        CLS_ExportObject.ReportSectionsOption = ExportSections.Export

                    Else
                        CLS_ExportObject.ReportSectionsOption = ExportSections.ExportIsolated

                    End If

                ElseIf optReportSectionsNoExport.Checked Then
                    CLS_ExportObject.ReportSectionsOption = ExportSections.DoNotExport
                End If

                If optGroupSectionsExport.Checked Then
                    If chkGroupIsolate.Checked = False Then
                        CLS_ExportObject.GroupSectionsOption = ExportSections.Export
                    Else
                        CLS_ExportObject.GroupSectionsOption = ExportSections.ExportIsolated
                    End If
                ElseIf optGroupSectionsNoExport.Checked Then
                    CLS_ExportObject.GroupSectionsOption = ExportSections.DoNotExport
                End If


            Else
                CLS_ExportObject.ExportMode = CsvExportMode.Legacy

            End If

        End If

        'Hidden options for secure PDF Export
        If optAttachSecurePDF.Checked Then

            ' With Auto, no master password is written, so any earlier stored value remains. A
            ' user-supplied password is stored through EncryptData with the global key from the
            ' current settings, and LoadExportObject reverses it with DecryptData and the same
            ' key.
            If optSecureAutoMaster.Checked Then
                CLS_ExportObject.MasterPasswordType = SecurePDFPassType.Auto
            Else
                CLS_ExportObject.MasterPasswordType = SecurePDFPassType.User
                CLS_ExportObject.MasterPassword = SyrotorDataAccess.EncryptData(txtSecureMasterPassword.Text, SyrotorDataAccess.clsCurrentSoftwareSettings.GlobalCypherKey)

            End If

            ' The pre-send flags are kept separately from the password type. The Auto handlers
            ' tick these boxes, but the user can still clear them before saving.
            If chkPreSendMaster.Checked Then
                CLS_ExportObject.MasterPasswordPreSend = True
            Else
                CLS_ExportObject.MasterPasswordPreSend = False
            End If


            If optSecureAutoUser.Checked Then
                CLS_ExportObject.UserPasswordType = SecurePDFPassType.Auto
            Else
                CLS_ExportObject.UserPasswordType = SecurePDFPassType.User
                CLS_ExportObject.UserPassword = SyrotorDataAccess.EncryptData(txtSecureUserPassword.Text, SyrotorDataAccess.clsCurrentSoftwareSettings.GlobalCypherKey)
            End If


            If chkPreSendUser.Checked Then
                CLS_ExportObject.UserPasswordPreSend = True
            Else
                CLS_ExportObject.UserPasswordPreSend = False
            End If


            If chkSecureAllowFill.Checked Then
                CLS_ExportObject.AllowFill = True
            Else
                CLS_ExportObject.AllowFill = False
            End If

            If chkSecureAllowModify.Checked Then
                CLS_ExportObject.AllowModify = True
            Else
                CLS_ExportObject.AllowModify = False
            End If

            If chkSecureAllowPrinting.Checked Then
                CLS_ExportObject.AllowPrint = True
            Else
                CLS_ExportObject.AllowPrint = False
            End If


            ' The recipients, subject, body and sending account are written only when at least one
            ' password is pre-sent. Otherwise the stored values are left as they were.
            If CLS_ExportObject.UserPasswordPreSend Or CLS_ExportObject.MasterPasswordPreSend Then
                CLS_ExportObject.PreSendTO = txtSecureTo.Text
                CLS_ExportObject.PreSendCC = txtSecureCC.Text
                CLS_ExportObject.PreSendBCC = txtSecureBCC.Text
                CLS_ExportObject.PreSendSubject = txtSecureSubject.Text
                CLS_ExportObject.PreSendBody = txtSecureBody.Text
                CLS_ExportObject.PreSendEmailIDNum = cmbEmailAccount.SelectedValue
            End If


        End If

        ' The name is saved exactly as shown, extension swap and placeholder tokens included.
        CLS_ExportObject.FileName = txtFileName.Text

        SyrotorDataAccess.PutExportObject(CLS_ExportObject)

        Return True

    End Function

    ''' <summary>
    ''' Copies the ExportObject into the controls. The attachment option is set first, so its
    ''' handlers lay out the groups before the type-specific values are loaded.
    ''' </summary>
    Private Sub LoadExportObject()

        'Attachment Type
        If CLS_ExportObject.AttachmentType = AttachType.CSV Then
            ' Checking the option runs AttachmentSelection, which changes the current name's
            ' extension. The stored name is only restored at the end of the method.
            optAttachCSV.Checked = True
        ElseIf CLS_ExportObject.AttachmentType = AttachType.DOC Then
            optAttachDOC.Checked = True
        ElseIf CLS_ExportObject.AttachmentType = AttachType.DOXLS Then
            optAttachDOXLS.Checked = True
        ElseIf CLS_ExportObject.AttachmentType = AttachType.HTML3 Then
            optAttachHTML32.Checked = True
        ElseIf CLS_ExportObject.AttachmentType = AttachType.HTML4 Then
            optAttachHTML.Checked = True
        ElseIf CLS_ExportObject.AttachmentType = AttachType.PDF Then
            optAttachPDF.Checked = True
        ElseIf CLS_ExportObject.AttachmentType = AttachType.RPT Then
            optAttachRPT.Checked = True
        ElseIf CLS_ExportObject.AttachmentType = AttachType.TXT Then
            optAttachTXT.Checked = True
        ElseIf CLS_ExportObject.AttachmentType = AttachType.XLS Then
            optAttachXLS.Checked = True
        ElseIf CLS_ExportObject.AttachmentType = AttachType.SPDF Then
            optAttachSecurePDF.Checked = True
        End If

        'Load Check for all XLS Types Masters
        If CLS_ExportObject.AttachmentType = AttachType.XLS Or CLS_ExportObject.AttachmentType = AttachType.DOXLS Then

            If CLS_ExportObject.UseConstantWidth Then
                chkUseConstant.Checked = True
                cntConstant.Value = CLS_ExportObject.ConstantColumnWidth
            Else
                chkUseConstant.Checked = False
                ' Maps each section back to its combo position, the reverse of the mapping in
                ' SaveExportObject.
                Select Case CLS_ExportObject.ColumnBasedOn
                    Case CRSections.Detail : cmbCommonExcel.SelectedIndex = 4 '"Details"
                    Case CRSections.GroupFooter : cmbCommonExcel.SelectedIndex = 5 '"Group Footer"
                    Case CRSections.GroupHeader : cmbCommonExcel.SelectedIndex = 3 '"Group Header"
                    Case CRSections.PageFooter : cmbCommonExcel.SelectedIndex = 6 '"Page Footer"
                    Case CRSections.PageHeader : cmbCommonExcel.SelectedIndex = 2 '"Page Header"
                    Case CRSections.ReportFooter : cmbCommonExcel.SelectedIndex = 7 '"Report Footer"
                    Case CRSections.ReportHeader : cmbCommonExcel.SelectedIndex = 1 '"Report Header"
                    Case CRSections.WholeReport : cmbCommonExcel.SelectedIndex = 0  '"Whole Report"
                End Select

                cntSection.Value = CLS_ExportObject.SectionNumber

            End If

        End If


        'Load Check for XLS
        If CLS_ExportObject.AttachmentType = AttachType.XLS Then

            ' The enum value is used as the index directly. See the matching rule in
            ' SaveExportObject.
            cmbExcelHeaderFooter.SelectedIndex = CLS_ExportObject.HeaderFooter
            chkCreatePageBreaks.Checked = CLS_ExportObject.PageBreak
            chkConvertDates.Checked = CLS_ExportObject.ConvertDates
            chkShowGridlines.Checked = CLS_ExportObject.ShowGridLines
            chkUseTabularFormating.Checked = CLS_ExportObject.TabularFormating

        End If

        'Load ONLY File DOXLS
        If CLS_ExportObject.AttachmentType = AttachType.DOXLS Then
            chkObjectFormatting.Checked = CLS_ExportObject.ExportObjectFormatting
            chkExportImages.Checked = CLS_ExportObject.ExportImages
            chkWorksheetFunc.Checked = CLS_ExportObject.UseWorksheetFunctions
            chkMaintainObjectPos.Checked = CLS_ExportObject.MaintainRelativeObjectPosition
            chkMaintainColumnAlignment.Checked = CLS_ExportObject.MaintainColumnAlignment
            chkExportHeaderFooter.Checked = CLS_ExportObject.ExportPageHeaderAndPageFooter
            chkSimplifyPage.Checked = CLS_ExportObject.SimplifyPageHeaders
            chkShowOutlines.Checked = CLS_ExportObject.ShowGroupOutlines
        End If

        'CSV Check for Mode
        If CLS_ExportObject.AttachmentType = AttachType.CSV Then

            ' Chr turns the stored character code back into the one-character text. For example,
            ' 44 shows ",".
            txtCSVDelimiter.Text = Chr(CLS_ExportObject.Delimiter)

            ' A stored 11 ticks the tab box, whose handler blanks and locks the separator text.
            ' Any other value is shown as its character.
            If CLS_ExportObject.Separator = 11 Then
                chkSeparatorTab.Checked = True
            Else
                chkSeparatorTab.Checked = False
                txtCSVSeparator.Text = Chr(CLS_ExportObject.Separator)
            End If


            ' Setting the combo to 0 enables the section groups before their radios are set. Any
            ' non-Standard mode is shown as index 1.
            If CLS_ExportObject.ExportMode = CsvExportMode.Standard Then

                cmbCSVExportMode.SelectedIndex = 0
                If CLS_ExportObject.ReportSectionsOption = ExportSections.DoNotExport Then
                    optReportSectionsNoExport.Checked = True
                    chkReportIsolate.Checked = False

                ElseIf CLS_ExportObject.ReportSectionsOption = ExportSections.Export Then
                    optReportSectionsExport.Checked = True
                    chkReportIsolate.Checked = False

                ElseIf CLS_ExportObject.ReportSectionsOption = ExportSections.ExportIsolated Then
                    optReportSectionsExport.Checked = True
                    chkReportIsolate.Checked = True
                End If

                If CLS_ExportObject.GroupSectionsOption = ExportSections.DoNotExport Then
                    optGroupSectionsNoExport.Checked = True
                    chkGroupIsolate.Checked = False

                ElseIf CLS_ExportObject.GroupSectionsOption = ExportSections.Export Then
                    optGroupSectionsExport.Checked = True
                    chkGroupIsolate.Checked = False

                ElseIf CLS_ExportObject.GroupSectionsOption = ExportSections.ExportIsolated Then
                    optGroupSectionsExport.Checked = True
                    chkGroupIsolate.Checked = True
                End If

            Else

                cmbCSVExportMode.SelectedIndex = 1

            End If

        End If

        'load hidden options for secure PDF Export
        If CLS_ExportObject.AttachmentType = AttachType.SPDF Then

            ' Checking either radio runs a shared handler. Choosing Auto clears the password box
            ' and ticks the pre-send box, so the stored pre-send flag is applied afterwards to
            ' override that.
            If CLS_ExportObject.MasterPasswordType = SecurePDFPassType.Auto Then
                optSecureAutoMaster.Checked = True
            Else
                optSecureUserMaster.Checked = True
                ' The stored password is decrypted with the same global key used when it was
                ' saved.
                txtSecureMasterPassword.Text = SyrotorDataAccess.DecryptData(CLS_ExportObject.MasterPassword, SyrotorDataAccess.clsCurrentSoftwareSettings.GlobalCypherKey)
            End If

            If CLS_ExportObject.MasterPasswordPreSend Then
                chkPreSendMaster.Checked = True
            Else
                chkPreSendMaster.Checked = False
            End If


            If CLS_ExportObject.UserPasswordType = SecurePDFPassType.Auto Then
                optSecureAutoUser.Checked = True
            Else
                optSecureUserUser.Checked = True
                txtSecureUserPassword.Text = SyrotorDataAccess.DecryptData(CLS_ExportObject.UserPassword, SyrotorDataAccess.clsCurrentSoftwareSettings.GlobalCypherKey)
            End If


            If CLS_ExportObject.UserPasswordPreSend Then
                chkPreSendUser.Checked = True
            Else
                chkPreSendUser.Checked = False
            End If


            ' Only True values tick these boxes. A False value leaves the boxes as they already
            ' were.
            If CLS_ExportObject.AllowFill Then
                chkSecureAllowFill.Checked = True
            End If

            If CLS_ExportObject.AllowModify Then
                chkSecureAllowModify.Checked = True
            End If

            If CLS_ExportObject.AllowPrint Then
                chkSecureAllowPrinting.Checked = True
            End If


            If CLS_ExportObject.UserPasswordPreSend Or CLS_ExportObject.MasterPasswordPreSend Then
                txtSecureTo.Text = CLS_ExportObject.PreSendTO
                txtSecureCC.Text = CLS_ExportObject.PreSendCC
                txtSecureBCC.Text = CLS_ExportObject.PreSendBCC
                txtSecureSubject.Text = CLS_ExportObject.PreSendSubject
                txtSecureBody.Text = CLS_ExportObject.PreSendBody
                ' The account list has no DataSource yet when this runs from the constructor,
                ' which is why the constructor applies PreSendEmailIDNum again after binding.
                cmbEmailAccount.SelectedValue = CLS_ExportObject.PreSendEmailIDNum
            End If

        End If

        ' Restoring the saved name fires TextChanged, so the extension is again matched to the
        ' loaded attachment type. For example, a stored "Out.pdf" with CSV loaded shows "Out.csv".
        txtFileName.Text = CLS_ExportObject.FileName

    End Sub

    ''' <summary>
    ''' Apply saves but keeps the form open.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click

        If SaveExportObject() Then
            RaiseEvent ExportSaved()
        Else
            ' Also reached after the over-length message, so a refused save shows two message
            ' boxes.
            MessageBox.Show("Error saving export.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

    End Sub

    ''' <summary>
    ''' Save behaves like Apply and then closes the form with a DialogResult of OK.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        If SaveExportObject() Then
            RaiseEvent ExportSaved()
            Me.DialogResult = DialogResult.OK
        Else
            MessageBox.Show("Error saving export.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

    End Sub

    ''' <summary>
    ''' Handles both master-password radios. Auto disables and clears the typed password and ticks
    ''' pre-send. User enables the box again without changing the pre-send choice.
    ''' </summary>
    Private Sub optSecureAutoMaster_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSecureUserMaster.CheckedChanged, optSecureAutoMaster.CheckedChanged

        If optSecureAutoMaster.Checked Then
            txtSecureMasterPassword.Enabled = False
            txtSecureMasterPassword.Text = ""
            chkPreSendMaster.Checked = True
        Else
            txtSecureMasterPassword.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Same handling for the user password: Auto clears and locks the box and ticks the user
    ''' pre-send option.
    ''' </summary>
    Private Sub optSecureUserUser_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSecureUserUser.CheckedChanged, optSecureAutoUser.CheckedChanged

        If optSecureAutoUser.Checked Then
            txtSecureUserPassword.Enabled = False
            txtSecureUserPassword.Text = ""
            chkPreSendUser.Checked = True
        Else
            txtSecureUserPassword.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Left empty: all setup happens in the constructor before the form loads.
    ''' </summary>
    Private Sub Export_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
