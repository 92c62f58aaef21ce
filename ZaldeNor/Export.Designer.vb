<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Export
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Export))
        Me.cmdSave = New System.Windows.Forms.Button
        Me.grpMainAttachType = New System.Windows.Forms.GroupBox
        Me.optAttachSecurePDF = New System.Windows.Forms.RadioButton
        Me.optAttachXLS = New System.Windows.Forms.RadioButton
        Me.optAttachHTML32 = New System.Windows.Forms.RadioButton
        Me.optAttachDOXLS = New System.Windows.Forms.RadioButton
        Me.optAttachCSV = New System.Windows.Forms.RadioButton
        Me.optAttachDOC = New System.Windows.Forms.RadioButton
        Me.optAttachHTML = New System.Windows.Forms.RadioButton
        Me.optAttachRPT = New System.Windows.Forms.RadioButton
        Me.optAttachPDF = New System.Windows.Forms.RadioButton
        Me.optAttachTXT = New System.Windows.Forms.RadioButton
        Me.grpXLS = New System.Windows.Forms.GroupBox
        Me.chkUseTabularFormating = New System.Windows.Forms.CheckBox
        Me.chkCreatePageBreaks = New System.Windows.Forms.CheckBox
        Me.chkShowGridlines = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbExcelHeaderFooter = New System.Windows.Forms.ComboBox
        Me.chkConvertDates = New System.Windows.Forms.CheckBox
        Me.grpDOXLS = New System.Windows.Forms.GroupBox
        Me.chkMaintainObjectPos = New System.Windows.Forms.CheckBox
        Me.chkMaintainColumnAlignment = New System.Windows.Forms.CheckBox
        Me.chkShowOutlines = New System.Windows.Forms.CheckBox
        Me.chkSimplifyPage = New System.Windows.Forms.CheckBox
        Me.chkExportHeaderFooter = New System.Windows.Forms.CheckBox
        Me.chkExportImages = New System.Windows.Forms.CheckBox
        Me.chkWorksheetFunc = New System.Windows.Forms.CheckBox
        Me.chkObjectFormatting = New System.Windows.Forms.CheckBox
        Me.grpFileName = New System.Windows.Forms.GroupBox
        Me.lblFormatError = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.chkNewRecord = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtItemIDNum = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtGrpIDNum = New System.Windows.Forms.TextBox
        Me.txtJobIDNum = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtExportIDNum = New System.Windows.Forms.TextBox
        Me.grpCSV = New System.Windows.Forms.GroupBox
        Me.grpGroup = New System.Windows.Forms.GroupBox
        Me.optGroupSectionsNoExport = New System.Windows.Forms.RadioButton
        Me.chkGroupIsolate = New System.Windows.Forms.CheckBox
        Me.optGroupSectionsExport = New System.Windows.Forms.RadioButton
        Me.grpReportPage = New System.Windows.Forms.GroupBox
        Me.optReportSectionsNoExport = New System.Windows.Forms.RadioButton
        Me.optReportSectionsExport = New System.Windows.Forms.RadioButton
        Me.chkReportIsolate = New System.Windows.Forms.CheckBox
        Me.cmbCSVExportMode = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkSeparatorTab = New System.Windows.Forms.CheckBox
        Me.txtCSVSeparator = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtCSVDelimiter = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmbCommonExcel = New System.Windows.Forms.ComboBox
        Me.grpXLSCommon = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtExcelSheetName = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.chkUseConstant = New System.Windows.Forms.CheckBox
        Me.cntConstant = New System.Windows.Forms.NumericUpDown
        Me.cntSection = New System.Windows.Forms.NumericUpDown
        Me.grpSecurePDF = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optSecureUserUser = New System.Windows.Forms.RadioButton
        Me.optSecureAutoUser = New System.Windows.Forms.RadioButton
        Me.chkPreSendUser = New System.Windows.Forms.CheckBox
        Me.txtSecureUserPassword = New System.Windows.Forms.TextBox
        Me.chkSecureAllowPrinting = New System.Windows.Forms.CheckBox
        Me.chkSecureAllowModify = New System.Windows.Forms.CheckBox
        Me.chkSecureAllowFill = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optSecureAutoMaster = New System.Windows.Forms.RadioButton
        Me.chkPreSendMaster = New System.Windows.Forms.CheckBox
        Me.optSecureUserMaster = New System.Windows.Forms.RadioButton
        Me.txtSecureMasterPassword = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label83 = New System.Windows.Forms.Label
        Me.txtSecureBody = New System.Windows.Forms.TextBox
        Me.Label64 = New System.Windows.Forms.Label
        Me.txtSecureSubject = New System.Windows.Forms.TextBox
        Me.Label84 = New System.Windows.Forms.Label
        Me.Label89 = New System.Windows.Forms.Label
        Me.Label90 = New System.Windows.Forms.Label
        Me.txtSecureBCC = New System.Windows.Forms.TextBox
        Me.txtSecureCC = New System.Windows.Forms.TextBox
        Me.txtSecureTo = New System.Windows.Forms.TextBox
        Me.cmbEmailAccount = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.grpMainAttachType.SuspendLayout()
        Me.grpXLS.SuspendLayout()
        Me.grpDOXLS.SuspendLayout()
        Me.grpFileName.SuspendLayout()
        Me.grpCSV.SuspendLayout()
        Me.grpGroup.SuspendLayout()
        Me.grpReportPage.SuspendLayout()
        Me.grpXLSCommon.SuspendLayout()
        CType(Me.cntConstant, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cntSection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSecurePDF.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(678, 511)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(111, 33)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Text = "Save && Close"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'grpMainAttachType
        '
        Me.grpMainAttachType.Controls.Add(Me.optAttachSecurePDF)
        Me.grpMainAttachType.Controls.Add(Me.optAttachXLS)
        Me.grpMainAttachType.Controls.Add(Me.optAttachHTML32)
        Me.grpMainAttachType.Controls.Add(Me.optAttachDOXLS)
        Me.grpMainAttachType.Controls.Add(Me.optAttachCSV)
        Me.grpMainAttachType.Controls.Add(Me.optAttachDOC)
        Me.grpMainAttachType.Controls.Add(Me.optAttachHTML)
        Me.grpMainAttachType.Controls.Add(Me.optAttachRPT)
        Me.grpMainAttachType.Controls.Add(Me.optAttachPDF)
        Me.grpMainAttachType.Controls.Add(Me.optAttachTXT)
        Me.grpMainAttachType.Location = New System.Drawing.Point(12, 10)
        Me.grpMainAttachType.Name = "grpMainAttachType"
        Me.grpMainAttachType.Size = New System.Drawing.Size(765, 96)
        Me.grpMainAttachType.TabIndex = 1
        Me.grpMainAttachType.TabStop = False
        Me.grpMainAttachType.Text = "Export type"
        '
        'optAttachSecurePDF
        '
        Me.optAttachSecurePDF.AutoSize = True
        Me.optAttachSecurePDF.Location = New System.Drawing.Point(586, 21)
        Me.optAttachSecurePDF.Name = "optAttachSecurePDF"
        Me.optAttachSecurePDF.Size = New System.Drawing.Size(161, 17)
        Me.optAttachSecurePDF.TabIndex = 9
        Me.optAttachSecurePDF.Text = "Secure Arobat Reader (PDF)"
        Me.optAttachSecurePDF.UseVisualStyleBackColor = True
        '
        'optAttachXLS
        '
        Me.optAttachXLS.AutoSize = True
        Me.optAttachXLS.Location = New System.Drawing.Point(246, 21)
        Me.optAttachXLS.Name = "optAttachXLS"
        Me.optAttachXLS.Size = New System.Drawing.Size(126, 17)
        Me.optAttachXLS.TabIndex = 1
        Me.optAttachXLS.Text = "Microsoft Excel (XLS)"
        Me.optAttachXLS.UseVisualStyleBackColor = True
        '
        'optAttachHTML32
        '
        Me.optAttachHTML32.AutoSize = True
        Me.optAttachHTML32.Location = New System.Drawing.Point(447, 44)
        Me.optAttachHTML32.Name = "optAttachHTML32"
        Me.optAttachHTML32.Size = New System.Drawing.Size(73, 17)
        Me.optAttachHTML32.TabIndex = 8
        Me.optAttachHTML32.Text = "HTML 3.2"
        Me.optAttachHTML32.UseVisualStyleBackColor = True
        '
        'optAttachDOXLS
        '
        Me.optAttachDOXLS.AutoSize = True
        Me.optAttachDOXLS.Location = New System.Drawing.Point(246, 44)
        Me.optAttachDOXLS.Name = "optAttachDOXLS"
        Me.optAttachDOXLS.Size = New System.Drawing.Size(172, 17)
        Me.optAttachDOXLS.TabIndex = 5
        Me.optAttachDOXLS.Text = "Microsoft Excel data only (XLS)"
        Me.optAttachDOXLS.UseVisualStyleBackColor = True
        '
        'optAttachCSV
        '
        Me.optAttachCSV.AutoSize = True
        Me.optAttachCSV.Location = New System.Drawing.Point(40, 44)
        Me.optAttachCSV.Name = "optAttachCSV"
        Me.optAttachCSV.Size = New System.Drawing.Size(177, 17)
        Me.optAttachCSV.TabIndex = 3
        Me.optAttachCSV.Text = "Comma Separated Values (CSV)"
        Me.optAttachCSV.UseVisualStyleBackColor = True
        '
        'optAttachDOC
        '
        Me.optAttachDOC.AutoSize = True
        Me.optAttachDOC.Location = New System.Drawing.Point(246, 67)
        Me.optAttachDOC.Name = "optAttachDOC"
        Me.optAttachDOC.Size = New System.Drawing.Size(129, 17)
        Me.optAttachDOC.TabIndex = 2
        Me.optAttachDOC.Text = "Microsoft Word (DOC)"
        Me.optAttachDOC.UseVisualStyleBackColor = True
        '
        'optAttachHTML
        '
        Me.optAttachHTML.AutoSize = True
        Me.optAttachHTML.Location = New System.Drawing.Point(447, 21)
        Me.optAttachHTML.Name = "optAttachHTML"
        Me.optAttachHTML.Size = New System.Drawing.Size(73, 17)
        Me.optAttachHTML.TabIndex = 7
        Me.optAttachHTML.Text = "HTML 4.0"
        Me.optAttachHTML.UseVisualStyleBackColor = True
        '
        'optAttachRPT
        '
        Me.optAttachRPT.AutoSize = True
        Me.optAttachRPT.Location = New System.Drawing.Point(447, 67)
        Me.optAttachRPT.Name = "optAttachRPT"
        Me.optAttachRPT.Size = New System.Drawing.Size(127, 17)
        Me.optAttachRPT.TabIndex = 6
        Me.optAttachRPT.Text = "Crystal Reports (RPT)"
        Me.optAttachRPT.UseVisualStyleBackColor = True
        '
        'optAttachPDF
        '
        Me.optAttachPDF.AutoSize = True
        Me.optAttachPDF.Checked = True
        Me.optAttachPDF.Location = New System.Drawing.Point(40, 21)
        Me.optAttachPDF.Name = "optAttachPDF"
        Me.optAttachPDF.Size = New System.Drawing.Size(124, 17)
        Me.optAttachPDF.TabIndex = 0
        Me.optAttachPDF.TabStop = True
        Me.optAttachPDF.Text = "Arobat Reader (PDF)"
        Me.optAttachPDF.UseVisualStyleBackColor = True
        '
        'optAttachTXT
        '
        Me.optAttachTXT.AutoSize = True
        Me.optAttachTXT.Location = New System.Drawing.Point(40, 67)
        Me.optAttachTXT.Name = "optAttachTXT"
        Me.optAttachTXT.Size = New System.Drawing.Size(76, 17)
        Me.optAttachTXT.TabIndex = 4
        Me.optAttachTXT.Text = "Text (TXT)"
        Me.optAttachTXT.UseVisualStyleBackColor = True
        '
        'grpXLS
        '
        Me.grpXLS.Controls.Add(Me.chkUseTabularFormating)
        Me.grpXLS.Controls.Add(Me.chkCreatePageBreaks)
        Me.grpXLS.Controls.Add(Me.chkShowGridlines)
        Me.grpXLS.Controls.Add(Me.Label7)
        Me.grpXLS.Controls.Add(Me.cmbExcelHeaderFooter)
        Me.grpXLS.Controls.Add(Me.chkConvertDates)
        Me.grpXLS.Location = New System.Drawing.Point(313, 115)
        Me.grpXLS.Name = "grpXLS"
        Me.grpXLS.Size = New System.Drawing.Size(408, 119)
        Me.grpXLS.TabIndex = 2
        Me.grpXLS.TabStop = False
        Me.grpXLS.Text = "Microsoft Excel options"
        '
        'chkUseTabularFormating
        '
        Me.chkUseTabularFormating.AutoSize = True
        Me.chkUseTabularFormating.Location = New System.Drawing.Point(198, 90)
        Me.chkUseTabularFormating.Name = "chkUseTabularFormating"
        Me.chkUseTabularFormating.Size = New System.Drawing.Size(126, 17)
        Me.chkUseTabularFormating.TabIndex = 5
        Me.chkUseTabularFormating.Text = "Use tabular formating"
        Me.chkUseTabularFormating.UseVisualStyleBackColor = True
        '
        'chkCreatePageBreaks
        '
        Me.chkCreatePageBreaks.AutoSize = True
        Me.chkCreatePageBreaks.Location = New System.Drawing.Point(198, 21)
        Me.chkCreatePageBreaks.Name = "chkCreatePageBreaks"
        Me.chkCreatePageBreaks.Size = New System.Drawing.Size(188, 17)
        Me.chkCreatePageBreaks.TabIndex = 2
        Me.chkCreatePageBreaks.Text = "Create page breaks for each page"
        Me.chkCreatePageBreaks.UseVisualStyleBackColor = True
        '
        'chkShowGridlines
        '
        Me.chkShowGridlines.AutoSize = True
        Me.chkShowGridlines.Location = New System.Drawing.Point(198, 67)
        Me.chkShowGridlines.Name = "chkShowGridlines"
        Me.chkShowGridlines.Size = New System.Drawing.Size(94, 17)
        Me.chkShowGridlines.TabIndex = 4
        Me.chkShowGridlines.Text = "Show gridlines"
        Me.chkShowGridlines.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(22, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(109, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Show header && footer"
        '
        'cmbExcelHeaderFooter
        '
        Me.cmbExcelHeaderFooter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExcelHeaderFooter.FormattingEnabled = True
        Me.cmbExcelHeaderFooter.Items.AddRange(New Object() {"None", "Once per Report", "On each page"})
        Me.cmbExcelHeaderFooter.Location = New System.Drawing.Point(21, 55)
        Me.cmbExcelHeaderFooter.Name = "cmbExcelHeaderFooter"
        Me.cmbExcelHeaderFooter.Size = New System.Drawing.Size(154, 21)
        Me.cmbExcelHeaderFooter.TabIndex = 0
        '
        'chkConvertDates
        '
        Me.chkConvertDates.AutoSize = True
        Me.chkConvertDates.Location = New System.Drawing.Point(198, 44)
        Me.chkConvertDates.Name = "chkConvertDates"
        Me.chkConvertDates.Size = New System.Drawing.Size(171, 17)
        Me.chkConvertDates.TabIndex = 3
        Me.chkConvertDates.Text = "Convert dates values to strings"
        Me.chkConvertDates.UseVisualStyleBackColor = True
        '
        'grpDOXLS
        '
        Me.grpDOXLS.Controls.Add(Me.chkMaintainObjectPos)
        Me.grpDOXLS.Controls.Add(Me.chkMaintainColumnAlignment)
        Me.grpDOXLS.Controls.Add(Me.chkShowOutlines)
        Me.grpDOXLS.Controls.Add(Me.chkSimplifyPage)
        Me.grpDOXLS.Controls.Add(Me.chkExportHeaderFooter)
        Me.grpDOXLS.Controls.Add(Me.chkExportImages)
        Me.grpDOXLS.Controls.Add(Me.chkWorksheetFunc)
        Me.grpDOXLS.Controls.Add(Me.chkObjectFormatting)
        Me.grpDOXLS.Location = New System.Drawing.Point(313, 115)
        Me.grpDOXLS.Name = "grpDOXLS"
        Me.grpDOXLS.Size = New System.Drawing.Size(408, 119)
        Me.grpDOXLS.TabIndex = 3
        Me.grpDOXLS.TabStop = False
        Me.grpDOXLS.Text = "Microsoft Excel data only options"
        '
        'chkMaintainObjectPos
        '
        Me.chkMaintainObjectPos.AutoSize = True
        Me.chkMaintainObjectPos.Location = New System.Drawing.Point(28, 93)
        Me.chkMaintainObjectPos.Name = "chkMaintainObjectPos"
        Me.chkMaintainObjectPos.Size = New System.Drawing.Size(174, 17)
        Me.chkMaintainObjectPos.TabIndex = 10
        Me.chkMaintainObjectPos.Text = "Maintain relative object position"
        Me.chkMaintainObjectPos.UseVisualStyleBackColor = True
        '
        'chkMaintainColumnAlignment
        '
        Me.chkMaintainColumnAlignment.AutoSize = True
        Me.chkMaintainColumnAlignment.Location = New System.Drawing.Point(225, 21)
        Me.chkMaintainColumnAlignment.Name = "chkMaintainColumnAlignment"
        Me.chkMaintainColumnAlignment.Size = New System.Drawing.Size(151, 17)
        Me.chkMaintainColumnAlignment.TabIndex = 9
        Me.chkMaintainColumnAlignment.Text = "Maintain column alignment"
        Me.chkMaintainColumnAlignment.UseVisualStyleBackColor = True
        '
        'chkShowOutlines
        '
        Me.chkShowOutlines.AutoSize = True
        Me.chkShowOutlines.Location = New System.Drawing.Point(225, 90)
        Me.chkShowOutlines.Name = "chkShowOutlines"
        Me.chkShowOutlines.Size = New System.Drawing.Size(122, 17)
        Me.chkShowOutlines.TabIndex = 8
        Me.chkShowOutlines.Text = "Show group outlines"
        Me.chkShowOutlines.UseVisualStyleBackColor = True
        '
        'chkSimplifyPage
        '
        Me.chkSimplifyPage.AutoSize = True
        Me.chkSimplifyPage.Location = New System.Drawing.Point(225, 67)
        Me.chkSimplifyPage.Name = "chkSimplifyPage"
        Me.chkSimplifyPage.Size = New System.Drawing.Size(129, 17)
        Me.chkSimplifyPage.TabIndex = 7
        Me.chkSimplifyPage.Text = "Simplify page headers"
        Me.chkSimplifyPage.UseVisualStyleBackColor = True
        '
        'chkExportHeaderFooter
        '
        Me.chkExportHeaderFooter.AutoSize = True
        Me.chkExportHeaderFooter.Location = New System.Drawing.Point(225, 44)
        Me.chkExportHeaderFooter.Name = "chkExportHeaderFooter"
        Me.chkExportHeaderFooter.Size = New System.Drawing.Size(143, 17)
        Me.chkExportHeaderFooter.TabIndex = 6
        Me.chkExportHeaderFooter.Text = "Export header and footer"
        Me.chkExportHeaderFooter.UseVisualStyleBackColor = True
        '
        'chkExportImages
        '
        Me.chkExportImages.AutoSize = True
        Me.chkExportImages.Location = New System.Drawing.Point(28, 47)
        Me.chkExportImages.Name = "chkExportImages"
        Me.chkExportImages.Size = New System.Drawing.Size(92, 17)
        Me.chkExportImages.TabIndex = 5
        Me.chkExportImages.Text = "Export images"
        Me.chkExportImages.UseVisualStyleBackColor = True
        '
        'chkWorksheetFunc
        '
        Me.chkWorksheetFunc.AutoSize = True
        Me.chkWorksheetFunc.Location = New System.Drawing.Point(28, 70)
        Me.chkWorksheetFunc.Name = "chkWorksheetFunc"
        Me.chkWorksheetFunc.Size = New System.Drawing.Size(143, 17)
        Me.chkWorksheetFunc.TabIndex = 4
        Me.chkWorksheetFunc.Text = "Use worksheet functions"
        Me.chkWorksheetFunc.UseVisualStyleBackColor = True
        '
        'chkObjectFormatting
        '
        Me.chkObjectFormatting.AutoSize = True
        Me.chkObjectFormatting.Location = New System.Drawing.Point(28, 24)
        Me.chkObjectFormatting.Name = "chkObjectFormatting"
        Me.chkObjectFormatting.Size = New System.Drawing.Size(137, 17)
        Me.chkObjectFormatting.TabIndex = 3
        Me.chkObjectFormatting.Text = "Export object formatting"
        Me.chkObjectFormatting.UseVisualStyleBackColor = True
        '
        'grpFileName
        '
        Me.grpFileName.Controls.Add(Me.lblFormatError)
        Me.grpFileName.Controls.Add(Me.Label5)
        Me.grpFileName.Controls.Add(Me.Label4)
        Me.grpFileName.Controls.Add(Me.Label3)
        Me.grpFileName.Controls.Add(Me.Label2)
        Me.grpFileName.Controls.Add(Me.txtFileName)
        Me.grpFileName.Controls.Add(Me.ListBox1)
        Me.grpFileName.Location = New System.Drawing.Point(12, 311)
        Me.grpFileName.Name = "grpFileName"
        Me.grpFileName.Size = New System.Drawing.Size(765, 194)
        Me.grpFileName.TabIndex = 3
        Me.grpFileName.TabStop = False
        Me.grpFileName.Text = "Export name"
        '
        'lblFormatError
        '
        Me.lblFormatError.AutoSize = True
        Me.lblFormatError.ForeColor = System.Drawing.Color.Red
        Me.lblFormatError.Location = New System.Drawing.Point(274, 113)
        Me.lblFormatError.Name = "lblFormatError"
        Me.lblFormatError.Size = New System.Drawing.Size(0, 13)
        Me.lblFormatError.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(51, 173)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "the file name box"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(37, 159)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(122, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Drag and drop fields into" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(44, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Available dynamic fields"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(217, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "File name"
        '
        'txtFileName
        '
        Me.txtFileName.AllowDrop = True
        Me.txtFileName.Location = New System.Drawing.Point(277, 90)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(423, 20)
        Me.txtFileName.TabIndex = 6
        Me.txtFileName.Tag = "300"
        '
        'ListBox1
        '
        Me.ListBox1.AllowDrop = True
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Items.AddRange(New Object() {"Group ID", "Group Name", "Group Description", "Job ID", "Job Name", "Job Description", "Item ID", "Item Name", "Item Description", "Export ID", "ShortDate", "ShortTime", "Month", "Day", "Year", "Report Name", "Mass Distribution V1", "Mass Distribution V2", "Mass Distribution V3", "Mass Distribution V4", "Mass Distribution V5", "Mass Distribution V6", "Mass Distribution V7", "Mass Distribution V8", "Mass Distribution V9", "Mass Distribution V10"})
        Me.ListBox1.Location = New System.Drawing.Point(23, 46)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(173, 108)
        Me.ListBox1.TabIndex = 0
        '
        'chkNewRecord
        '
        Me.chkNewRecord.AutoSize = True
        Me.chkNewRecord.Location = New System.Drawing.Point(334, 531)
        Me.chkNewRecord.Name = "chkNewRecord"
        Me.chkNewRecord.Size = New System.Drawing.Size(86, 17)
        Me.chkNewRecord.TabIndex = 34
        Me.chkNewRecord.Text = "New Record"
        Me.chkNewRecord.UseVisualStyleBackColor = True
        Me.chkNewRecord.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(142, 514)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 13)
        Me.Label10.TabIndex = 33
        Me.Label10.Text = "Item ID Num"
        Me.Label10.Visible = False
        '
        'txtItemIDNum
        '
        Me.txtItemIDNum.Location = New System.Drawing.Point(145, 529)
        Me.txtItemIDNum.Name = "txtItemIDNum"
        Me.txtItemIDNum.Size = New System.Drawing.Size(44, 20)
        Me.txtItemIDNum.TabIndex = 32
        Me.txtItemIDNum.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 514)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "Grp ID"
        Me.Label6.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(68, 514)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(63, 13)
        Me.Label19.TabIndex = 30
        Me.Label19.Text = "Job ID Num"
        Me.Label19.Visible = False
        '
        'txtGrpIDNum
        '
        Me.txtGrpIDNum.Location = New System.Drawing.Point(15, 529)
        Me.txtGrpIDNum.Name = "txtGrpIDNum"
        Me.txtGrpIDNum.Size = New System.Drawing.Size(44, 20)
        Me.txtGrpIDNum.TabIndex = 29
        Me.txtGrpIDNum.Visible = False
        '
        'txtJobIDNum
        '
        Me.txtJobIDNum.Location = New System.Drawing.Point(71, 529)
        Me.txtJobIDNum.Name = "txtJobIDNum"
        Me.txtJobIDNum.Size = New System.Drawing.Size(44, 20)
        Me.txtJobIDNum.TabIndex = 28
        Me.txtJobIDNum.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(214, 516)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Export ID Num"
        Me.Label1.Visible = False
        '
        'txtExportIDNum
        '
        Me.txtExportIDNum.Location = New System.Drawing.Point(217, 531)
        Me.txtExportIDNum.Name = "txtExportIDNum"
        Me.txtExportIDNum.Size = New System.Drawing.Size(44, 20)
        Me.txtExportIDNum.TabIndex = 35
        Me.txtExportIDNum.Visible = False
        '
        'grpCSV
        '
        Me.grpCSV.Controls.Add(Me.grpGroup)
        Me.grpCSV.Controls.Add(Me.grpReportPage)
        Me.grpCSV.Controls.Add(Me.cmbCSVExportMode)
        Me.grpCSV.Controls.Add(Me.Label11)
        Me.grpCSV.Controls.Add(Me.chkSeparatorTab)
        Me.grpCSV.Controls.Add(Me.txtCSVSeparator)
        Me.grpCSV.Controls.Add(Me.Label9)
        Me.grpCSV.Controls.Add(Me.txtCSVDelimiter)
        Me.grpCSV.Controls.Add(Me.Label8)
        Me.grpCSV.Location = New System.Drawing.Point(12, 115)
        Me.grpCSV.Name = "grpCSV"
        Me.grpCSV.Size = New System.Drawing.Size(709, 119)
        Me.grpCSV.TabIndex = 37
        Me.grpCSV.TabStop = False
        Me.grpCSV.Text = "CSV export options"
        '
        'grpGroup
        '
        Me.grpGroup.Controls.Add(Me.optGroupSectionsNoExport)
        Me.grpGroup.Controls.Add(Me.chkGroupIsolate)
        Me.grpGroup.Controls.Add(Me.optGroupSectionsExport)
        Me.grpGroup.Location = New System.Drawing.Point(419, 39)
        Me.grpGroup.Name = "grpGroup"
        Me.grpGroup.Size = New System.Drawing.Size(274, 72)
        Me.grpGroup.TabIndex = 12
        Me.grpGroup.TabStop = False
        Me.grpGroup.Text = "Group sections"
        '
        'optGroupSectionsNoExport
        '
        Me.optGroupSectionsNoExport.AutoSize = True
        Me.optGroupSectionsNoExport.Location = New System.Drawing.Point(27, 46)
        Me.optGroupSectionsNoExport.Name = "optGroupSectionsNoExport"
        Me.optGroupSectionsNoExport.Size = New System.Drawing.Size(89, 17)
        Me.optGroupSectionsNoExport.TabIndex = 14
        Me.optGroupSectionsNoExport.Text = "Do not export"
        Me.optGroupSectionsNoExport.UseVisualStyleBackColor = True
        '
        'chkGroupIsolate
        '
        Me.chkGroupIsolate.AutoSize = True
        Me.chkGroupIsolate.Location = New System.Drawing.Point(92, 23)
        Me.chkGroupIsolate.Name = "chkGroupIsolate"
        Me.chkGroupIsolate.Size = New System.Drawing.Size(131, 17)
        Me.chkGroupIsolate.TabIndex = 12
        Me.chkGroupIsolate.Text = "Isolate Group sections"
        Me.chkGroupIsolate.UseVisualStyleBackColor = True
        '
        'optGroupSectionsExport
        '
        Me.optGroupSectionsExport.AutoSize = True
        Me.optGroupSectionsExport.Checked = True
        Me.optGroupSectionsExport.Location = New System.Drawing.Point(27, 23)
        Me.optGroupSectionsExport.Name = "optGroupSectionsExport"
        Me.optGroupSectionsExport.Size = New System.Drawing.Size(55, 17)
        Me.optGroupSectionsExport.TabIndex = 13
        Me.optGroupSectionsExport.TabStop = True
        Me.optGroupSectionsExport.Text = "Export"
        Me.optGroupSectionsExport.UseVisualStyleBackColor = True
        '
        'grpReportPage
        '
        Me.grpReportPage.Controls.Add(Me.optReportSectionsNoExport)
        Me.grpReportPage.Controls.Add(Me.optReportSectionsExport)
        Me.grpReportPage.Controls.Add(Me.chkReportIsolate)
        Me.grpReportPage.Location = New System.Drawing.Point(128, 39)
        Me.grpReportPage.Name = "grpReportPage"
        Me.grpReportPage.Size = New System.Drawing.Size(266, 74)
        Me.grpReportPage.TabIndex = 13
        Me.grpReportPage.TabStop = False
        Me.grpReportPage.Text = "Report and Page sections"
        '
        'optReportSectionsNoExport
        '
        Me.optReportSectionsNoExport.AutoSize = True
        Me.optReportSectionsNoExport.Location = New System.Drawing.Point(22, 46)
        Me.optReportSectionsNoExport.Name = "optReportSectionsNoExport"
        Me.optReportSectionsNoExport.Size = New System.Drawing.Size(89, 17)
        Me.optReportSectionsNoExport.TabIndex = 11
        Me.optReportSectionsNoExport.Text = "Do not export"
        Me.optReportSectionsNoExport.UseVisualStyleBackColor = True
        '
        'optReportSectionsExport
        '
        Me.optReportSectionsExport.AutoSize = True
        Me.optReportSectionsExport.Checked = True
        Me.optReportSectionsExport.Location = New System.Drawing.Point(22, 23)
        Me.optReportSectionsExport.Name = "optReportSectionsExport"
        Me.optReportSectionsExport.Size = New System.Drawing.Size(55, 17)
        Me.optReportSectionsExport.TabIndex = 10
        Me.optReportSectionsExport.TabStop = True
        Me.optReportSectionsExport.Text = "Export"
        Me.optReportSectionsExport.UseVisualStyleBackColor = True
        '
        'chkReportIsolate
        '
        Me.chkReportIsolate.AutoSize = True
        Me.chkReportIsolate.Location = New System.Drawing.Point(83, 23)
        Me.chkReportIsolate.Name = "chkReportIsolate"
        Me.chkReportIsolate.Size = New System.Drawing.Size(164, 17)
        Me.chkReportIsolate.TabIndex = 9
        Me.chkReportIsolate.Text = "Isolate Report/Page sections"
        Me.chkReportIsolate.UseVisualStyleBackColor = True
        '
        'cmbCSVExportMode
        '
        Me.cmbCSVExportMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCSVExportMode.FormattingEnabled = True
        Me.cmbCSVExportMode.Items.AddRange(New Object() {"Standard mode", "Legacy mode"})
        Me.cmbCSVExportMode.Location = New System.Drawing.Point(341, 16)
        Me.cmbCSVExportMode.Name = "cmbCSVExportMode"
        Me.cmbCSVExportMode.Size = New System.Drawing.Size(131, 21)
        Me.cmbCSVExportMode.TabIndex = 6
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(301, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(34, 13)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Mode"
        '
        'chkSeparatorTab
        '
        Me.chkSeparatorTab.AutoSize = True
        Me.chkSeparatorTab.Location = New System.Drawing.Point(70, 95)
        Me.chkSeparatorTab.Name = "chkSeparatorTab"
        Me.chkSeparatorTab.Size = New System.Drawing.Size(45, 17)
        Me.chkSeparatorTab.TabIndex = 4
        Me.chkSeparatorTab.Text = "Tab"
        Me.chkSeparatorTab.UseVisualStyleBackColor = True
        '
        'txtCSVSeparator
        '
        Me.txtCSVSeparator.Location = New System.Drawing.Point(70, 73)
        Me.txtCSVSeparator.Name = "txtCSVSeparator"
        Me.txtCSVSeparator.Size = New System.Drawing.Size(36, 20)
        Me.txtCSVSeparator.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(11, 79)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Separator"
        '
        'txtCSVDelimiter
        '
        Me.txtCSVDelimiter.Location = New System.Drawing.Point(70, 32)
        Me.txtCSVDelimiter.Name = "txtCSVDelimiter"
        Me.txtCSVDelimiter.Size = New System.Drawing.Size(36, 20)
        Me.txtCSVDelimiter.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 35)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Delimiter"
        '
        'cmdApply
        '
        Me.cmdApply.Image = CType(resources.GetObject("cmdApply.Image"), System.Drawing.Image)
        Me.cmdApply.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdApply.Location = New System.Drawing.Point(561, 511)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(111, 33)
        Me.cmdApply.TabIndex = 38
        Me.cmdApply.Text = "Apply"
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'cmbCommonExcel
        '
        Me.cmbCommonExcel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCommonExcel.FormattingEnabled = True
        Me.cmbCommonExcel.Items.AddRange(New Object() {"Whole Report", "Report Header", "Page Header", "Group Header", "Details", "Group Footer", "Page Footer", "Report Footer"})
        Me.cmbCommonExcel.Location = New System.Drawing.Point(31, 66)
        Me.cmbCommonExcel.Name = "cmbCommonExcel"
        Me.cmbCommonExcel.Size = New System.Drawing.Size(134, 21)
        Me.cmbCommonExcel.TabIndex = 39
        '
        'grpXLSCommon
        '
        Me.grpXLSCommon.Controls.Add(Me.Label14)
        Me.grpXLSCommon.Controls.Add(Me.Label13)
        Me.grpXLSCommon.Controls.Add(Me.txtExcelSheetName)
        Me.grpXLSCommon.Controls.Add(Me.Label12)
        Me.grpXLSCommon.Controls.Add(Me.chkUseConstant)
        Me.grpXLSCommon.Controls.Add(Me.cntConstant)
        Me.grpXLSCommon.Controls.Add(Me.cntSection)
        Me.grpXLSCommon.Controls.Add(Me.cmbCommonExcel)
        Me.grpXLSCommon.Location = New System.Drawing.Point(12, 115)
        Me.grpXLSCommon.Name = "grpXLSCommon"
        Me.grpXLSCommon.Size = New System.Drawing.Size(298, 190)
        Me.grpXLSCommon.TabIndex = 39
        Me.grpXLSCommon.TabStop = False
        Me.grpXLSCommon.Text = "Common Excel options"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(29, 157)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(173, 13)
        Me.Label14.TabIndex = 46
        Me.Label14.Text = "If left blank the default will be used."
        Me.Label14.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(29, 118)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(66, 13)
        Me.Label13.TabIndex = 45
        Me.Label13.Text = "Sheet Name"
        Me.Label13.Visible = False
        '
        'txtExcelSheetName
        '
        Me.txtExcelSheetName.Location = New System.Drawing.Point(32, 134)
        Me.txtExcelSheetName.Name = "txtExcelSheetName"
        Me.txtExcelSheetName.Size = New System.Drawing.Size(244, 20)
        Me.txtExcelSheetName.TabIndex = 44
        Me.txtExcelSheetName.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(183, 69)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 13)
        Me.Label12.TabIndex = 43
        Me.Label12.Text = "Number"
        '
        'chkUseConstant
        '
        Me.chkUseConstant.AutoSize = True
        Me.chkUseConstant.Checked = True
        Me.chkUseConstant.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseConstant.Location = New System.Drawing.Point(32, 36)
        Me.chkUseConstant.Name = "chkUseConstant"
        Me.chkUseConstant.Size = New System.Drawing.Size(154, 17)
        Me.chkUseConstant.TabIndex = 42
        Me.chkUseConstant.Text = "Use constant column width"
        Me.chkUseConstant.UseVisualStyleBackColor = True
        '
        'cntConstant
        '
        Me.cntConstant.DecimalPlaces = 2
        Me.cntConstant.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.cntConstant.Location = New System.Drawing.Point(218, 33)
        Me.cntConstant.Name = "cntConstant"
        Me.cntConstant.Size = New System.Drawing.Size(58, 20)
        Me.cntConstant.TabIndex = 41
        Me.cntConstant.Value = New Decimal(New Integer() {3600, 0, 0, 131072})
        '
        'cntSection
        '
        Me.cntSection.Location = New System.Drawing.Point(233, 66)
        Me.cntSection.Name = "cntSection"
        Me.cntSection.Size = New System.Drawing.Size(43, 20)
        Me.cntSection.TabIndex = 40
        '
        'grpSecurePDF
        '
        Me.grpSecurePDF.Controls.Add(Me.TabControl1)
        Me.grpSecurePDF.Location = New System.Drawing.Point(12, 112)
        Me.grpSecurePDF.Name = "grpSecurePDF"
        Me.grpSecurePDF.Size = New System.Drawing.Size(765, 192)
        Me.grpSecurePDF.TabIndex = 40
        Me.grpSecurePDF.TabStop = False
        Me.grpSecurePDF.Text = "Secure PDF options"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(6, 19)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(741, 167)
        Me.TabControl1.TabIndex = 11
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(733, 141)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Password Options"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optSecureUserUser)
        Me.GroupBox2.Controls.Add(Me.optSecureAutoUser)
        Me.GroupBox2.Controls.Add(Me.chkPreSendUser)
        Me.GroupBox2.Controls.Add(Me.txtSecureUserPassword)
        Me.GroupBox2.Controls.Add(Me.chkSecureAllowPrinting)
        Me.GroupBox2.Controls.Add(Me.chkSecureAllowModify)
        Me.GroupBox2.Controls.Add(Me.chkSecureAllowFill)
        Me.GroupBox2.Location = New System.Drawing.Point(25, 61)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(674, 70)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "User Password"
        '
        'optSecureUserUser
        '
        Me.optSecureUserUser.AutoSize = True
        Me.optSecureUserUser.Checked = True
        Me.optSecureUserUser.Location = New System.Drawing.Point(188, 20)
        Me.optSecureUserUser.Name = "optSecureUserUser"
        Me.optSecureUserUser.Size = New System.Drawing.Size(93, 17)
        Me.optSecureUserUser.TabIndex = 16
        Me.optSecureUserUser.TabStop = True
        Me.optSecureUserUser.Text = "User Assgined"
        Me.optSecureUserUser.UseVisualStyleBackColor = True
        '
        'optSecureAutoUser
        '
        Me.optSecureAutoUser.AutoSize = True
        Me.optSecureAutoUser.Location = New System.Drawing.Point(82, 20)
        Me.optSecureAutoUser.Name = "optSecureAutoUser"
        Me.optSecureAutoUser.Size = New System.Drawing.Size(100, 17)
        Me.optSecureAutoUser.TabIndex = 15
        Me.optSecureAutoUser.Text = "Auto Generated"
        Me.optSecureAutoUser.UseVisualStyleBackColor = True
        '
        'chkPreSendUser
        '
        Me.chkPreSendUser.AutoSize = True
        Me.chkPreSendUser.Location = New System.Drawing.Point(470, 21)
        Me.chkPreSendUser.Name = "chkPreSendUser"
        Me.chkPreSendUser.Size = New System.Drawing.Size(119, 17)
        Me.chkPreSendUser.TabIndex = 14
        Me.chkPreSendUser.Text = "Pre-Send Password"
        Me.chkPreSendUser.UseVisualStyleBackColor = True
        '
        'txtSecureUserPassword
        '
        Me.txtSecureUserPassword.Location = New System.Drawing.Point(296, 19)
        Me.txtSecureUserPassword.Name = "txtSecureUserPassword"
        Me.txtSecureUserPassword.Size = New System.Drawing.Size(157, 20)
        Me.txtSecureUserPassword.TabIndex = 13
        '
        'chkSecureAllowPrinting
        '
        Me.chkSecureAllowPrinting.AutoSize = True
        Me.chkSecureAllowPrinting.Location = New System.Drawing.Point(296, 47)
        Me.chkSecureAllowPrinting.Name = "chkSecureAllowPrinting"
        Me.chkSecureAllowPrinting.Size = New System.Drawing.Size(89, 17)
        Me.chkSecureAllowPrinting.TabIndex = 4
        Me.chkSecureAllowPrinting.Text = "Allow Printing"
        Me.chkSecureAllowPrinting.UseVisualStyleBackColor = True
        '
        'chkSecureAllowModify
        '
        Me.chkSecureAllowModify.AutoSize = True
        Me.chkSecureAllowModify.Location = New System.Drawing.Point(391, 47)
        Me.chkSecureAllowModify.Name = "chkSecureAllowModify"
        Me.chkSecureAllowModify.Size = New System.Drawing.Size(130, 17)
        Me.chkSecureAllowModify.TabIndex = 5
        Me.chkSecureAllowModify.Text = "Allow Modify Contents"
        Me.chkSecureAllowModify.UseVisualStyleBackColor = True
        '
        'chkSecureAllowFill
        '
        Me.chkSecureAllowFill.AutoSize = True
        Me.chkSecureAllowFill.Location = New System.Drawing.Point(527, 47)
        Me.chkSecureAllowFill.Name = "chkSecureAllowFill"
        Me.chkSecureAllowFill.Size = New System.Drawing.Size(78, 17)
        Me.chkSecureAllowFill.TabIndex = 6
        Me.chkSecureAllowFill.Text = "Allow Fill In"
        Me.chkSecureAllowFill.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optSecureAutoMaster)
        Me.GroupBox1.Controls.Add(Me.chkPreSendMaster)
        Me.GroupBox1.Controls.Add(Me.optSecureUserMaster)
        Me.GroupBox1.Controls.Add(Me.txtSecureMasterPassword)
        Me.GroupBox1.Location = New System.Drawing.Point(25, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(674, 49)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Master Password"
        '
        'optSecureAutoMaster
        '
        Me.optSecureAutoMaster.AutoSize = True
        Me.optSecureAutoMaster.Location = New System.Drawing.Point(82, 19)
        Me.optSecureAutoMaster.Name = "optSecureAutoMaster"
        Me.optSecureAutoMaster.Size = New System.Drawing.Size(100, 17)
        Me.optSecureAutoMaster.TabIndex = 9
        Me.optSecureAutoMaster.Text = "Auto Generated"
        Me.optSecureAutoMaster.UseVisualStyleBackColor = True
        '
        'chkPreSendMaster
        '
        Me.chkPreSendMaster.AutoSize = True
        Me.chkPreSendMaster.Location = New System.Drawing.Point(470, 21)
        Me.chkPreSendMaster.Name = "chkPreSendMaster"
        Me.chkPreSendMaster.Size = New System.Drawing.Size(119, 17)
        Me.chkPreSendMaster.TabIndex = 7
        Me.chkPreSendMaster.Text = "Pre-Send Password"
        Me.chkPreSendMaster.UseVisualStyleBackColor = True
        '
        'optSecureUserMaster
        '
        Me.optSecureUserMaster.AutoSize = True
        Me.optSecureUserMaster.Checked = True
        Me.optSecureUserMaster.Location = New System.Drawing.Point(188, 19)
        Me.optSecureUserMaster.Name = "optSecureUserMaster"
        Me.optSecureUserMaster.Size = New System.Drawing.Size(93, 17)
        Me.optSecureUserMaster.TabIndex = 10
        Me.optSecureUserMaster.TabStop = True
        Me.optSecureUserMaster.Text = "User Assgined"
        Me.optSecureUserMaster.UseVisualStyleBackColor = True
        '
        'txtSecureMasterPassword
        '
        Me.txtSecureMasterPassword.Location = New System.Drawing.Point(296, 18)
        Me.txtSecureMasterPassword.Name = "txtSecureMasterPassword"
        Me.txtSecureMasterPassword.Size = New System.Drawing.Size(157, 20)
        Me.txtSecureMasterPassword.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Label83)
        Me.TabPage2.Controls.Add(Me.txtSecureBody)
        Me.TabPage2.Controls.Add(Me.Label64)
        Me.TabPage2.Controls.Add(Me.txtSecureSubject)
        Me.TabPage2.Controls.Add(Me.Label84)
        Me.TabPage2.Controls.Add(Me.Label89)
        Me.TabPage2.Controls.Add(Me.Label90)
        Me.TabPage2.Controls.Add(Me.txtSecureBCC)
        Me.TabPage2.Controls.Add(Me.txtSecureCC)
        Me.TabPage2.Controls.Add(Me.txtSecureTo)
        Me.TabPage2.Controls.Add(Me.cmbEmailAccount)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(733, 141)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Email Password Options"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(302, 59)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(31, 13)
        Me.Label83.TabIndex = 24
        Me.Label83.Text = "Body"
        '
        'txtSecureBody
        '
        Me.txtSecureBody.AllowDrop = True
        Me.txtSecureBody.Location = New System.Drawing.Point(339, 59)
        Me.txtSecureBody.Multiline = True
        Me.txtSecureBody.Name = "txtSecureBody"
        Me.txtSecureBody.Size = New System.Drawing.Size(344, 58)
        Me.txtSecureBody.TabIndex = 23
        Me.txtSecureBody.Tag = "3000"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(8, 100)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(46, 13)
        Me.Label64.TabIndex = 22
        Me.Label64.Text = "Subject:"
        '
        'txtSecureSubject
        '
        Me.txtSecureSubject.AllowDrop = True
        Me.txtSecureSubject.Location = New System.Drawing.Point(60, 97)
        Me.txtSecureSubject.Name = "txtSecureSubject"
        Me.txtSecureSubject.Size = New System.Drawing.Size(222, 20)
        Me.txtSecureSubject.TabIndex = 21
        Me.txtSecureSubject.Tag = "150"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(23, 72)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(31, 13)
        Me.Label84.TabIndex = 20
        Me.Label84.Text = "BCC:"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(31, 20)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(23, 13)
        Me.Label89.TabIndex = 19
        Me.Label89.Text = "To:"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(30, 46)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(24, 13)
        Me.Label90.TabIndex = 18
        Me.Label90.Text = "CC:"
        '
        'txtSecureBCC
        '
        Me.txtSecureBCC.AllowDrop = True
        Me.txtSecureBCC.Location = New System.Drawing.Point(60, 69)
        Me.txtSecureBCC.Name = "txtSecureBCC"
        Me.txtSecureBCC.Size = New System.Drawing.Size(222, 20)
        Me.txtSecureBCC.TabIndex = 17
        Me.txtSecureBCC.Tag = "1500"
        '
        'txtSecureCC
        '
        Me.txtSecureCC.AllowDrop = True
        Me.txtSecureCC.Location = New System.Drawing.Point(60, 43)
        Me.txtSecureCC.Name = "txtSecureCC"
        Me.txtSecureCC.Size = New System.Drawing.Size(222, 20)
        Me.txtSecureCC.TabIndex = 16
        Me.txtSecureCC.Tag = "1500"
        '
        'txtSecureTo
        '
        Me.txtSecureTo.AllowDrop = True
        Me.txtSecureTo.Location = New System.Drawing.Point(60, 17)
        Me.txtSecureTo.Name = "txtSecureTo"
        Me.txtSecureTo.Size = New System.Drawing.Size(222, 20)
        Me.txtSecureTo.TabIndex = 15
        Me.txtSecureTo.Tag = "1500"
        '
        'cmbEmailAccount
        '
        Me.cmbEmailAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmailAccount.FormattingEnabled = True
        Me.cmbEmailAccount.Location = New System.Drawing.Point(339, 24)
        Me.cmbEmailAccount.Name = "cmbEmailAccount"
        Me.cmbEmailAccount.Size = New System.Drawing.Size(230, 21)
        Me.cmbEmailAccount.TabIndex = 10
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(339, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(121, 13)
        Me.Label17.TabIndex = 9
        Me.Label17.Text = "Send Via Email Account"
        '
        'Export
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(801, 556)
        Me.Controls.Add(Me.grpSecurePDF)
        Me.Controls.Add(Me.grpXLSCommon)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtExportIDNum)
        Me.Controls.Add(Me.chkNewRecord)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtItemIDNum)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtGrpIDNum)
        Me.Controls.Add(Me.txtJobIDNum)
        Me.Controls.Add(Me.grpFileName)
        Me.Controls.Add(Me.grpMainAttachType)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.grpXLS)
        Me.Controls.Add(Me.grpCSV)
        Me.Controls.Add(Me.grpDOXLS)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Export"
        Me.Text = "Exports"
        Me.grpMainAttachType.ResumeLayout(False)
        Me.grpMainAttachType.PerformLayout()
        Me.grpXLS.ResumeLayout(False)
        Me.grpXLS.PerformLayout()
        Me.grpDOXLS.ResumeLayout(False)
        Me.grpDOXLS.PerformLayout()
        Me.grpFileName.ResumeLayout(False)
        Me.grpFileName.PerformLayout()
        Me.grpCSV.ResumeLayout(False)
        Me.grpCSV.PerformLayout()
        Me.grpGroup.ResumeLayout(False)
        Me.grpGroup.PerformLayout()
        Me.grpReportPage.ResumeLayout(False)
        Me.grpReportPage.PerformLayout()
        Me.grpXLSCommon.ResumeLayout(False)
        Me.grpXLSCommon.PerformLayout()
        CType(Me.cntConstant, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cntSection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSecurePDF.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents grpMainAttachType As System.Windows.Forms.GroupBox
    Friend WithEvents optAttachDOC As System.Windows.Forms.RadioButton
    Friend WithEvents optAttachXLS As System.Windows.Forms.RadioButton
    Friend WithEvents optAttachPDF As System.Windows.Forms.RadioButton
    Friend WithEvents optAttachCSV As System.Windows.Forms.RadioButton
    Friend WithEvents optAttachTXT As System.Windows.Forms.RadioButton
    Friend WithEvents optAttachDOXLS As System.Windows.Forms.RadioButton
    Friend WithEvents optAttachRPT As System.Windows.Forms.RadioButton
    Friend WithEvents optAttachHTML As System.Windows.Forms.RadioButton
    Friend WithEvents optAttachHTML32 As System.Windows.Forms.RadioButton
    Friend WithEvents grpXLS As System.Windows.Forms.GroupBox
    Friend WithEvents grpDOXLS As System.Windows.Forms.GroupBox
    Friend WithEvents grpFileName As System.Windows.Forms.GroupBox
    Friend WithEvents chkNewRecord As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtItemIDNum As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtGrpIDNum As System.Windows.Forms.TextBox
    Friend WithEvents txtJobIDNum As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtExportIDNum As System.Windows.Forms.TextBox
    Friend WithEvents grpCSV As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbCommonExcel As System.Windows.Forms.ComboBox
    Friend WithEvents grpXLSCommon As System.Windows.Forms.GroupBox
    Friend WithEvents cntSection As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkUseConstant As System.Windows.Forms.CheckBox
    Friend WithEvents cntConstant As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbExcelHeaderFooter As System.Windows.Forms.ComboBox
    Friend WithEvents chkConvertDates As System.Windows.Forms.CheckBox
    Friend WithEvents chkCreatePageBreaks As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowGridlines As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseTabularFormating As System.Windows.Forms.CheckBox
    Friend WithEvents chkWorksheetFunc As System.Windows.Forms.CheckBox
    Friend WithEvents chkObjectFormatting As System.Windows.Forms.CheckBox
    Friend WithEvents chkExportImages As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowOutlines As System.Windows.Forms.CheckBox
    Friend WithEvents chkSimplifyPage As System.Windows.Forms.CheckBox
    Friend WithEvents chkExportHeaderFooter As System.Windows.Forms.CheckBox
    Friend WithEvents chkMaintainColumnAlignment As System.Windows.Forms.CheckBox
    Friend WithEvents lblFormatError As System.Windows.Forms.Label
    Friend WithEvents chkMaintainObjectPos As System.Windows.Forms.CheckBox
    Friend WithEvents chkSeparatorTab As System.Windows.Forms.CheckBox
    Friend WithEvents txtCSVSeparator As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCSVDelimiter As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbCSVExportMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents optReportSectionsNoExport As System.Windows.Forms.RadioButton
    Friend WithEvents optReportSectionsExport As System.Windows.Forms.RadioButton
    Friend WithEvents optGroupSectionsNoExport As System.Windows.Forms.RadioButton
    Friend WithEvents chkReportIsolate As System.Windows.Forms.CheckBox
    Friend WithEvents optGroupSectionsExport As System.Windows.Forms.RadioButton
    Friend WithEvents chkGroupIsolate As System.Windows.Forms.CheckBox
    Friend WithEvents grpReportPage As System.Windows.Forms.GroupBox
    Friend WithEvents grpGroup As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtExcelSheetName As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents optAttachSecurePDF As System.Windows.Forms.RadioButton
    Friend WithEvents grpSecurePDF As System.Windows.Forms.GroupBox
    Friend WithEvents txtSecureMasterPassword As System.Windows.Forms.TextBox
    Friend WithEvents chkSecureAllowPrinting As System.Windows.Forms.CheckBox
    Friend WithEvents chkSecureAllowFill As System.Windows.Forms.CheckBox
    Friend WithEvents chkSecureAllowModify As System.Windows.Forms.CheckBox
    Friend WithEvents chkPreSendMaster As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbEmailAccount As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents optSecureUserMaster As System.Windows.Forms.RadioButton
    Friend WithEvents optSecureAutoMaster As System.Windows.Forms.RadioButton
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents txtSecureSubject As System.Windows.Forms.TextBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents txtSecureBCC As System.Windows.Forms.TextBox
    Friend WithEvents txtSecureCC As System.Windows.Forms.TextBox
    Friend WithEvents txtSecureTo As System.Windows.Forms.TextBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents txtSecureBody As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optSecureUserUser As System.Windows.Forms.RadioButton
    Friend WithEvents optSecureAutoUser As System.Windows.Forms.RadioButton
    Friend WithEvents chkPreSendUser As System.Windows.Forms.CheckBox
    Friend WithEvents txtSecureUserPassword As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
