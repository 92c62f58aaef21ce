Partial Class Job
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmbMDLink3.TabIndex = 40
        '
        'cmbMDCondition3
        '
        Me.cmbMDCondition3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDCondition3.Enabled = False
        Me.cmbMDCondition3.FormattingEnabled = True
        Me.cmbMDCondition3.Items.AddRange(New Object() {"=", ">", "<", ">=", "<=", "<>"})
        Me.cmbMDCondition3.Location = New System.Drawing.Point(318, 210)
        Me.cmbMDCondition3.Name = "cmbMDCondition3"
        Me.cmbMDCondition3.Size = New System.Drawing.Size(101, 21)
        Me.cmbMDCondition3.TabIndex = 39
        '
        'cmbMDRecordSelect3
        '
        Me.cmbMDRecordSelect3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDRecordSelect3.Enabled = False
        Me.cmbMDRecordSelect3.FormattingEnabled = True
        Me.cmbMDRecordSelect3.Location = New System.Drawing.Point(73, 210)
        Me.cmbMDRecordSelect3.Name = "cmbMDRecordSelect3"
        Me.cmbMDRecordSelect3.Size = New System.Drawing.Size(219, 21)
        Me.cmbMDRecordSelect3.TabIndex = 38
        '
        'txtMDFilter2
        '
        Me.txtMDFilter2.Enabled = False
        Me.txtMDFilter2.Location = New System.Drawing.Point(444, 128)
        Me.txtMDFilter2.Name = "txtMDFilter2"
        Me.txtMDFilter2.Size = New System.Drawing.Size(194, 20)
        Me.txtMDFilter2.TabIndex = 37
        '
        'cmbMDLink2
        '
        Me.cmbMDLink2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDLink2.Enabled = False
        Me.cmbMDLink2.FormattingEnabled = True
        Me.cmbMDLink2.Items.AddRange(New Object() {"(None)", "AND", "OR"})
        Me.cmbMDLink2.Location = New System.Drawing.Point(73, 169)
        Me.cmbMDLink2.Name = "cmbMDLink2"
        Me.cmbMDLink2.Size = New System.Drawing.Size(82, 21)
        Me.cmbMDLink2.TabIndex = 36
        '
        'cmbMDCondition2
        '
        Me.cmbMDCondition2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDCondition2.Enabled = False
        Me.cmbMDCondition2.FormattingEnabled = True
        Me.cmbMDCondition2.Items.AddRange(New Object() {"=", ">", "<", ">=", "<=", "<>"})
        Me.cmbMDCondition2.Location = New System.Drawing.Point(318, 127)
        Me.cmbMDCondition2.Name = "cmbMDCondition2"
        Me.cmbMDCondition2.Size = New System.Drawing.Size(101, 21)
        Me.cmbMDCondition2.TabIndex = 35
        '
        'cmbMDRecordSelect2
        '
        Me.cmbMDRecordSelect2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDRecordSelect2.Enabled = False
        Me.cmbMDRecordSelect2.FormattingEnabled = True
        Me.cmbMDRecordSelect2.Location = New System.Drawing.Point(73, 127)
        Me.cmbMDRecordSelect2.Name = "cmbMDRecordSelect2"
        Me.cmbMDRecordSelect2.Size = New System.Drawing.Size(219, 21)
        Me.cmbMDRecordSelect2.TabIndex = 34
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(441, 28)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(29, 13)
        Me.Label30.TabIndex = 33
        Me.Label30.Text = "Filter"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(315, 27)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(51, 13)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "Condition"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(70, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Field Name"
        '
        'txtMDFilter1
        '
        Me.txtMDFilter1.Enabled = False
        Me.txtMDFilter1.Location = New System.Drawing.Point(444, 44)
        Me.txtMDFilter1.Name = "txtMDFilter1"
        Me.txtMDFilter1.Size = New System.Drawing.Size(194, 20)
        Me.txtMDFilter1.TabIndex = 30
        '
        'cmbMDLink1
        '
        Me.cmbMDLink1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDLink1.Enabled = False
        Me.cmbMDLink1.FormattingEnabled = True
        Me.cmbMDLink1.Items.AddRange(New Object() {"(None)", "AND", "OR"})
        Me.cmbMDLink1.Location = New System.Drawing.Point(73, 85)
        Me.cmbMDLink1.Name = "cmbMDLink1"
        Me.cmbMDLink1.Size = New System.Drawing.Size(82, 21)
        Me.cmbMDLink1.TabIndex = 29
        '
        'cmbMDCondition1
        '
        Me.cmbMDCondition1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDCondition1.Enabled = False
        Me.cmbMDCondition1.FormattingEnabled = True
        Me.cmbMDCondition1.Items.AddRange(New Object() {"=", ">", "<", ">=", "<=", "<>"})
        Me.cmbMDCondition1.Location = New System.Drawing.Point(318, 43)
        Me.cmbMDCondition1.Name = "cmbMDCondition1"
        Me.cmbMDCondition1.Size = New System.Drawing.Size(101, 21)
        Me.cmbMDCondition1.TabIndex = 28
        '
        'cmbMDRecordSelect1
        '
        Me.cmbMDRecordSelect1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDRecordSelect1.FormattingEnabled = True
        Me.cmbMDRecordSelect1.Location = New System.Drawing.Point(73, 43)
        Me.cmbMDRecordSelect1.Name = "cmbMDRecordSelect1"
        Me.cmbMDRecordSelect1.Size = New System.Drawing.Size(219, 21)
        Me.cmbMDRecordSelect1.TabIndex = 27
        '
        'tabMDautoLinking
        '
        Me.tabMDautoLinking.BackColor = System.Drawing.SystemColors.Control
        Me.tabMDautoLinking.Controls.Add(Me.cmdMDClearLinking)
        Me.tabMDautoLinking.Controls.Add(Me.Label56)
        Me.tabMDautoLinking.Controls.Add(Me.Label46)
        Me.tabMDautoLinking.Controls.Add(Me.cmbMDVarLink10)
        Me.tabMDautoLinking.Controls.Add(Me.cmbMDVarLink9)
        Me.tabMDautoLinking.Controls.Add(Me.cmbMDVarLink8)
        Me.tabMDautoLinking.Controls.Add(Me.Label34)
        Me.tabMDautoLinking.Controls.Add(Me.Label37)
        Me.tabMDautoLinking.Controls.Add(Me.Label38)
        Me.tabMDautoLinking.Controls.Add(Me.cmbMDVarLink7)
        Me.tabMDautoLinking.Controls.Add(Me.cmbMDVarLink6)
        Me.tabMDautoLinking.Controls.Add(Me.cmbMDVarLink5)
        Me.tabMDautoLinking.Controls.Add(Me.cmbMDVarLink4)
        Me.tabMDautoLinking.Controls.Add(Me.cmbMDVarLink3)
        Me.tabMDautoLinking.Controls.Add(Me.cmbMDVarLink2)
        Me.tabMDautoLinking.Controls.Add(Me.cmbMDVarLink1)
        Me.tabMDautoLinking.Controls.Add(Me.Label18)
        Me.tabMDautoLinking.Controls.Add(Me.Label17)
        Me.tabMDautoLinking.Controls.Add(Me.Label16)
        Me.tabMDautoLinking.Controls.Add(Me.Label15)
        Me.tabMDautoLinking.Controls.Add(Me.Label14)
        Me.tabMDautoLinking.Controls.Add(Me.Label13)
        Me.tabMDautoLinking.Controls.Add(Me.Label12)
        Me.tabMDautoLinking.Location = New System.Drawing.Point(4, 22)
        Me.tabMDautoLinking.Name = "tabMDautoLinking"
        Me.tabMDautoLinking.Size = New System.Drawing.Size(701, 394)
        Me.tabMDautoLinking.TabIndex = 4
        Me.tabMDautoLinking.Text = "Variable Linking"
        '
        'cmdMDClearLinking
        '
        Me.cmdMDClearLinking.Location = New System.Drawing.Point(553, 275)
        Me.cmdMDClearLinking.Name = "cmdMDClearLinking"
        Me.cmdMDClearLinking.Size = New System.Drawing.Size(88, 21)
        Me.cmdMDClearLinking.TabIndex = 45
        Me.cmdMDClearLinking.Text = "Clear Selection"
        Me.cmdMDClearLinking.UseVisualStyleBackColor = True
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(426, 69)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(60, 13)
        Me.Label56.TabIndex = 44
        Me.Label56.Text = "Field Name"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(113, 69)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(60, 13)
        Me.Label46.TabIndex = 43
        Me.Label46.Text = "Field Name"
        '
        'cmbMDVarLink10
        '
        Me.cmbMDVarLink10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDVarLink10.FormattingEnabled = True
        Me.cmbMDVarLink10.Location = New System.Drawing.Point(429, 221)
        Me.cmbMDVarLink10.Name = "cmbMDVarLink10"
        Me.cmbMDVarLink10.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDVarLink10.TabIndex = 42
        '
        'cmbMDVarLink9
        '
        Me.cmbMDVarLink9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDVarLink9.FormattingEnabled = True
        Me.cmbMDVarLink9.Location = New System.Drawing.Point(429, 187)
        Me.cmbMDVarLink9.Name = "cmbMDVarLink9"
        Me.cmbMDVarLink9.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDVarLink9.TabIndex = 41
        '
        'cmbMDVarLink8
        '
        Me.cmbMDVarLink8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDVarLink8.FormattingEnabled = True
        Me.cmbMDVarLink8.Location = New System.Drawing.Point(429, 153)
        Me.cmbMDVarLink8.Name = "cmbMDVarLink8"
        Me.cmbMDVarLink8.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDVarLink8.TabIndex = 40
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(363, 224)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(60, 13)
        Me.Label34.TabIndex = 39
        Me.Label34.Text = "Variable 10"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(369, 190)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(54, 13)
        Me.Label37.TabIndex = 38
        Me.Label37.Text = "Variable 9"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(369, 156)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(54, 13)
        Me.Label38.TabIndex = 37
        Me.Label38.Text = "Variable 8"
        '
        'cmbMDVarLink7
        '
        Me.cmbMDVarLink7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDVarLink7.FormattingEnabled = True
        Me.cmbMDVarLink7.Location = New System.Drawing.Point(429, 119)
        Me.cmbMDVarLink7.Name = "cmbMDVarLink7"
        Me.cmbMDVarLink7.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDVarLink7.TabIndex = 36
        '
        'cmbMDVarLink6
        '
        Me.cmbMDVarLink6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDVarLink6.FormattingEnabled = True
        Me.cmbMDVarLink6.Location = New System.Drawing.Point(429, 85)
        Me.cmbMDVarLink6.Name = "cmbMDVarLink6"
        Me.cmbMDVarLink6.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDVarLink6.TabIndex = 35
        '
        'cmbMDVarLink5
        '
        Me.cmbMDVarLink5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDVarLink5.FormattingEnabled = True
        Me.cmbMDVarLink5.Location = New System.Drawing.Point(116, 221)
        Me.cmbMDVarLink5.Name = "cmbMDVarLink5"
        Me.cmbMDVarLink5.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDVarLink5.TabIndex = 34
        '
        'cmbMDVarLink4
        '
        Me.cmbMDVarLink4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDVarLink4.FormattingEnabled = True
        Me.cmbMDVarLink4.Location = New System.Drawing.Point(116, 187)
        Me.cmbMDVarLink4.Name = "cmbMDVarLink4"
        Me.cmbMDVarLink4.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDVarLink4.TabIndex = 33
        '
        'cmbMDVarLink3
        '
        Me.cmbMDVarLink3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDVarLink3.FormattingEnabled = True
        Me.cmbMDVarLink3.Location = New System.Drawing.Point(116, 153)
        Me.cmbMDVarLink3.Name = "cmbMDVarLink3"
        Me.cmbMDVarLink3.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDVarLink3.TabIndex = 32
        '
        'cmbMDVarLink2
        '
        Me.cmbMDVarLink2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDVarLink2.FormattingEnabled = True
        Me.cmbMDVarLink2.Location = New System.Drawing.Point(116, 119)
        Me.cmbMDVarLink2.Name = "cmbMDVarLink2"
        Me.cmbMDVarLink2.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDVarLink2.TabIndex = 31
        '
        'cmbMDVarLink1
        '
        Me.cmbMDVarLink1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDVarLink1.FormattingEnabled = True
        Me.cmbMDVarLink1.Location = New System.Drawing.Point(116, 85)
        Me.cmbMDVarLink1.Name = "cmbMDVarLink1"
        Me.cmbMDVarLink1.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDVarLink1.TabIndex = 30
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(369, 122)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(54, 13)
        Me.Label18.TabIndex = 29
        Me.Label18.Text = "Variable 7"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(369, 88)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(54, 13)
        Me.Label17.TabIndex = 28
        Me.Label17.Text = "Variable 6"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(56, 224)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(54, 13)
        Me.Label16.TabIndex = 27
        Me.Label16.Text = "Variable 5"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(56, 190)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(54, 13)
        Me.Label15.TabIndex = 26
        Me.Label15.Text = "Variable 4"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(56, 156)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(54, 13)
        Me.Label14.TabIndex = 25
        Me.Label14.Text = "Variable 3"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(56, 122)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 13)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Variable 2"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(56, 88)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 13)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Variable 1"
        '
        'tabMDautoCompletion
        '
        Me.tabMDautoCompletion.BackColor = System.Drawing.SystemColors.Control
        Me.tabMDautoCompletion.Controls.Add(Me.Label105)
        Me.tabMDautoCompletion.Controls.Add(Me.TabControl1)
        Me.tabMDautoCompletion.Location = New System.Drawing.Point(4, 22)
        Me.tabMDautoCompletion.Name = "tabMDautoCompletion"
        Me.tabMDautoCompletion.Size = New System.Drawing.Size(701, 394)
        Me.tabMDautoCompletion.TabIndex = 5
        Me.tabMDautoCompletion.Text = "Logging"
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(152, 11)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(533, 13)
        Me.Label105.TabIndex = 63
        Me.Label105.Text = "This optional step logs the progress of the Mass Distribution module to help in t" & _
            "he tracking of records processed."
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(3, 11)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(672, 380)
        Me.TabControl1.TabIndex = 62
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.cmdClearMassLog1)
        Me.TabPage2.Controls.Add(Me.chkAutoEnableMassLogging)
        Me.TabPage2.Controls.Add(Me.txtMDAutoCompletion1)
        Me.TabPage2.Controls.Add(Me.Label47)
        Me.TabPage2.Controls.Add(Me.txtMDAutoCompletion2)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Label55)
        Me.TabPage2.Controls.Add(Me.txtMDAutoCompletion3)
        Me.TabPage2.Controls.Add(Me.cmbMDCompletion1)
        Me.TabPage2.Controls.Add(Me.Label54)
        Me.TabPage2.Controls.Add(Me.Label52)
        Me.TabPage2.Controls.Add(Me.Label53)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(664, 354)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = "Internal"
        '
        'cmdClearMassLog1
        '
        Me.cmdClearMassLog1.Location = New System.Drawing.Point(13, 276)
        Me.cmdClearMassLog1.Name = "cmdClearMassLog1"
        Me.cmdClearMassLog1.Size = New System.Drawing.Size(116, 25)
        Me.cmdClearMassLog1.TabIndex = 43
        Me.cmdClearMassLog1.Text = "Clear All Events "
        Me.cmdClearMassLog1.UseVisualStyleBackColor = True
        '
        'chkAutoEnableMassLogging
        '
        Me.chkAutoEnableMassLogging.AutoSize = True
        Me.chkAutoEnableMassLogging.Location = New System.Drawing.Point(6, 17)
        Me.chkAutoEnableMassLogging.Name = "chkAutoEnableMassLogging"
        Me.chkAutoEnableMassLogging.Size = New System.Drawing.Size(168, 17)
        Me.chkAutoEnableMassLogging.TabIndex = 59
        Me.chkAutoEnableMassLogging.Text = "Enable Internal Detail Logging"
        Me.chkAutoEnableMassLogging.UseVisualStyleBackColor = True
        '
        'txtMDAutoCompletion1
        '
        Me.txtMDAutoCompletion1.Location = New System.Drawing.Point(481, 129)
        Me.txtMDAutoCompletion1.Name = "txtMDAutoCompletion1"
        Me.txtMDAutoCompletion1.Size = New System.Drawing.Size(143, 20)
        Me.txtMDAutoCompletion1.TabIndex = 28
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(32, 136)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(60, 13)
        Me.Label47.TabIndex = 33
        Me.Label47.Text = "Field Name"
        '
        'txtMDAutoCompletion2
        '
        Me.txtMDAutoCompletion2.Location = New System.Drawing.Point(481, 155)
        Me.txtMDAutoCompletion2.Name = "txtMDAutoCompletion2"
        Me.txtMDAutoCompletion2.Size = New System.Drawing.Size(143, 20)
        Me.txtMDAutoCompletion2.TabIndex = 30
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(32, 96)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(277, 13)
        Me.Label11.TabIndex = 42
        Me.Label11.Text = "Select the Field name, type of event and the value to log."
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(372, 182)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(90, 13)
        Me.Label55.TabIndex = 41
        Me.Label55.Text = "Failed Completion"
        '
        'txtMDAutoCompletion3
        '
        Me.txtMDAutoCompletion3.Location = New System.Drawing.Point(481, 181)
        Me.txtMDAutoCompletion3.Name = "txtMDAutoCompletion3"
        Me.txtMDAutoCompletion3.Size = New System.Drawing.Size(143, 20)
        Me.txtMDAutoCompletion3.TabIndex = 32
        '
        'cmbMDCompletion1
        '
        Me.cmbMDCompletion1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDCompletion1.FormattingEnabled = True
        Me.cmbMDCompletion1.Location = New System.Drawing.Point(35, 152)
        Me.cmbMDCompletion1.Name = "cmbMDCompletion1"
        Me.cmbMDCompletion1.Size = New System.Drawing.Size(206, 21)
        Me.cmbMDCompletion1.TabIndex = 27
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(348, 156)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(114, 13)
        Me.Label54.TabIndex = 40
        Me.Label54.Text = "Successful Completion"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(478, 112)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(39, 13)
        Me.Label52.TabIndex = 38
        Me.Label52.Text = "Set To"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(366, 131)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(96, 13)
        Me.Label53.TabIndex = 39
        Me.Label53.Text = "Start of Processing"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.GroupBox11)
        Me.TabPage3.Controls.Add(Me.GroupBox9)
        Me.TabPage3.Controls.Add(Me.GroupBox10)
        Me.TabPage3.Controls.Add(Me.RadioButton5)
        Me.TabPage3.Controls.Add(Me.chkExternalLogging)
        Me.TabPage3.Controls.Add(Me.RadioButton4)
        Me.TabPage3.Controls.Add(Me.RadioButton3)
        Me.TabPage3.Controls.Add(Me.Label50)
        Me.TabPage3.Controls.Add(Me.Label100)
        Me.TabPage3.Controls.Add(Me.Label51)
        Me.TabPage3.Controls.Add(Me.TextBox9)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(664, 354)
        Me.TabPage3.TabIndex = 1
        Me.TabPage3.Text = "External"
        '
        'GroupBox11
        '
        Me.GroupBox11.Location = New System.Drawing.Point(383, 265)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(242, 57)
        Me.GroupBox11.TabIndex = 67
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Where"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.cmbMDAutoLoggingFieldStart)
        Me.GroupBox9.Controls.Add(Me.Label101)
        Me.GroupBox9.Controls.Add(Me.Label104)
        Me.GroupBox9.Controls.Add(Me.cmbMDAutoLoggingFieldComplete)
        Me.GroupBox9.Controls.Add(Me.Label99)
        Me.GroupBox9.Controls.Add(Me.cmbMDAutoLoggingFieldFailed)
        Me.GroupBox9.Controls.Add(Me.Label98)
        Me.GroupBox9.Controls.Add(Me.TextBox8)
        Me.GroupBox9.Controls.Add(Me.Label103)
        Me.GroupBox9.Controls.Add(Me.TextBox7)
        Me.GroupBox9.Controls.Add(Me.TextBox6)
        Me.GroupBox9.Location = New System.Drawing.Point(17, 105)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(453, 156)
        Me.GroupBox9.TabIndex = 65
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Set"
        '
        'cmbMDAutoLoggingFieldStart
        '
        Me.cmbMDAutoLoggingFieldStart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDAutoLoggingFieldStart.FormattingEnabled = True
        Me.cmbMDAutoLoggingFieldStart.Location = New System.Drawing.Point(91, 36)
        Me.cmbMDAutoLoggingFieldStart.Name = "cmbMDAutoLoggingFieldStart"
        Me.cmbMDAutoLoggingFieldStart.Size = New System.Drawing.Size(136, 21)
        Me.cmbMDAutoLoggingFieldStart.TabIndex = 51
        '
        'Label101
        '
        Me.Label101.Location = New System.Drawing.Point(23, 28)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(62, 33)
        Me.Label101.TabIndex = 48
        Me.Label101.Text = "Start of Processing"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(88, 19)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(60, 13)
        Me.Label104.TabIndex = 52
        Me.Label104.Text = "Field Name"
        '
        'cmbMDAutoLoggingFieldComplete
        '
        Me.cmbMDAutoLoggingFieldComplete.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDAutoLoggingFieldComplete.FormattingEnabled = True
        Me.cmbMDAutoLoggingFieldComplete.Location = New System.Drawing.Point(91, 79)
        Me.cmbMDAutoLoggingFieldComplete.Name = "cmbMDAutoLoggingFieldComplete"
        Me.cmbMDAutoLoggingFieldComplete.Size = New System.Drawing.Size(136, 21)
        Me.cmbMDAutoLoggingFieldComplete.TabIndex = 53
        '
        'Label99
        '
        Me.Label99.Location = New System.Drawing.Point(21, 72)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(64, 31)
        Me.Label99.TabIndex = 49
        Me.Label99.Text = "Successful Completion"
        '
        'cmbMDAutoLoggingFieldFailed
        '
        Me.cmbMDAutoLoggingFieldFailed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDAutoLoggingFieldFailed.FormattingEnabled = True
        Me.cmbMDAutoLoggingFieldFailed.Location = New System.Drawing.Point(91, 122)
        Me.cmbMDAutoLoggingFieldFailed.Name = "cmbMDAutoLoggingFieldFailed"
        Me.cmbMDAutoLoggingFieldFailed.Size = New System.Drawing.Size(136, 21)
        Me.cmbMDAutoLoggingFieldFailed.TabIndex = 55
        '
        'Label98
        '
        Me.Label98.Location = New System.Drawing.Point(19, 116)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(66, 28)
        Me.Label98.TabIndex = 50
        Me.Label98.Text = "Failed Completion"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(253, 122)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(143, 20)
        Me.TextBox8.TabIndex = 44
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(278, 19)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(52, 13)
        Me.Label103.TabIndex = 47
        Me.Label103.Text = "Equial To"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(253, 79)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(143, 20)
        Me.TextBox7.TabIndex = 43
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(253, 37)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(143, 20)
        Me.TextBox6.TabIndex = 42
        '
        'GroupBox10
        '
        Me.GroupBox10.Location = New System.Drawing.Point(17, 42)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(251, 57)
        Me.GroupBox10.TabIndex = 66
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Update"
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(217, 310)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(53, 17)
        Me.RadioButton5.TabIndex = 64
        Me.RadioButton5.Text = "Failed"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'chkExternalLogging
        '
        Me.chkExternalLogging.AutoSize = True
        Me.chkExternalLogging.Location = New System.Drawing.Point(6, 17)
        Me.chkExternalLogging.Name = "chkExternalLogging"
        Me.chkExternalLogging.Size = New System.Drawing.Size(171, 17)
        Me.chkExternalLogging.TabIndex = 0
        Me.chkExternalLogging.Text = "Enable External Detail Logging"
        Me.chkExternalLogging.UseVisualStyleBackColor = True
        Me.chkExternalLogging.Visible = False
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(134, 310)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(77, 17)
        Me.RadioButton4.TabIndex = 63
        Me.RadioButton4.Text = "Successful"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Location = New System.Drawing.Point(81, 310)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(47, 17)
        Me.RadioButton3.TabIndex = 62
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Start"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.Red
        Me.Label50.Location = New System.Drawing.Point(168, 1)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(119, 20)
        Me.Label50.TabIndex = 58
        Me.Label50.Text = "WARNING !!!!"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(3, 312)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(52, 13)
        Me.Label100.TabIndex = 61
        Me.Label100.Text = "SQL Text"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(246, 21)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(412, 13)
        Me.Label51.TabIndex = 59
        Me.Label51.Text = "External updates can NOT be undone.  Please be very careful when using this optio" & _
            "n!"
        '
        'TextBox9
        '
        Me.TextBox9.Enabled = False
        Me.TextBox9.Location = New System.Drawing.Point(6, 328)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(634, 20)
        Me.TextBox9.TabIndex = 60
        '
        'tabMDautoPreview
        '
        Me.tabMDautoPreview.BackColor = System.Drawing.SystemColors.Control
        Me.tabMDautoPreview.Controls.Add(Me.Label87)
        Me.tabMDautoPreview.Controls.Add(Me.Label86)
        Me.tabMDautoPreview.Controls.Add(Me.txtMDautoCurrentSQL)
        Me.tabMDautoPreview.Controls.Add(Me.grdMDautoPreview)
        Me.tabMDautoPreview.Location = New System.Drawing.Point(4, 22)
        Me.tabMDautoPreview.Name = "tabMDautoPreview"
        Me.tabMDautoPreview.Size = New System.Drawing.Size(701, 394)
        Me.tabMDautoPreview.TabIndex = 6
        Me.tabMDautoPreview.Text = "Preview"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(30, 164)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(82, 13)
        Me.Label87.TabIndex = 11
        Me.Label87.Text = "Current Preview"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(30, 18)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(65, 13)
        Me.Label86.TabIndex = 10
        Me.Label86.Text = "Current SQL"
        '
        'txtMDautoCurrentSQL
        '
        Me.txtMDautoCurrentSQL.Enabled = False
        Me.txtMDautoCurrentSQL.Location = New System.Drawing.Point(33, 34)
        Me.txtMDautoCurrentSQL.Multiline = True
        Me.txtMDautoCurrentSQL.Name = "txtMDautoCurrentSQL"
        Me.txtMDautoCurrentSQL.Size = New System.Drawing.Size(649, 114)
        Me.txtMDautoCurrentSQL.TabIndex = 3
        '
        'grdMDautoPreview
        '
        Me.grdMDautoPreview.AllowUserToAddRows = False
        Me.grdMDautoPreview.AllowUserToDeleteRows = False
        Me.grdMDautoPreview.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMDautoPreview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdMDautoPreview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMDautoPreview.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdMDautoPreview.Location = New System.Drawing.Point(33, 180)
        Me.grdMDautoPreview.Name = "grdMDautoPreview"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMDautoPreview.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdMDautoPreview.Size = New System.Drawing.Size(649, 178)
        Me.grdMDautoPreview.TabIndex = 2
        '
        'tabMDMasterManual
        '
        Me.tabMDMasterManual.BackColor = System.Drawing.SystemColors.Control
        Me.tabMDMasterManual.Controls.Add(Me.tabMasterManual)
        Me.tabMDMasterManual.Location = New System.Drawing.Point(4, 22)
        Me.tabMDMasterManual.Name = "tabMDMasterManual"
        Me.tabMDMasterManual.Size = New System.Drawing.Size(727, 429)
        Me.tabMDMasterManual.TabIndex = 2
        Me.tabMDMasterManual.Text = "Manual SQL Mode"
        '
        'tabMasterManual
        '
        Me.tabMasterManual.Controls.Add(Me.tabManualSQL)
        Me.tabMasterManual.Controls.Add(Me.tabManualLinking)
        Me.tabMasterManual.Controls.Add(Me.tabManualCompletion)
        Me.tabMasterManual.Controls.Add(Me.tabManualPreview)
        Me.tabMasterManual.Location = New System.Drawing.Point(6, 7)
        Me.tabMasterManual.Name = "tabMasterManual"
        Me.tabMasterManual.SelectedIndex = 0
        Me.tabMasterManual.Size = New System.Drawing.Size(709, 419)
        Me.tabMasterManual.TabIndex = 3
        '
        'tabManualSQL
        '
        Me.tabManualSQL.BackColor = System.Drawing.SystemColors.Control
        Me.tabManualSQL.Controls.Add(Me.lblSQLError)
        Me.tabManualSQL.Controls.Add(Me.cmdMDmanualExecuteSQL)
        Me.tabManualSQL.Controls.Add(Me.txtMDCurrentSQL)
        Me.tabManualSQL.Location = New System.Drawing.Point(4, 22)
        Me.tabManualSQL.Name = "tabManualSQL"
        Me.tabManualSQL.Size = New System.Drawing.Size(701, 393)
        Me.tabManualSQL.TabIndex = 2
        Me.tabManualSQL.Text = "SQL Query"
        '
        'lblSQLError
        '
        Me.lblSQLError.AutoSize = True
        Me.lblSQLError.Location = New System.Drawing.Point(38, 232)
        Me.lblSQLError.Name = "lblSQLError"
        Me.lblSQLError.Size = New System.Drawing.Size(56, 13)
        Me.lblSQLError.TabIndex = 10
        Me.lblSQLError.Text = "SQL Error:"
        '
        'cmdMDmanualExecuteSQL
        '
        Me.cmdMDmanualExecuteSQL.Location = New System.Drawing.Point(557, 47)
        Me.cmdMDmanualExecuteSQL.Name = "cmdMDmanualExecuteSQL"
        Me.cmdMDmanualExecuteSQL.Size = New System.Drawing.Size(88, 24)
        Me.cmdMDmanualExecuteSQL.TabIndex = 4
        Me.cmdMDmanualExecuteSQL.Text = "Execute SQL"
        Me.cmdMDmanualExecuteSQL.UseVisualStyleBackColor = True
        '
        'txtMDCurrentSQL
        '
        Me.txtMDCurrentSQL.Location = New System.Drawing.Point(34, 47)
        Me.txtMDCurrentSQL.Multiline = True
        Me.txtMDCurrentSQL.Name = "txtMDCurrentSQL"
        Me.txtMDCurrentSQL.Size = New System.Drawing.Size(516, 182)
        Me.txtMDCurrentSQL.TabIndex = 3
        '
        'tabManualLinking
        '
        Me.tabManualLinking.BackColor = System.Drawing.SystemColors.Control
        Me.tabManualLinking.Controls.Add(Me.Button3)
        Me.tabManualLinking.Controls.Add(Me.Label63)
        Me.tabManualLinking.Controls.Add(Me.Label66)
        Me.tabManualLinking.Controls.Add(Me.cmbMDmanVarLink10)
        Me.tabManualLinking.Controls.Add(Me.cmbMDmanVarLink9)
        Me.tabManualLinking.Controls.Add(Me.cmbMDmanVarLink8)
        Me.tabManualLinking.Controls.Add(Me.Label67)
        Me.tabManualLinking.Controls.Add(Me.Label68)
        Me.tabManualLinking.Controls.Add(Me.Label69)
        Me.tabManualLinking.Controls.Add(Me.cmbMDmanVarLink7)
        Me.tabManualLinking.Controls.Add(Me.cmbMDmanVarLink6)
        Me.tabManualLinking.Controls.Add(Me.cmbMDmanVarLink5)
        Me.tabManualLinking.Controls.Add(Me.cmbMDmanVarLink4)
        Me.tabManualLinking.Controls.Add(Me.cmbMDmanVarLink3)
        Me.tabManualLinking.Controls.Add(Me.cmbMDmanVarLink2)
        Me.tabManualLinking.Controls.Add(Me.cmbMDmanVarLink1)
        Me.tabManualLinking.Controls.Add(Me.Label70)
        Me.tabManualLinking.Controls.Add(Me.Label71)
        Me.tabManualLinking.Controls.Add(Me.Label72)
        Me.tabManualLinking.Controls.Add(Me.Label73)
        Me.tabManualLinking.Controls.Add(Me.Label74)
        Me.tabManualLinking.Controls.Add(Me.Label75)
        Me.tabManualLinking.Controls.Add(Me.Label76)
        Me.tabManualLinking.Location = New System.Drawing.Point(4, 22)
        Me.tabManualLinking.Name = "tabManualLinking"
        Me.tabManualLinking.Size = New System.Drawing.Size(701, 393)
        Me.tabManualLinking.TabIndex = 4
        Me.tabManualLinking.Text = "Variable Linking"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(558, 251)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(88, 21)
        Me.Button3.TabIndex = 68
        Me.Button3.Text = "Clear Selection"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(431, 45)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(60, 13)
        Me.Label63.TabIndex = 67
        Me.Label63.Text = "Field Name"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(118, 45)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(60, 13)
        Me.Label66.TabIndex = 66
        Me.Label66.Text = "Field Name"
        '
        'cmbMDmanVarLink10
        '
        Me.cmbMDmanVarLink10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDmanVarLink10.FormattingEnabled = True
        Me.cmbMDmanVarLink10.Location = New System.Drawing.Point(434, 197)
        Me.cmbMDmanVarLink10.Name = "cmbMDmanVarLink10"
        Me.cmbMDmanVarLink10.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDmanVarLink10.TabIndex = 65
        '
        'cmbMDmanVarLink9
        '
        Me.cmbMDmanVarLink9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDmanVarLink9.FormattingEnabled = True
        Me.cmbMDmanVarLink9.Location = New System.Drawing.Point(434, 163)
        Me.cmbMDmanVarLink9.Name = "cmbMDmanVarLink9"
        Me.cmbMDmanVarLink9.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDmanVarLink9.TabIndex = 64
        '
        'cmbMDmanVarLink8
        '
        Me.cmbMDmanVarLink8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDmanVarLink8.FormattingEnabled = True
        Me.cmbMDmanVarLink8.Location = New System.Drawing.Point(434, 129)
        Me.cmbMDmanVarLink8.Name = "cmbMDmanVarLink8"
        Me.cmbMDmanVarLink8.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDmanVarLink8.TabIndex = 63
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(368, 200)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(60, 13)
        Me.Label67.TabIndex = 62
        Me.Label67.Text = "Variable 10"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(374, 166)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(54, 13)
        Me.Label68.TabIndex = 61
        Me.Label68.Text = "Variable 9"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(374, 132)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(54, 13)
        Me.Label69.TabIndex = 60
        Me.Label69.Text = "Variable 8"
        '
        'cmbMDmanVarLink7
        '
        Me.cmbMDmanVarLink7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDmanVarLink7.FormattingEnabled = True
        Me.cmbMDmanVarLink7.Location = New System.Drawing.Point(434, 95)
        Me.cmbMDmanVarLink7.Name = "cmbMDmanVarLink7"
        Me.cmbMDmanVarLink7.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDmanVarLink7.TabIndex = 59
        '
        'cmbMDmanVarLink6
        '
        Me.cmbMDmanVarLink6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDmanVarLink6.FormattingEnabled = True
        Me.cmbMDmanVarLink6.Location = New System.Drawing.Point(434, 61)
        Me.cmbMDmanVarLink6.Name = "cmbMDmanVarLink6"
        Me.cmbMDmanVarLink6.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDmanVarLink6.TabIndex = 58
        '
        'cmbMDmanVarLink5
        '
        Me.cmbMDmanVarLink5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDmanVarLink5.FormattingEnabled = True
        Me.cmbMDmanVarLink5.Location = New System.Drawing.Point(121, 197)
        Me.cmbMDmanVarLink5.Name = "cmbMDmanVarLink5"
        Me.cmbMDmanVarLink5.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDmanVarLink5.TabIndex = 57
        '
        'cmbMDmanVarLink4
        '
        Me.cmbMDmanVarLink4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDmanVarLink4.FormattingEnabled = True
        Me.cmbMDmanVarLink4.Location = New System.Drawing.Point(121, 163)
        Me.cmbMDmanVarLink4.Name = "cmbMDmanVarLink4"
        Me.cmbMDmanVarLink4.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDmanVarLink4.TabIndex = 56
        '
        'cmbMDmanVarLink3
        '
        Me.cmbMDmanVarLink3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDmanVarLink3.FormattingEnabled = True
        Me.cmbMDmanVarLink3.Location = New System.Drawing.Point(121, 129)
        Me.cmbMDmanVarLink3.Name = "cmbMDmanVarLink3"
        Me.cmbMDmanVarLink3.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDmanVarLink3.TabIndex = 55
        '
        'cmbMDmanVarLink2
        '
        Me.cmbMDmanVarLink2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDmanVarLink2.FormattingEnabled = True
        Me.cmbMDmanVarLink2.Location = New System.Drawing.Point(121, 95)
        Me.cmbMDmanVarLink2.Name = "cmbMDmanVarLink2"
        Me.cmbMDmanVarLink2.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDmanVarLink2.TabIndex = 54
        '
        'cmbMDmanVarLink1
        '
        Me.cmbMDmanVarLink1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDmanVarLink1.FormattingEnabled = True
        Me.cmbMDmanVarLink1.Location = New System.Drawing.Point(121, 61)
        Me.cmbMDmanVarLink1.Name = "cmbMDmanVarLink1"
        Me.cmbMDmanVarLink1.Size = New System.Drawing.Size(212, 21)
        Me.cmbMDmanVarLink1.TabIndex = 53
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(374, 98)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(54, 13)
        Me.Label70.TabIndex = 52
        Me.Label70.Text = "Variable 7"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(374, 64)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(54, 13)
        Me.Label71.TabIndex = 51
        Me.Label71.Text = "Variable 6"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(61, 200)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(54, 13)
        Me.Label72.TabIndex = 50
        Me.Label72.Text = "Variable 5"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(61, 166)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(54, 13)
        Me.Label73.TabIndex = 49
        Me.Label73.Text = "Variable 4"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(61, 132)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(54, 13)
        Me.Label74.TabIndex = 48
        Me.Label74.Text = "Variable 3"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(61, 98)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(54, 13)
        Me.Label75.TabIndex = 47
        Me.Label75.Text = "Variable 2"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(61, 64)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(54, 13)
        Me.Label76.TabIndex = 46
        Me.Label76.Text = "Variable 1"
        '
        'tabManualCompletion
        '
        Me.tabManualCompletion.BackColor = System.Drawing.SystemColors.Control
        Me.tabManualCompletion.Controls.Add(Me.chkManExternalLogging)
        Me.tabManualCompletion.Controls.Add(Me.grpManExternalLogging)
        Me.tabManualCompletion.Controls.Add(Me.chkManEnableMassLogging)
        Me.tabManualCompletion.Controls.Add(Me.grpManMassLogging)
        Me.tabManualCompletion.Controls.Add(Me.Label41)
    End Sub

End Class
