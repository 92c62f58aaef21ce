Partial Class Items
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Items))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.barScan = New System.Windows.Forms.ProgressBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbRPTGrpList = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbReportList = New System.Windows.Forms.ComboBox()
        Me.btnAddReport = New System.Windows.Forms.Button()
        Me.tabMainStuff = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtTotalNumberofRuns = New System.Windows.Forms.TextBox()
        Me.txtTotalProcessingTime = New System.Windows.Forms.TextBox()
        Me.txtLastProcessingTime = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lstParmsList = New System.Windows.Forms.ListBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optApplyAfter = New System.Windows.Forms.RadioButton()
        Me.optApplyBefore = New System.Windows.Forms.RadioButton()
        Me.optApplyDefault = New System.Windows.Forms.RadioButton()
        Me.txtPrompType = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.chkUpperAmount = New System.Windows.Forms.CheckBox()
        Me.grpEnd = New System.Windows.Forms.GroupBox()
        Me.txtAmount2 = New System.Windows.Forms.NumericUpDown()
        Me.lblEndValue = New System.Windows.Forms.Label()
        Me.lblIncludeUpper1 = New System.Windows.Forms.Label()
        Me.lblIncludeUpper2 = New System.Windows.Forms.Label()
        Me.chkIncludeUpper = New System.Windows.Forms.CheckBox()
        Me.cmbCurrentValue2 = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cmbDynamicVari2 = New System.Windows.Forms.ComboBox()
        Me.chkLowerAmount = New System.Windows.Forms.CheckBox()
        Me.cmdCancelValue = New System.Windows.Forms.Button()
        Me.cmdDeleteValue = New System.Windows.Forms.Button()
        Me.cmdAddValue = New System.Windows.Forms.Button()
        Me.grdParameters = New System.Windows.Forms.DataGridView()
        Me.grpStart = New System.Windows.Forms.GroupBox()
        Me.txtAmount1 = New System.Windows.Forms.NumericUpDown()
        Me.cmbDynamicVari1 = New System.Windows.Forms.ComboBox()
        Me.lblStartValue = New System.Windows.Forms.Label()
        Me.lblIncludeLower1 = New System.Windows.Forms.Label()
        Me.lblIncludeLower2 = New System.Windows.Forms.Label()
        Me.chkIncludeLower = New System.Windows.Forms.CheckBox()
        Me.cmbCurrentValue1 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtFieldAllowMulti = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFieldDataType = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtFieldPrompt = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grpImportTable = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbImportFieldName = New System.Windows.Forms.ComboBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.cmbImportTables = New System.Windows.Forms.ComboBox()
        Me.grpImportRecordSelection = New System.Windows.Forms.GroupBox()
        Me.lblSQLError = New System.Windows.Forms.Label()
        Me.grdImportPreview = New System.Windows.Forms.DataGridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.cmbCondition = New System.Windows.Forms.ComboBox()
        Me.cmbRecordSelect = New System.Windows.Forms.ComboBox()
        Me.txtSQLError = New System.Windows.Forms.TextBox()
        Me.grpImportODBC = New System.Windows.Forms.GroupBox()
        Me.chkImportProcedures = New System.Windows.Forms.CheckBox()
        Me.chkImportViews = New System.Windows.Forms.CheckBox()
        Me.chkImportTables = New System.Windows.Forms.CheckBox()
        Me.cmdImportConnect = New System.Windows.Forms.Button()
        Me.cmbDSNList = New System.Windows.Forms.ComboBox()
        Me.txtImportPassword = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtImportUID = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.grpImportType = New System.Windows.Forms.GroupBox()
        Me.optImportTypeDisabled = New System.Windows.Forms.RadioButton()
        Me.optImportTypeStatic = New System.Windows.Forms.RadioButton()
        Me.optImportTypeDynamic = New System.Windows.Forms.RadioButton()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.grpEncryption = New System.Windows.Forms.GroupBox()
        Me.grpEncryptPassword = New System.Windows.Forms.GroupBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.optEncyptionSendPassword = New System.Windows.Forms.RadioButton()
        Me.optEncyptionSendRandom = New System.Windows.Forms.RadioButton()
        Me.txtConfirmPassword = New System.Windows.Forms.TextBox()
        Me.optEncyptionUsePassword = New System.Windows.Forms.RadioButton()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.grpEncryptAttach = New System.Windows.Forms.GroupBox()
        Me.optEncyptionEXE = New System.Windows.Forms.RadioButton()
        Me.optEncyptionZip = New System.Windows.Forms.RadioButton()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.txtEncryptionFilename = New System.Windows.Forms.TextBox()
        Me.numEncryptionPasswordLength = New System.Windows.Forms.NumericUpDown()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.chkEnableEncryption = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtErrorPause = New System.Windows.Forms.TextBox()
        Me.txtErrorRetry = New System.Windows.Forms.TextBox()
        Me.optErrorPause = New System.Windows.Forms.RadioButton()
        Me.optErrorContinue = New System.Windows.Forms.RadioButton()
        Me.optErrorFail = New System.Windows.Forms.RadioButton()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.chkNoRecordsExport = New System.Windows.Forms.CheckBox()
        Me.grdExports = New System.Windows.Forms.DataGridView()
        Me.mnuExports = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuExportAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExportDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdAddExport = New System.Windows.Forms.Button()
        Me.cmdSaveClose = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtGrpIDNum = New System.Windows.Forms.TextBox()
        Me.txtJobIDNum = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtItemIDNum = New System.Windows.Forms.TextBox()
        Me.DirectoryEntry1 = New System.DirectoryServices.DirectoryEntry()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.chkNewRecord = New System.Windows.Forms.CheckBox()
        Me.chkShowIDs = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.tabMainStuff.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpEnd.SuspendLayout()
        CType(Me.txtAmount2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpStart.SuspendLayout()
        CType(Me.txtAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.grpImportTable.SuspendLayout()
        Me.grpImportRecordSelection.SuspendLayout()
        CType(Me.grdImportPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpImportODBC.SuspendLayout()
        Me.grpImportType.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.grpEncryption.SuspendLayout()
        Me.grpEncryptPassword.SuspendLayout()
        Me.grpEncryptAttach.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.numEncryptionPasswordLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.grdExports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuExports.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.barScan)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmbRPTGrpList)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbReportList)
        Me.GroupBox1.Controls.Add(Me.btnAddReport)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(710, 71)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Report"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(369, 43)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Scanning"
        '
        'barScan
        '
        Me.barScan.Location = New System.Drawing.Point(429, 45)
        Me.barScan.Maximum = 10
        Me.barScan.Name = "barScan"
        Me.barScan.Size = New System.Drawing.Size(194, 10)
        Me.barScan.Step = 1
        Me.barScan.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Group"
        '
        'cmbRPTGrpList
        '
        Me.cmbRPTGrpList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRPTGrpList.FormattingEnabled = True
        Me.cmbRPTGrpList.Location = New System.Drawing.Point(50, 19)
        Me.cmbRPTGrpList.Name = "cmbRPTGrpList"
        Me.cmbRPTGrpList.Size = New System.Drawing.Size(266, 21)
        Me.cmbRPTGrpList.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(327, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Report"
        '
        'cmbReportList
        '
        Me.cmbReportList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportList.FormattingEnabled = True
        Me.cmbReportList.Location = New System.Drawing.Point(372, 19)
        Me.cmbReportList.Name = "cmbReportList"
        Me.cmbReportList.Size = New System.Drawing.Size(251, 21)
        Me.cmbReportList.TabIndex = 5
        '
        'btnAddReport
        '
        Me.btnAddReport.Image = CType(resources.GetObject("btnAddReport.Image"), System.Drawing.Image)
        Me.btnAddReport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddReport.Location = New System.Drawing.Point(629, 16)
        Me.btnAddReport.Name = "btnAddReport"
        Me.btnAddReport.Size = New System.Drawing.Size(71, 25)
        Me.btnAddReport.TabIndex = 4
        Me.btnAddReport.Text = "Add"
        Me.btnAddReport.UseVisualStyleBackColor = True
        '
        'tabMainStuff
        '
        Me.tabMainStuff.Controls.Add(Me.TabPage3)
        Me.tabMainStuff.Controls.Add(Me.TabPage4)
        Me.tabMainStuff.Controls.Add(Me.TabPage6)
        Me.tabMainStuff.Controls.Add(Me.TabPage5)
        Me.tabMainStuff.Location = New System.Drawing.Point(16, 88)
        Me.tabMainStuff.Name = "tabMainStuff"
        Me.tabMainStuff.SelectedIndex = 0
        Me.tabMainStuff.Size = New System.Drawing.Size(730, 504)
        Me.tabMainStuff.TabIndex = 4
        Me.tabMainStuff.Visible = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Controls.Add(Me.txtDescription)
        Me.TabPage3.Controls.Add(Me.txtName)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.Label22)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(722, 478)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "General"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtTotalNumberofRuns)
        Me.GroupBox3.Controls.Add(Me.txtTotalProcessingTime)
        Me.GroupBox3.Controls.Add(Me.txtLastProcessingTime)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.cmdReset)
        Me.GroupBox3.Location = New System.Drawing.Point(24, 147)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(678, 91)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Statictics "
        '
        'txtTotalNumberofRuns
        '
        Me.txtTotalNumberofRuns.Enabled = False
        Me.txtTotalNumberofRuns.Location = New System.Drawing.Point(380, 44)
        Me.txtTotalNumberofRuns.Name = "txtTotalNumberofRuns"
        Me.txtTotalNumberofRuns.Size = New System.Drawing.Size(64, 20)
        Me.txtTotalNumberofRuns.TabIndex = 6
        Me.txtTotalNumberofRuns.Text = "0"
        '
        'txtTotalProcessingTime
        '
        Me.txtTotalProcessingTime.Enabled = False
        Me.txtTotalProcessingTime.Location = New System.Drawing.Point(220, 44)
        Me.txtTotalProcessingTime.Name = "txtTotalProcessingTime"
        Me.txtTotalProcessingTime.Size = New System.Drawing.Size(64, 20)
        Me.txtTotalProcessingTime.TabIndex = 5
        Me.txtTotalProcessingTime.Text = "0"
        '
        'txtLastProcessingTime
        '
        Me.txtLastProcessingTime.Enabled = False
        Me.txtLastProcessingTime.Location = New System.Drawing.Point(63, 44)
        Me.txtLastProcessingTime.Name = "txtLastProcessingTime"
        Me.txtLastProcessingTime.Size = New System.Drawing.Size(64, 20)
        Me.txtLastProcessingTime.TabIndex = 4
        Me.txtLastProcessingTime.Text = "0"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(357, 28)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(111, 13)
        Me.Label33.TabIndex = 3
        Me.Label33.Text = "Total Number of Runs"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(198, 28)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(112, 13)
        Me.Label32.TabIndex = 2
        Me.Label32.Text = "Total Processing Time"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(46, 28)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(108, 13)
        Me.Label31.TabIndex = 1
        Me.Label31.Text = "Last Processing Time"
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(532, 43)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(59, 20)
        Me.cmdReset.TabIndex = 0
        Me.cmdReset.Text = "Reset"
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(87, 79)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(423, 20)
        Me.txtDescription.TabIndex = 13
        Me.txtDescription.Tag = "300"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(87, 32)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(196, 20)
        Me.txtName.TabIndex = 12
        Me.txtName.Tag = "25"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(21, 82)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(60, 13)
        Me.Label21.TabIndex = 11
        Me.Label21.Text = "Description"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(46, 35)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(35, 13)
        Me.Label22.TabIndex = 10
        Me.Label22.Text = "Name"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Controls.Add(Me.lstParmsList)
        Me.TabPage4.Controls.Add(Me.TabControl1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(722, 478)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Parameters"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(11, 14)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(95, 13)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "Report Parameters"
        '
        'lstParmsList
        '
        Me.lstParmsList.FormattingEnabled = True
        Me.lstParmsList.Location = New System.Drawing.Point(6, 30)
        Me.lstParmsList.Name = "lstParmsList"
        Me.lstParmsList.Size = New System.Drawing.Size(105, 342)
        Me.lstParmsList.TabIndex = 5
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(120, 9)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(602, 463)
        Me.TabControl1.TabIndex = 4
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.txtPrompType)
        Me.TabPage1.Controls.Add(Me.Label30)
        Me.TabPage1.Controls.Add(Me.chkUpperAmount)
        Me.TabPage1.Controls.Add(Me.grpEnd)
        Me.TabPage1.Controls.Add(Me.chkLowerAmount)
        Me.TabPage1.Controls.Add(Me.cmdCancelValue)
        Me.TabPage1.Controls.Add(Me.cmdDeleteValue)
        Me.TabPage1.Controls.Add(Me.cmdAddValue)
        Me.TabPage1.Controls.Add(Me.grdParameters)
        Me.TabPage1.Controls.Add(Me.grpStart)
        Me.TabPage1.Controls.Add(Me.txtFieldAllowMulti)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.txtFieldDataType)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.txtFieldPrompt)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(594, 437)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Standard Values"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(422, 70)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(131, 13)
        Me.Label20.TabIndex = 20
        Me.Label20.Text = "connecting to data source"
        Me.Label20.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optApplyAfter)
        Me.GroupBox2.Controls.Add(Me.optApplyBefore)
        Me.GroupBox2.Controls.Add(Me.optApplyDefault)
        Me.GroupBox2.Location = New System.Drawing.Point(325, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(232, 68)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Apply Parameter"
        Me.GroupBox2.Visible = False
        '
        'optApplyAfter
        '
        Me.optApplyAfter.AutoSize = True
        Me.optApplyAfter.Location = New System.Drawing.Point(159, 25)
        Me.optApplyAfter.Name = "optApplyAfter"
        Me.optApplyAfter.Size = New System.Drawing.Size(47, 17)
        Me.optApplyAfter.TabIndex = 16
        Me.optApplyAfter.Text = "After"
        Me.optApplyAfter.UseVisualStyleBackColor = True
        '
        'optApplyBefore
        '
        Me.optApplyBefore.AutoSize = True
        Me.optApplyBefore.Location = New System.Drawing.Point(19, 25)
        Me.optApplyBefore.Name = "optApplyBefore"
        Me.optApplyBefore.Size = New System.Drawing.Size(56, 17)
        Me.optApplyBefore.TabIndex = 15
        Me.optApplyBefore.Text = "Before"
        Me.optApplyBefore.UseVisualStyleBackColor = True
        '
        'optApplyDefault
        '
        Me.optApplyDefault.AutoSize = True
        Me.optApplyDefault.Checked = True
        Me.optApplyDefault.Location = New System.Drawing.Point(86, 25)
        Me.optApplyDefault.Name = "optApplyDefault"
        Me.optApplyDefault.Size = New System.Drawing.Size(59, 17)
        Me.optApplyDefault.TabIndex = 17
        Me.optApplyDefault.TabStop = True
        Me.optApplyDefault.Text = "Default"
        Me.optApplyDefault.UseVisualStyleBackColor = True
        '
        'txtPrompType
        '
        Me.txtPrompType.Enabled = False
        Me.txtPrompType.Location = New System.Drawing.Point(112, 71)
        Me.txtPrompType.Name = "txtPrompType"
        Me.txtPrompType.Size = New System.Drawing.Size(64, 20)
        Me.txtPrompType.TabIndex = 14
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(109, 55)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(67, 13)
        Me.Label30.TabIndex = 13
        Me.Label30.Text = "Prompt Type"
        '
        'chkUpperAmount
        '
        Me.chkUpperAmount.AutoSize = True
        Me.chkUpperAmount.Location = New System.Drawing.Point(315, 223)
        Me.chkUpperAmount.Name = "chkUpperAmount"
        Me.chkUpperAmount.Size = New System.Drawing.Size(111, 17)
        Me.chkUpperAmount.TabIndex = 8
        Me.chkUpperAmount.Text = "No Upper Amount"
        Me.chkUpperAmount.UseVisualStyleBackColor = True
        Me.chkUpperAmount.Visible = False
        '
        'grpEnd
        '
        Me.grpEnd.Controls.Add(Me.txtAmount2)
        Me.grpEnd.Controls.Add(Me.lblEndValue)
        Me.grpEnd.Controls.Add(Me.lblIncludeUpper1)
        Me.grpEnd.Controls.Add(Me.lblIncludeUpper2)
        Me.grpEnd.Controls.Add(Me.chkIncludeUpper)
        Me.grpEnd.Controls.Add(Me.cmbCurrentValue2)
        Me.grpEnd.Controls.Add(Me.Label26)
        Me.grpEnd.Controls.Add(Me.Label29)
        Me.grpEnd.Controls.Add(Me.cmbDynamicVari2)
        Me.grpEnd.Location = New System.Drawing.Point(302, 102)
        Me.grpEnd.Name = "grpEnd"
        Me.grpEnd.Size = New System.Drawing.Size(280, 117)
        Me.grpEnd.TabIndex = 12
        Me.grpEnd.TabStop = False
        Me.grpEnd.Text = "Range End"
        Me.grpEnd.Visible = False
        '
        'txtAmount2
        '
        Me.txtAmount2.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtAmount2.Location = New System.Drawing.Point(196, 41)
        Me.txtAmount2.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtAmount2.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.txtAmount2.Name = "txtAmount2"
        Me.txtAmount2.Size = New System.Drawing.Size(55, 20)
        Me.txtAmount2.TabIndex = 21
        '
        'lblEndValue
        '
        Me.lblEndValue.AutoSize = True
        Me.lblEndValue.Location = New System.Drawing.Point(3, 69)
        Me.lblEndValue.Name = "lblEndValue"
        Me.lblEndValue.Size = New System.Drawing.Size(62, 13)
        Me.lblEndValue.TabIndex = 11
        Me.lblEndValue.Text = "Enter Value"
        '
        'lblIncludeUpper1
        '
        Me.lblIncludeUpper1.AutoSize = True
        Me.lblIncludeUpper1.Location = New System.Drawing.Point(229, 80)
        Me.lblIncludeUpper1.Name = "lblIncludeUpper1"
        Me.lblIncludeUpper1.Size = New System.Drawing.Size(42, 13)
        Me.lblIncludeUpper1.TabIndex = 10
        Me.lblIncludeUpper1.Text = "Include"
        '
        'lblIncludeUpper2
        '
        Me.lblIncludeUpper2.AutoSize = True
        Me.lblIncludeUpper2.Location = New System.Drawing.Point(234, 95)
        Me.lblIncludeUpper2.Name = "lblIncludeUpper2"
        Me.lblIncludeUpper2.Size = New System.Drawing.Size(34, 13)
        Me.lblIncludeUpper2.TabIndex = 9
        Me.lblIncludeUpper2.Text = "Value"
        '
        'chkIncludeUpper
        '
        Me.chkIncludeUpper.AutoSize = True
        Me.chkIncludeUpper.Checked = True
        Me.chkIncludeUpper.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeUpper.Location = New System.Drawing.Point(214, 87)
        Me.chkIncludeUpper.Name = "chkIncludeUpper"
        Me.chkIncludeUpper.Size = New System.Drawing.Size(15, 14)
        Me.chkIncludeUpper.TabIndex = 7
        Me.chkIncludeUpper.UseVisualStyleBackColor = True
        '
        'cmbCurrentValue2
        '
        Me.cmbCurrentValue2.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.cmbCurrentValue2.FormattingEnabled = True
        Me.cmbCurrentValue2.Location = New System.Drawing.Point(6, 85)
        Me.cmbCurrentValue2.Name = "cmbCurrentValue2"
        Me.cmbCurrentValue2.Size = New System.Drawing.Size(199, 21)
        Me.cmbCurrentValue2.TabIndex = 6
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(193, 24)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(43, 13)
        Me.Label26.TabIndex = 4
        Me.Label26.Text = "Amount"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 24)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(94, 13)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "Dynamic Variables"
        '
        'cmbDynamicVari2
        '
        Me.cmbDynamicVari2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDynamicVari2.FormattingEnabled = True
        Me.cmbDynamicVari2.Items.AddRange(New Object() {"None", "CurrentDate", "CurrentDay", "CurrentMonth", "CurrentYear", "MonthFirst", "MonthLast", "Space", "IsNull", "Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday", "CustomPeriod", "ODBC Import", "Mass Distrubution 1", "Mass Distrubution 2", "Mass Distrubution 3", "Mass Distrubution 4", "Mass Distrubution 5", "Mass Distrubution 6", "Mass Distrubution 7", "Mass Distrubution 8", "Mass Distrubution 9", "Mass Distrubution 10"})
        Me.cmbDynamicVari2.Location = New System.Drawing.Point(6, 39)
        Me.cmbDynamicVari2.Name = "cmbDynamicVari2"
        Me.cmbDynamicVari2.Size = New System.Drawing.Size(170, 21)
        Me.cmbDynamicVari2.TabIndex = 0
        '
        'chkLowerAmount
        '
        Me.chkLowerAmount.AutoSize = True
        Me.chkLowerAmount.Location = New System.Drawing.Point(24, 223)
        Me.chkLowerAmount.Name = "chkLowerAmount"
        Me.chkLowerAmount.Size = New System.Drawing.Size(111, 17)
        Me.chkLowerAmount.TabIndex = 8
        Me.chkLowerAmount.Text = "No Lower Amount"
        Me.chkLowerAmount.UseVisualStyleBackColor = True
        Me.chkLowerAmount.Visible = False
        '
        'cmdCancelValue
        '
        Me.cmdCancelValue.Enabled = False
        Me.cmdCancelValue.Image = CType(resources.GetObject("cmdCancelValue.Image"), System.Drawing.Image)
        Me.cmdCancelValue.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelValue.Location = New System.Drawing.Point(506, 327)
        Me.cmdCancelValue.Name = "cmdCancelValue"
        Me.cmdCancelValue.Size = New System.Drawing.Size(76, 22)
        Me.cmdCancelValue.TabIndex = 11
        Me.cmdCancelValue.Text = "Cancel"
        Me.cmdCancelValue.UseVisualStyleBackColor = True
        '
        'cmdDeleteValue
        '
        Me.cmdDeleteValue.Enabled = False
        Me.cmdDeleteValue.Image = CType(resources.GetObject("cmdDeleteValue.Image"), System.Drawing.Image)
        Me.cmdDeleteValue.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDeleteValue.Location = New System.Drawing.Point(506, 299)
        Me.cmdDeleteValue.Name = "cmdDeleteValue"
        Me.cmdDeleteValue.Size = New System.Drawing.Size(76, 22)
        Me.cmdDeleteValue.TabIndex = 10
        Me.cmdDeleteValue.Text = "Delete"
        Me.cmdDeleteValue.UseVisualStyleBackColor = True
        '
        'cmdAddValue
        '
        Me.cmdAddValue.Image = CType(resources.GetObject("cmdAddValue.Image"), System.Drawing.Image)
        Me.cmdAddValue.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddValue.Location = New System.Drawing.Point(506, 271)
        Me.cmdAddValue.Name = "cmdAddValue"
        Me.cmdAddValue.Size = New System.Drawing.Size(76, 22)
        Me.cmdAddValue.TabIndex = 9
        Me.cmdAddValue.Text = "Add"
        Me.cmdAddValue.UseVisualStyleBackColor = True
        '
        'grdParameters
        '
        Me.grdParameters.AllowUserToAddRows = False
        Me.grdParameters.AllowUserToDeleteRows = False
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdParameters.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.grdParameters.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdParameters.DefaultCellStyle = DataGridViewCellStyle13
        Me.grdParameters.Location = New System.Drawing.Point(12, 271)
        Me.grdParameters.Name = "grdParameters"
        Me.grdParameters.ReadOnly = True
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdParameters.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.grdParameters.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdParameters.Size = New System.Drawing.Size(488, 150)
        Me.grdParameters.TabIndex = 8
        '
        'grpStart
        '
        Me.grpStart.Controls.Add(Me.txtAmount1)
        Me.grpStart.Controls.Add(Me.cmbDynamicVari1)
        Me.grpStart.Controls.Add(Me.lblStartValue)
        Me.grpStart.Controls.Add(Me.lblIncludeLower1)
        Me.grpStart.Controls.Add(Me.lblIncludeLower2)
        Me.grpStart.Controls.Add(Me.chkIncludeLower)
        Me.grpStart.Controls.Add(Me.cmbCurrentValue1)
        Me.grpStart.Controls.Add(Me.Label18)
        Me.grpStart.Controls.Add(Me.Label17)
        Me.grpStart.Location = New System.Drawing.Point(12, 102)
        Me.grpStart.Name = "grpStart"
        Me.grpStart.Size = New System.Drawing.Size(280, 117)
        Me.grpStart.TabIndex = 6
        Me.grpStart.TabStop = False
        Me.grpStart.Text = "Range Start"
        Me.grpStart.Visible = False
        '
        'txtAmount1
        '
        Me.txtAmount1.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtAmount1.Location = New System.Drawing.Point(196, 41)
        Me.txtAmount1.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtAmount1.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.txtAmount1.Name = "txtAmount1"
        Me.txtAmount1.Size = New System.Drawing.Size(55, 20)
        Me.txtAmount1.TabIndex = 20
        '
        'cmbDynamicVari1
        '
        Me.cmbDynamicVari1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDynamicVari1.FormattingEnabled = True
        Me.cmbDynamicVari1.Items.AddRange(New Object() {"None", "CurrentDate", "CurrentDay", "CurrentMonth", "CurrentYear", "MonthFirst", "MonthLast", "Space", "IsNull", "Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday", "CustomPeriod", "ODBC Import", "Mass Distrubution 1", "Mass Distrubution 2", "Mass Distrubution 3", "Mass Distrubution 4", "Mass Distrubution 5", "Mass Distrubution 6", "Mass Distrubution 7", "Mass Distrubution 8", "Mass Distrubution 9", "Mass Distrubution 10"})
        Me.cmbDynamicVari1.Location = New System.Drawing.Point(6, 39)
        Me.cmbDynamicVari1.Name = "cmbDynamicVari1"
        Me.cmbDynamicVari1.Size = New System.Drawing.Size(170, 21)
        Me.cmbDynamicVari1.TabIndex = 12
        '
        'lblStartValue
        '
        Me.lblStartValue.AutoSize = True
        Me.lblStartValue.Location = New System.Drawing.Point(3, 69)
        Me.lblStartValue.Name = "lblStartValue"
        Me.lblStartValue.Size = New System.Drawing.Size(62, 13)
        Me.lblStartValue.TabIndex = 11
        Me.lblStartValue.Text = "Enter Value"
        '
        'lblIncludeLower1
        '
        Me.lblIncludeLower1.AutoSize = True
        Me.lblIncludeLower1.Location = New System.Drawing.Point(229, 80)
        Me.lblIncludeLower1.Name = "lblIncludeLower1"
        Me.lblIncludeLower1.Size = New System.Drawing.Size(42, 13)
        Me.lblIncludeLower1.TabIndex = 10
        Me.lblIncludeLower1.Text = "Include"
        '
        'lblIncludeLower2
        '
        Me.lblIncludeLower2.AutoSize = True
        Me.lblIncludeLower2.Location = New System.Drawing.Point(234, 95)
        Me.lblIncludeLower2.Name = "lblIncludeLower2"
        Me.lblIncludeLower2.Size = New System.Drawing.Size(34, 13)
        Me.lblIncludeLower2.TabIndex = 9
        Me.lblIncludeLower2.Text = "Value"
        '
        'chkIncludeLower
        '
        Me.chkIncludeLower.AutoSize = True
        Me.chkIncludeLower.Checked = True
        Me.chkIncludeLower.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeLower.Location = New System.Drawing.Point(214, 87)
        Me.chkIncludeLower.Name = "chkIncludeLower"
        Me.chkIncludeLower.Size = New System.Drawing.Size(15, 14)
        Me.chkIncludeLower.TabIndex = 7
        Me.chkIncludeLower.UseVisualStyleBackColor = True
        '
        'cmbCurrentValue1
        '
        Me.cmbCurrentValue1.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.cmbCurrentValue1.FormattingEnabled = True
        Me.cmbCurrentValue1.Location = New System.Drawing.Point(6, 85)
        Me.cmbCurrentValue1.Name = "cmbCurrentValue1"
        Me.cmbCurrentValue1.Size = New System.Drawing.Size(199, 21)
        Me.cmbCurrentValue1.TabIndex = 6
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(193, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(43, 13)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Amount"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 23)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(94, 13)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Dynamic Variables"
        '
        'txtFieldAllowMulti
        '
        Me.txtFieldAllowMulti.Enabled = False
        Me.txtFieldAllowMulti.Location = New System.Drawing.Point(12, 71)
        Me.txtFieldAllowMulti.Name = "txtFieldAllowMulti"
        Me.txtFieldAllowMulti.Size = New System.Drawing.Size(75, 20)
        Me.txtFieldAllowMulti.TabIndex = 5
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(9, 55)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(78, 13)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Multiple Values"
        '
        'txtFieldDataType
        '
        Me.txtFieldDataType.Enabled = False
        Me.txtFieldDataType.Location = New System.Drawing.Point(201, 71)
        Me.txtFieldDataType.Name = "txtFieldDataType"
        Me.txtFieldDataType.Size = New System.Drawing.Size(79, 20)
        Me.txtFieldDataType.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(198, 55)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(57, 13)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Data Type"
        '
        'txtFieldPrompt
        '
        Me.txtFieldPrompt.Enabled = False
        Me.txtFieldPrompt.Location = New System.Drawing.Point(12, 28)
        Me.txtFieldPrompt.Name = "txtFieldPrompt"
        Me.txtFieldPrompt.Size = New System.Drawing.Size(268, 20)
        Me.txtFieldPrompt.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 12)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Field Prompt"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.grpImportTable)
        Me.TabPage2.Controls.Add(Me.grdImportPreview)
        Me.TabPage2.Controls.Add(Me.grpImportRecordSelection)
        Me.TabPage2.Controls.Add(Me.grpImportODBC)
        Me.TabPage2.Controls.Add(Me.grpImportType)
        Me.TabPage2.Controls.Add(Me.txtSQLError)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(594, 437)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Import Values"
        '
        'grpImportTable
        '
        Me.grpImportTable.Controls.Add(Me.Label8)
        Me.grpImportTable.Controls.Add(Me.cmbImportFieldName)
        Me.grpImportTable.Controls.Add(Me.Label62)
        Me.grpImportTable.Controls.Add(Me.cmbImportTables)
        Me.grpImportTable.Location = New System.Drawing.Point(6, 132)
        Me.grpImportTable.Name = "grpImportTable"
        Me.grpImportTable.Size = New System.Drawing.Size(582, 70)
        Me.grpImportTable.TabIndex = 7
        Me.grpImportTable.TabStop = False
        Me.grpImportTable.Text = "Table and Field"
        Me.grpImportTable.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(299, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 39
        Me.Label8.Text = "Field Name"
        '
        'cmbImportFieldName
        '
        Me.cmbImportFieldName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImportFieldName.FormattingEnabled = True
        Me.cmbImportFieldName.Location = New System.Drawing.Point(302, 34)
        Me.cmbImportFieldName.Name = "cmbImportFieldName"
        Me.cmbImportFieldName.Size = New System.Drawing.Size(261, 21)
        Me.cmbImportFieldName.TabIndex = 38
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(7, 18)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(65, 13)
        Me.Label62.TabIndex = 19
        Me.Label62.Text = "Table Name"
        '
        'cmbImportTables
        '
        Me.cmbImportTables.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImportTables.FormattingEnabled = True
        Me.cmbImportTables.Location = New System.Drawing.Point(10, 34)
        Me.cmbImportTables.Name = "cmbImportTables"
        Me.cmbImportTables.Size = New System.Drawing.Size(261, 21)
        Me.cmbImportTables.TabIndex = 20
        '
        'grpImportRecordSelection
        '
        Me.grpImportRecordSelection.Controls.Add(Me.lblSQLError)
        Me.grpImportRecordSelection.Controls.Add(Me.Label4)
        Me.grpImportRecordSelection.Controls.Add(Me.Label5)
        Me.grpImportRecordSelection.Controls.Add(Me.Label7)
        Me.grpImportRecordSelection.Controls.Add(Me.txtFilter)
        Me.grpImportRecordSelection.Controls.Add(Me.cmbCondition)
        Me.grpImportRecordSelection.Controls.Add(Me.cmbRecordSelect)
        Me.grpImportRecordSelection.Location = New System.Drawing.Point(6, 205)
        Me.grpImportRecordSelection.Name = "grpImportRecordSelection"
        Me.grpImportRecordSelection.Size = New System.Drawing.Size(582, 61)
        Me.grpImportRecordSelection.TabIndex = 6
        Me.grpImportRecordSelection.TabStop = False
        Me.grpImportRecordSelection.Text = "Record Selection"
        Me.grpImportRecordSelection.Visible = False
        '
        'lblSQLError
        '
        Me.lblSQLError.AutoSize = True
        Me.lblSQLError.Location = New System.Drawing.Point(18, 209)
        Me.lblSQLError.Name = "lblSQLError"
        Me.lblSQLError.Size = New System.Drawing.Size(0, 13)
        Me.lblSQLError.TabIndex = 41
        '
        'grdImportPreview
        '
        Me.grdImportPreview.AllowUserToAddRows = False
        Me.grdImportPreview.AllowUserToDeleteRows = False
        Me.grdImportPreview.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdImportPreview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdImportPreview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdImportPreview.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdImportPreview.Location = New System.Drawing.Point(16, 285)
        Me.grdImportPreview.Name = "grdImportPreview"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdImportPreview.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdImportPreview.Size = New System.Drawing.Size(564, 141)
        Me.grdImportPreview.TabIndex = 40
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(378, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = "Filter"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(252, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 38
        Me.Label5.Text = "Condition"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "Field Name"
        '
        'txtFilter
        '
        Me.txtFilter.Enabled = False
        Me.txtFilter.Location = New System.Drawing.Point(381, 33)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(194, 20)
        Me.txtFilter.TabIndex = 36
        '
        'cmbCondition
        '
        Me.cmbCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondition.Enabled = False
        Me.cmbCondition.FormattingEnabled = True
        Me.cmbCondition.Items.AddRange(New Object() {"=", ">", "<", ">=", "<=", "<>"})
        Me.cmbCondition.Location = New System.Drawing.Point(255, 32)
        Me.cmbCondition.Name = "cmbCondition"
        Me.cmbCondition.Size = New System.Drawing.Size(101, 21)
        Me.cmbCondition.TabIndex = 35
        '
        'cmbRecordSelect
        '
        Me.cmbRecordSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRecordSelect.FormattingEnabled = True
        Me.cmbRecordSelect.Location = New System.Drawing.Point(10, 32)
        Me.cmbRecordSelect.Name = "cmbRecordSelect"
        Me.cmbRecordSelect.Size = New System.Drawing.Size(219, 21)
        Me.cmbRecordSelect.TabIndex = 34
        '
        'txtSQLError
        '
        Me.txtSQLError.Location = New System.Drawing.Point(16, 285)
        Me.txtSQLError.Multiline = True
        Me.txtSQLError.Name = "txtSQLError"
        Me.txtSQLError.Size = New System.Drawing.Size(565, 137)
        Me.txtSQLError.TabIndex = 42
        Me.txtSQLError.Visible = False
        '
        'grpImportODBC
        '
        Me.grpImportODBC.Controls.Add(Me.chkImportProcedures)
        Me.grpImportODBC.Controls.Add(Me.chkImportViews)
        Me.grpImportODBC.Controls.Add(Me.chkImportTables)
        Me.grpImportODBC.Controls.Add(Me.cmdImportConnect)
        Me.grpImportODBC.Controls.Add(Me.cmbDSNList)
        Me.grpImportODBC.Controls.Add(Me.txtImportPassword)
        Me.grpImportODBC.Controls.Add(Me.Label60)
        Me.grpImportODBC.Controls.Add(Me.txtImportUID)
        Me.grpImportODBC.Controls.Add(Me.Label59)
        Me.grpImportODBC.Controls.Add(Me.Label58)
        Me.grpImportODBC.Location = New System.Drawing.Point(6, 53)
        Me.grpImportODBC.Name = "grpImportODBC"
        Me.grpImportODBC.Size = New System.Drawing.Size(582, 78)
        Me.grpImportODBC.TabIndex = 5
        Me.grpImportODBC.TabStop = False
        Me.grpImportODBC.Text = "ODBC"
        Me.grpImportODBC.Visible = False
        '
        'chkImportProcedures
        '
        Me.chkImportProcedures.AutoSize = True
        Me.chkImportProcedures.Checked = True
        Me.chkImportProcedures.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkImportProcedures.Location = New System.Drawing.Point(134, 56)
        Me.chkImportProcedures.Name = "chkImportProcedures"
        Me.chkImportProcedures.Size = New System.Drawing.Size(80, 17)
        Me.chkImportProcedures.TabIndex = 23
        Me.chkImportProcedures.Text = "Procedures"
        Me.chkImportProcedures.UseVisualStyleBackColor = True
        '
        'chkImportViews
        '
        Me.chkImportViews.AutoSize = True
        Me.chkImportViews.Checked = True
        Me.chkImportViews.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkImportViews.Location = New System.Drawing.Point(74, 56)
        Me.chkImportViews.Name = "chkImportViews"
        Me.chkImportViews.Size = New System.Drawing.Size(54, 17)
        Me.chkImportViews.TabIndex = 22
        Me.chkImportViews.Text = "Views"
        Me.chkImportViews.UseVisualStyleBackColor = True
        '
        'chkImportTables
        '
        Me.chkImportTables.AutoSize = True
        Me.chkImportTables.Checked = True
        Me.chkImportTables.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkImportTables.Location = New System.Drawing.Point(10, 56)
        Me.chkImportTables.Name = "chkImportTables"
        Me.chkImportTables.Size = New System.Drawing.Size(58, 17)
        Me.chkImportTables.TabIndex = 21
        Me.chkImportTables.Text = "Tables"
        Me.chkImportTables.UseVisualStyleBackColor = True
        '
        'cmdImportConnect
        '
        Me.cmdImportConnect.Location = New System.Drawing.Point(490, 29)
        Me.cmdImportConnect.Name = "cmdImportConnect"
        Me.cmdImportConnect.Size = New System.Drawing.Size(82, 28)
        Me.cmdImportConnect.TabIndex = 20
        Me.cmdImportConnect.Text = "Connect"
        Me.cmdImportConnect.UseVisualStyleBackColor = True
        '
        'cmbDSNList
        '
        Me.cmbDSNList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDSNList.FormattingEnabled = True
        Me.cmbDSNList.Location = New System.Drawing.Point(10, 33)
        Me.cmbDSNList.Name = "cmbDSNList"
        Me.cmbDSNList.Size = New System.Drawing.Size(208, 21)
        Me.cmbDSNList.TabIndex = 14
        '
        'txtImportPassword
        '
        Me.txtImportPassword.Location = New System.Drawing.Point(362, 34)
        Me.txtImportPassword.Name = "txtImportPassword"
        Me.txtImportPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtImportPassword.Size = New System.Drawing.Size(121, 20)
        Me.txtImportPassword.TabIndex = 19
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(7, 17)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(149, 13)
        Me.Label60.TabIndex = 15
        Me.Label60.Text = "Please select the DSN to use."
        '
        'txtImportUID
        '
        Me.txtImportUID.Location = New System.Drawing.Point(235, 33)
        Me.txtImportUID.Name = "txtImportUID"
        Me.txtImportUID.Size = New System.Drawing.Size(121, 20)
        Me.txtImportUID.TabIndex = 18
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(232, 17)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(60, 13)
        Me.Label59.TabIndex = 16
        Me.Label59.Text = "User Name"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(359, 17)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(53, 13)
        Me.Label58.TabIndex = 17
        Me.Label58.Text = "Password"
        '
        'grpImportType
        '
        Me.grpImportType.Controls.Add(Me.optImportTypeDisabled)
        Me.grpImportType.Controls.Add(Me.optImportTypeStatic)
        Me.grpImportType.Controls.Add(Me.optImportTypeDynamic)
        Me.grpImportType.Location = New System.Drawing.Point(6, 7)
        Me.grpImportType.Name = "grpImportType"
        Me.grpImportType.Size = New System.Drawing.Size(582, 46)
        Me.grpImportType.TabIndex = 4
        Me.grpImportType.TabStop = False
        Me.grpImportType.Text = "Import Type"
        '
        'optImportTypeDisabled
        '
        Me.optImportTypeDisabled.AutoSize = True
        Me.optImportTypeDisabled.Checked = True
        Me.optImportTypeDisabled.Location = New System.Drawing.Point(66, 18)
        Me.optImportTypeDisabled.Name = "optImportTypeDisabled"
        Me.optImportTypeDisabled.Size = New System.Drawing.Size(66, 17)
        Me.optImportTypeDisabled.TabIndex = 4
        Me.optImportTypeDisabled.TabStop = True
        Me.optImportTypeDisabled.Text = "Disabled"
        Me.optImportTypeDisabled.UseVisualStyleBackColor = True
        '
        'optImportTypeStatic
        '
        Me.optImportTypeStatic.AutoSize = True
        Me.optImportTypeStatic.Location = New System.Drawing.Point(210, 19)
        Me.optImportTypeStatic.Name = "optImportTypeStatic"
        Me.optImportTypeStatic.Size = New System.Drawing.Size(84, 17)
        Me.optImportTypeStatic.TabIndex = 2
        Me.optImportTypeStatic.Text = "Static Import"
        Me.optImportTypeStatic.UseVisualStyleBackColor = True
        '
        'optImportTypeDynamic
        '
        Me.optImportTypeDynamic.AutoSize = True
        Me.optImportTypeDynamic.Location = New System.Drawing.Point(368, 18)
        Me.optImportTypeDynamic.Name = "optImportTypeDynamic"
        Me.optImportTypeDynamic.Size = New System.Drawing.Size(98, 17)
        Me.optImportTypeDynamic.TabIndex = 3
        Me.optImportTypeDynamic.Text = "Dynamic Import"
        Me.optImportTypeDynamic.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage6.Controls.Add(Me.grpEncryption)
        Me.TabPage6.Controls.Add(Me.Label65)
        Me.TabPage6.Controls.Add(Me.GroupBox7)
        Me.TabPage6.Controls.Add(Me.chkEnableEncryption)
        Me.TabPage6.Controls.Add(Me.GroupBox4)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(722, 478)
        Me.TabPage6.TabIndex = 4
        Me.TabPage6.Text = "Encryption"
        '
        'grpEncryption
        '
        Me.grpEncryption.Controls.Add(Me.grpEncryptPassword)
        Me.grpEncryption.Controls.Add(Me.grpEncryptAttach)
        Me.grpEncryption.Location = New System.Drawing.Point(7, 55)
        Me.grpEncryption.Name = "grpEncryption"
        Me.grpEncryption.Size = New System.Drawing.Size(689, 123)
        Me.grpEncryption.TabIndex = 14
        Me.grpEncryption.TabStop = False
        '
        'grpEncryptPassword
        '
        Me.grpEncryptPassword.Controls.Add(Me.Label28)
        Me.grpEncryptPassword.Controls.Add(Me.Label27)
        Me.grpEncryptPassword.Controls.Add(Me.optEncyptionSendPassword)
        Me.grpEncryptPassword.Controls.Add(Me.optEncyptionSendRandom)
        Me.grpEncryptPassword.Controls.Add(Me.txtConfirmPassword)
        Me.grpEncryptPassword.Controls.Add(Me.optEncyptionUsePassword)
        Me.grpEncryptPassword.Controls.Add(Me.txtPassword)
        Me.grpEncryptPassword.Enabled = False
        Me.grpEncryptPassword.Location = New System.Drawing.Point(6, 13)
        Me.grpEncryptPassword.Name = "grpEncryptPassword"
        Me.grpEncryptPassword.Size = New System.Drawing.Size(403, 98)
        Me.grpEncryptPassword.TabIndex = 9
        Me.grpEncryptPassword.TabStop = False
        Me.grpEncryptPassword.Text = "Password"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(203, 43)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(53, 13)
        Me.Label28.TabIndex = 7
        Me.Label28.Text = "Password"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(214, 69)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(42, 13)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = "Confirm"
        '
        'optEncyptionSendPassword
        '
        Me.optEncyptionSendPassword.AutoSize = True
        Me.optEncyptionSendPassword.Location = New System.Drawing.Point(30, 43)
        Me.optEncyptionSendPassword.Name = "optEncyptionSendPassword"
        Me.optEncyptionSendPassword.Size = New System.Drawing.Size(118, 17)
        Me.optEncyptionSendPassword.TabIndex = 2
        Me.optEncyptionSendPassword.Text = "Pre-Send Password"
        Me.optEncyptionSendPassword.UseVisualStyleBackColor = True
        '
        'optEncyptionSendRandom
        '
        Me.optEncyptionSendRandom.AutoSize = True
        Me.optEncyptionSendRandom.Location = New System.Drawing.Point(30, 18)
        Me.optEncyptionSendRandom.Name = "optEncyptionSendRandom"
        Me.optEncyptionSendRandom.Size = New System.Drawing.Size(161, 17)
        Me.optEncyptionSendRandom.TabIndex = 1
        Me.optEncyptionSendRandom.Text = "Pre-Send Random Password"
        Me.optEncyptionSendRandom.UseVisualStyleBackColor = True
        '
        'txtConfirmPassword
        '
        Me.txtConfirmPassword.Location = New System.Drawing.Point(262, 66)
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmPassword.Size = New System.Drawing.Size(125, 20)
        Me.txtConfirmPassword.TabIndex = 5
        '
        'optEncyptionUsePassword
        '
        Me.optEncyptionUsePassword.AutoSize = True
        Me.optEncyptionUsePassword.Checked = True
        Me.optEncyptionUsePassword.Location = New System.Drawing.Point(30, 67)
        Me.optEncyptionUsePassword.Name = "optEncyptionUsePassword"
        Me.optEncyptionUsePassword.Size = New System.Drawing.Size(116, 17)
        Me.optEncyptionUsePassword.TabIndex = 3
        Me.optEncyptionUsePassword.TabStop = True
        Me.optEncyptionUsePassword.Text = "Use This Password"
        Me.optEncyptionUsePassword.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(262, 40)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(125, 20)
        Me.txtPassword.TabIndex = 4
        '
        'grpEncryptAttach
        '
        Me.grpEncryptAttach.Controls.Add(Me.optEncyptionEXE)
        Me.grpEncryptAttach.Controls.Add(Me.optEncyptionZip)
        Me.grpEncryptAttach.Enabled = False
        Me.grpEncryptAttach.Location = New System.Drawing.Point(463, 13)
        Me.grpEncryptAttach.Name = "grpEncryptAttach"
        Me.grpEncryptAttach.Size = New System.Drawing.Size(172, 98)
        Me.grpEncryptAttach.TabIndex = 8
        Me.grpEncryptAttach.TabStop = False
        Me.grpEncryptAttach.Text = "Attachment Type"
        '
        'optEncyptionEXE
        '
        Me.optEncyptionEXE.AutoSize = True
        Me.optEncyptionEXE.Location = New System.Drawing.Point(21, 58)
        Me.optEncyptionEXE.Name = "optEncyptionEXE"
        Me.optEncyptionEXE.Size = New System.Drawing.Size(136, 17)
        Me.optEncyptionEXE.TabIndex = 6
        Me.optEncyptionEXE.Text = "Self-Extracting EXE File"
        Me.optEncyptionEXE.UseVisualStyleBackColor = True
        '
        'optEncyptionZip
        '
        Me.optEncyptionZip.AutoSize = True
        Me.optEncyptionZip.Checked = True
        Me.optEncyptionZip.Location = New System.Drawing.Point(21, 35)
        Me.optEncyptionZip.Name = "optEncyptionZip"
        Me.optEncyptionZip.Size = New System.Drawing.Size(59, 17)
        Me.optEncyptionZip.TabIndex = 7
        Me.optEncyptionZip.TabStop = True
        Me.optEncyptionZip.Text = "Zip File"
        Me.optEncyptionZip.UseVisualStyleBackColor = True
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(10, 11)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(668, 13)
        Me.Label65.TabIndex = 12
        Me.Label65.Text = "This optional module will encrypt all the exports created into a single WinZip co" & _
            "mpatible 128 bit AES zip file or create a self extracting exe file."
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtEncryptionFilename)
        Me.GroupBox7.Controls.Add(Me.numEncryptionPasswordLength)
        Me.GroupBox7.Controls.Add(Me.Label94)
        Me.GroupBox7.Controls.Add(Me.Label93)
        Me.GroupBox7.Location = New System.Drawing.Point(4, 184)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(702, 80)
        Me.GroupBox7.TabIndex = 16
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Options"
        Me.GroupBox7.Visible = False
        '
        'txtEncryptionFilename
        '
        Me.txtEncryptionFilename.Location = New System.Drawing.Point(179, 41)
        Me.txtEncryptionFilename.Name = "txtEncryptionFilename"
        Me.txtEncryptionFilename.Size = New System.Drawing.Size(217, 20)
        Me.txtEncryptionFilename.TabIndex = 20
        '
        'numEncryptionPasswordLength
        '
        Me.numEncryptionPasswordLength.Location = New System.Drawing.Point(73, 41)
        Me.numEncryptionPasswordLength.Name = "numEncryptionPasswordLength"
        Me.numEncryptionPasswordLength.Size = New System.Drawing.Size(43, 20)
        Me.numEncryptionPasswordLength.TabIndex = 19
        Me.numEncryptionPasswordLength.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(176, 25)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(165, 13)
        Me.Label94.TabIndex = 16
        Me.Label94.Text = "Encrypted Attachment File Name "
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(70, 25)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(89, 13)
        Me.Label93.TabIndex = 14
        Me.Label93.Text = "Password Length"
        '
        'chkEnableEncryption
        '
        Me.chkEnableEncryption.AutoSize = True
        Me.chkEnableEncryption.Location = New System.Drawing.Point(13, 32)
        Me.chkEnableEncryption.Name = "chkEnableEncryption"
        Me.chkEnableEncryption.Size = New System.Drawing.Size(233, 17)
        Me.chkEnableEncryption.TabIndex = 0
        Me.chkEnableEncryption.Text = "Zip && Encrypt all exports in to a single export"
        Me.chkEnableEncryption.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.GroupBox6)
        Me.GroupBox4.Controls.Add(Me.Label64)
        Me.GroupBox4.Controls.Add(Me.TextBox1)
        Me.GroupBox4.Controls.Add(Me.Label83)
        Me.GroupBox4.Controls.Add(Me.Label84)
        Me.GroupBox4.Controls.Add(Me.Label89)
        Me.GroupBox4.Controls.Add(Me.Label90)
        Me.GroupBox4.Controls.Add(Me.TextBox2)
        Me.GroupBox4.Controls.Add(Me.TextBox3)
        Me.GroupBox4.Controls.Add(Me.TextBox4)
        Me.GroupBox4.Controls.Add(Me.TextBox5)
        Me.GroupBox4.Controls.Add(Me.Label91)
        Me.GroupBox4.Controls.Add(Me.ComboBox2)
        Me.GroupBox4.Controls.Add(Me.Label48)
        Me.GroupBox4.Controls.Add(Me.ComboBox1)
        Me.GroupBox4.Location = New System.Drawing.Point(4, 269)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(712, 206)
        Me.GroupBox4.TabIndex = 15
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Email"
        Me.GroupBox4.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.ListBox3)
        Me.GroupBox6.Controls.Add(Me.Label49)
        Me.GroupBox6.Location = New System.Drawing.Point(488, 65)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(197, 134)
        Me.GroupBox6.TabIndex = 17
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Available dynamic fields"
        '
        'ListBox3
        '
        Me.ListBox3.AllowDrop = True
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.Items.AddRange(New Object() {"Encryption Password", "Group ID", "Group Name", "Group Description", "Job ID", "Job Name", "Job Description", "Item ID", "Item Name", "Item Description", "Export ID", "ShortDate", "ShortTime", "Month", "Day", "Year", "Report Name(s)", "Report Names(s) at Pos X", "Export Location(s)", "Export Location(s) at Pos X", "File Name(s)", "File Name(s) at Pos X", "Link Start", "Link End", "Mass Distribution V1", "Mass Distribution V2", "Mass Distribution V3", "Mass Distribution V4", "Mass Distribution V5", "Mass Distribution V6", "Mass Distribution V7", "Mass Distribution V8", "Mass Distribution V9", "Mass Distribution V10"})
        Me.ListBox3.Location = New System.Drawing.Point(16, 19)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(153, 82)
        Me.ListBox3.TabIndex = 15
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(13, 113)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(173, 13)
        Me.Label49.TabIndex = 5
        Me.Label49.Text = "Drag and drop fields where needed"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(17, 107)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(46, 13)
        Me.Label64.TabIndex = 14
        Me.Label64.Text = "Subject:"
        '
        'TextBox1
        '
        Me.TextBox1.AllowDrop = True
        Me.TextBox1.Location = New System.Drawing.Point(69, 104)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(305, 20)
        Me.TextBox1.TabIndex = 13
        Me.TextBox1.Tag = "150"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(32, 141)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(31, 13)
        Me.Label83.TabIndex = 9
        Me.Label83.Text = "Body"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(32, 79)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(31, 13)
        Me.Label84.TabIndex = 8
        Me.Label84.Text = "BCC:"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(40, 27)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(23, 13)
        Me.Label89.TabIndex = 7
        Me.Label89.Text = "To:"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(39, 53)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(24, 13)
        Me.Label90.TabIndex = 6
        Me.Label90.Text = "CC:"
        '
        'TextBox2
        '
        Me.TextBox2.AllowDrop = True
        Me.TextBox2.Location = New System.Drawing.Point(69, 130)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(384, 70)
        Me.TextBox2.TabIndex = 5
        Me.TextBox2.Tag = "3000"
        '
        'TextBox3
        '
        Me.TextBox3.AllowDrop = True
        Me.TextBox3.Location = New System.Drawing.Point(69, 76)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(305, 20)
        Me.TextBox3.TabIndex = 4
        Me.TextBox3.Tag = "1500"
        '
        'TextBox4
        '
        Me.TextBox4.AllowDrop = True
        Me.TextBox4.Location = New System.Drawing.Point(69, 50)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(305, 20)
        Me.TextBox4.TabIndex = 3
        Me.TextBox4.Tag = "1500"
        '
        'TextBox5
        '
        Me.TextBox5.AllowDrop = True
        Me.TextBox5.Location = New System.Drawing.Point(69, 24)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(305, 20)
        Me.TextBox5.TabIndex = 2
        Me.TextBox5.Tag = "1500"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(407, 27)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(75, 13)
        Me.Label91.TabIndex = 1
        Me.Label91.Text = "Email Account"
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(488, 24)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(214, 21)
        Me.ComboBox2.TabIndex = 0
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(-3, 163)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(90, 13)
        Me.Label48.TabIndex = 19
        Me.Label48.Text = "Alt Email Account"
        Me.Label48.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(28, 178)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(22, 21)
        Me.ComboBox1.TabIndex = 18
        Me.ComboBox1.Visible = False
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.Label9)
        Me.TabPage5.Controls.Add(Me.GroupBox5)
        Me.TabPage5.Controls.Add(Me.chkNoRecordsExport)
        Me.TabPage5.Controls.Add(Me.grdExports)
        Me.TabPage5.Controls.Add(Me.Label3)
        Me.TabPage5.Controls.Add(Me.cmdAddExport)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(722, 478)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "Exports"
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(19, 184)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(283, 13)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Double click to load selected record, right click for options."
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Controls.Add(Me.txtErrorPause)
        Me.GroupBox5.Controls.Add(Me.txtErrorRetry)
        Me.GroupBox5.Controls.Add(Me.optErrorPause)
        Me.GroupBox5.Controls.Add(Me.optErrorContinue)
        Me.GroupBox5.Controls.Add(Me.optErrorFail)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Location = New System.Drawing.Point(22, 219)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(622, 159)
        Me.GroupBox5.TabIndex = 16
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "On Error"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(349, 105)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(34, 13)
        Me.Label25.TabIndex = 7
        Me.Label25.Text = "times."
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(220, 105)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(93, 13)
        Me.Label24.TabIndex = 5
        Me.Label24.Text = "minute(s) and retry"
        '
        'txtErrorPause
        '
        Me.txtErrorPause.Location = New System.Drawing.Point(193, 102)
        Me.txtErrorPause.Name = "txtErrorPause"
        Me.txtErrorPause.Size = New System.Drawing.Size(24, 20)
        Me.txtErrorPause.TabIndex = 4
        Me.txtErrorPause.Text = "5"
        '
        'txtErrorRetry
        '
        Me.txtErrorRetry.Location = New System.Drawing.Point(319, 102)
        Me.txtErrorRetry.Name = "txtErrorRetry"
        Me.txtErrorRetry.Size = New System.Drawing.Size(24, 20)
        Me.txtErrorRetry.TabIndex = 6
        Me.txtErrorRetry.Text = "3"
        '
        'optErrorPause
        '
        Me.optErrorPause.AutoSize = True
        Me.optErrorPause.Checked = True
        Me.optErrorPause.Location = New System.Drawing.Point(117, 103)
        Me.optErrorPause.Name = "optErrorPause"
        Me.optErrorPause.Size = New System.Drawing.Size(70, 17)
        Me.optErrorPause.TabIndex = 3
        Me.optErrorPause.TabStop = True
        Me.optErrorPause.Text = "Pause for"
        Me.optErrorPause.UseVisualStyleBackColor = True
        '
        'optErrorContinue
        '
        Me.optErrorContinue.AutoSize = True
        Me.optErrorContinue.Location = New System.Drawing.Point(117, 41)
        Me.optErrorContinue.Name = "optErrorContinue"
        Me.optErrorContinue.Size = New System.Drawing.Size(67, 17)
        Me.optErrorContinue.TabIndex = 2
        Me.optErrorContinue.Text = "Continue"
        Me.optErrorContinue.UseVisualStyleBackColor = True
        '
        'optErrorFail
        '
        Me.optErrorFail.AutoSize = True
        Me.optErrorFail.Location = New System.Drawing.Point(117, 72)
        Me.optErrorFail.Name = "optErrorFail"
        Me.optErrorFail.Size = New System.Drawing.Size(99, 17)
        Me.optErrorFail.TabIndex = 1
        Me.optErrorFail.Text = "Fail Report Item"
        Me.optErrorFail.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(11, 29)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(95, 13)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "If any export fails..."
        '
        'chkNoRecordsExport
        '
        Me.chkNoRecordsExport.AutoSize = True
        Me.chkNoRecordsExport.Location = New System.Drawing.Point(468, 190)
        Me.chkNoRecordsExport.Name = "chkNoRecordsExport"
        Me.chkNoRecordsExport.Size = New System.Drawing.Size(177, 17)
        Me.chkNoRecordsExport.TabIndex = 15
        Me.chkNoRecordsExport.Text = "Export if no records are returned"
        Me.chkNoRecordsExport.UseVisualStyleBackColor = True
        '
        'grdExports
        '
        Me.grdExports.AllowUserToAddRows = False
        Me.grdExports.AllowUserToDeleteRows = False
        Me.grdExports.AllowUserToOrderColumns = True
        Me.grdExports.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdExports.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdExports.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdExports.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdExports.ContextMenuStrip = Me.mnuExports
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdExports.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdExports.Location = New System.Drawing.Point(22, 27)
        Me.grdExports.Name = "grdExports"
        Me.grdExports.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdExports.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdExports.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdExports.Size = New System.Drawing.Size(623, 157)
        Me.grdExports.TabIndex = 11
        '
        'mnuExports
        '
        Me.mnuExports.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExportAdd, Me.mnuExportEdit, Me.ToolStripSeparator1, Me.mnuExportDelete})
        Me.mnuExports.Name = "mnuExports"
        Me.mnuExports.Size = New System.Drawing.Size(108, 76)
        '
        'mnuExportAdd
        '
        Me.mnuExportAdd.Image = CType(resources.GetObject("mnuExportAdd.Image"), System.Drawing.Image)
        Me.mnuExportAdd.Name = "mnuExportAdd"
        Me.mnuExportAdd.Size = New System.Drawing.Size(107, 22)
        Me.mnuExportAdd.Text = "Add"
        '
        'mnuExportEdit
        '
        Me.mnuExportEdit.Image = CType(resources.GetObject("mnuExportEdit.Image"), System.Drawing.Image)
        Me.mnuExportEdit.Name = "mnuExportEdit"
        Me.mnuExportEdit.Size = New System.Drawing.Size(107, 22)
        Me.mnuExportEdit.Text = "Edit"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(104, 6)
        '
        'mnuExportDelete
        '
        Me.mnuExportDelete.Image = CType(resources.GetObject("mnuExportDelete.Image"), System.Drawing.Image)
        Me.mnuExportDelete.Name = "mnuExportDelete"
        Me.mnuExportDelete.Size = New System.Drawing.Size(107, 22)
        Me.mnuExportDelete.Text = "Delete"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Exports"
        '
        'cmdAddExport
        '
        Me.cmdAddExport.Image = CType(resources.GetObject("cmdAddExport.Image"), System.Drawing.Image)
        Me.cmdAddExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddExport.Location = New System.Drawing.Point(651, 27)
        Me.cmdAddExport.Name = "cmdAddExport"
        Me.cmdAddExport.Size = New System.Drawing.Size(67, 25)
        Me.cmdAddExport.TabIndex = 9
        Me.cmdAddExport.Text = "Add"
        Me.cmdAddExport.UseVisualStyleBackColor = True
        '
        'cmdSaveClose
        '
        Me.cmdSaveClose.Image = CType(resources.GetObject("cmdSaveClose.Image"), System.Drawing.Image)
        Me.cmdSaveClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveClose.Location = New System.Drawing.Point(614, 598)
        Me.cmdSaveClose.Name = "cmdSaveClose"
        Me.cmdSaveClose.Size = New System.Drawing.Size(115, 31)
        Me.cmdSaveClose.TabIndex = 10
        Me.cmdSaveClose.Text = "Save && Close"
        Me.cmdSaveClose.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(188, 594)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Grp ID"
        Me.Label6.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(244, 594)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(63, 13)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "Job ID Num"
        Me.Label19.Visible = False
        '
        'txtGrpIDNum
        '
        Me.txtGrpIDNum.Location = New System.Drawing.Point(191, 609)
        Me.txtGrpIDNum.Name = "txtGrpIDNum"
        Me.txtGrpIDNum.Size = New System.Drawing.Size(44, 20)
        Me.txtGrpIDNum.TabIndex = 21
        Me.txtGrpIDNum.Visible = False
        '
        'txtJobIDNum
        '
        Me.txtJobIDNum.Location = New System.Drawing.Point(247, 609)
        Me.txtJobIDNum.Name = "txtJobIDNum"
        Me.txtJobIDNum.Size = New System.Drawing.Size(44, 20)
        Me.txtJobIDNum.TabIndex = 20
        Me.txtJobIDNum.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(318, 594)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 13)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "Item ID Num"
        Me.Label10.Visible = False
        '
        'txtItemIDNum
        '
        Me.txtItemIDNum.Location = New System.Drawing.Point(321, 609)
        Me.txtItemIDNum.Name = "txtItemIDNum"
        Me.txtItemIDNum.Size = New System.Drawing.Size(44, 20)
        Me.txtItemIDNum.TabIndex = 24
        Me.txtItemIDNum.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(480, 598)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(115, 31)
        Me.cmdSave.TabIndex = 26
        Me.cmdSave.Text = "Apply"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'chkNewRecord
        '
        Me.chkNewRecord.AutoSize = True
        Me.chkNewRecord.Location = New System.Drawing.Point(386, 611)
        Me.chkNewRecord.Name = "chkNewRecord"
        Me.chkNewRecord.Size = New System.Drawing.Size(86, 17)
        Me.chkNewRecord.TabIndex = 27
        Me.chkNewRecord.Text = "New Record"
        Me.chkNewRecord.UseVisualStyleBackColor = True
        Me.chkNewRecord.Visible = False
        '
        'chkShowIDs
        '
        Me.chkShowIDs.AutoSize = True
        Me.chkShowIDs.Location = New System.Drawing.Point(16, 598)
        Me.chkShowIDs.Name = "chkShowIDs"
        Me.chkShowIDs.Size = New System.Drawing.Size(105, 17)
        Me.chkShowIDs.TabIndex = 28
        Me.chkShowIDs.Text = "Show Record ID"
        Me.chkShowIDs.UseVisualStyleBackColor = True
        '
        'Items
        '
        Me.AcceptButton = Me.cmdSaveClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(759, 637)
        Me.Controls.Add(Me.chkShowIDs)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.chkNewRecord)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtGrpIDNum)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtItemIDNum)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtJobIDNum)
        Me.Controls.Add(Me.tabMainStuff)
        Me.Controls.Add(Me.cmdSaveClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Items"
        Me.Text = "Report Items"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabMainStuff.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpEnd.ResumeLayout(False)
        Me.grpEnd.PerformLayout()
        CType(Me.txtAmount2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpStart.ResumeLayout(False)
        Me.grpStart.PerformLayout()
        CType(Me.txtAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.grpImportTable.ResumeLayout(False)
        Me.grpImportTable.PerformLayout()
        Me.grpImportRecordSelection.ResumeLayout(False)
        Me.grpImportRecordSelection.PerformLayout()
        CType(Me.grdImportPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpImportODBC.ResumeLayout(False)
        Me.grpImportODBC.PerformLayout()
        Me.grpImportType.ResumeLayout(False)
        Me.grpImportType.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.grpEncryption.ResumeLayout(False)
        Me.grpEncryptPassword.ResumeLayout(False)
        Me.grpEncryptPassword.PerformLayout()
        Me.grpEncryptAttach.ResumeLayout(False)
        Me.grpEncryptAttach.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.numEncryptionPasswordLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.grdExports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuExports.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
