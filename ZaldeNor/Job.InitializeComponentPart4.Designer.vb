Partial Class Job
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Job))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.txtConfirmPassword.Location = New System.Drawing.Point(262, 52)
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmPassword.Size = New System.Drawing.Size(125, 20)
        Me.txtConfirmPassword.TabIndex = 5
        '
        'optEncyptionUsePassword
        '
        Me.optEncyptionUsePassword.AutoSize = True
        Me.optEncyptionUsePassword.Location = New System.Drawing.Point(30, 53)
        Me.optEncyptionUsePassword.Name = "optEncyptionUsePassword"
        Me.optEncyptionUsePassword.Size = New System.Drawing.Size(116, 17)
        Me.optEncyptionUsePassword.TabIndex = 3
        Me.optEncyptionUsePassword.Text = "Use This Password"
        Me.optEncyptionUsePassword.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(262, 31)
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
        Me.grpEncryptAttach.Location = New System.Drawing.Point(417, 24)
        Me.grpEncryptAttach.Name = "grpEncryptAttach"
        Me.grpEncryptAttach.Size = New System.Drawing.Size(283, 68)
        Me.grpEncryptAttach.TabIndex = 8
        Me.grpEncryptAttach.TabStop = False
        Me.grpEncryptAttach.Text = "Attachment Type"
        '
        'optEncyptionEXE
        '
        Me.optEncyptionEXE.AutoSize = True
        Me.optEncyptionEXE.Location = New System.Drawing.Point(96, 28)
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
        Me.optEncyptionZip.Location = New System.Drawing.Point(21, 28)
        Me.optEncyptionZip.Name = "optEncyptionZip"
        Me.optEncyptionZip.Size = New System.Drawing.Size(59, 17)
        Me.optEncyptionZip.TabIndex = 7
        Me.optEncyptionZip.TabStop = True
        Me.optEncyptionZip.Text = "Zip File"
        Me.optEncyptionZip.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtEncryptionFilename)
        Me.GroupBox7.Controls.Add(Me.Label94)
        Me.GroupBox7.Controls.Add(Me.numEncryptionPasswordLength)
        Me.GroupBox7.Controls.Add(Me.Label93)
        Me.GroupBox7.Controls.Add(Me.Label92)
        Me.GroupBox7.Controls.Add(Me.numEncryptionPause)
        Me.GroupBox7.Location = New System.Drawing.Point(17, 207)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(711, 80)
        Me.GroupBox7.TabIndex = 13
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Options"
        Me.GroupBox7.Visible = False
        '
        'txtEncryptionFilename
        '
        Me.txtEncryptionFilename.Location = New System.Drawing.Point(466, 41)
        Me.txtEncryptionFilename.Name = "txtEncryptionFilename"
        Me.txtEncryptionFilename.Size = New System.Drawing.Size(217, 20)
        Me.txtEncryptionFilename.TabIndex = 17
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(463, 25)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(111, 13)
        Me.Label94.TabIndex = 16
        Me.Label94.Text = "Attachment File Name"
        '
        'numEncryptionPasswordLength
        '
        Me.numEncryptionPasswordLength.Location = New System.Drawing.Point(360, 41)
        Me.numEncryptionPasswordLength.Name = "numEncryptionPasswordLength"
        Me.numEncryptionPasswordLength.Size = New System.Drawing.Size(43, 20)
        Me.numEncryptionPasswordLength.TabIndex = 15
        Me.numEncryptionPasswordLength.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(357, 25)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(89, 13)
        Me.Label93.TabIndex = 14
        Me.Label93.Text = "Password Length"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(58, 25)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(246, 13)
        Me.Label92.TabIndex = 13
        Me.Label92.Text = "Pause after sending password to send report (sec)."
        '
        'numEncryptionPause
        '
        Me.numEncryptionPause.Location = New System.Drawing.Point(61, 41)
        Me.numEncryptionPause.Name = "numEncryptionPause"
        Me.numEncryptionPause.Size = New System.Drawing.Size(77, 20)
        Me.numEncryptionPause.TabIndex = 12
        Me.numEncryptionPause.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(14, 16)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(668, 13)
        Me.Label65.TabIndex = 11
        Me.Label65.Text = "This optional module will encrypt all the exports created into a single WinZip co" & _
            "mpatible 128 bit AES zip file or create a self extracting exe file."
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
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
        Me.GroupBox4.Location = New System.Drawing.Point(17, 292)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(711, 206)
        Me.GroupBox4.TabIndex = 10
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Pre-Send Email "
        Me.GroupBox4.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ListBox3)
        Me.GroupBox5.Controls.Add(Me.Label49)
        Me.GroupBox5.Location = New System.Drawing.Point(488, 65)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(197, 134)
        Me.GroupBox5.TabIndex = 17
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Available Dynamic Fields"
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
        Me.TextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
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
        Me.Label91.Location = New System.Drawing.Point(387, 27)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(75, 13)
        Me.Label91.TabIndex = 1
        Me.Label91.Text = "Email Account"
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(468, 24)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(232, 21)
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
        'chkEnableEncryption
        '
        Me.chkEnableEncryption.AutoSize = True
        Me.chkEnableEncryption.Enabled = False
        Me.chkEnableEncryption.Location = New System.Drawing.Point(17, 37)
        Me.chkEnableEncryption.Name = "chkEnableEncryption"
        Me.chkEnableEncryption.Size = New System.Drawing.Size(112, 17)
        Me.chkEnableEncryption.TabIndex = 0
        Me.chkEnableEncryption.Text = "Enable Encryption"
        Me.chkEnableEncryption.UseVisualStyleBackColor = True
        '
        'Reports
        '
        Me.Reports.BackColor = System.Drawing.SystemColors.Control
        Me.Reports.Controls.Add(Me.GroupBox8)
        Me.Reports.Controls.Add(Me.Label57)
        Me.Reports.Controls.Add(Me.grdAdditionalFiles)
        Me.Reports.Controls.Add(Me.cmdAddFolder)
        Me.Reports.Controls.Add(Me.GroupBox6)
        Me.Reports.Controls.Add(Me.grdExports)
        Me.Reports.Controls.Add(Me.cmdAdditionalFiles)
        Me.Reports.Controls.Add(Me.lblAddFiles)
        Me.Reports.Controls.Add(Me.lblExports)
        Me.Reports.Controls.Add(Me.Label1)
        Me.Reports.Controls.Add(Me.cmdAddReport)
        Me.Reports.Controls.Add(Me.grdItems)
        Me.Reports.Location = New System.Drawing.Point(4, 22)
        Me.Reports.Name = "Reports"
        Me.Reports.Padding = New System.Windows.Forms.Padding(3)
        Me.Reports.Size = New System.Drawing.Size(754, 514)
        Me.Reports.TabIndex = 2
        Me.Reports.Text = "Reports"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkCombineExcel)
        Me.GroupBox8.Location = New System.Drawing.Point(13, 385)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(333, 100)
        Me.GroupBox8.TabIndex = 22
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Excel Merge"
        Me.GroupBox8.Visible = False
        '
        'chkCombineExcel
        '
        Me.chkCombineExcel.AutoSize = True
        Me.chkCombineExcel.Location = New System.Drawing.Point(31, 43)
        Me.chkCombineExcel.Name = "chkCombineExcel"
        Me.chkCombineExcel.Size = New System.Drawing.Size(277, 17)
        Me.chkCombineExcel.TabIndex = 0
        Me.chkCombineExcel.Text = "Combine all MS Excel exports into a single workbook."
        Me.chkCombineExcel.UseVisualStyleBackColor = True
        '
        'Label57
        '
        Me.Label57.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label57.AutoSize = True
        Me.Label57.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label57.Location = New System.Drawing.Point(12, 192)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(283, 13)
        Me.Label57.TabIndex = 21
        Me.Label57.Text = "Double click to load selected record, right click for options."
        '
        'grdAdditionalFiles
        '
        Me.grdAdditionalFiles.AllowUserToAddRows = False
        Me.grdAdditionalFiles.AllowUserToDeleteRows = False
        Me.grdAdditionalFiles.AllowUserToOrderColumns = True
        Me.grdAdditionalFiles.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.grdAdditionalFiles.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAdditionalFiles.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdAdditionalFiles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAdditionalFiles.ContextMenuStrip = Me.mnuAddtionalFiles
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAdditionalFiles.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdAdditionalFiles.Location = New System.Drawing.Point(13, 229)
        Me.grdAdditionalFiles.Name = "grdAdditionalFiles"
        Me.grdAdditionalFiles.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAdditionalFiles.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdAdditionalFiles.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAdditionalFiles.Size = New System.Drawing.Size(658, 81)
        Me.grdAdditionalFiles.TabIndex = 20
        '
        'mnuAddtionalFiles
        '
        Me.mnuAddtionalFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdditionalDelete})
        Me.mnuAddtionalFiles.Name = "mnuAddtionalFiles"
        Me.mnuAddtionalFiles.Size = New System.Drawing.Size(108, 26)
        '
        'mnuAdditionalDelete
        '
        Me.mnuAdditionalDelete.Image = CType(resources.GetObject("mnuAdditionalDelete.Image"), System.Drawing.Image)
        Me.mnuAdditionalDelete.Name = "mnuAdditionalDelete"
        Me.mnuAdditionalDelete.Size = New System.Drawing.Size(107, 22)
        Me.mnuAdditionalDelete.Text = "Delete"
        '
        'cmdAddFolder
        '
        Me.cmdAddFolder.Location = New System.Drawing.Point(677, 263)
        Me.cmdAddFolder.Name = "cmdAddFolder"
        Me.cmdAddFolder.Size = New System.Drawing.Size(65, 30)
        Me.cmdAddFolder.TabIndex = 19
        Me.cmdAddFolder.Text = "Add DIR"
        Me.cmdAddFolder.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label42)
        Me.GroupBox6.Controls.Add(Me.Label43)
        Me.GroupBox6.Controls.Add(Me.txtErrorPause)
        Me.GroupBox6.Controls.Add(Me.txtErrorRetry)
        Me.GroupBox6.Controls.Add(Me.optErrorPause)
        Me.GroupBox6.Controls.Add(Me.optErrorContinue)
        Me.GroupBox6.Controls.Add(Me.optErrorFail)
        Me.GroupBox6.Controls.Add(Me.Label44)
        Me.GroupBox6.Location = New System.Drawing.Point(13, 316)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(622, 50)
        Me.GroupBox6.TabIndex = 18
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "On Error"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(559, 21)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(34, 13)
        Me.Label42.TabIndex = 7
        Me.Label42.Text = "times."
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(430, 21)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(93, 13)
        Me.Label43.TabIndex = 5
        Me.Label43.Text = "minute(s) and retry"
        '
        'txtErrorPause
        '
        Me.txtErrorPause.Location = New System.Drawing.Point(403, 18)
        Me.txtErrorPause.Name = "txtErrorPause"
        Me.txtErrorPause.Size = New System.Drawing.Size(24, 20)
        Me.txtErrorPause.TabIndex = 4
        Me.txtErrorPause.Text = "5"
        '
        'txtErrorRetry
        '
        Me.txtErrorRetry.Location = New System.Drawing.Point(529, 18)
        Me.txtErrorRetry.Name = "txtErrorRetry"
        Me.txtErrorRetry.Size = New System.Drawing.Size(24, 20)
        Me.txtErrorRetry.TabIndex = 6
        Me.txtErrorRetry.Text = "3"
        '
        'optErrorPause
        '
        Me.optErrorPause.AutoSize = True
        Me.optErrorPause.Checked = True
        Me.optErrorPause.Location = New System.Drawing.Point(303, 19)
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
        Me.optErrorContinue.Location = New System.Drawing.Point(119, 19)
        Me.optErrorContinue.Name = "optErrorContinue"
        Me.optErrorContinue.Size = New System.Drawing.Size(67, 17)
        Me.optErrorContinue.TabIndex = 2
        Me.optErrorContinue.Text = "Continue"
        Me.optErrorContinue.UseVisualStyleBackColor = True
        '
        'optErrorFail
        '
        Me.optErrorFail.AutoSize = True
        Me.optErrorFail.Location = New System.Drawing.Point(208, 19)
        Me.optErrorFail.Name = "optErrorFail"
        Me.optErrorFail.Size = New System.Drawing.Size(61, 17)
        Me.optErrorFail.TabIndex = 1
        Me.optErrorFail.Text = "Fail Job"
        Me.optErrorFail.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(18, 21)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(93, 13)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "If any report fails..."
        '
        'grdExports
        '
        Me.grdExports.AllowUserToAddRows = False
        Me.grdExports.AllowUserToDeleteRows = False
        Me.grdExports.AllowUserToOrderColumns = True
        Me.grdExports.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.grdExports.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdExports.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdExports.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdExports.ContextMenuStrip = Me.mnuExports
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdExports.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdExports.Location = New System.Drawing.Point(435, 26)
        Me.grdExports.Name = "grdExports"
        Me.grdExports.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdExports.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdExports.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdExports.Size = New System.Drawing.Size(307, 163)
        Me.grdExports.TabIndex = 17
        '
        'mnuExports
        '
        Me.mnuExports.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExportAdd, Me.mnuExportEdit, Me.ToolStripSeparator3, Me.mnuExportDelete})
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(104, 6)
        '
        'mnuExportDelete
        '
        Me.mnuExportDelete.Image = CType(resources.GetObject("mnuExportDelete.Image"), System.Drawing.Image)
        Me.mnuExportDelete.Name = "mnuExportDelete"
        Me.mnuExportDelete.Size = New System.Drawing.Size(107, 22)
        Me.mnuExportDelete.Text = "Delete"
        '
        'cmdAdditionalFiles
        '
        Me.cmdAdditionalFiles.Location = New System.Drawing.Point(677, 227)
        Me.cmdAdditionalFiles.Name = "cmdAdditionalFiles"
        Me.cmdAdditionalFiles.Size = New System.Drawing.Size(65, 30)
        Me.cmdAdditionalFiles.TabIndex = 16
        Me.cmdAdditionalFiles.Text = "Add File"
        Me.cmdAdditionalFiles.UseVisualStyleBackColor = True
        '
        'lblAddFiles
        '
        Me.lblAddFiles.AutoSize = True
        Me.lblAddFiles.Location = New System.Drawing.Point(10, 214)
        Me.lblAddFiles.Name = "lblAddFiles"
        Me.lblAddFiles.Size = New System.Drawing.Size(77, 13)
        Me.lblAddFiles.TabIndex = 15
        Me.lblAddFiles.Text = "Additional Files"
        '
        'lblExports
        '
        Me.lblExports.AutoSize = True
        Me.lblExports.Location = New System.Drawing.Point(432, 9)
        Me.lblExports.Name = "lblExports"
        Me.lblExports.Size = New System.Drawing.Size(42, 13)
        Me.lblExports.TabIndex = 10
        Me.lblExports.Text = "Exports"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Reports Items"
        '
        'cmdAddReport
        '
        Me.cmdAddReport.Image = CType(resources.GetObject("cmdAddReport.Image"), System.Drawing.Image)
        Me.cmdAddReport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddReport.Location = New System.Drawing.Point(352, 26)
        Me.cmdAddReport.Name = "cmdAddReport"
        Me.cmdAddReport.Size = New System.Drawing.Size(69, 31)
        Me.cmdAddReport.TabIndex = 6
        Me.cmdAddReport.Text = "Add"
        Me.cmdAddReport.UseVisualStyleBackColor = True
        '
        'grdItems
        '
        Me.grdItems.AllowUserToAddRows = False
        Me.grdItems.AllowUserToDeleteRows = False
        Me.grdItems.AllowUserToOrderColumns = True
        Me.grdItems.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.grdItems.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdItems.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdItems.ContextMenuStrip = Me.mnuJobItems
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdItems.DefaultCellStyle = DataGridViewCellStyle8
        Me.grdItems.Location = New System.Drawing.Point(13, 26)
        Me.grdItems.Name = "grdItems"
        Me.grdItems.ReadOnly = True
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdItems.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdItems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdItems.Size = New System.Drawing.Size(333, 163)
        Me.grdItems.TabIndex = 5
        '
        'mnuJobItems
        '
        Me.mnuJobItems.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuItemAdd, Me.mnuItemEdit, Me.mnuItemPreview, Me.ToolStripSeparator1, Me.mnuItemDelete})
        Me.mnuJobItems.Name = "mnuJobItems"
        Me.mnuJobItems.Size = New System.Drawing.Size(116, 98)
        '
        'mnuItemAdd
        '
        Me.mnuItemAdd.Image = CType(resources.GetObject("mnuItemAdd.Image"), System.Drawing.Image)
        Me.mnuItemAdd.Name = "mnuItemAdd"
        Me.mnuItemAdd.Size = New System.Drawing.Size(115, 22)
        Me.mnuItemAdd.Text = "Add"
        '
        'mnuItemEdit
        '
        Me.mnuItemEdit.Image = CType(resources.GetObject("mnuItemEdit.Image"), System.Drawing.Image)
        Me.mnuItemEdit.Name = "mnuItemEdit"
        Me.mnuItemEdit.Size = New System.Drawing.Size(115, 22)
        Me.mnuItemEdit.Text = "Edit"
        '
        'mnuItemPreview
        '
        Me.mnuItemPreview.Image = CType(resources.GetObject("mnuItemPreview.Image"), System.Drawing.Image)
        Me.mnuItemPreview.Name = "mnuItemPreview"
        Me.mnuItemPreview.Size = New System.Drawing.Size(115, 22)
        Me.mnuItemPreview.Text = "Preview"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(112, 6)
        '
        'mnuItemDelete
        '
        Me.mnuItemDelete.Image = CType(resources.GetObject("mnuItemDelete.Image"), System.Drawing.Image)
        Me.mnuItemDelete.Name = "mnuItemDelete"
        Me.mnuItemDelete.Size = New System.Drawing.Size(115, 22)
        Me.mnuItemDelete.Text = "Delete"
        '
        'Archiving
        '
        Me.Archiving.BackColor = System.Drawing.SystemColors.Control
        Me.Archiving.Controls.Add(Me.lblBottomStuff)
        Me.Archiving.Controls.Add(Me.lblStoredExports)
        Me.Archiving.Controls.Add(Me.grdArchivedReports)
        Me.Archiving.Controls.Add(Me.chkArchiveJob)
        Me.Archiving.Location = New System.Drawing.Point(4, 22)
        Me.Archiving.Name = "Archiving"
        Me.Archiving.Padding = New System.Windows.Forms.Padding(3)
        Me.Archiving.Size = New System.Drawing.Size(754, 514)
        Me.Archiving.TabIndex = 6
        Me.Archiving.Text = "Archiving"
        '
        'lblBottomStuff
        '
        Me.lblBottomStuff.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblBottomStuff.AutoSize = True
        Me.lblBottomStuff.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBottomStuff.Location = New System.Drawing.Point(15, 450)
        Me.lblBottomStuff.Name = "lblBottomStuff"
        Me.lblBottomStuff.Size = New System.Drawing.Size(283, 13)
        Me.lblBottomStuff.TabIndex = 21
        Me.lblBottomStuff.Text = "Double click to load selected record, right click for options."
        Me.lblBottomStuff.Visible = False
        '
        'lblStoredExports
        '
        Me.lblStoredExports.AutoSize = True
        Me.lblStoredExports.Location = New System.Drawing.Point(15, 53)
        Me.lblStoredExports.Name = "lblStoredExports"
        Me.lblStoredExports.Size = New System.Drawing.Size(76, 13)
        Me.lblStoredExports.TabIndex = 5
        Me.lblStoredExports.Text = "Stored Exports"
        Me.lblStoredExports.Visible = False
        '
        'grdArchivedReports
        '
        Me.grdArchivedReports.AllowUserToAddRows = False
        Me.grdArchivedReports.AllowUserToDeleteRows = False
        Me.grdArchivedReports.AllowUserToOrderColumns = True
        Me.grdArchivedReports.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdArchivedReports.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdArchivedReports.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdArchivedReports.ContextMenuStrip = Me.mnuArchive
        Me.grdArchivedReports.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdArchivedReports.Location = New System.Drawing.Point(18, 69)
        Me.grdArchivedReports.MultiSelect = False
        Me.grdArchivedReports.Name = "grdArchivedReports"
        Me.grdArchivedReports.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdArchivedReports.Size = New System.Drawing.Size(718, 378)
        Me.grdArchivedReports.TabIndex = 4
        Me.grdArchivedReports.Visible = False
        '
        'mnuArchive
        '
        Me.mnuArchive.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuArchiveShowinFolder, Me.mnuArchiveOpen, Me.ToolStripSeparator2, Me.mnuArchiveDelete, Me.mnuArchiveDeleteAll})
        Me.mnuArchive.Name = "mnuArchive"
        Me.mnuArchive.Size = New System.Drawing.Size(140, 98)
        '
        'mnuArchiveShowinFolder
        '
        Me.mnuArchiveShowinFolder.Image = CType(resources.GetObject("mnuArchiveShowinFolder.Image"), System.Drawing.Image)
        Me.mnuArchiveShowinFolder.Name = "mnuArchiveShowinFolder"
        Me.mnuArchiveShowinFolder.Size = New System.Drawing.Size(139, 22)
        Me.mnuArchiveShowinFolder.Text = "Open Folder"
        '
        'mnuArchiveOpen
        '
        Me.mnuArchiveOpen.Image = CType(resources.GetObject("mnuArchiveOpen.Image"), System.Drawing.Image)
        Me.mnuArchiveOpen.Name = "mnuArchiveOpen"
        Me.mnuArchiveOpen.Size = New System.Drawing.Size(139, 22)
        Me.mnuArchiveOpen.Text = "Open"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(136, 6)
        '
        'mnuArchiveDelete
        '
        Me.mnuArchiveDelete.Image = CType(resources.GetObject("mnuArchiveDelete.Image"), System.Drawing.Image)
        Me.mnuArchiveDelete.Name = "mnuArchiveDelete"
        Me.mnuArchiveDelete.Size = New System.Drawing.Size(139, 22)
        Me.mnuArchiveDelete.Text = "Delete"
        '
        'mnuArchiveDeleteAll
        '
        Me.mnuArchiveDeleteAll.Image = CType(resources.GetObject("mnuArchiveDeleteAll.Image"), System.Drawing.Image)
        Me.mnuArchiveDeleteAll.Name = "mnuArchiveDeleteAll"
        Me.mnuArchiveDeleteAll.Size = New System.Drawing.Size(139, 22)
        Me.mnuArchiveDeleteAll.Text = "Delete All"
        '
        'chkArchiveJob
        '
        Me.chkArchiveJob.AutoSize = True
        Me.chkArchiveJob.Location = New System.Drawing.Point(26, 21)
        Me.chkArchiveJob.Name = "chkArchiveJob"
        Me.chkArchiveJob.Size = New System.Drawing.Size(156, 17)
        Me.chkArchiveJob.TabIndex = 3
        Me.chkArchiveJob.Text = "Enable archiving for this job"
        Me.chkArchiveJob.UseVisualStyleBackColor = True
        '
        'mnuEmailBody
        '
        Me.mnuEmailBody.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertTextToolStripMenuItem, Me.InsertMasDistributionFieldsToolStripMenuItem})
        Me.mnuEmailBody.Name = "mnuEmailBody"
        Me.mnuEmailBody.ShowImageMargin = False
        Me.mnuEmailBody.Size = New System.Drawing.Size(202, 48)
        '
        'InsertTextToolStripMenuItem
        '
        Me.InsertTextToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JobNameToolStripMenuItem, Me.JobNumberToolStripMenuItem})
        Me.InsertTextToolStripMenuItem.Name = "InsertTextToolStripMenuItem"
        Me.InsertTextToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.InsertTextToolStripMenuItem.Text = "Insert Text"
        '
        'JobNameToolStripMenuItem
        '
        Me.JobNameToolStripMenuItem.Name = "JobNameToolStripMenuItem"
        Me.JobNameToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.JobNameToolStripMenuItem.Text = "Job Name"
        '
        'JobNumberToolStripMenuItem
        '
        Me.JobNumberToolStripMenuItem.Name = "JobNumberToolStripMenuItem"
        Me.JobNumberToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.JobNumberToolStripMenuItem.Text = "Job Number"
        '
        'InsertMasDistributionFieldsToolStripMenuItem
        '
        Me.InsertMasDistributionFieldsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBox1})
        Me.InsertMasDistributionFieldsToolStripMenuItem.Name = "InsertMasDistributionFieldsToolStripMenuItem"
        Me.InsertMasDistributionFieldsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.InsertMasDistributionFieldsToolStripMenuItem.Text = "Insert Mas Distribution Fields"
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"Variable 1", "Variable 2", "Variable 3", "Variable 4", "Variable 5", "Variable 6", "Variable 7", "Variable 8", "Variable 9"})
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(121, 23)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(259, 562)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Grp ID"
        Me.Label6.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(320, 562)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(63, 13)
        Me.Label19.TabIndex = 18
        Me.Label19.Text = "Job ID Num"
        Me.Label19.Visible = False
        '
        'txtGrpIDNum
        '
        Me.txtGrpIDNum.Location = New System.Drawing.Point(260, 577)
        Me.txtGrpIDNum.Name = "txtGrpIDNum"
        Me.txtGrpIDNum.Size = New System.Drawing.Size(44, 20)
        Me.txtGrpIDNum.TabIndex = 17
        Me.txtGrpIDNum.Visible = False
        '
        'txtJobIDNum
        '
        Me.txtJobIDNum.Location = New System.Drawing.Point(323, 577)
        Me.txtJobIDNum.Name = "txtJobIDNum"
        Me.txtJobIDNum.Size = New System.Drawing.Size(44, 20)
        Me.txtJobIDNum.TabIndex = 16
        Me.txtJobIDNum.Visible = False
        '
        'chkNewRecord
        '
        Me.chkNewRecord.AutoSize = True
        Me.chkNewRecord.Location = New System.Drawing.Point(403, 577)
        Me.chkNewRecord.Name = "chkNewRecord"
        Me.chkNewRecord.Size = New System.Drawing.Size(86, 17)
        Me.chkNewRecord.TabIndex = 20
        Me.chkNewRecord.Text = "New Record"
        Me.chkNewRecord.UseVisualStyleBackColor = True
        Me.chkNewRecord.Visible = False
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'cmdSave
        '
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(507, 566)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(115, 31)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.Text = "Apply"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdSaveClose
        '
        Me.cmdSaveClose.Image = CType(resources.GetObject("cmdSaveClose.Image"), System.Drawing.Image)
        Me.cmdSaveClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveClose.Location = New System.Drawing.Point(638, 566)
        Me.cmdSaveClose.Name = "cmdSaveClose"
        Me.cmdSaveClose.Size = New System.Drawing.Size(115, 31)
        Me.cmdSaveClose.TabIndex = 21
        Me.cmdSaveClose.Text = "Save && Close"
        Me.cmdSaveClose.UseVisualStyleBackColor = True
        '
        'chkShowIDs
        '
        Me.chkShowIDs.AutoSize = True
        Me.chkShowIDs.Location = New System.Drawing.Point(3, 566)
        Me.chkShowIDs.Name = "chkShowIDs"
        Me.chkShowIDs.Size = New System.Drawing.Size(105, 17)
        Me.chkShowIDs.TabIndex = 21
        Me.chkShowIDs.Text = "Show Record ID"
        Me.chkShowIDs.UseVisualStyleBackColor = True
        '
        'Job
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(778, 606)
        Me.Controls.Add(Me.chkShowIDs)
        Me.Controls.Add(Me.cmdSaveClose)
        Me.Controls.Add(Me.tabJob)
        Me.Controls.Add(Me.txtGrpIDNum)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtJobIDNum)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.chkNewRecord)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Job"
        Me.Text = "Job Description"
        Me.tabJob.ResumeLayout(False)
        Me.General.ResumeLayout(False)
        Me.General.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpAltApp.ResumeLayout(False)
        Me.grpAltApp.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Mass.ResumeLayout(False)
        Me.tabMDMaster.ResumeLayout(False)
        Me.tabMDMasterODBC.ResumeLayout(False)
        Me.tabMDMasterODBC.PerformLayout()
        Me.tabMDMasterAuto.ResumeLayout(False)
        Me.tabMDauto.ResumeLayout(False)
        Me.tabMDautoTable.ResumeLayout(False)
        Me.tabMDautoTable.PerformLayout()
        CType(Me.grdMDtestView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMDtestField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMDtestTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMDautoRecord.ResumeLayout(False)
        Me.tabMDautoRecord.PerformLayout()
        Me.tabMDautoLinking.ResumeLayout(False)
        Me.tabMDautoLinking.PerformLayout()
        Me.tabMDautoCompletion.ResumeLayout(False)
        Me.tabMDautoCompletion.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.tabMDautoPreview.ResumeLayout(False)
        Me.tabMDautoPreview.PerformLayout()
        CType(Me.grdMDautoPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMDMasterManual.ResumeLayout(False)
        Me.tabMasterManual.ResumeLayout(False)
        Me.tabManualSQL.ResumeLayout(False)
        Me.tabManualSQL.PerformLayout()
        Me.tabManualLinking.ResumeLayout(False)
        Me.tabManualLinking.PerformLayout()
        Me.tabManualCompletion.ResumeLayout(False)
        Me.tabManualCompletion.PerformLayout()
        Me.grpManExternalLogging.ResumeLayout(False)
        Me.grpManExternalLogging.PerformLayout()
        Me.grpManMassLogging.ResumeLayout(False)
        Me.grpManMassLogging.PerformLayout()
        Me.tabManualPreview.ResumeLayout(False)
        Me.tabManualPreview.PerformLayout()
        CType(Me.grdMDmanualPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Export.ResumeLayout(False)
        Me.grpEmail.ResumeLayout(False)
        Me.grpEmail.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.grpExportVia.ResumeLayout(False)
        Me.grpExportVia.PerformLayout()
        Me.grpDynamic1.ResumeLayout(False)
        Me.grpDynamic1.PerformLayout()
        Me.grpFTP.ResumeLayout(False)
        Me.grpFTP.PerformLayout()
        Me.grpFile.ResumeLayout(False)
        Me.grpFile.PerformLayout()
        Me.grpPrinter.ResumeLayout(False)
        CType(Me.cntCopies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEmbeddedHTML.ResumeLayout(False)
        Me.grpEmbeddedHTML.PerformLayout()
        Me.Encryption.ResumeLayout(False)
        Me.Encryption.PerformLayout()
        Me.grpEncryption.ResumeLayout(False)
        Me.grpEncryptPassword.ResumeLayout(False)
        Me.grpEncryptPassword.PerformLayout()
        Me.grpEncryptAttach.ResumeLayout(False)
        Me.grpEncryptAttach.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.numEncryptionPasswordLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numEncryptionPause, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Reports.ResumeLayout(False)
        Me.Reports.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.grdAdditionalFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuAddtionalFiles.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.grdExports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuExports.ResumeLayout(False)
        CType(Me.grdItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuJobItems.ResumeLayout(False)
        Me.Archiving.ResumeLayout(False)
        Me.Archiving.PerformLayout()
        CType(Me.grdArchivedReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuArchive.ResumeLayout(False)
        Me.mnuEmailBody.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
