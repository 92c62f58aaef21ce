Partial Class Job
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Job))
        Me.tabManualCompletion.Location = New System.Drawing.Point(4, 22)
        Me.tabManualCompletion.Name = "tabManualCompletion"
        Me.tabManualCompletion.Size = New System.Drawing.Size(701, 393)
        Me.tabManualCompletion.TabIndex = 5
        Me.tabManualCompletion.Text = "Logging"
        '
        'chkManExternalLogging
        '
        Me.chkManExternalLogging.AutoSize = True
        Me.chkManExternalLogging.Location = New System.Drawing.Point(27, 167)
        Me.chkManExternalLogging.Name = "chkManExternalLogging"
        Me.chkManExternalLogging.Size = New System.Drawing.Size(171, 17)
        Me.chkManExternalLogging.TabIndex = 63
        Me.chkManExternalLogging.Text = "Enable External Detail Logging"
        Me.chkManExternalLogging.UseVisualStyleBackColor = True
        Me.chkManExternalLogging.Visible = False
        '
        'grpManExternalLogging
        '
        Me.grpManExternalLogging.Controls.Add(Me.RadioButton6)
        Me.grpManExternalLogging.Controls.Add(Me.RadioButton7)
        Me.grpManExternalLogging.Controls.Add(Me.RadioButton8)
        Me.grpManExternalLogging.Controls.Add(Me.Label81)
        Me.grpManExternalLogging.Controls.Add(Me.TextBox10)
        Me.grpManExternalLogging.Controls.Add(Me.Label82)
        Me.grpManExternalLogging.Controls.Add(Me.Label102)
        Me.grpManExternalLogging.Controls.Add(Me.Label106)
        Me.grpManExternalLogging.Controls.Add(Me.ComboBox7)
        Me.grpManExternalLogging.Controls.Add(Me.ComboBox8)
        Me.grpManExternalLogging.Controls.Add(Me.ComboBox9)
        Me.grpManExternalLogging.Controls.Add(Me.Label107)
        Me.grpManExternalLogging.Controls.Add(Me.ComboBox10)
        Me.grpManExternalLogging.Controls.Add(Me.TextBox11)
        Me.grpManExternalLogging.Controls.Add(Me.TextBox12)
        Me.grpManExternalLogging.Controls.Add(Me.Label108)
        Me.grpManExternalLogging.Controls.Add(Me.TextBox13)
        Me.grpManExternalLogging.Controls.Add(Me.Label109)
        Me.grpManExternalLogging.Controls.Add(Me.Label110)
        Me.grpManExternalLogging.Controls.Add(Me.Label111)
        Me.grpManExternalLogging.Enabled = False
        Me.grpManExternalLogging.Location = New System.Drawing.Point(18, 166)
        Me.grpManExternalLogging.Name = "grpManExternalLogging"
        Me.grpManExternalLogging.Size = New System.Drawing.Size(668, 222)
        Me.grpManExternalLogging.TabIndex = 62
        Me.grpManExternalLogging.TabStop = False
        Me.grpManExternalLogging.Visible = False
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(228, 171)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(53, 17)
        Me.RadioButton6.TabIndex = 64
        Me.RadioButton6.Text = "Failed"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(145, 171)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(77, 17)
        Me.RadioButton7.TabIndex = 63
        Me.RadioButton7.Text = "Successful"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Checked = True
        Me.RadioButton8.Location = New System.Drawing.Point(92, 171)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(47, 17)
        Me.RadioButton8.TabIndex = 62
        Me.RadioButton8.TabStop = True
        Me.RadioButton8.Text = "Start"
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(14, 173)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(52, 13)
        Me.Label81.TabIndex = 61
        Me.Label81.Text = "SQL Text"
        '
        'TextBox10
        '
        Me.TextBox10.Enabled = False
        Me.TextBox10.Location = New System.Drawing.Point(17, 189)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(634, 20)
        Me.TextBox10.TabIndex = 60
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(228, 25)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(412, 13)
        Me.Label82.TabIndex = 59
        Me.Label82.Text = "External updates can NOT be undone.  Please be very careful when using this optio" & _
            "n!"
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label102.ForeColor = System.Drawing.Color.Red
        Me.Label102.Location = New System.Drawing.Point(88, 20)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(119, 20)
        Me.Label102.TabIndex = 58
        Me.Label102.Text = "WARNING !!!!"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(490, 79)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(95, 13)
        Me.Label106.TabIndex = 57
        Me.Label106.Text = "Where Field Name"
        '
        'ComboBox7
        '
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(493, 95)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(152, 21)
        Me.ComboBox7.TabIndex = 56
        '
        'ComboBox8
        '
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(17, 130)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(152, 21)
        Me.ComboBox8.TabIndex = 55
        '
        'ComboBox9
        '
        Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Location = New System.Drawing.Point(17, 96)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(152, 21)
        Me.ComboBox9.TabIndex = 53
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(14, 45)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(60, 13)
        Me.Label107.TabIndex = 52
        Me.Label107.Text = "Field Name"
        '
        'ComboBox10
        '
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Location = New System.Drawing.Point(17, 62)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(152, 21)
        Me.ComboBox10.TabIndex = 51
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(303, 62)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(143, 20)
        Me.TextBox11.TabIndex = 42
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(303, 96)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(143, 20)
        Me.TextBox12.TabIndex = 43
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(202, 133)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(90, 13)
        Me.Label108.TabIndex = 50
        Me.Label108.Text = "Failed Completion"
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(303, 130)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(143, 20)
        Me.TextBox13.TabIndex = 44
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(178, 99)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(114, 13)
        Me.Label109.TabIndex = 49
        Me.Label109.Text = "Successful Completion"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(196, 65)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(96, 13)
        Me.Label110.TabIndex = 48
        Me.Label110.Text = "Start of Processing"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(300, 45)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(39, 13)
        Me.Label111.TabIndex = 47
        Me.Label111.Text = "Set To"
        '
        'chkManEnableMassLogging
        '
        Me.chkManEnableMassLogging.AutoSize = True
        Me.chkManEnableMassLogging.Location = New System.Drawing.Point(25, 24)
        Me.chkManEnableMassLogging.Name = "chkManEnableMassLogging"
        Me.chkManEnableMassLogging.Size = New System.Drawing.Size(130, 17)
        Me.chkManEnableMassLogging.TabIndex = 58
        Me.chkManEnableMassLogging.Text = "Enable Detail Logging"
        Me.chkManEnableMassLogging.UseVisualStyleBackColor = True
        '
        'grpManMassLogging
        '
        Me.grpManMassLogging.Controls.Add(Me.cmdClearMassLog2)
        Me.grpManMassLogging.Controls.Add(Me.cmbMDmanualCompletion1)
        Me.grpManMassLogging.Controls.Add(Me.txtMDmanualComplete1)
        Me.grpManMassLogging.Controls.Add(Me.Label45)
        Me.grpManMassLogging.Controls.Add(Me.txtMDmanualComplete2)
        Me.grpManMassLogging.Controls.Add(Me.Label77)
        Me.grpManMassLogging.Controls.Add(Me.txtMDmanualComplete3)
        Me.grpManMassLogging.Controls.Add(Me.Label78)
        Me.grpManMassLogging.Controls.Add(Me.Label85)
        Me.grpManMassLogging.Controls.Add(Me.Label79)
        Me.grpManMassLogging.Controls.Add(Me.Label80)
        Me.grpManMassLogging.Enabled = False
        Me.grpManMassLogging.Location = New System.Drawing.Point(18, 25)
        Me.grpManMassLogging.Name = "grpManMassLogging"
        Me.grpManMassLogging.Size = New System.Drawing.Size(616, 139)
        Me.grpManMassLogging.TabIndex = 59
        Me.grpManMassLogging.TabStop = False
        '
        'cmdClearMassLog2
        '
        Me.cmdClearMassLog2.Location = New System.Drawing.Point(57, 93)
        Me.cmdClearMassLog2.Name = "cmdClearMassLog2"
        Me.cmdClearMassLog2.Size = New System.Drawing.Size(116, 25)
        Me.cmdClearMassLog2.TabIndex = 58
        Me.cmdClearMassLog2.Text = "Clear All Events "
        Me.cmdClearMassLog2.UseVisualStyleBackColor = True
        '
        'cmbMDmanualCompletion1
        '
        Me.cmbMDmanualCompletion1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDmanualCompletion1.FormattingEnabled = True
        Me.cmbMDmanualCompletion1.Location = New System.Drawing.Point(20, 49)
        Me.cmbMDmanualCompletion1.Name = "cmbMDmanualCompletion1"
        Me.cmbMDmanualCompletion1.Size = New System.Drawing.Size(206, 21)
        Me.cmbMDmanualCompletion1.TabIndex = 42
        '
        'txtMDmanualComplete1
        '
        Me.txtMDmanualComplete1.Location = New System.Drawing.Point(379, 50)
        Me.txtMDmanualComplete1.Name = "txtMDmanualComplete1"
        Me.txtMDmanualComplete1.Size = New System.Drawing.Size(143, 20)
        Me.txtMDmanualComplete1.TabIndex = 43
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(163, 14)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(277, 13)
        Me.Label45.TabIndex = 57
        Me.Label45.Text = "Select the Field name, type of event and the value to log."
        '
        'txtMDmanualComplete2
        '
        Me.txtMDmanualComplete2.Location = New System.Drawing.Point(379, 80)
        Me.txtMDmanualComplete2.Name = "txtMDmanualComplete2"
        Me.txtMDmanualComplete2.Size = New System.Drawing.Size(143, 20)
        Me.txtMDmanualComplete2.TabIndex = 45
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(283, 115)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(90, 13)
        Me.Label77.TabIndex = 56
        Me.Label77.Text = "Failed Completion"
        '
        'txtMDmanualComplete3
        '
        Me.txtMDmanualComplete3.Location = New System.Drawing.Point(379, 112)
        Me.txtMDmanualComplete3.Name = "txtMDmanualComplete3"
        Me.txtMDmanualComplete3.Size = New System.Drawing.Size(143, 20)
        Me.txtMDmanualComplete3.TabIndex = 47
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(259, 83)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(114, 13)
        Me.Label78.TabIndex = 55
        Me.Label78.Text = "Successful Completion"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(17, 33)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(60, 13)
        Me.Label85.TabIndex = 48
        Me.Label85.Text = "Field Name"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(277, 54)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(96, 13)
        Me.Label79.TabIndex = 54
        Me.Label79.Text = "Start of Processing"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(376, 33)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(39, 13)
        Me.Label80.TabIndex = 53
        Me.Label80.Text = "Set To"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(29, 5)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(536, 13)
        Me.Label41.TabIndex = 58
        Me.Label41.Text = "This optional step logs the progress in the Belrotro database to help in the analy" & _
            "sis in tracking records processed"
        '
        'tabManualPreview
        '
        Me.tabManualPreview.BackColor = System.Drawing.SystemColors.Control
        Me.tabManualPreview.Controls.Add(Me.Label88)
        Me.tabManualPreview.Controls.Add(Me.grdMDmanualPreview)
        Me.tabManualPreview.Location = New System.Drawing.Point(4, 22)
        Me.tabManualPreview.Name = "tabManualPreview"
        Me.tabManualPreview.Size = New System.Drawing.Size(701, 393)
        Me.tabManualPreview.TabIndex = 6
        Me.tabManualPreview.Text = "Preview"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(25, 45)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(82, 13)
        Me.Label88.TabIndex = 12
        Me.Label88.Text = "Current Preview"
        '
        'grdMDmanualPreview
        '
        Me.grdMDmanualPreview.AllowUserToAddRows = False
        Me.grdMDmanualPreview.AllowUserToDeleteRows = False
        Me.grdMDmanualPreview.AllowUserToOrderColumns = True
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMDmanualPreview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.grdMDmanualPreview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMDmanualPreview.DefaultCellStyle = DataGridViewCellStyle26
        Me.grdMDmanualPreview.Location = New System.Drawing.Point(28, 61)
        Me.grdMDmanualPreview.Name = "grdMDmanualPreview"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMDmanualPreview.RowHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.grdMDmanualPreview.Size = New System.Drawing.Size(649, 178)
        Me.grdMDmanualPreview.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Label97)
        Me.TabPage1.Controls.Add(Me.RadioButton2)
        Me.TabPage1.Controls.Add(Me.RadioButton1)
        Me.TabPage1.Controls.Add(Me.Label96)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(727, 429)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Error Handling"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.Location = New System.Drawing.Point(212, 169)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(281, 24)
        Me.Label97.TabIndex = 3
        Me.Label97.Text = "Sorry, comming soon in patch 5!"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(240, 117)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(124, 17)
        Me.RadioButton2.TabIndex = 2
        Me.RadioButton2.Text = "Continue to Next Job"
        Me.RadioButton2.UseVisualStyleBackColor = True
        Me.RadioButton2.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(120, 117)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(80, 17)
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Cause Error"
        Me.RadioButton1.UseVisualStyleBackColor = True
        Me.RadioButton1.Visible = False
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(104, 80)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(238, 13)
        Me.Label96.TabIndex = 0
        Me.Label96.Text = "If no records are found by the Mass Distribution..."
        Me.Label96.Visible = False
        '
        'Label95
        '
        Me.Label95.Location = New System.Drawing.Point(19, 13)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(708, 53)
        Me.Label95.TabIndex = 5
        Me.Label95.Text = resources.GetString("Label95.Text")
        '
        'Export
        '
        Me.Export.BackColor = System.Drawing.SystemColors.Control
        Me.Export.Controls.Add(Me.grpEmail)
        Me.Export.Controls.Add(Me.grpExportVia)
        Me.Export.Controls.Add(Me.grpDynamic1)
        Me.Export.Controls.Add(Me.grpFTP)
        Me.Export.Controls.Add(Me.grpFile)
        Me.Export.Controls.Add(Me.grpPrinter)
        Me.Export.Controls.Add(Me.grpEmbeddedHTML)
        Me.Export.Location = New System.Drawing.Point(4, 22)
        Me.Export.Name = "Export"
        Me.Export.Padding = New System.Windows.Forms.Padding(3)
        Me.Export.Size = New System.Drawing.Size(754, 514)
        Me.Export.TabIndex = 1
        Me.Export.Text = "Export Via"
        '
        'grpEmail
        '
        Me.grpEmail.Controls.Add(Me.Label39)
        Me.grpEmail.Controls.Add(Me.ComboBox13)
        Me.grpEmail.Controls.Add(Me.GroupBox3)
        Me.grpEmail.Controls.Add(Me.Label29)
        Me.grpEmail.Controls.Add(Me.txtEmailSubject)
        Me.grpEmail.Controls.Add(Me.Label5)
        Me.grpEmail.Controls.Add(Me.lstEmailDistribution)
        Me.grpEmail.Controls.Add(Me.chkEmailHTML)
        Me.grpEmail.Controls.Add(Me.Label26)
        Me.grpEmail.Controls.Add(Me.Label25)
        Me.grpEmail.Controls.Add(Me.Label24)
        Me.grpEmail.Controls.Add(Me.Label23)
        Me.grpEmail.Controls.Add(Me.txtEmailBody)
        Me.grpEmail.Controls.Add(Me.txtEmailBCC)
        Me.grpEmail.Controls.Add(Me.txtEmailCC)
        Me.grpEmail.Controls.Add(Me.txtEmailTo)
        Me.grpEmail.Controls.Add(Me.Label22)
        Me.grpEmail.Controls.Add(Me.cmbEmailAccount)
        Me.grpEmail.Location = New System.Drawing.Point(8, 182)
        Me.grpEmail.Name = "grpEmail"
        Me.grpEmail.Size = New System.Drawing.Size(734, 305)
        Me.grpEmail.TabIndex = 4
        Me.grpEmail.TabStop = False
        Me.grpEmail.Text = "Email"
        Me.grpEmail.Visible = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(378, 89)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(90, 13)
        Me.Label39.TabIndex = 19
        Me.Label39.Text = "Alt Email Account"
        Me.Label39.Visible = False
        '
        'ComboBox13
        '
        Me.ComboBox13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox13.FormattingEnabled = True
        Me.ComboBox13.Location = New System.Drawing.Point(403, 91)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Size = New System.Drawing.Size(50, 21)
        Me.ComboBox13.TabIndex = 18
        Me.ComboBox13.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ListBox1)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Location = New System.Drawing.Point(521, 53)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(197, 236)
        Me.GroupBox3.TabIndex = 17
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Available dynamic fields"
        '
        'ListBox1
        '
        Me.ListBox1.AllowDrop = True
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Items.AddRange(New Object() {"Group ID", "Group Name", "Group Description", "Job ID", "Job Name", "Job Description", "Item ID", "Item Name", "Item Description", "Export ID", "ShortDate", "ShortTime", "Month", "Day", "Year", "Report Name(s)", "Report Names(s) at Pos X", "Export Location(s)", "Export Location(s) at Pos X", "File Name(s)", "File Name(s) at Pos X", "Link Start", "Link End", "Mass Distribution V1", "Mass Distribution V2", "Mass Distribution V3", "Mass Distribution V4", "Mass Distribution V5", "Mass Distribution V6", "Mass Distribution V7", "Mass Distribution V8", "Mass Distribution V9", "Mass Distribution V10"})
        Me.ListBox1.Location = New System.Drawing.Point(16, 21)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(153, 186)
        Me.ListBox1.TabIndex = 15
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(13, 213)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(173, 13)
        Me.Label35.TabIndex = 5
        Me.Label35.Text = "Drag and drop fields where needed"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(17, 107)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(46, 13)
        Me.Label29.TabIndex = 14
        Me.Label29.Text = "Subject:"
        '
        'txtEmailSubject
        '
        Me.txtEmailSubject.AllowDrop = True
        Me.txtEmailSubject.Location = New System.Drawing.Point(69, 104)
        Me.txtEmailSubject.Name = "txtEmailSubject"
        Me.txtEmailSubject.Size = New System.Drawing.Size(305, 20)
        Me.txtEmailSubject.TabIndex = 13
        Me.txtEmailSubject.Tag = "150"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(396, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Distribution List"
        Me.Label5.Visible = False
        '
        'lstEmailDistribution
        '
        Me.lstEmailDistribution.FormattingEnabled = True
        Me.lstEmailDistribution.Location = New System.Drawing.Point(399, 51)
        Me.lstEmailDistribution.Name = "lstEmailDistribution"
        Me.lstEmailDistribution.Size = New System.Drawing.Size(43, 34)
        Me.lstEmailDistribution.TabIndex = 11
        Me.lstEmailDistribution.Visible = False
        '
        'chkEmailHTML
        '
        Me.chkEmailHTML.AutoSize = True
        Me.chkEmailHTML.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkEmailHTML.Location = New System.Drawing.Point(25, 176)
        Me.chkEmailHTML.Name = "chkEmailHTML"
        Me.chkEmailHTML.Size = New System.Drawing.Size(41, 31)
        Me.chkEmailHTML.TabIndex = 10
        Me.chkEmailHTML.Text = "HTML"
        Me.chkEmailHTML.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(32, 141)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(31, 13)
        Me.Label26.TabIndex = 9
        Me.Label26.Text = "Body"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(32, 79)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(31, 13)
        Me.Label25.TabIndex = 8
        Me.Label25.Text = "BCC:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(40, 27)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(23, 13)
        Me.Label24.TabIndex = 7
        Me.Label24.Text = "To:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(39, 53)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(24, 13)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "CC:"
        '
        'txtEmailBody
        '
        Me.txtEmailBody.AllowDrop = True
        Me.txtEmailBody.Location = New System.Drawing.Point(69, 130)
        Me.txtEmailBody.Multiline = True
        Me.txtEmailBody.Name = "txtEmailBody"
        Me.txtEmailBody.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEmailBody.Size = New System.Drawing.Size(384, 159)
        Me.txtEmailBody.TabIndex = 5
        Me.txtEmailBody.Tag = "3000"
        '
        'txtEmailBCC
        '
        Me.txtEmailBCC.AllowDrop = True
        Me.txtEmailBCC.Location = New System.Drawing.Point(69, 76)
        Me.txtEmailBCC.Name = "txtEmailBCC"
        Me.txtEmailBCC.Size = New System.Drawing.Size(305, 20)
        Me.txtEmailBCC.TabIndex = 4
        Me.txtEmailBCC.Tag = "1500"
        '
        'txtEmailCC
        '
        Me.txtEmailCC.AllowDrop = True
        Me.txtEmailCC.Location = New System.Drawing.Point(69, 50)
        Me.txtEmailCC.Name = "txtEmailCC"
        Me.txtEmailCC.Size = New System.Drawing.Size(305, 20)
        Me.txtEmailCC.TabIndex = 3
        Me.txtEmailCC.Tag = "1500"
        '
        'txtEmailTo
        '
        Me.txtEmailTo.AllowDrop = True
        Me.txtEmailTo.Location = New System.Drawing.Point(69, 24)
        Me.txtEmailTo.Name = "txtEmailTo"
        Me.txtEmailTo.Size = New System.Drawing.Size(305, 20)
        Me.txtEmailTo.TabIndex = 2
        Me.txtEmailTo.Tag = "1500"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(407, 27)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(75, 13)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = "Email Account"
        '
        'cmbEmailAccount
        '
        Me.cmbEmailAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmailAccount.FormattingEnabled = True
        Me.cmbEmailAccount.Location = New System.Drawing.Point(488, 24)
        Me.cmbEmailAccount.Name = "cmbEmailAccount"
        Me.cmbEmailAccount.Size = New System.Drawing.Size(230, 21)
        Me.cmbEmailAccount.TabIndex = 0
        '
        'grpExportVia
        '
        Me.grpExportVia.Controls.Add(Me.optEmbeddedEmail)
        Me.grpExportVia.Controls.Add(Me.optFTPEmail)
        Me.grpExportVia.Controls.Add(Me.optFTP)
        Me.grpExportVia.Controls.Add(Me.optFileEmail)
        Me.grpExportVia.Controls.Add(Me.optFile)
        Me.grpExportVia.Controls.Add(Me.optEmail)
        Me.grpExportVia.Controls.Add(Me.optPrinter)
        Me.grpExportVia.Location = New System.Drawing.Point(8, 10)
        Me.grpExportVia.Name = "grpExportVia"
        Me.grpExportVia.Size = New System.Drawing.Size(734, 74)
        Me.grpExportVia.TabIndex = 2
        Me.grpExportVia.TabStop = False
        Me.grpExportVia.Text = "Export To"
        '
        'optEmbeddedEmail
        '
        Me.optEmbeddedEmail.AutoSize = True
        Me.optEmbeddedEmail.Location = New System.Drawing.Point(141, 45)
        Me.optEmbeddedEmail.Name = "optEmbeddedEmail"
        Me.optEmbeddedEmail.Size = New System.Drawing.Size(159, 17)
        Me.optEmbeddedEmail.TabIndex = 7
        Me.optEmbeddedEmail.Text = "Email with Embedded HTML"
        Me.optEmbeddedEmail.UseVisualStyleBackColor = True
        '
        'optFTPEmail
        '
        Me.optFTPEmail.AutoSize = True
        Me.optFTPEmail.Location = New System.Drawing.Point(519, 45)
        Me.optFTPEmail.Name = "optFTPEmail"
        Me.optFTPEmail.Size = New System.Drawing.Size(171, 17)
        Me.optFTPEmail.TabIndex = 6
        Me.optFTPEmail.Text = "FTP Transfer with Email Notice"
        Me.optFTPEmail.UseVisualStyleBackColor = True
        '
        'optFTP
        '
        Me.optFTP.AutoSize = True
        Me.optFTP.Location = New System.Drawing.Point(519, 22)
        Me.optFTP.Name = "optFTP"
        Me.optFTP.Size = New System.Drawing.Size(87, 17)
        Me.optFTP.TabIndex = 5
        Me.optFTP.Text = "FTP Transfer"
        Me.optFTP.UseVisualStyleBackColor = True
        '
        'optFileEmail
        '
        Me.optFileEmail.AutoSize = True
        Me.optFileEmail.Location = New System.Drawing.Point(311, 45)
        Me.optFileEmail.Name = "optFileEmail"
        Me.optFileEmail.Size = New System.Drawing.Size(167, 17)
        Me.optFileEmail.TabIndex = 4
        Me.optFileEmail.Text = "File Transfer with Email Notice"
        Me.optFileEmail.UseVisualStyleBackColor = True
        '
        'optFile
        '
        Me.optFile.AutoSize = True
        Me.optFile.Location = New System.Drawing.Point(311, 22)
        Me.optFile.Name = "optFile"
        Me.optFile.Size = New System.Drawing.Size(83, 17)
        Me.optFile.TabIndex = 3
        Me.optFile.Text = "File Transfer"
        Me.optFile.UseVisualStyleBackColor = True
        '
        'optEmail
        '
        Me.optEmail.AutoSize = True
        Me.optEmail.Checked = True
        Me.optEmail.Location = New System.Drawing.Point(141, 22)
        Me.optEmail.Name = "optEmail"
        Me.optEmail.Size = New System.Drawing.Size(50, 17)
        Me.optEmail.TabIndex = 2
        Me.optEmail.TabStop = True
        Me.optEmail.Text = "Email"
        Me.optEmail.UseVisualStyleBackColor = True
        '
        'optPrinter
        '
        Me.optPrinter.AutoSize = True
        Me.optPrinter.Location = New System.Drawing.Point(29, 22)
        Me.optPrinter.Name = "optPrinter"
        Me.optPrinter.Size = New System.Drawing.Size(55, 17)
        Me.optPrinter.TabIndex = 1
        Me.optPrinter.Text = "Printer"
        Me.optPrinter.UseVisualStyleBackColor = True
        '
        'grpDynamic1
        '
        Me.grpDynamic1.Controls.Add(Me.ListBox2)
        Me.grpDynamic1.Controls.Add(Me.Label36)
        Me.grpDynamic1.Location = New System.Drawing.Point(545, 190)
        Me.grpDynamic1.Name = "grpDynamic1"
        Me.grpDynamic1.Size = New System.Drawing.Size(197, 127)
        Me.grpDynamic1.TabIndex = 18
        Me.grpDynamic1.TabStop = False
        Me.grpDynamic1.Text = "Available dynamic fields"
        '
        'ListBox2
        '
        Me.ListBox2.AllowDrop = True
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Items.AddRange(New Object() {"Group ID", "Group Name", "Group Description", "Job ID", "Job Name", "Job Description", "Item ID", "Item Name", "Item Description", "Export ID", "ShortDate", "ShortTime", "Month", "Day", "Year", "Report Name", "Mass Distribution V1", "Mass Distribution V2", "Mass Distribution V3", "Mass Distribution V4", "Mass Distribution V5", "Mass Distribution V6", "Mass Distribution V7", "Mass Distribution V8", "Mass Distribution V9", "Mass Distribution V10"})
        Me.ListBox2.Location = New System.Drawing.Point(16, 19)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(153, 82)
        Me.ListBox2.TabIndex = 15
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(13, 104)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(173, 13)
        Me.Label36.TabIndex = 5
        Me.Label36.Text = "Drag and drop fields where needed"
        '
        'grpFTP
        '
        Me.grpFTP.Controls.Add(Me.txtFTPAdditionPath)
        Me.grpFTP.Controls.Add(Me.Label21)
        Me.grpFTP.Controls.Add(Me.Label20)
        Me.grpFTP.Controls.Add(Me.cmbFTP)
        Me.grpFTP.Location = New System.Drawing.Point(8, 92)
        Me.grpFTP.Name = "grpFTP"
        Me.grpFTP.Size = New System.Drawing.Size(734, 83)
        Me.grpFTP.TabIndex = 4
        Me.grpFTP.TabStop = False
        Me.grpFTP.Text = "FTP"
        Me.grpFTP.Visible = False
        '
        'txtFTPAdditionPath
        '
        Me.txtFTPAdditionPath.Location = New System.Drawing.Point(343, 45)
        Me.txtFTPAdditionPath.Name = "txtFTPAdditionPath"
        Me.txtFTPAdditionPath.Size = New System.Drawing.Size(257, 20)
        Me.txtFTPAdditionPath.TabIndex = 3
        Me.txtFTPAdditionPath.Tag = "200"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(340, 29)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(78, 13)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Additional Path"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(66, 29)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(61, 13)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "FTP Server"
        '
        'cmbFTP
        '
        Me.cmbFTP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFTP.FormattingEnabled = True
        Me.cmbFTP.Location = New System.Drawing.Point(69, 45)
        Me.cmbFTP.Name = "cmbFTP"
        Me.cmbFTP.Size = New System.Drawing.Size(260, 21)
        Me.cmbFTP.TabIndex = 0
        '
        'grpFile
        '
        Me.grpFile.Controls.Add(Me.Label9)
        Me.grpFile.Controls.Add(Me.Label8)
        Me.grpFile.Controls.Add(Me.cmdFileLocation)
        Me.grpFile.Controls.Add(Me.txtFileLocation)
        Me.grpFile.Controls.Add(Me.chkOverWrite)
        Me.grpFile.Location = New System.Drawing.Point(8, 92)
        Me.grpFile.Name = "grpFile"
        Me.grpFile.Size = New System.Drawing.Size(734, 83)
        Me.grpFile.TabIndex = 5
        Me.grpFile.TabStop = False
        Me.grpFile.Text = "File Transfer"
        Me.grpFile.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(40, 59)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(286, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Note: Always use a UNC path to specify an export location."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(26, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Export directory location"
        '
        'cmdFileLocation
        '
        Me.cmdFileLocation.Location = New System.Drawing.Point(560, 34)
        Me.cmdFileLocation.Name = "cmdFileLocation"
        Me.cmdFileLocation.Size = New System.Drawing.Size(24, 21)
        Me.cmdFileLocation.TabIndex = 2
        Me.cmdFileLocation.Text = "..."
        Me.cmdFileLocation.UseVisualStyleBackColor = True
        '
        'txtFileLocation
        '
        Me.txtFileLocation.AllowDrop = True
        Me.txtFileLocation.Location = New System.Drawing.Point(29, 35)
        Me.txtFileLocation.Name = "txtFileLocation"
        Me.txtFileLocation.Size = New System.Drawing.Size(525, 20)
        Me.txtFileLocation.TabIndex = 1
        Me.txtFileLocation.Tag = "400"
        '
        'chkOverWrite
        '
        Me.chkOverWrite.AutoSize = True
        Me.chkOverWrite.Location = New System.Drawing.Point(596, 37)
        Me.chkOverWrite.Name = "chkOverWrite"
        Me.chkOverWrite.Size = New System.Drawing.Size(132, 17)
        Me.chkOverWrite.TabIndex = 0
        Me.chkOverWrite.Text = "Overwrite Existing File "
        Me.chkOverWrite.UseVisualStyleBackColor = True
        '
        'grpPrinter
        '
        Me.grpPrinter.Controls.Add(Me.cntCopies)
        Me.grpPrinter.Controls.Add(Me.cmbPrinters)
        Me.grpPrinter.Location = New System.Drawing.Point(8, 93)
        Me.grpPrinter.Name = "grpPrinter"
        Me.grpPrinter.Size = New System.Drawing.Size(734, 83)
        Me.grpPrinter.TabIndex = 3
        Me.grpPrinter.TabStop = False
        Me.grpPrinter.Text = "Printer"
        Me.grpPrinter.Visible = False
        '
        'cntCopies
        '
        Me.cntCopies.Location = New System.Drawing.Point(381, 35)
        Me.cntCopies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cntCopies.Name = "cntCopies"
        Me.cntCopies.Size = New System.Drawing.Size(49, 20)
        Me.cntCopies.TabIndex = 1
        Me.cntCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmbPrinters
        '
        Me.cmbPrinters.FormattingEnabled = True
        Me.cmbPrinters.Location = New System.Drawing.Point(61, 34)
        Me.cmbPrinters.Name = "cmbPrinters"
        Me.cmbPrinters.Size = New System.Drawing.Size(305, 21)
        Me.cmbPrinters.TabIndex = 0
        '
        'grpEmbeddedHTML
        '
        Me.grpEmbeddedHTML.Controls.Add(Me.chkAddImages)
        Me.grpEmbeddedHTML.Controls.Add(Me.chkStripHtml)
        Me.grpEmbeddedHTML.Controls.Add(Me.chkAddHeader)
        Me.grpEmbeddedHTML.Controls.Add(Me.optHtml40)
        Me.grpEmbeddedHTML.Controls.Add(Me.optHtml32)
        Me.grpEmbeddedHTML.Location = New System.Drawing.Point(8, 90)
        Me.grpEmbeddedHTML.Name = "grpEmbeddedHTML"
        Me.grpEmbeddedHTML.Size = New System.Drawing.Size(734, 86)
        Me.grpEmbeddedHTML.TabIndex = 41
        Me.grpEmbeddedHTML.TabStop = False
        Me.grpEmbeddedHTML.Text = "Embedded HTML Options"
        Me.grpEmbeddedHTML.Visible = False
        '
        'chkAddImages
        '
        Me.chkAddImages.AutoSize = True
        Me.chkAddImages.Location = New System.Drawing.Point(359, 39)
        Me.chkAddImages.Name = "chkAddImages"
        Me.chkAddImages.Size = New System.Drawing.Size(94, 17)
        Me.chkAddImages.TabIndex = 4
        Me.chkAddImages.Text = "Attach Images"
        Me.chkAddImages.UseVisualStyleBackColor = True
        '
        'chkStripHtml
        '
        Me.chkStripHtml.AutoSize = True
        Me.chkStripHtml.Location = New System.Drawing.Point(482, 39)
        Me.chkStripHtml.Name = "chkStripHtml"
        Me.chkStripHtml.Size = New System.Drawing.Size(234, 17)
        Me.chkStripHtml.TabIndex = 3
        Me.chkStripHtml.Text = "Strip HTML Code ( used for mobile devices )"
        Me.chkStripHtml.UseVisualStyleBackColor = True
        Me.chkStripHtml.Visible = False
        '
        'chkAddHeader
        '
        Me.chkAddHeader.AutoSize = True
        Me.chkAddHeader.Location = New System.Drawing.Point(187, 39)
        Me.chkAddHeader.Name = "chkAddHeader"
        Me.chkAddHeader.Size = New System.Drawing.Size(149, 17)
        Me.chkAddHeader.TabIndex = 2
        Me.chkAddHeader.Text = "Add Report Name Header"
        Me.chkAddHeader.UseVisualStyleBackColor = True
        Me.chkAddHeader.Visible = False
        '
        'optHtml40
        '
        Me.optHtml40.AutoSize = True
        Me.optHtml40.Checked = True
        Me.optHtml40.Location = New System.Drawing.Point(42, 51)
        Me.optHtml40.Name = "optHtml40"
        Me.optHtml40.Size = New System.Drawing.Size(73, 17)
        Me.optHtml40.TabIndex = 1
        Me.optHtml40.TabStop = True
        Me.optHtml40.Text = "HTML 4.0"
        Me.optHtml40.UseVisualStyleBackColor = True
        '
        'optHtml32
        '
        Me.optHtml32.AutoSize = True
        Me.optHtml32.Location = New System.Drawing.Point(42, 28)
        Me.optHtml32.Name = "optHtml32"
        Me.optHtml32.Size = New System.Drawing.Size(73, 17)
        Me.optHtml32.TabIndex = 0
        Me.optHtml32.Text = "HTML 3.2"
        Me.optHtml32.UseVisualStyleBackColor = True
        '
        'Encryption
        '
        Me.Encryption.BackColor = System.Drawing.SystemColors.Control
        Me.Encryption.Controls.Add(Me.grpEncryption)
        Me.Encryption.Controls.Add(Me.GroupBox7)
        Me.Encryption.Controls.Add(Me.Label65)
        Me.Encryption.Controls.Add(Me.GroupBox4)
        Me.Encryption.Controls.Add(Me.chkEnableEncryption)
        Me.Encryption.Location = New System.Drawing.Point(4, 22)
        Me.Encryption.Name = "Encryption"
        Me.Encryption.Padding = New System.Windows.Forms.Padding(3)
        Me.Encryption.Size = New System.Drawing.Size(754, 514)
        Me.Encryption.TabIndex = 7
        Me.Encryption.Text = "Encryption"
        '
        'grpEncryption
        '
        Me.grpEncryption.Controls.Add(Me.grpEncryptPassword)
        Me.grpEncryption.Controls.Add(Me.grpEncryptAttach)
        Me.grpEncryption.Enabled = False
        Me.grpEncryption.Location = New System.Drawing.Point(17, 60)
        Me.grpEncryption.Name = "grpEncryption"
        Me.grpEncryption.Size = New System.Drawing.Size(711, 140)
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
        Me.grpEncryptPassword.Location = New System.Drawing.Point(6, 24)
        Me.grpEncryptPassword.Name = "grpEncryptPassword"
        Me.grpEncryptPassword.Size = New System.Drawing.Size(403, 83)
        Me.grpEncryptPassword.TabIndex = 9
        Me.grpEncryptPassword.TabStop = False
        Me.grpEncryptPassword.Text = "Password"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(203, 34)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(53, 13)
        Me.Label28.TabIndex = 7
        Me.Label28.Text = "Password"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(214, 55)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(42, 13)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = "Confirm"
        '
        'optEncyptionSendPassword
        '
        Me.optEncyptionSendPassword.AutoSize = True
        Me.optEncyptionSendPassword.Location = New System.Drawing.Point(30, 34)
        Me.optEncyptionSendPassword.Name = "optEncyptionSendPassword"
        Me.optEncyptionSendPassword.Size = New System.Drawing.Size(118, 17)
        Me.optEncyptionSendPassword.TabIndex = 2
        Me.optEncyptionSendPassword.Text = "Pre-Send Password"
        Me.optEncyptionSendPassword.UseVisualStyleBackColor = True
        '
        'optEncyptionSendRandom
        '
        Me.optEncyptionSendRandom.AutoSize = True
        Me.optEncyptionSendRandom.Checked = True
        Me.optEncyptionSendRandom.Location = New System.Drawing.Point(30, 15)
        Me.optEncyptionSendRandom.Name = "optEncyptionSendRandom"
        Me.optEncyptionSendRandom.Size = New System.Drawing.Size(161, 17)
        Me.optEncyptionSendRandom.TabIndex = 1
        Me.optEncyptionSendRandom.TabStop = True
        Me.optEncyptionSendRandom.Text = "Pre-Send Random Password"
        Me.optEncyptionSendRandom.UseVisualStyleBackColor = True
    End Sub

End Class
