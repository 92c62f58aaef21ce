<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportObject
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportObject))
        Me.tabMainTabControl = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.pnlReportOptions = New System.Windows.Forms.GroupBox
        Me.btnAddGroup = New System.Windows.Forms.Button
        Me.txtReportName = New System.Windows.Forms.TextBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.cmbGroupList = New System.Windows.Forms.ComboBox
        Me.cmdBrowsePublic = New System.Windows.Forms.Button
        Me.txtPublicPath = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblCompleted = New System.Windows.Forms.Label
        Me.lblProgress = New System.Windows.Forms.Label
        Me.cmdBrowseLocation = New System.Windows.Forms.Button
        Me.txtRPTLocation = New System.Windows.Forms.TextBox
        Me.barScanning = New System.Windows.Forms.ProgressBar
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.grpAdvConn = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.btnAddMissingProps = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.Label20 = New System.Windows.Forms.Label
        Me.trvConnections = New System.Windows.Forms.TreeView
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.optAdvancedConnection = New System.Windows.Forms.RadioButton
        Me.optStandardConnection = New System.Windows.Forms.RadioButton
        Me.pnlConnectionDetails = New System.Windows.Forms.GroupBox
        Me.chkConnTrustedDB = New System.Windows.Forms.CheckBox
        Me.chkConnTrusted = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmdPreviousConn = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmdNextConn = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtConnPasswordDB = New System.Windows.Forms.TextBox
        Me.txtConnUserDB = New System.Windows.Forms.TextBox
        Me.txtConnUser = New System.Windows.Forms.TextBox
        Me.txtConnDatabaseDB = New System.Windows.Forms.TextBox
        Me.txtConnDatabase = New System.Windows.Forms.TextBox
        Me.txtConnServerDB = New System.Windows.Forms.TextBox
        Me.txtConnServer = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.grpStdGen = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtConnNum = New System.Windows.Forms.TextBox
        Me.txtConnName = New System.Windows.Forms.TextBox
        Me.txtConnSource = New System.Windows.Forms.TextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.grdReportUsed = New System.Windows.Forms.DataGridView
        Me.txtOrgJobNumber = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdReportDelete = New System.Windows.Forms.Button
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdPreview = New System.Windows.Forms.Button
        Me.chkNewRecord = New System.Windows.Forms.CheckBox
        Me.tabMainTabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.pnlReportOptions.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.grpAdvConn.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlConnectionDetails.SuspendLayout()
        Me.grpStdGen.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.grdReportUsed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabMainTabControl
        '
        Me.tabMainTabControl.Controls.Add(Me.TabPage1)
        Me.tabMainTabControl.Controls.Add(Me.TabPage2)
        Me.tabMainTabControl.Controls.Add(Me.TabPage3)
        Me.tabMainTabControl.Location = New System.Drawing.Point(1, 12)
        Me.tabMainTabControl.Name = "tabMainTabControl"
        Me.tabMainTabControl.SelectedIndex = 0
        Me.tabMainTabControl.Size = New System.Drawing.Size(759, 435)
        Me.tabMainTabControl.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.pnlReportOptions)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(751, 409)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        '
        'pnlReportOptions
        '
        Me.pnlReportOptions.Controls.Add(Me.btnAddGroup)
        Me.pnlReportOptions.Controls.Add(Me.txtReportName)
        Me.pnlReportOptions.Controls.Add(Me.txtDescription)
        Me.pnlReportOptions.Controls.Add(Me.cmbGroupList)
        Me.pnlReportOptions.Controls.Add(Me.cmdBrowsePublic)
        Me.pnlReportOptions.Controls.Add(Me.txtPublicPath)
        Me.pnlReportOptions.Controls.Add(Me.Label4)
        Me.pnlReportOptions.Controls.Add(Me.Label7)
        Me.pnlReportOptions.Controls.Add(Me.Label6)
        Me.pnlReportOptions.Controls.Add(Me.Label5)
        Me.pnlReportOptions.Enabled = False
        Me.pnlReportOptions.Location = New System.Drawing.Point(19, 202)
        Me.pnlReportOptions.Name = "pnlReportOptions"
        Me.pnlReportOptions.Size = New System.Drawing.Size(702, 180)
        Me.pnlReportOptions.TabIndex = 1
        Me.pnlReportOptions.TabStop = False
        Me.pnlReportOptions.Text = "Report Options"
        '
        'btnAddGroup
        '
        Me.btnAddGroup.Image = CType(resources.GetObject("btnAddGroup.Image"), System.Drawing.Image)
        Me.btnAddGroup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddGroup.Location = New System.Drawing.Point(407, 99)
        Me.btnAddGroup.Name = "btnAddGroup"
        Me.btnAddGroup.Size = New System.Drawing.Size(59, 24)
        Me.btnAddGroup.TabIndex = 10
        Me.btnAddGroup.Text = "Add"
        Me.btnAddGroup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddGroup.UseVisualStyleBackColor = True
        '
        'txtReportName
        '
        Me.txtReportName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReportName.Location = New System.Drawing.Point(130, 30)
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Size = New System.Drawing.Size(259, 20)
        Me.txtReportName.TabIndex = 9
        Me.txtReportName.Tag = "100"
        '
        'txtDescription
        '
        Me.txtDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDescription.Location = New System.Drawing.Point(130, 65)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(336, 20)
        Me.txtDescription.TabIndex = 8
        Me.txtDescription.Tag = "300"
        '
        'cmbGroupList
        '
        Me.cmbGroupList.FormattingEnabled = True
        Me.cmbGroupList.Location = New System.Drawing.Point(130, 100)
        Me.cmbGroupList.Name = "cmbGroupList"
        Me.cmbGroupList.Size = New System.Drawing.Size(259, 21)
        Me.cmbGroupList.TabIndex = 7
        '
        'cmdBrowsePublic
        '
        Me.cmdBrowsePublic.Location = New System.Drawing.Point(660, 135)
        Me.cmdBrowsePublic.Name = "cmdBrowsePublic"
        Me.cmdBrowsePublic.Size = New System.Drawing.Size(27, 20)
        Me.cmdBrowsePublic.TabIndex = 6
        Me.cmdBrowsePublic.Text = "..."
        Me.cmdBrowsePublic.UseVisualStyleBackColor = True
        '
        'txtPublicPath
        '
        Me.txtPublicPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPublicPath.Location = New System.Drawing.Point(130, 135)
        Me.txtPublicPath.Name = "txtPublicPath"
        Me.txtPublicPath.Size = New System.Drawing.Size(511, 20)
        Me.txtPublicPath.TabIndex = 5
        Me.txtPublicPath.Tag = "300"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(88, 103)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Group"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(25, 138)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(102, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Viewer Access Path"
        Me.Label7.UseWaitCursor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(64, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Description"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(51, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Report Name "
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblCompleted)
        Me.GroupBox1.Controls.Add(Me.lblProgress)
        Me.GroupBox1.Controls.Add(Me.cmdBrowseLocation)
        Me.GroupBox1.Controls.Add(Me.txtRPTLocation)
        Me.GroupBox1.Controls.Add(Me.barScanning)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(702, 161)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Report"
        '
        'lblCompleted
        '
        Me.lblCompleted.AutoSize = True
        Me.lblCompleted.Location = New System.Drawing.Point(17, 88)
        Me.lblCompleted.Name = "lblCompleted"
        Me.lblCompleted.Size = New System.Drawing.Size(85, 13)
        Me.lblCompleted.TabIndex = 5
        Me.lblCompleted.Text = "Scan Completed"
        Me.lblCompleted.Visible = False
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Location = New System.Drawing.Point(6, 88)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblProgress.Size = New System.Drawing.Size(96, 13)
        Me.lblProgress.TabIndex = 4
        Me.lblProgress.Text = "Scanning Progress"
        '
        'cmdBrowseLocation
        '
        Me.cmdBrowseLocation.Location = New System.Drawing.Point(660, 34)
        Me.cmdBrowseLocation.Name = "cmdBrowseLocation"
        Me.cmdBrowseLocation.Size = New System.Drawing.Size(27, 20)
        Me.cmdBrowseLocation.TabIndex = 3
        Me.cmdBrowseLocation.Text = "..."
        Me.cmdBrowseLocation.UseVisualStyleBackColor = True
        '
        'txtRPTLocation
        '
        Me.txtRPTLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRPTLocation.Location = New System.Drawing.Point(108, 34)
        Me.txtRPTLocation.Name = "txtRPTLocation"
        Me.txtRPTLocation.Size = New System.Drawing.Size(533, 20)
        Me.txtRPTLocation.TabIndex = 2
        Me.txtRPTLocation.Tag = "300"
        '
        'barScanning
        '
        Me.barScanning.Location = New System.Drawing.Point(108, 84)
        Me.barScanning.Maximum = 10
        Me.barScanning.Name = "barScanning"
        Me.barScanning.Size = New System.Drawing.Size(428, 22)
        Me.barScanning.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Report Location"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.grpAdvConn)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.optAdvancedConnection)
        Me.TabPage2.Controls.Add(Me.optStandardConnection)
        Me.TabPage2.Controls.Add(Me.pnlConnectionDetails)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.grpStdGen)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(751, 409)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Connection Properties"
        '
        'grpAdvConn
        '
        Me.grpAdvConn.Controls.Add(Me.TabControl1)
        Me.grpAdvConn.Controls.Add(Me.Label20)
        Me.grpAdvConn.Controls.Add(Me.trvConnections)
        Me.grpAdvConn.Controls.Add(Me.Button4)
        Me.grpAdvConn.Location = New System.Drawing.Point(10, 34)
        Me.grpAdvConn.Name = "grpAdvConn"
        Me.grpAdvConn.Size = New System.Drawing.Size(720, 363)
        Me.grpAdvConn.TabIndex = 21
        Me.grpAdvConn.TabStop = False
        Me.grpAdvConn.Text = "Advanced"
        Me.grpAdvConn.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(217, 11)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(495, 346)
        Me.TabControl1.TabIndex = 25
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.DataGridView1)
        Me.TabPage4.Controls.Add(Me.btnAddMissingProps)
        Me.TabPage4.Controls.Add(Me.Button5)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(487, 320)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Properties"
        '
        'DataGridView1
        '
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(11, 16)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(463, 272)
        Me.DataGridView1.TabIndex = 14
        '
        'btnAddMissingProps
        '
        Me.btnAddMissingProps.Enabled = False
        Me.btnAddMissingProps.Location = New System.Drawing.Point(292, 294)
        Me.btnAddMissingProps.Name = "btnAddMissingProps"
        Me.btnAddMissingProps.Size = New System.Drawing.Size(192, 21)
        Me.btnAddMissingProps.TabIndex = 27
        Me.btnAddMissingProps.Text = "Add User ID && Password Properties"
        Me.btnAddMissingProps.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(160, 294)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(98, 21)
        Me.Button5.TabIndex = 19
        Me.Button5.Text = "Apply Properties"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.DataGridView2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(487, 320)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "Attributes"
        '
        'DataGridView2
        '
        Me.DataGridView2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridView2.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(11, 16)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.Size = New System.Drawing.Size(463, 295)
        Me.DataGridView2.TabIndex = 18
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(13, 21)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(66, 13)
        Me.Label20.TabIndex = 26
        Me.Label20.Text = "Connections"
        '
        'trvConnections
        '
        Me.trvConnections.Location = New System.Drawing.Point(16, 37)
        Me.trvConnections.Name = "trvConnections"
        Me.trvConnections.Size = New System.Drawing.Size(197, 217)
        Me.trvConnections.TabIndex = 20
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(62, 325)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(91, 23)
        Me.Button4.TabIndex = 17
        Me.Button4.Text = "Preview"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(216, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Connection Properties"
        '
        'optAdvancedConnection
        '
        Me.optAdvancedConnection.AutoSize = True
        Me.optAdvancedConnection.Location = New System.Drawing.Point(89, 11)
        Me.optAdvancedConnection.Name = "optAdvancedConnection"
        Me.optAdvancedConnection.Size = New System.Drawing.Size(108, 17)
        Me.optAdvancedConnection.TabIndex = 23
        Me.optAdvancedConnection.Text = "Advanced  (Beta)"
        Me.optAdvancedConnection.UseVisualStyleBackColor = True
        '
        'optStandardConnection
        '
        Me.optStandardConnection.AutoSize = True
        Me.optStandardConnection.Checked = True
        Me.optStandardConnection.Location = New System.Drawing.Point(15, 11)
        Me.optStandardConnection.Name = "optStandardConnection"
        Me.optStandardConnection.Size = New System.Drawing.Size(68, 17)
        Me.optStandardConnection.TabIndex = 22
        Me.optStandardConnection.TabStop = True
        Me.optStandardConnection.Text = "Standard"
        Me.optStandardConnection.UseVisualStyleBackColor = True
        '
        'pnlConnectionDetails
        '
        Me.pnlConnectionDetails.Controls.Add(Me.chkConnTrustedDB)
        Me.pnlConnectionDetails.Controls.Add(Me.chkConnTrusted)
        Me.pnlConnectionDetails.Controls.Add(Me.Label17)
        Me.pnlConnectionDetails.Controls.Add(Me.cmdPreviousConn)
        Me.pnlConnectionDetails.Controls.Add(Me.Button2)
        Me.pnlConnectionDetails.Controls.Add(Me.Label16)
        Me.pnlConnectionDetails.Controls.Add(Me.Label15)
        Me.pnlConnectionDetails.Controls.Add(Me.Label14)
        Me.pnlConnectionDetails.Controls.Add(Me.cmdNextConn)
        Me.pnlConnectionDetails.Controls.Add(Me.Label13)
        Me.pnlConnectionDetails.Controls.Add(Me.txtConnPasswordDB)
        Me.pnlConnectionDetails.Controls.Add(Me.txtConnUserDB)
        Me.pnlConnectionDetails.Controls.Add(Me.txtConnUser)
        Me.pnlConnectionDetails.Controls.Add(Me.txtConnDatabaseDB)
        Me.pnlConnectionDetails.Controls.Add(Me.txtConnDatabase)
        Me.pnlConnectionDetails.Controls.Add(Me.txtConnServerDB)
        Me.pnlConnectionDetails.Controls.Add(Me.txtConnServer)
        Me.pnlConnectionDetails.Controls.Add(Me.Label12)
        Me.pnlConnectionDetails.Controls.Add(Me.Label11)
        Me.pnlConnectionDetails.Location = New System.Drawing.Point(10, 172)
        Me.pnlConnectionDetails.Name = "pnlConnectionDetails"
        Me.pnlConnectionDetails.Size = New System.Drawing.Size(599, 231)
        Me.pnlConnectionDetails.TabIndex = 4
        Me.pnlConnectionDetails.TabStop = False
        Me.pnlConnectionDetails.Text = "Detail"
        '
        'chkConnTrustedDB
        '
        Me.chkConnTrustedDB.AutoSize = True
        Me.chkConnTrustedDB.Location = New System.Drawing.Point(381, 95)
        Me.chkConnTrustedDB.Name = "chkConnTrustedDB"
        Me.chkConnTrustedDB.Size = New System.Drawing.Size(62, 17)
        Me.chkConnTrustedDB.TabIndex = 15
        Me.chkConnTrustedDB.Text = "Trusted"
        Me.chkConnTrustedDB.UseVisualStyleBackColor = True
        '
        'chkConnTrusted
        '
        Me.chkConnTrusted.AutoSize = True
        Me.chkConnTrusted.Enabled = False
        Me.chkConnTrusted.Location = New System.Drawing.Point(151, 95)
        Me.chkConnTrusted.Name = "chkConnTrusted"
        Me.chkConnTrusted.Size = New System.Drawing.Size(62, 17)
        Me.chkConnTrusted.TabIndex = 14
        Me.chkConnTrusted.Text = "Trusted"
        Me.chkConnTrusted.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(45, 96)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(100, 13)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "Trusted Connection"
        '
        'cmdPreviousConn
        '
        Me.cmdPreviousConn.Enabled = False
        Me.cmdPreviousConn.Image = CType(resources.GetObject("cmdPreviousConn.Image"), System.Drawing.Image)
        Me.cmdPreviousConn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPreviousConn.Location = New System.Drawing.Point(28, 191)
        Me.cmdPreviousConn.Name = "cmdPreviousConn"
        Me.cmdPreviousConn.Size = New System.Drawing.Size(150, 30)
        Me.cmdPreviousConn.TabIndex = 7
        Me.cmdPreviousConn.Text = "Prevous Connection"
        Me.cmdPreviousConn.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(237, 191)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(117, 30)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Test Connections"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(92, 151)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 13)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Password"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(85, 125)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(60, 13)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "User Name"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(61, 66)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(84, 13)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Database Name"
        '
        'cmdNextConn
        '
        Me.cmdNextConn.Enabled = False
        Me.cmdNextConn.Image = CType(resources.GetObject("cmdNextConn.Image"), System.Drawing.Image)
        Me.cmdNextConn.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNextConn.Location = New System.Drawing.Point(416, 191)
        Me.cmdNextConn.Name = "cmdNextConn"
        Me.cmdNextConn.Size = New System.Drawing.Size(150, 30)
        Me.cmdNextConn.TabIndex = 2
        Me.cmdNextConn.Text = "Next Connection"
        Me.cmdNextConn.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(76, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(69, 13)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Server Name"
        '
        'txtConnPasswordDB
        '
        Me.txtConnPasswordDB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConnPasswordDB.Location = New System.Drawing.Point(381, 148)
        Me.txtConnPasswordDB.Name = "txtConnPasswordDB"
        Me.txtConnPasswordDB.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConnPasswordDB.Size = New System.Drawing.Size(165, 20)
        Me.txtConnPasswordDB.TabIndex = 8
        '
        'txtConnUserDB
        '
        Me.txtConnUserDB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConnUserDB.Location = New System.Drawing.Point(381, 122)
        Me.txtConnUserDB.Name = "txtConnUserDB"
        Me.txtConnUserDB.Size = New System.Drawing.Size(165, 20)
        Me.txtConnUserDB.TabIndex = 7
        '
        'txtConnUser
        '
        Me.txtConnUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConnUser.Enabled = False
        Me.txtConnUser.Location = New System.Drawing.Point(151, 122)
        Me.txtConnUser.Name = "txtConnUser"
        Me.txtConnUser.Size = New System.Drawing.Size(165, 20)
        Me.txtConnUser.TabIndex = 6
        '
        'txtConnDatabaseDB
        '
        Me.txtConnDatabaseDB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConnDatabaseDB.Location = New System.Drawing.Point(381, 63)
        Me.txtConnDatabaseDB.Name = "txtConnDatabaseDB"
        Me.txtConnDatabaseDB.Size = New System.Drawing.Size(165, 20)
        Me.txtConnDatabaseDB.TabIndex = 5
        '
        'txtConnDatabase
        '
        Me.txtConnDatabase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConnDatabase.Enabled = False
        Me.txtConnDatabase.Location = New System.Drawing.Point(151, 63)
        Me.txtConnDatabase.Name = "txtConnDatabase"
        Me.txtConnDatabase.Size = New System.Drawing.Size(165, 20)
        Me.txtConnDatabase.TabIndex = 4
        '
        'txtConnServerDB
        '
        Me.txtConnServerDB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConnServerDB.Location = New System.Drawing.Point(381, 37)
        Me.txtConnServerDB.Name = "txtConnServerDB"
        Me.txtConnServerDB.Size = New System.Drawing.Size(165, 20)
        Me.txtConnServerDB.TabIndex = 3
        '
        'txtConnServer
        '
        Me.txtConnServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConnServer.Enabled = False
        Me.txtConnServer.Location = New System.Drawing.Point(151, 37)
        Me.txtConnServer.Name = "txtConnServer"
        Me.txtConnServer.Size = New System.Drawing.Size(165, 20)
        Me.txtConnServer.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(428, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(73, 13)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Stored Values"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(191, 21)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Default Values"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(551, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(98, 23)
        Me.Button1.TabIndex = 15
        Me.Button1.Text = "Read Properties"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(655, 5)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 16
        Me.Button3.Text = "Apply"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'grpStdGen
        '
        Me.grpStdGen.Controls.Add(Me.Label10)
        Me.grpStdGen.Controls.Add(Me.Label9)
        Me.grpStdGen.Controls.Add(Me.Label8)
        Me.grpStdGen.Controls.Add(Me.txtConnNum)
        Me.grpStdGen.Controls.Add(Me.txtConnName)
        Me.grpStdGen.Controls.Add(Me.txtConnSource)
        Me.grpStdGen.Enabled = False
        Me.grpStdGen.Location = New System.Drawing.Point(10, 40)
        Me.grpStdGen.Name = "grpStdGen"
        Me.grpStdGen.Size = New System.Drawing.Size(599, 126)
        Me.grpStdGen.TabIndex = 3
        Me.grpStdGen.TabStop = False
        Me.grpStdGen.Text = "General"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(108, 98)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 13)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Connection Number"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(117, 63)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(92, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Connection Name"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(168, 28)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Source"
        '
        'txtConnNum
        '
        Me.txtConnNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConnNum.Location = New System.Drawing.Point(215, 95)
        Me.txtConnNum.Name = "txtConnNum"
        Me.txtConnNum.Size = New System.Drawing.Size(227, 20)
        Me.txtConnNum.TabIndex = 2
        '
        'txtConnName
        '
        Me.txtConnName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConnName.Location = New System.Drawing.Point(215, 60)
        Me.txtConnName.Name = "txtConnName"
        Me.txtConnName.Size = New System.Drawing.Size(227, 20)
        Me.txtConnName.TabIndex = 1
        '
        'txtConnSource
        '
        Me.txtConnSource.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConnSource.Location = New System.Drawing.Point(215, 25)
        Me.txtConnSource.Name = "txtConnSource"
        Me.txtConnSource.Size = New System.Drawing.Size(227, 20)
        Me.txtConnSource.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.grdReportUsed)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(751, 409)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Currently Attached"
        '
        'grdReportUsed
        '
        Me.grdReportUsed.AllowUserToAddRows = False
        Me.grdReportUsed.AllowUserToDeleteRows = False
        Me.grdReportUsed.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdReportUsed.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdReportUsed.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdReportUsed.Location = New System.Drawing.Point(19, 31)
        Me.grdReportUsed.Name = "grdReportUsed"
        Me.grdReportUsed.ReadOnly = True
        Me.grdReportUsed.Size = New System.Drawing.Size(586, 361)
        Me.grdReportUsed.TabIndex = 3
        '
        'txtOrgJobNumber
        '
        Me.txtOrgJobNumber.Location = New System.Drawing.Point(12, 470)
        Me.txtOrgJobNumber.Name = "txtOrgJobNumber"
        Me.txtOrgJobNumber.Size = New System.Drawing.Size(49, 20)
        Me.txtOrgJobNumber.TabIndex = 2
        Me.txtOrgJobNumber.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 454)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "ID Num"
        Me.Label1.Visible = False
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'cmdSave
        '
        Me.cmdSave.Enabled = False
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(541, 460)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(114, 30)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Save && Close"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdReportDelete
        '
        Me.cmdReportDelete.Enabled = False
        Me.cmdReportDelete.Image = CType(resources.GetObject("cmdReportDelete.Image"), System.Drawing.Image)
        Me.cmdReportDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdReportDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdReportDelete.Location = New System.Drawing.Point(229, 460)
        Me.cmdReportDelete.Name = "cmdReportDelete"
        Me.cmdReportDelete.Size = New System.Drawing.Size(114, 30)
        Me.cmdReportDelete.TabIndex = 13
        Me.cmdReportDelete.Text = "Delete"
        Me.cmdReportDelete.UseVisualStyleBackColor = True
        '
        'cmdApply
        '
        Me.cmdApply.Enabled = False
        Me.cmdApply.Image = CType(resources.GetObject("cmdApply.Image"), System.Drawing.Image)
        Me.cmdApply.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdApply.Location = New System.Drawing.Point(413, 460)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(114, 30)
        Me.cmdApply.TabIndex = 12
        Me.cmdApply.Text = "Apply"
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'cmdPreview
        '
        Me.cmdPreview.Enabled = False
        Me.cmdPreview.Image = CType(resources.GetObject("cmdPreview.Image"), System.Drawing.Image)
        Me.cmdPreview.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPreview.Location = New System.Drawing.Point(91, 460)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.Size = New System.Drawing.Size(102, 30)
        Me.cmdPreview.TabIndex = 5
        Me.cmdPreview.Text = "Preview"
        Me.cmdPreview.UseVisualStyleBackColor = True
        '
        'chkNewRecord
        '
        Me.chkNewRecord.AutoSize = True
        Me.chkNewRecord.Location = New System.Drawing.Point(684, 473)
        Me.chkNewRecord.Name = "chkNewRecord"
        Me.chkNewRecord.Size = New System.Drawing.Size(86, 17)
        Me.chkNewRecord.TabIndex = 2
        Me.chkNewRecord.Text = "New Record"
        Me.chkNewRecord.UseVisualStyleBackColor = True
        Me.chkNewRecord.Visible = False
        '
        'ReportObject
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(772, 498)
        Me.Controls.Add(Me.chkNewRecord)
        Me.Controls.Add(Me.cmdReportDelete)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdPreview)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtOrgJobNumber)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.tabMainTabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReportObject"
        Me.Text = "Report Maintenance"
        Me.tabMainTabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.pnlReportOptions.ResumeLayout(False)
        Me.pnlReportOptions.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.grpAdvConn.ResumeLayout(False)
        Me.grpAdvConn.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlConnectionDetails.ResumeLayout(False)
        Me.pnlConnectionDetails.PerformLayout()
        Me.grpStdGen.ResumeLayout(False)
        Me.grpStdGen.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.grdReportUsed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabMainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtOrgJobNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlReportOptions As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRPTLocation As System.Windows.Forms.TextBox
    Friend WithEvents barScanning As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdBrowseLocation As System.Windows.Forms.Button
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdBrowsePublic As System.Windows.Forms.Button
    Friend WithEvents txtPublicPath As System.Windows.Forms.TextBox
    Friend WithEvents txtReportName As System.Windows.Forms.TextBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents cmbGroupList As System.Windows.Forms.ComboBox
    Friend WithEvents cmdNextConn As System.Windows.Forms.Button
    Friend WithEvents pnlConnectionDetails As System.Windows.Forms.GroupBox
    Friend WithEvents grpStdGen As System.Windows.Forms.GroupBox
    Friend WithEvents txtConnNum As System.Windows.Forms.TextBox
    Friend WithEvents txtConnName As System.Windows.Forms.TextBox
    Friend WithEvents txtConnSource As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtConnServer As System.Windows.Forms.TextBox
    Friend WithEvents txtConnDatabase As System.Windows.Forms.TextBox
    Friend WithEvents txtConnServerDB As System.Windows.Forms.TextBox
    Friend WithEvents txtConnDatabaseDB As System.Windows.Forms.TextBox
    Friend WithEvents txtConnPasswordDB As System.Windows.Forms.TextBox
    Friend WithEvents txtConnUserDB As System.Windows.Forms.TextBox
    Friend WithEvents txtConnUser As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkConnTrusted As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkConnTrustedDB As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblCompleted As System.Windows.Forms.Label
    Friend WithEvents grdReportUsed As System.Windows.Forms.DataGridView
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdPreview As System.Windows.Forms.Button
    Friend WithEvents cmdPreviousConn As System.Windows.Forms.Button
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cmdReportDelete As System.Windows.Forms.Button
    Friend WithEvents btnAddGroup As System.Windows.Forms.Button
    Friend WithEvents chkNewRecord As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents trvConnections As System.Windows.Forms.TreeView
    Friend WithEvents grpAdvConn As System.Windows.Forms.GroupBox
    Friend WithEvents optAdvancedConnection As System.Windows.Forms.RadioButton
    Friend WithEvents optStandardConnection As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents btnAddMissingProps As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
End Class
