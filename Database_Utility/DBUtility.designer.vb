Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Partial Class DBUtility
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DBUtility))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdChangeConnectionInfo = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblTablesScanning = New System.Windows.Forms.Label()
        Me.lblTablesFailed = New System.Windows.Forms.Label()
        Me.lblTablesConnected = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblDBScanning = New System.Windows.Forms.Label()
        Me.lblDBFailed = New System.Windows.Forms.Label()
        Me.lblDBConnected = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblConnScanning = New System.Windows.Forms.Label()
        Me.lblConnFailed = New System.Windows.Forms.Label()
        Me.lblConnConnected = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDatabaseName = New System.Windows.Forms.TextBox()
        Me.txtDatabasePassword = New System.Windows.Forms.TextBox()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.txtServerName = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.chkOverwight = New System.Windows.Forms.CheckBox()
        Me.grpWithMove = New System.Windows.Forms.GroupBox()
        Me.cmdFindLogFileLoc = New System.Windows.Forms.Button()
        Me.cmdFindDataFileLoc = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtLogFileLocation = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtDataFileLocation = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmdFindRestore = New System.Windows.Forms.Button()
        Me.txtRestoreLocation = New System.Windows.Forms.TextBox()
        Me.cmdRestoreDatabase = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdFindBackup = New System.Windows.Forms.Button()
        Me.txtBackupLocation = New System.Windows.Forms.TextBox()
        Me.cmdBackupDatabase = New System.Windows.Forms.Button()
        Me.optMoveOrginal = New System.Windows.Forms.RadioButton()
        Me.optUseOrginal = New System.Windows.Forms.RadioButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmdImportAuthFile = New System.Windows.Forms.Button()
        Me.cmdGenerateFileUpdate = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtAllowedServiceclients = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtAllowedViewerClients = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtAllowedScheduleClients = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtEncryptionMod = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtBulkMod = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtMassMod = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtServiceMod = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtSoftwareMode = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtTrialDate = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCustomerName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtMaintenanceDate = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSerialNumber = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtAuthMod = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.btnClearEvents = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.cmdPrivateKey = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.cmdResetToTrial = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tabUserSettings = New System.Windows.Forms.TabPage()
        Me.cmdSaveUserSetting = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.optshowWelcomeOff = New System.Windows.Forms.RadioButton()
        Me.optShowWelcomeOn = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.optClientOff = New System.Windows.Forms.RadioButton()
        Me.optClientOn = New System.Windows.Forms.RadioButton()
        Me.tabComputerSettings = New System.Windows.Forms.TabPage()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.optLocalTime = New System.Windows.Forms.RadioButton()
        Me.optDatabaseTime = New System.Windows.Forms.RadioButton()
        Me.cmdSavePublicSettings = New System.Windows.Forms.Button()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.btnArchiveFolderlocation = New System.Windows.Forms.Button()
        Me.txtArchiveFolder = New System.Windows.Forms.TextBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.numHangAmount = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.optRunReschedule = New System.Windows.Forms.RadioButton()
        Me.optReschedule = New System.Windows.Forms.RadioButton()
        Me.optNothing = New System.Windows.Forms.RadioButton()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.numQueueDepth = New System.Windows.Forms.NumericUpDown()
        Me.tabGlobalSettings = New System.Windows.Forms.TabPage()
        Me.cmdSaveGlobalSettings = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optOMG = New System.Windows.Forms.RadioButton()
        Me.optLow = New System.Windows.Forms.RadioButton()
        Me.optHigh = New System.Windows.Forms.RadioButton()
        Me.optMed = New System.Windows.Forms.RadioButton()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.lblMaintenanceDate = New System.Windows.Forms.Label()
        Me.btnUpgradeV6 = New System.Windows.Forms.Button()
        Me.btnUpgrade = New System.Windows.Forms.GroupBox()
        Me.lblSoftwarePatchLevel = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.lblDatabasePatchLevel = New System.Windows.Forms.Label()
        Me.lblDatabaseLevel = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.chkShowResults = New System.Windows.Forms.CheckBox()
        Me.grdResults = New System.Windows.Forms.DataGridView()
        Me.cmdExecuteSqlScript = New System.Windows.Forms.Button()
        Me.cmdLoadSqlScript = New System.Windows.Forms.Button()
        Me.txtSqlText = New System.Windows.Forms.TextBox()
        Me.lstResults = New System.Windows.Forms.ListBox()
        Me.tabUsers = New System.Windows.Forms.TabPage()
        Me.pnlUserMaintenance = New System.Windows.Forms.Panel()
        Me.grpTransferTo = New System.Windows.Forms.GroupBox()
        Me.cmdTransfer = New System.Windows.Forms.Button()
        Me.cmbCurrentUsers = New System.Windows.Forms.ComboBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.lblUserGroups = New System.Windows.Forms.Label()
        Me.grdUserProcessGroups = New System.Windows.Forms.DataGridView()
        Me.grpUserGeneral = New System.Windows.Forms.GroupBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtUserID2 = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtComputerName = New System.Windows.Forms.TextBox()
        Me.trvClientList = New System.Windows.Forms.TreeView()
        Me.grpClientType = New System.Windows.Forms.GroupBox()
        Me.optClientService = New System.Windows.Forms.RadioButton()
        Me.btnCancelUser = New System.Windows.Forms.Button()
        Me.btnDeleteUser = New System.Windows.Forms.Button()
        Me.cmdChangeClientType = New System.Windows.Forms.Button()
        Me.optClientMaster = New System.Windows.Forms.RadioButton()
        Me.optClientAdmin = New System.Windows.Forms.RadioButton()
        Me.optClientViewer = New System.Windows.Forms.RadioButton()
        Me.chkClientLocked = New System.Windows.Forms.CheckBox()
        Me.optClientNormal = New System.Windows.Forms.RadioButton()
        Me.trvReportList = New System.Windows.Forms.TreeView()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.tabImport = New System.Windows.Forms.TabPage()
        Me.grpStartConversion = New System.Windows.Forms.GroupBox()
        Me.grpImportOptions = New System.Windows.Forms.GroupBox()
        Me.chkImportMapLogonInfo = New System.Windows.Forms.CheckBox()
        Me.chkImportCreateSepReports = New System.Windows.Forms.CheckBox()
        Me.lstImportJobsList = New System.Windows.Forms.CheckedListBox()
        Me.optImportSelectedJobs = New System.Windows.Forms.RadioButton()
        Me.optImportAllJobs = New System.Windows.Forms.RadioButton()
        Me.chkImportGroupReports = New System.Windows.Forms.CheckBox()
        Me.btnImportDeselectAll = New System.Windows.Forms.Button()
        Me.btnImportSelectAll = New System.Windows.Forms.Button()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtVersionNum = New System.Windows.Forms.TextBox()
        Me.txtPatchNum = New System.Windows.Forms.TextBox()
        Me.cmdFindDB = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtImportDatabaseName = New System.Windows.Forms.TextBox()
        Me.cmdStartConversion = New System.Windows.Forms.Button()
        Me.grpImportDetails = New System.Windows.Forms.GroupBox()
        Me.btnCloseImportDetails = New System.Windows.Forms.Button()
        Me.btnExportImport = New System.Windows.Forms.Button()
        Me.lstImportDetails = New System.Windows.Forms.ListBox()
        Me.grpConnect = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdImportConnect = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtImportSQLServer = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtImportUser = New System.Windows.Forms.TextBox()
        Me.txtImportPassword = New System.Windows.Forms.TextBox()
        Me.grpVer5PatchUpgrade = New System.Windows.Forms.GroupBox()
        Me.btnVer5UpgradeStart = New System.Windows.Forms.Button()
        Me.btnVer5Upgrade = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.btnCancelV5Upgrade = New System.Windows.Forms.Button()
        Me.tmrMainStartUp = New System.Windows.Forms.Timer(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SaveFile = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.grpWithMove.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.tabUserSettings.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tabComputerSettings.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.numHangAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.numQueueDepth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGlobalSettings.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.btnUpgrade.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabUsers.SuspendLayout()
        Me.pnlUserMaintenance.SuspendLayout()
        Me.grpTransferTo.SuspendLayout()
        CType(Me.grdUserProcessGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUserGeneral.SuspendLayout()
        Me.grpClientType.SuspendLayout()
        Me.tabImport.SuspendLayout()
        Me.grpStartConversion.SuspendLayout()
        Me.grpImportOptions.SuspendLayout()
        Me.grpImportDetails.SuspendLayout()
        Me.grpConnect.SuspendLayout()
        Me.grpVer5PatchUpgrade.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdChangeConnectionInfo)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtDatabaseName)
        Me.GroupBox1.Controls.Add(Me.txtDatabasePassword)
        Me.GroupBox1.Controls.Add(Me.txtUserID)
        Me.GroupBox1.Controls.Add(Me.txtServerName)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(209, 478)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Database Connection Information"
        '
        'cmdChangeConnectionInfo
        '
        Me.cmdChangeConnectionInfo.Location = New System.Drawing.Point(22, 431)
        Me.cmdChangeConnectionInfo.Name = "cmdChangeConnectionInfo"
        Me.cmdChangeConnectionInfo.Size = New System.Drawing.Size(155, 33)
        Me.cmdChangeConnectionInfo.TabIndex = 14
        Me.cmdChangeConnectionInfo.Text = "Change Settings"
        Me.cmdChangeConnectionInfo.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(19, 353)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 13)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Database Tables"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Black
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.lblTablesScanning)
        Me.Panel3.Controls.Add(Me.lblTablesFailed)
        Me.Panel3.Controls.Add(Me.lblTablesConnected)
        Me.Panel3.Location = New System.Drawing.Point(22, 369)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(156, 28)
        Me.Panel3.TabIndex = 12
        '
        'lblTablesScanning
        '
        Me.lblTablesScanning.AutoSize = True
        Me.lblTablesScanning.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTablesScanning.ForeColor = System.Drawing.Color.Yellow
        Me.lblTablesScanning.Location = New System.Drawing.Point(11, -2)
        Me.lblTablesScanning.Name = "lblTablesScanning"
        Me.lblTablesScanning.Size = New System.Drawing.Size(131, 29)
        Me.lblTablesScanning.TabIndex = 16
        Me.lblTablesScanning.Text = "Scanning..."
        Me.lblTablesScanning.Visible = False
        '
        'lblTablesFailed
        '
        Me.lblTablesFailed.AutoSize = True
        Me.lblTablesFailed.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTablesFailed.ForeColor = System.Drawing.Color.Crimson
        Me.lblTablesFailed.Location = New System.Drawing.Point(31, -2)
        Me.lblTablesFailed.Name = "lblTablesFailed"
        Me.lblTablesFailed.Size = New System.Drawing.Size(81, 29)
        Me.lblTablesFailed.TabIndex = 17
        Me.lblTablesFailed.Text = "Failed"
        Me.lblTablesFailed.Visible = False
        '
        'lblTablesConnected
        '
        Me.lblTablesConnected.AutoSize = True
        Me.lblTablesConnected.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTablesConnected.ForeColor = System.Drawing.Color.Lime
        Me.lblTablesConnected.Location = New System.Drawing.Point(11, -2)
        Me.lblTablesConnected.Name = "lblTablesConnected"
        Me.lblTablesConnected.Size = New System.Drawing.Size(130, 29)
        Me.lblTablesConnected.TabIndex = 11
        Me.lblTablesConnected.Text = "Connected"
        Me.lblTablesConnected.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Black
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblDBScanning)
        Me.Panel2.Controls.Add(Me.lblDBFailed)
        Me.Panel2.Controls.Add(Me.lblDBConnected)
        Me.Panel2.Location = New System.Drawing.Point(22, 309)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(156, 28)
        Me.Panel2.TabIndex = 11
        '
        'lblDBScanning
        '
        Me.lblDBScanning.AutoSize = True
        Me.lblDBScanning.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDBScanning.ForeColor = System.Drawing.Color.Yellow
        Me.lblDBScanning.Location = New System.Drawing.Point(11, -2)
        Me.lblDBScanning.Name = "lblDBScanning"
        Me.lblDBScanning.Size = New System.Drawing.Size(131, 29)
        Me.lblDBScanning.TabIndex = 17
        Me.lblDBScanning.Text = "Scanning..."
        Me.lblDBScanning.Visible = False
        '
        'lblDBFailed
        '
        Me.lblDBFailed.AutoSize = True
        Me.lblDBFailed.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDBFailed.ForeColor = System.Drawing.Color.Crimson
        Me.lblDBFailed.Location = New System.Drawing.Point(31, -2)
        Me.lblDBFailed.Name = "lblDBFailed"
        Me.lblDBFailed.Size = New System.Drawing.Size(81, 29)
        Me.lblDBFailed.TabIndex = 16
        Me.lblDBFailed.Text = "Failed"
        Me.lblDBFailed.Visible = False
        '
        'lblDBConnected
        '
        Me.lblDBConnected.AutoSize = True
        Me.lblDBConnected.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDBConnected.ForeColor = System.Drawing.Color.Lime
        Me.lblDBConnected.Location = New System.Drawing.Point(11, -2)
        Me.lblDBConnected.Name = "lblDBConnected"
        Me.lblDBConnected.Size = New System.Drawing.Size(130, 29)
        Me.lblDBConnected.TabIndex = 11
        Me.lblDBConnected.Text = "Connected"
        Me.lblDBConnected.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(19, 174)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Connection Status"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblConnScanning)
        Me.Panel1.Controls.Add(Me.lblConnFailed)
        Me.Panel1.Controls.Add(Me.lblConnConnected)
        Me.Panel1.Location = New System.Drawing.Point(22, 190)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(156, 28)
        Me.Panel1.TabIndex = 9
        '
        'lblConnScanning
        '
        Me.lblConnScanning.AutoSize = True
        Me.lblConnScanning.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnScanning.ForeColor = System.Drawing.Color.Yellow
        Me.lblConnScanning.Location = New System.Drawing.Point(11, -2)
        Me.lblConnScanning.Name = "lblConnScanning"
        Me.lblConnScanning.Size = New System.Drawing.Size(131, 29)
        Me.lblConnScanning.TabIndex = 15
        Me.lblConnScanning.Text = "Scanning..."
        Me.lblConnScanning.Visible = False
        '
        'lblConnFailed
        '
        Me.lblConnFailed.AutoSize = True
        Me.lblConnFailed.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnFailed.ForeColor = System.Drawing.Color.Crimson
        Me.lblConnFailed.Location = New System.Drawing.Point(31, -2)
        Me.lblConnFailed.Name = "lblConnFailed"
        Me.lblConnFailed.Size = New System.Drawing.Size(81, 29)
        Me.lblConnFailed.TabIndex = 15
        Me.lblConnFailed.Text = "Failed"
        Me.lblConnFailed.Visible = False
        '
        'lblConnConnected
        '
        Me.lblConnConnected.AutoSize = True
        Me.lblConnConnected.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnConnected.ForeColor = System.Drawing.Color.Lime
        Me.lblConnConnected.Location = New System.Drawing.Point(11, -2)
        Me.lblConnConnected.Name = "lblConnConnected"
        Me.lblConnConnected.Size = New System.Drawing.Size(130, 29)
        Me.lblConnConnected.TabIndex = 11
        Me.lblConnConnected.Text = "Connected"
        Me.lblConnConnected.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 267)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Database Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 125)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Password"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "User Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "SQL Server Name"
        '
        'txtDatabaseName
        '
        Me.txtDatabaseName.Enabled = False
        Me.txtDatabaseName.Location = New System.Drawing.Point(22, 283)
        Me.txtDatabaseName.Name = "txtDatabaseName"
        Me.txtDatabaseName.Size = New System.Drawing.Size(156, 20)
        Me.txtDatabaseName.TabIndex = 3
        '
        'txtDatabasePassword
        '
        Me.txtDatabasePassword.Enabled = False
        Me.txtDatabasePassword.Location = New System.Drawing.Point(22, 141)
        Me.txtDatabasePassword.Name = "txtDatabasePassword"
        Me.txtDatabasePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtDatabasePassword.Size = New System.Drawing.Size(156, 20)
        Me.txtDatabasePassword.TabIndex = 2
        '
        'txtUserID
        '
        Me.txtUserID.Enabled = False
        Me.txtUserID.Location = New System.Drawing.Point(22, 91)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(156, 20)
        Me.txtUserID.TabIndex = 1
        '
        'txtServerName
        '
        Me.txtServerName.Enabled = False
        Me.txtServerName.Location = New System.Drawing.Point(22, 43)
        Me.txtServerName.Name = "txtServerName"
        Me.txtServerName.Size = New System.Drawing.Size(156, 20)
        Me.txtServerName.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.tabUsers)
        Me.TabControl1.Controls.Add(Me.tabImport)
        Me.TabControl1.Location = New System.Drawing.Point(231, 35)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(639, 541)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.chkOverwight)
        Me.TabPage1.Controls.Add(Me.grpWithMove)
        Me.TabPage1.Controls.Add(Me.Label22)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.cmdFindRestore)
        Me.TabPage1.Controls.Add(Me.txtRestoreLocation)
        Me.TabPage1.Controls.Add(Me.cmdRestoreDatabase)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.cmdFindBackup)
        Me.TabPage1.Controls.Add(Me.txtBackupLocation)
        Me.TabPage1.Controls.Add(Me.cmdBackupDatabase)
        Me.TabPage1.Controls.Add(Me.optMoveOrginal)
        Me.TabPage1.Controls.Add(Me.optUseOrginal)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(631, 515)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "   Backup && Restore   "
        '
        'chkOverwight
        '
        Me.chkOverwight.AutoSize = True
        Me.chkOverwight.Location = New System.Drawing.Point(104, 262)
        Me.chkOverwight.Name = "chkOverwight"
        Me.chkOverwight.Size = New System.Drawing.Size(216, 17)
        Me.chkOverwight.TabIndex = 16
        Me.chkOverwight.Text = "Overwright Database (WITH REPLACE)"
        Me.chkOverwight.UseVisualStyleBackColor = True
        '
        'grpWithMove
        '
        Me.grpWithMove.Controls.Add(Me.cmdFindLogFileLoc)
        Me.grpWithMove.Controls.Add(Me.cmdFindDataFileLoc)
        Me.grpWithMove.Controls.Add(Me.Label21)
        Me.grpWithMove.Controls.Add(Me.txtLogFileLocation)
        Me.grpWithMove.Controls.Add(Me.Label20)
        Me.grpWithMove.Controls.Add(Me.txtDataFileLocation)
        Me.grpWithMove.Location = New System.Drawing.Point(65, 353)
        Me.grpWithMove.Name = "grpWithMove"
        Me.grpWithMove.Size = New System.Drawing.Size(499, 147)
        Me.grpWithMove.TabIndex = 15
        Me.grpWithMove.TabStop = False
        Me.grpWithMove.Text = """With Move"" Options"
        Me.grpWithMove.Visible = False
        '
        'cmdFindLogFileLoc
        '
        Me.cmdFindLogFileLoc.Location = New System.Drawing.Point(460, 104)
        Me.cmdFindLogFileLoc.Name = "cmdFindLogFileLoc"
        Me.cmdFindLogFileLoc.Size = New System.Drawing.Size(25, 20)
        Me.cmdFindLogFileLoc.TabIndex = 19
        Me.cmdFindLogFileLoc.Text = "..."
        Me.cmdFindLogFileLoc.UseVisualStyleBackColor = True
        '
        'cmdFindDataFileLoc
        '
        Me.cmdFindDataFileLoc.Location = New System.Drawing.Point(460, 46)
        Me.cmdFindDataFileLoc.Name = "cmdFindDataFileLoc"
        Me.cmdFindDataFileLoc.Size = New System.Drawing.Size(25, 20)
        Me.cmdFindDataFileLoc.TabIndex = 18
        Me.cmdFindDataFileLoc.Text = "..."
        Me.cmdFindDataFileLoc.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(13, 89)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(88, 13)
        Me.Label21.TabIndex = 17
        Me.Label21.Text = "Log File Location"
        '
        'txtLogFileLocation
        '
        Me.txtLogFileLocation.Location = New System.Drawing.Point(16, 105)
        Me.txtLogFileLocation.Name = "txtLogFileLocation"
        Me.txtLogFileLocation.Size = New System.Drawing.Size(438, 20)
        Me.txtLogFileLocation.TabIndex = 16
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(13, 30)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(93, 13)
        Me.Label20.TabIndex = 15
        Me.Label20.Text = "Data File Location"
        '
        'txtDataFileLocation
        '
        Me.txtDataFileLocation.Location = New System.Drawing.Point(16, 46)
        Me.txtDataFileLocation.Name = "txtDataFileLocation"
        Me.txtDataFileLocation.Size = New System.Drawing.Size(438, 20)
        Me.txtDataFileLocation.TabIndex = 14
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(48, 30)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(469, 26)
        Me.Label22.TabIndex = 14
        Me.Label22.Text = "Note:   All locations are local to the SQL server."
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(48, 199)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(107, 13)
        Me.Label19.TabIndex = 9
        Me.Label19.Text = "Restore File Location"
        '
        'cmdFindRestore
        '
        Me.cmdFindRestore.Location = New System.Drawing.Point(570, 215)
        Me.cmdFindRestore.Name = "cmdFindRestore"
        Me.cmdFindRestore.Size = New System.Drawing.Size(25, 20)
        Me.cmdFindRestore.TabIndex = 8
        Me.cmdFindRestore.Text = "..."
        Me.cmdFindRestore.UseVisualStyleBackColor = True
        '
        'txtRestoreLocation
        '
        Me.txtRestoreLocation.Location = New System.Drawing.Point(51, 215)
        Me.txtRestoreLocation.Name = "txtRestoreLocation"
        Me.txtRestoreLocation.Size = New System.Drawing.Size(513, 20)
        Me.txtRestoreLocation.TabIndex = 7
        '
        'cmdRestoreDatabase
        '
        Me.cmdRestoreDatabase.Enabled = False
        Me.cmdRestoreDatabase.Location = New System.Drawing.Point(430, 241)
        Me.cmdRestoreDatabase.Name = "cmdRestoreDatabase"
        Me.cmdRestoreDatabase.Size = New System.Drawing.Size(134, 23)
        Me.cmdRestoreDatabase.TabIndex = 6
        Me.cmdRestoreDatabase.Text = "Restore Database"
        Me.cmdRestoreDatabase.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(48, 113)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 13)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Backup Location"
        '
        'cmdFindBackup
        '
        Me.cmdFindBackup.Location = New System.Drawing.Point(570, 129)
        Me.cmdFindBackup.Name = "cmdFindBackup"
        Me.cmdFindBackup.Size = New System.Drawing.Size(25, 20)
        Me.cmdFindBackup.TabIndex = 4
        Me.cmdFindBackup.Text = "..."
        Me.cmdFindBackup.UseVisualStyleBackColor = True
        '
        'txtBackupLocation
        '
        Me.txtBackupLocation.Location = New System.Drawing.Point(51, 129)
        Me.txtBackupLocation.Name = "txtBackupLocation"
        Me.txtBackupLocation.Size = New System.Drawing.Size(513, 20)
        Me.txtBackupLocation.TabIndex = 3
        '
        'cmdBackupDatabase
        '
        Me.cmdBackupDatabase.Enabled = False
        Me.cmdBackupDatabase.Location = New System.Drawing.Point(430, 155)
        Me.cmdBackupDatabase.Name = "cmdBackupDatabase"
        Me.cmdBackupDatabase.Size = New System.Drawing.Size(134, 23)
        Me.cmdBackupDatabase.TabIndex = 2
        Me.cmdBackupDatabase.Text = "Backup Database"
        Me.cmdBackupDatabase.UseVisualStyleBackColor = True
        '
        'optMoveOrginal
        '
        Me.optMoveOrginal.AutoSize = True
        Me.optMoveOrginal.Location = New System.Drawing.Point(104, 324)
        Me.optMoveOrginal.Name = "optMoveOrginal"
        Me.optMoveOrginal.Size = New System.Drawing.Size(238, 17)
        Me.optMoveOrginal.TabIndex = 1
        Me.optMoveOrginal.Text = "Move orginal data file location (WITH MOVE)"
        Me.optMoveOrginal.UseVisualStyleBackColor = True
        '
        'optUseOrginal
        '
        Me.optUseOrginal.AutoSize = True
        Me.optUseOrginal.Checked = True
        Me.optUseOrginal.Location = New System.Drawing.Point(104, 301)
        Me.optUseOrginal.Name = "optUseOrginal"
        Me.optUseOrginal.Size = New System.Drawing.Size(160, 17)
        Me.optUseOrginal.TabIndex = 0
        Me.optUseOrginal.TabStop = True
        Me.optUseOrginal.Text = "Use original data file location"
        Me.optUseOrginal.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.GroupBox11)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(631, 515)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "   Configuration   "
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Button2)
        Me.GroupBox11.Controls.Add(Me.cmdImportAuthFile)
        Me.GroupBox11.Controls.Add(Me.cmdGenerateFileUpdate)
        Me.GroupBox11.Location = New System.Drawing.Point(18, 337)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(555, 96)
        Me.GroupBox11.TabIndex = 4
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Update Request"
        '
        'Button2
        '
        Me.Button2.Enabled = False
        Me.Button2.Location = New System.Drawing.Point(241, 19)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(64, 20)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Generate Email Update Request"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'cmdImportAuthFile
        '
        Me.cmdImportAuthFile.Location = New System.Drawing.Point(311, 34)
        Me.cmdImportAuthFile.Name = "cmdImportAuthFile"
        Me.cmdImportAuthFile.Size = New System.Drawing.Size(202, 32)
        Me.cmdImportAuthFile.TabIndex = 3
        Me.cmdImportAuthFile.Text = "Import Authorization File"
        Me.cmdImportAuthFile.UseVisualStyleBackColor = True
        '
        'cmdGenerateFileUpdate
        '
        Me.cmdGenerateFileUpdate.Location = New System.Drawing.Point(40, 34)
        Me.cmdGenerateFileUpdate.Name = "cmdGenerateFileUpdate"
        Me.cmdGenerateFileUpdate.Size = New System.Drawing.Size(202, 32)
        Me.cmdGenerateFileUpdate.TabIndex = 1
        Me.cmdGenerateFileUpdate.Text = "Generate File Update Request"
        Me.cmdGenerateFileUpdate.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label40)
        Me.GroupBox2.Controls.Add(Me.txtAllowedServiceclients)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.txtAllowedViewerClients)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.txtAllowedScheduleClients)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.txtEncryptionMod)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.txtBulkMod)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtMassMod)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtServiceMod)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtSoftwareMode)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtTrialDate)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtCustomerName)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtMaintenanceDate)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtSerialNumber)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtAuthMod)
        Me.GroupBox2.Location = New System.Drawing.Point(17, 22)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(556, 295)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Current Configuration"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(345, 192)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(169, 13)
        Me.Label40.TabIndex = 27
        Me.Label40.Text = "Number of Allowed Service Clients"
        '
        'txtAllowedServiceclients
        '
        Me.txtAllowedServiceclients.Enabled = False
        Me.txtAllowedServiceclients.Location = New System.Drawing.Point(348, 208)
        Me.txtAllowedServiceclients.Name = "txtAllowedServiceclients"
        Me.txtAllowedServiceclients.Size = New System.Drawing.Size(55, 20)
        Me.txtAllowedServiceclients.TabIndex = 26
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(114, 243)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(165, 13)
        Me.Label39.TabIndex = 25
        Me.Label39.Text = "Number of Allowed Viewer Clients"
        '
        'txtAllowedViewerClients
        '
        Me.txtAllowedViewerClients.Enabled = False
        Me.txtAllowedViewerClients.Location = New System.Drawing.Point(117, 259)
        Me.txtAllowedViewerClients.Name = "txtAllowedViewerClients"
        Me.txtAllowedViewerClients.Size = New System.Drawing.Size(55, 20)
        Me.txtAllowedViewerClients.TabIndex = 24
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(114, 192)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(178, 13)
        Me.Label36.TabIndex = 23
        Me.Label36.Text = "Number of Allowed Schedule Clients"
        '
        'txtAllowedScheduleClients
        '
        Me.txtAllowedScheduleClients.Enabled = False
        Me.txtAllowedScheduleClients.Location = New System.Drawing.Point(117, 208)
        Me.txtAllowedScheduleClients.Name = "txtAllowedScheduleClients"
        Me.txtAllowedScheduleClients.Size = New System.Drawing.Size(55, 20)
        Me.txtAllowedScheduleClients.TabIndex = 22
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(333, 151)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(95, 13)
        Me.Label18.TabIndex = 21
        Me.Label18.Text = "Encryption Module"
        '
        'txtEncryptionMod
        '
        Me.txtEncryptionMod.Enabled = False
        Me.txtEncryptionMod.Location = New System.Drawing.Point(434, 148)
        Me.txtEncryptionMod.Name = "txtEncryptionMod"
        Me.txtEncryptionMod.Size = New System.Drawing.Size(105, 20)
        Me.txtEncryptionMod.TabIndex = 20
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(345, 126)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(83, 13)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "Bulk Distribution"
        '
        'txtBulkMod
        '
        Me.txtBulkMod.Enabled = False
        Me.txtBulkMod.Location = New System.Drawing.Point(434, 123)
        Me.txtBulkMod.Name = "txtBulkMod"
        Me.txtBulkMod.Size = New System.Drawing.Size(105, 20)
        Me.txtBulkMod.TabIndex = 18
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(341, 100)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(87, 13)
        Me.Label16.TabIndex = 17
        Me.Label16.Text = "Mass Distribution"
        '
        'txtMassMod
        '
        Me.txtMassMod.Enabled = False
        Me.txtMassMod.Location = New System.Drawing.Point(434, 97)
        Me.txtMassMod.Name = "txtMassMod"
        Me.txtMassMod.Size = New System.Drawing.Size(105, 20)
        Me.txtMassMod.TabIndex = 16
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(347, 74)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(81, 13)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "Service Module"
        '
        'txtServiceMod
        '
        Me.txtServiceMod.Enabled = False
        Me.txtServiceMod.Location = New System.Drawing.Point(434, 71)
        Me.txtServiceMod.Name = "txtServiceMod"
        Me.txtServiceMod.Size = New System.Drawing.Size(105, 20)
        Me.txtServiceMod.TabIndex = 14
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(349, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(79, 13)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "Software Mode"
        '
        'txtSoftwareMode
        '
        Me.txtSoftwareMode.Enabled = False
        Me.txtSoftwareMode.Location = New System.Drawing.Point(434, 45)
        Me.txtSoftwareMode.Name = "txtSoftwareMode"
        Me.txtSoftwareMode.Size = New System.Drawing.Size(105, 20)
        Me.txtSoftwareMode.TabIndex = 12
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 151)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 13)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Trial Expration Date"
        '
        'txtTrialDate
        '
        Me.txtTrialDate.Enabled = False
        Me.txtTrialDate.Location = New System.Drawing.Point(117, 149)
        Me.txtTrialDate.Name = "txtTrialDate"
        Me.txtTrialDate.Size = New System.Drawing.Size(198, 20)
        Me.txtTrialDate.TabIndex = 8
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(29, 126)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 13)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Company Name"
        '
        'txtCustomerName
        '
        Me.txtCustomerName.Enabled = False
        Me.txtCustomerName.Location = New System.Drawing.Point(117, 123)
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Size = New System.Drawing.Size(198, 20)
        Me.txtCustomerName.TabIndex = 6
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 100)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(95, 13)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Maintenance Date"
        '
        'txtMaintenanceDate
        '
        Me.txtMaintenanceDate.Enabled = False
        Me.txtMaintenanceDate.Location = New System.Drawing.Point(117, 97)
        Me.txtMaintenanceDate.Name = "txtMaintenanceDate"
        Me.txtMaintenanceDate.Size = New System.Drawing.Size(198, 20)
        Me.txtMaintenanceDate.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(38, 74)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Serial Number"
        '
        'txtSerialNumber
        '
        Me.txtSerialNumber.Enabled = False
        Me.txtSerialNumber.Location = New System.Drawing.Point(117, 71)
        Me.txtSerialNumber.Name = "txtSerialNumber"
        Me.txtSerialNumber.Size = New System.Drawing.Size(198, 20)
        Me.txtSerialNumber.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Authorization Status"
        '
        'txtAuthMod
        '
        Me.txtAuthMod.Enabled = False
        Me.txtAuthMod.Location = New System.Drawing.Point(117, 45)
        Me.txtAuthMod.Name = "txtAuthMod"
        Me.txtAuthMod.Size = New System.Drawing.Size(198, 20)
        Me.txtAuthMod.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.GroupBox9)
        Me.TabPage3.Controls.Add(Me.GroupBox8)
        Me.TabPage3.Controls.Add(Me.GroupBox7)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(631, 515)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "   Utilities   "
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.TextBox3)
        Me.GroupBox9.Controls.Add(Me.btnClearEvents)
        Me.GroupBox9.Location = New System.Drawing.Point(34, 308)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(520, 116)
        Me.GroupBox9.TabIndex = 5
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Clear Events"
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox3.Location = New System.Drawing.Point(231, 48)
        Me.TextBox3.Multiline = True
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(257, 41)
        Me.TextBox3.TabIndex = 3
        Me.TextBox3.Text = "This utility will remove all the events logged in the Belrotro Report Manager's da" & _
            "tabase. "
        '
        'btnClearEvents
        '
        Me.btnClearEvents.Location = New System.Drawing.Point(28, 48)
        Me.btnClearEvents.Name = "btnClearEvents"
        Me.btnClearEvents.Size = New System.Drawing.Size(162, 29)
        Me.btnClearEvents.TabIndex = 2
        Me.btnClearEvents.Text = "Clear ALL logged events"
        Me.btnClearEvents.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.TextBox1)
        Me.GroupBox8.Controls.Add(Me.cmdPrivateKey)
        Me.GroupBox8.Location = New System.Drawing.Point(34, 178)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(520, 116)
        Me.GroupBox8.TabIndex = 4
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Private Encryption Key"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Location = New System.Drawing.Point(231, 44)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(257, 55)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.Text = "A private key is a global encryption key used to safe guard your reports passwords" & _
            ".  If reset, all stored password will need to be reentered."
        '
        'cmdPrivateKey
        '
        Me.cmdPrivateKey.Location = New System.Drawing.Point(28, 51)
        Me.cmdPrivateKey.Name = "cmdPrivateKey"
        Me.cmdPrivateKey.Size = New System.Drawing.Size(162, 29)
        Me.cmdPrivateKey.TabIndex = 1
        Me.cmdPrivateKey.Text = "Create new private key"
        Me.cmdPrivateKey.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.TextBox2)
        Me.GroupBox7.Controls.Add(Me.cmdResetToTrial)
        Me.GroupBox7.Location = New System.Drawing.Point(34, 46)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(520, 116)
        Me.GroupBox7.TabIndex = 3
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Configuration Reset"
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Location = New System.Drawing.Point(231, 46)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(257, 41)
        Me.TextBox2.TabIndex = 3
        Me.TextBox2.Text = "This utility will destroy all configuration data and reset the installation back t" & _
            "o an expired trial."
        '
        'cmdResetToTrial
        '
        Me.cmdResetToTrial.Location = New System.Drawing.Point(28, 46)
        Me.cmdResetToTrial.Name = "cmdResetToTrial"
        Me.cmdResetToTrial.Size = New System.Drawing.Size(162, 29)
        Me.cmdResetToTrial.TabIndex = 0
        Me.cmdResetToTrial.Text = "Reset to trial version"
        Me.cmdResetToTrial.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.TabControl2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(631, 515)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "   Settings   "
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.tabUserSettings)
        Me.TabControl2.Controls.Add(Me.tabComputerSettings)
        Me.TabControl2.Controls.Add(Me.tabGlobalSettings)
        Me.TabControl2.Location = New System.Drawing.Point(7, 10)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(617, 499)
        Me.TabControl2.TabIndex = 14
        '
        'tabUserSettings
        '
        Me.tabUserSettings.BackColor = System.Drawing.Color.PaleGreen
        Me.tabUserSettings.Controls.Add(Me.cmdSaveUserSetting)
        Me.tabUserSettings.Controls.Add(Me.GroupBox5)
        Me.tabUserSettings.Controls.Add(Me.GroupBox4)
        Me.tabUserSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabUserSettings.Name = "tabUserSettings"
        Me.tabUserSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUserSettings.Size = New System.Drawing.Size(609, 473)
        Me.tabUserSettings.TabIndex = 0
        Me.tabUserSettings.Text = "User Setting"
        '
        'cmdSaveUserSetting
        '
        Me.cmdSaveUserSetting.Location = New System.Drawing.Point(485, 14)
        Me.cmdSaveUserSetting.Name = "cmdSaveUserSetting"
        Me.cmdSaveUserSetting.Size = New System.Drawing.Size(115, 24)
        Me.cmdSaveUserSetting.TabIndex = 7
        Me.cmdSaveUserSetting.Text = "Save Settings"
        Me.cmdSaveUserSetting.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.optshowWelcomeOff)
        Me.GroupBox5.Controls.Add(Me.optShowWelcomeOn)
        Me.GroupBox5.Location = New System.Drawing.Point(257, 57)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(208, 53)
        Me.GroupBox5.TabIndex = 8
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Show Welcome Screen"
        Me.GroupBox5.Visible = False
        '
        'optshowWelcomeOff
        '
        Me.optshowWelcomeOff.AutoSize = True
        Me.optshowWelcomeOff.Location = New System.Drawing.Point(120, 23)
        Me.optshowWelcomeOff.Name = "optshowWelcomeOff"
        Me.optshowWelcomeOff.Size = New System.Drawing.Size(39, 17)
        Me.optshowWelcomeOff.TabIndex = 7
        Me.optshowWelcomeOff.TabStop = True
        Me.optshowWelcomeOff.Text = "Off"
        Me.optshowWelcomeOff.UseVisualStyleBackColor = True
        '
        'optShowWelcomeOn
        '
        Me.optShowWelcomeOn.AutoSize = True
        Me.optShowWelcomeOn.Location = New System.Drawing.Point(59, 23)
        Me.optShowWelcomeOn.Name = "optShowWelcomeOn"
        Me.optShowWelcomeOn.Size = New System.Drawing.Size(39, 17)
        Me.optShowWelcomeOn.TabIndex = 6
        Me.optShowWelcomeOn.TabStop = True
        Me.optShowWelcomeOn.Text = "On"
        Me.optShowWelcomeOn.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.optClientOff)
        Me.GroupBox4.Controls.Add(Me.optClientOn)
        Me.GroupBox4.Location = New System.Drawing.Point(26, 57)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(208, 53)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Client Mode"
        '
        'optClientOff
        '
        Me.optClientOff.AutoSize = True
        Me.optClientOff.Location = New System.Drawing.Point(120, 23)
        Me.optClientOff.Name = "optClientOff"
        Me.optClientOff.Size = New System.Drawing.Size(39, 17)
        Me.optClientOff.TabIndex = 7
        Me.optClientOff.TabStop = True
        Me.optClientOff.Text = "Off"
        Me.optClientOff.UseVisualStyleBackColor = True
        '
        'optClientOn
        '
        Me.optClientOn.AutoSize = True
        Me.optClientOn.Location = New System.Drawing.Point(59, 23)
        Me.optClientOn.Name = "optClientOn"
        Me.optClientOn.Size = New System.Drawing.Size(39, 17)
        Me.optClientOn.TabIndex = 6
        Me.optClientOn.TabStop = True
        Me.optClientOn.Text = "On"
        Me.optClientOn.UseVisualStyleBackColor = True
        '
        'tabComputerSettings
        '
        Me.tabComputerSettings.BackColor = System.Drawing.Color.LightBlue
        Me.tabComputerSettings.Controls.Add(Me.GroupBox16)
        Me.tabComputerSettings.Controls.Add(Me.cmdSavePublicSettings)
        Me.tabComputerSettings.Controls.Add(Me.GroupBox13)
        Me.tabComputerSettings.Controls.Add(Me.GroupBox12)
        Me.tabComputerSettings.Controls.Add(Me.GroupBox6)
        Me.tabComputerSettings.Controls.Add(Me.GroupBox10)
        Me.tabComputerSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabComputerSettings.Name = "tabComputerSettings"
        Me.tabComputerSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabComputerSettings.Size = New System.Drawing.Size(609, 473)
        Me.tabComputerSettings.TabIndex = 1
        Me.tabComputerSettings.Text = "Computer Settings"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.optLocalTime)
        Me.GroupBox16.Controls.Add(Me.optDatabaseTime)
        Me.GroupBox16.Location = New System.Drawing.Point(415, 113)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(179, 50)
        Me.GroupBox16.TabIndex = 11
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Use Time from..."
        '
        'optLocalTime
        '
        Me.optLocalTime.AutoSize = True
        Me.optLocalTime.Location = New System.Drawing.Point(96, 20)
        Me.optLocalTime.Name = "optLocalTime"
        Me.optLocalTime.Size = New System.Drawing.Size(51, 17)
        Me.optLocalTime.TabIndex = 1
        Me.optLocalTime.Text = "Local"
        Me.optLocalTime.UseVisualStyleBackColor = True
        '
        'optDatabaseTime
        '
        Me.optDatabaseTime.AutoSize = True
        Me.optDatabaseTime.Checked = True
        Me.optDatabaseTime.Location = New System.Drawing.Point(19, 20)
        Me.optDatabaseTime.Name = "optDatabaseTime"
        Me.optDatabaseTime.Size = New System.Drawing.Size(71, 17)
        Me.optDatabaseTime.TabIndex = 0
        Me.optDatabaseTime.TabStop = True
        Me.optDatabaseTime.Text = "Database"
        Me.optDatabaseTime.UseVisualStyleBackColor = True
        '
        'cmdSavePublicSettings
        '
        Me.cmdSavePublicSettings.Location = New System.Drawing.Point(485, 14)
        Me.cmdSavePublicSettings.Name = "cmdSavePublicSettings"
        Me.cmdSavePublicSettings.Size = New System.Drawing.Size(115, 24)
        Me.cmdSavePublicSettings.TabIndex = 7
        Me.cmdSavePublicSettings.Text = "Save Settings"
        Me.cmdSavePublicSettings.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.btnArchiveFolderlocation)
        Me.GroupBox13.Controls.Add(Me.txtArchiveFolder)
        Me.GroupBox13.Location = New System.Drawing.Point(20, 206)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(560, 70)
        Me.GroupBox13.TabIndex = 10
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Root Archive Folder"
        '
        'btnArchiveFolderlocation
        '
        Me.btnArchiveFolderlocation.Location = New System.Drawing.Point(518, 28)
        Me.btnArchiveFolderlocation.Name = "btnArchiveFolderlocation"
        Me.btnArchiveFolderlocation.Size = New System.Drawing.Size(26, 20)
        Me.btnArchiveFolderlocation.TabIndex = 1
        Me.btnArchiveFolderlocation.Text = "..."
        Me.btnArchiveFolderlocation.UseVisualStyleBackColor = True
        '
        'txtArchiveFolder
        '
        Me.txtArchiveFolder.Location = New System.Drawing.Point(15, 29)
        Me.txtArchiveFolder.Name = "txtArchiveFolder"
        Me.txtArchiveFolder.Size = New System.Drawing.Size(497, 20)
        Me.txtArchiveFolder.TabIndex = 0
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.numHangAmount)
        Me.GroupBox12.Location = New System.Drawing.Point(218, 113)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(184, 50)
        Me.GroupBox12.TabIndex = 9
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Service Module Hang Time ( min )"
        '
        'numHangAmount
        '
        Me.numHangAmount.Location = New System.Drawing.Point(38, 20)
        Me.numHangAmount.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.numHangAmount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numHangAmount.Name = "numHangAmount"
        Me.numHangAmount.Size = New System.Drawing.Size(65, 20)
        Me.numHangAmount.TabIndex = 0
        Me.numHangAmount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.optRunReschedule)
        Me.GroupBox6.Controls.Add(Me.optReschedule)
        Me.GroupBox6.Controls.Add(Me.optNothing)
        Me.GroupBox6.Location = New System.Drawing.Point(20, 34)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(311, 50)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Service Startup Mode (Late Jobs)"
        '
        'optRunReschedule
        '
        Me.optRunReschedule.AutoSize = True
        Me.optRunReschedule.Location = New System.Drawing.Point(175, 20)
        Me.optRunReschedule.Name = "optRunReschedule"
        Me.optRunReschedule.Size = New System.Drawing.Size(114, 17)
        Me.optRunReschedule.TabIndex = 2
        Me.optRunReschedule.Text = "Run && Reschedule"
        Me.optRunReschedule.UseVisualStyleBackColor = True
        '
        'optReschedule
        '
        Me.optReschedule.AutoSize = True
        Me.optReschedule.Location = New System.Drawing.Point(87, 20)
        Me.optReschedule.Name = "optReschedule"
        Me.optReschedule.Size = New System.Drawing.Size(82, 17)
        Me.optReschedule.TabIndex = 1
        Me.optReschedule.Text = "Reschedule"
        Me.optReschedule.UseVisualStyleBackColor = True
        '
        'optNothing
        '
        Me.optNothing.AutoSize = True
        Me.optNothing.Checked = True
        Me.optNothing.Location = New System.Drawing.Point(19, 20)
        Me.optNothing.Name = "optNothing"
        Me.optNothing.Size = New System.Drawing.Size(62, 17)
        Me.optNothing.TabIndex = 0
        Me.optNothing.TabStop = True
        Me.optNothing.Text = "Nothing"
        Me.optNothing.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.numQueueDepth)
        Me.GroupBox10.Location = New System.Drawing.Point(20, 113)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(184, 50)
        Me.GroupBox10.TabIndex = 8
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Service Module Queue Depth"
        '
        'numQueueDepth
        '
        Me.numQueueDepth.Location = New System.Drawing.Point(38, 20)
        Me.numQueueDepth.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.numQueueDepth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numQueueDepth.Name = "numQueueDepth"
        Me.numQueueDepth.Size = New System.Drawing.Size(65, 20)
        Me.numQueueDepth.TabIndex = 0
        Me.numQueueDepth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'tabGlobalSettings
        '
        Me.tabGlobalSettings.BackColor = System.Drawing.Color.Pink
        Me.tabGlobalSettings.Controls.Add(Me.cmdSaveGlobalSettings)
        Me.tabGlobalSettings.Controls.Add(Me.GroupBox3)
        Me.tabGlobalSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabGlobalSettings.Name = "tabGlobalSettings"
        Me.tabGlobalSettings.Size = New System.Drawing.Size(609, 473)
        Me.tabGlobalSettings.TabIndex = 2
        Me.tabGlobalSettings.Text = "Global Settings"
        '
        'cmdSaveGlobalSettings
        '
        Me.cmdSaveGlobalSettings.Location = New System.Drawing.Point(485, 14)
        Me.cmdSaveGlobalSettings.Name = "cmdSaveGlobalSettings"
        Me.cmdSaveGlobalSettings.Size = New System.Drawing.Size(115, 24)
        Me.cmdSaveGlobalSettings.TabIndex = 6
        Me.cmdSaveGlobalSettings.Text = "Save Settings"
        Me.cmdSaveGlobalSettings.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optOMG)
        Me.GroupBox3.Controls.Add(Me.optLow)
        Me.GroupBox3.Controls.Add(Me.optHigh)
        Me.GroupBox3.Controls.Add(Me.optMed)
        Me.GroupBox3.Location = New System.Drawing.Point(36, 31)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(263, 53)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Debug Level"
        '
        'optOMG
        '
        Me.optOMG.AutoSize = True
        Me.optOMG.Location = New System.Drawing.Point(197, 22)
        Me.optOMG.Name = "optOMG"
        Me.optOMG.Size = New System.Drawing.Size(50, 17)
        Me.optOMG.TabIndex = 4
        Me.optOMG.TabStop = True
        Me.optOMG.Text = "OMG"
        Me.optOMG.UseVisualStyleBackColor = True
        '
        'optLow
        '
        Me.optLow.AutoSize = True
        Me.optLow.Location = New System.Drawing.Point(19, 22)
        Me.optLow.Name = "optLow"
        Me.optLow.Size = New System.Drawing.Size(45, 17)
        Me.optLow.TabIndex = 1
        Me.optLow.TabStop = True
        Me.optLow.Text = "Low"
        Me.optLow.UseVisualStyleBackColor = True
        '
        'optHigh
        '
        Me.optHigh.AutoSize = True
        Me.optHigh.Location = New System.Drawing.Point(144, 22)
        Me.optHigh.Name = "optHigh"
        Me.optHigh.Size = New System.Drawing.Size(47, 17)
        Me.optHigh.TabIndex = 3
        Me.optHigh.TabStop = True
        Me.optHigh.Text = "High"
        Me.optHigh.UseVisualStyleBackColor = True
        '
        'optMed
        '
        Me.optMed.AutoSize = True
        Me.optMed.Location = New System.Drawing.Point(74, 22)
        Me.optMed.Name = "optMed"
        Me.optMed.Size = New System.Drawing.Size(62, 17)
        Me.optMed.TabIndex = 2
        Me.optMed.TabStop = True
        Me.optMed.Text = "Medium"
        Me.optMed.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage7.Controls.Add(Me.GroupBox15)
        Me.TabPage7.Controls.Add(Me.btnUpgrade)
        Me.TabPage7.Controls.Add(Me.GroupBox14)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(631, 515)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "     Update     "
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Label37)
        Me.GroupBox15.Controls.Add(Me.lblMaintenanceDate)
        Me.GroupBox15.Controls.Add(Me.btnUpgradeV6)
        Me.GroupBox15.Location = New System.Drawing.Point(27, 176)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(525, 127)
        Me.GroupBox15.TabIndex = 8
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Upgrade"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(32, 29)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(298, 27)
        Me.Label37.TabIndex = 6
        Me.Label37.Text = "Maintenance Date"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMaintenanceDate
        '
        Me.lblMaintenanceDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaintenanceDate.Location = New System.Drawing.Point(25, 56)
        Me.lblMaintenanceDate.Name = "lblMaintenanceDate"
        Me.lblMaintenanceDate.Size = New System.Drawing.Size(305, 45)
        Me.lblMaintenanceDate.TabIndex = 7
        Me.lblMaintenanceDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnUpgradeV6
        '
        Me.btnUpgradeV6.Enabled = False
        Me.btnUpgradeV6.Location = New System.Drawing.Point(378, 50)
        Me.btnUpgradeV6.Name = "btnUpgradeV6"
        Me.btnUpgradeV6.Size = New System.Drawing.Size(127, 32)
        Me.btnUpgradeV6.TabIndex = 0
        Me.btnUpgradeV6.Text = "Update"
        Me.btnUpgradeV6.UseVisualStyleBackColor = True
        '
        'btnUpgrade
        '
        Me.btnUpgrade.Controls.Add(Me.lblSoftwarePatchLevel)
        Me.btnUpgrade.Controls.Add(Me.Label38)
        Me.btnUpgrade.Location = New System.Drawing.Point(341, 20)
        Me.btnUpgrade.Name = "btnUpgrade"
        Me.btnUpgrade.Size = New System.Drawing.Size(211, 122)
        Me.btnUpgrade.TabIndex = 1
        Me.btnUpgrade.TabStop = False
        Me.btnUpgrade.Text = "Current Software Patch Level"
        '
        'lblSoftwarePatchLevel
        '
        Me.lblSoftwarePatchLevel.AutoSize = True
        Me.lblSoftwarePatchLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoftwarePatchLevel.Location = New System.Drawing.Point(77, 54)
        Me.lblSoftwarePatchLevel.Name = "lblSoftwarePatchLevel"
        Me.lblSoftwarePatchLevel.Size = New System.Drawing.Size(40, 42)
        Me.lblSoftwarePatchLevel.TabIndex = 5
        Me.lblSoftwarePatchLevel.Text = "0"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(48, 31)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(110, 13)
        Me.Label38.TabIndex = 4
        Me.Label38.Text = "Available Patch Level"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.lblDatabasePatchLevel)
        Me.GroupBox14.Controls.Add(Me.lblDatabaseLevel)
        Me.GroupBox14.Controls.Add(Me.Label35)
        Me.GroupBox14.Controls.Add(Me.Label34)
        Me.GroupBox14.Location = New System.Drawing.Point(27, 20)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(281, 122)
        Me.GroupBox14.TabIndex = 0
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Current Database Patch"
        '
        'lblDatabasePatchLevel
        '
        Me.lblDatabasePatchLevel.AutoSize = True
        Me.lblDatabasePatchLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabasePatchLevel.Location = New System.Drawing.Point(188, 54)
        Me.lblDatabasePatchLevel.Name = "lblDatabasePatchLevel"
        Me.lblDatabasePatchLevel.Size = New System.Drawing.Size(40, 42)
        Me.lblDatabasePatchLevel.TabIndex = 3
        Me.lblDatabasePatchLevel.Text = "0"
        '
        'lblDatabaseLevel
        '
        Me.lblDatabaseLevel.AutoSize = True
        Me.lblDatabaseLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseLevel.Location = New System.Drawing.Point(77, 55)
        Me.lblDatabaseLevel.Name = "lblDatabaseLevel"
        Me.lblDatabaseLevel.Size = New System.Drawing.Size(40, 42)
        Me.lblDatabaseLevel.TabIndex = 2
        Me.lblDatabaseLevel.Text = "0"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(54, 31)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(82, 13)
        Me.Label35.TabIndex = 1
        Me.Label35.Text = "Database Level"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(177, 31)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(64, 13)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "Patch Level"
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.chkShowResults)
        Me.TabPage5.Controls.Add(Me.grdResults)
        Me.TabPage5.Controls.Add(Me.cmdExecuteSqlScript)
        Me.TabPage5.Controls.Add(Me.cmdLoadSqlScript)
        Me.TabPage5.Controls.Add(Me.txtSqlText)
        Me.TabPage5.Controls.Add(Me.lstResults)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(631, 515)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "   SQL Script   "
        '
        'chkShowResults
        '
        Me.chkShowResults.AutoSize = True
        Me.chkShowResults.Location = New System.Drawing.Point(231, 180)
        Me.chkShowResults.Name = "chkShowResults"
        Me.chkShowResults.Size = New System.Drawing.Size(122, 17)
        Me.chkShowResults.TabIndex = 7
        Me.chkShowResults.Text = "Show Query Results"
        Me.chkShowResults.UseVisualStyleBackColor = True
        '
        'grdResults
        '
        Me.grdResults.AllowUserToAddRows = False
        Me.grdResults.AllowUserToDeleteRows = False
        Me.grdResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdResults.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.grdResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdResults.Location = New System.Drawing.Point(36, 218)
        Me.grdResults.Name = "grdResults"
        Me.grdResults.ReadOnly = True
        Me.grdResults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdResults.Size = New System.Drawing.Size(531, 249)
        Me.grdResults.TabIndex = 6
        Me.grdResults.Visible = False
        '
        'cmdExecuteSqlScript
        '
        Me.cmdExecuteSqlScript.Location = New System.Drawing.Point(432, 172)
        Me.cmdExecuteSqlScript.Name = "cmdExecuteSqlScript"
        Me.cmdExecuteSqlScript.Size = New System.Drawing.Size(135, 30)
        Me.cmdExecuteSqlScript.TabIndex = 5
        Me.cmdExecuteSqlScript.Text = "Execute Script"
        Me.cmdExecuteSqlScript.UseVisualStyleBackColor = True
        '
        'cmdLoadSqlScript
        '
        Me.cmdLoadSqlScript.Location = New System.Drawing.Point(36, 172)
        Me.cmdLoadSqlScript.Name = "cmdLoadSqlScript"
        Me.cmdLoadSqlScript.Size = New System.Drawing.Size(135, 30)
        Me.cmdLoadSqlScript.TabIndex = 4
        Me.cmdLoadSqlScript.Text = "Load Script"
        Me.cmdLoadSqlScript.UseVisualStyleBackColor = True
        '
        'txtSqlText
        '
        Me.txtSqlText.Location = New System.Drawing.Point(36, 17)
        Me.txtSqlText.Multiline = True
        Me.txtSqlText.Name = "txtSqlText"
        Me.txtSqlText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtSqlText.Size = New System.Drawing.Size(532, 149)
        Me.txtSqlText.TabIndex = 3
        '
        'lstResults
        '
        Me.lstResults.FormattingEnabled = True
        Me.lstResults.Location = New System.Drawing.Point(36, 218)
        Me.lstResults.Name = "lstResults"
        Me.lstResults.Size = New System.Drawing.Size(532, 251)
        Me.lstResults.TabIndex = 8
        '
        'tabUsers
        '
        Me.tabUsers.BackColor = System.Drawing.Color.Transparent
        Me.tabUsers.Controls.Add(Me.pnlUserMaintenance)
        Me.tabUsers.Location = New System.Drawing.Point(4, 22)
        Me.tabUsers.Name = "tabUsers"
        Me.tabUsers.Size = New System.Drawing.Size(631, 515)
        Me.tabUsers.TabIndex = 7
        Me.tabUsers.Text = "   Users   "
        Me.tabUsers.UseVisualStyleBackColor = True
        '
        'pnlUserMaintenance
        '
        Me.pnlUserMaintenance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlUserMaintenance.AutoScroll = True
        Me.pnlUserMaintenance.BackColor = System.Drawing.SystemColors.Control
        Me.pnlUserMaintenance.Controls.Add(Me.grpTransferTo)
        Me.pnlUserMaintenance.Controls.Add(Me.lblUserGroups)
        Me.pnlUserMaintenance.Controls.Add(Me.grdUserProcessGroups)
        Me.pnlUserMaintenance.Controls.Add(Me.grpUserGeneral)
        Me.pnlUserMaintenance.Controls.Add(Me.trvClientList)
        Me.pnlUserMaintenance.Controls.Add(Me.grpClientType)
        Me.pnlUserMaintenance.Controls.Add(Me.trvReportList)
        Me.pnlUserMaintenance.Controls.Add(Me.Button5)
        Me.pnlUserMaintenance.Controls.Add(Me.Button3)
        Me.pnlUserMaintenance.Controls.Add(Me.Label58)
        Me.pnlUserMaintenance.Controls.Add(Me.Label41)
        Me.pnlUserMaintenance.Location = New System.Drawing.Point(3, 3)
        Me.pnlUserMaintenance.Name = "pnlUserMaintenance"
        Me.pnlUserMaintenance.Size = New System.Drawing.Size(625, 509)
        Me.pnlUserMaintenance.TabIndex = 54
        '
        'grpTransferTo
        '
        Me.grpTransferTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpTransferTo.Controls.Add(Me.cmdTransfer)
        Me.grpTransferTo.Controls.Add(Me.cmbCurrentUsers)
        Me.grpTransferTo.Controls.Add(Me.Label62)
        Me.grpTransferTo.Location = New System.Drawing.Point(14, 435)
        Me.grpTransferTo.Name = "grpTransferTo"
        Me.grpTransferTo.Size = New System.Drawing.Size(470, 63)
        Me.grpTransferTo.TabIndex = 23
        Me.grpTransferTo.TabStop = False
        Me.grpTransferTo.Text = "Transfer To"
        Me.grpTransferTo.Visible = False
        '
        'cmdTransfer
        '
        Me.cmdTransfer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdTransfer.Location = New System.Drawing.Point(350, 20)
        Me.cmdTransfer.Name = "cmdTransfer"
        Me.cmdTransfer.Size = New System.Drawing.Size(100, 32)
        Me.cmdTransfer.TabIndex = 2
        Me.cmdTransfer.Text = "Transfer Groups"
        Me.cmdTransfer.UseVisualStyleBackColor = True
        '
        'cmbCurrentUsers
        '
        Me.cmbCurrentUsers.FormattingEnabled = True
        Me.cmbCurrentUsers.Location = New System.Drawing.Point(75, 27)
        Me.cmbCurrentUsers.Name = "cmbCurrentUsers"
        Me.cmbCurrentUsers.Size = New System.Drawing.Size(262, 21)
        Me.cmbCurrentUsers.TabIndex = 1
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label62.Location = New System.Drawing.Point(36, 30)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(29, 13)
        Me.Label62.TabIndex = 0
        Me.Label62.Text = "User"
        '
        'lblUserGroups
        '
        Me.lblUserGroups.AutoSize = True
        Me.lblUserGroups.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUserGroups.Location = New System.Drawing.Point(12, 339)
        Me.lblUserGroups.Name = "lblUserGroups"
        Me.lblUserGroups.Size = New System.Drawing.Size(107, 13)
        Me.lblUserGroups.TabIndex = 22
        Me.lblUserGroups.Text = "User Process Groups"
        Me.lblUserGroups.Visible = False
        '
        'grdUserProcessGroups
        '
        Me.grdUserProcessGroups.AllowUserToAddRows = False
        Me.grdUserProcessGroups.AllowUserToDeleteRows = False
        Me.grdUserProcessGroups.AllowUserToOrderColumns = True
        Me.grdUserProcessGroups.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdUserProcessGroups.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdUserProcessGroups.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdUserProcessGroups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdUserProcessGroups.Enabled = False
        Me.grdUserProcessGroups.Location = New System.Drawing.Point(15, 355)
        Me.grdUserProcessGroups.Name = "grdUserProcessGroups"
        Me.grdUserProcessGroups.ReadOnly = True
        Me.grdUserProcessGroups.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdUserProcessGroups.Size = New System.Drawing.Size(479, 74)
        Me.grdUserProcessGroups.TabIndex = 21
        Me.grdUserProcessGroups.Visible = False
        '
        'grpUserGeneral
        '
        Me.grpUserGeneral.Controls.Add(Me.Label60)
        Me.grpUserGeneral.Controls.Add(Me.txtUserID2)
        Me.grpUserGeneral.Controls.Add(Me.Label59)
        Me.grpUserGeneral.Controls.Add(Me.txtUserName)
        Me.grpUserGeneral.Controls.Add(Me.Label53)
        Me.grpUserGeneral.Controls.Add(Me.txtComputerName)
        Me.grpUserGeneral.Location = New System.Drawing.Point(202, 21)
        Me.grpUserGeneral.Name = "grpUserGeneral"
        Me.grpUserGeneral.Size = New System.Drawing.Size(207, 149)
        Me.grpUserGeneral.TabIndex = 20
        Me.grpUserGeneral.TabStop = False
        Me.grpUserGeneral.Text = "General Info"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label60.Location = New System.Drawing.Point(8, 25)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(63, 13)
        Me.Label60.TabIndex = 19
        Me.Label60.Text = "User ID No."
        '
        'txtUserID2
        '
        Me.txtUserID2.Enabled = False
        Me.txtUserID2.Location = New System.Drawing.Point(11, 40)
        Me.txtUserID2.Name = "txtUserID2"
        Me.txtUserID2.Size = New System.Drawing.Size(59, 20)
        Me.txtUserID2.TabIndex = 18
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label59.Location = New System.Drawing.Point(8, 64)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(60, 13)
        Me.Label59.TabIndex = 3
        Me.Label59.Text = "User Name"
        '
        'txtUserName
        '
        Me.txtUserName.Enabled = False
        Me.txtUserName.Location = New System.Drawing.Point(11, 79)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(183, 20)
        Me.txtUserName.TabIndex = 2
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label53.Location = New System.Drawing.Point(8, 106)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(83, 13)
        Me.Label53.TabIndex = 1
        Me.Label53.Text = "Computer Name"
        '
        'txtComputerName
        '
        Me.txtComputerName.Enabled = False
        Me.txtComputerName.Location = New System.Drawing.Point(11, 121)
        Me.txtComputerName.Name = "txtComputerName"
        Me.txtComputerName.Size = New System.Drawing.Size(183, 20)
        Me.txtComputerName.TabIndex = 0
        '
        'trvClientList
        '
        Me.trvClientList.Location = New System.Drawing.Point(15, 24)
        Me.trvClientList.Name = "trvClientList"
        Me.trvClientList.Size = New System.Drawing.Size(181, 265)
        Me.trvClientList.TabIndex = 19
        '
        'grpClientType
        '
        Me.grpClientType.Controls.Add(Me.optClientService)
        Me.grpClientType.Controls.Add(Me.btnCancelUser)
        Me.grpClientType.Controls.Add(Me.btnDeleteUser)
        Me.grpClientType.Controls.Add(Me.cmdChangeClientType)
        Me.grpClientType.Controls.Add(Me.optClientMaster)
        Me.grpClientType.Controls.Add(Me.optClientAdmin)
        Me.grpClientType.Controls.Add(Me.optClientViewer)
        Me.grpClientType.Controls.Add(Me.chkClientLocked)
        Me.grpClientType.Controls.Add(Me.optClientNormal)
        Me.grpClientType.Location = New System.Drawing.Point(202, 176)
        Me.grpClientType.Name = "grpClientType"
        Me.grpClientType.Size = New System.Drawing.Size(207, 149)
        Me.grpClientType.TabIndex = 16
        Me.grpClientType.TabStop = False
        Me.grpClientType.Text = "Client Type"
        '
        'optClientService
        '
        Me.optClientService.AutoSize = True
        Me.optClientService.Enabled = False
        Me.optClientService.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optClientService.Location = New System.Drawing.Point(22, 56)
        Me.optClientService.Name = "optClientService"
        Me.optClientService.Size = New System.Drawing.Size(61, 17)
        Me.optClientService.TabIndex = 21
        Me.optClientService.Text = "Service"
        Me.optClientService.UseVisualStyleBackColor = True
        '
        'btnCancelUser
        '
        Me.btnCancelUser.Enabled = False
        Me.btnCancelUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancelUser.Location = New System.Drawing.Point(132, 115)
        Me.btnCancelUser.Name = "btnCancelUser"
        Me.btnCancelUser.Size = New System.Drawing.Size(67, 23)
        Me.btnCancelUser.TabIndex = 20
        Me.btnCancelUser.Text = "Cancel"
        Me.btnCancelUser.UseVisualStyleBackColor = True
        '
        'btnDeleteUser
        '
        Me.btnDeleteUser.Enabled = False
        Me.btnDeleteUser.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDeleteUser.Location = New System.Drawing.Point(132, 48)
        Me.btnDeleteUser.Name = "btnDeleteUser"
        Me.btnDeleteUser.Size = New System.Drawing.Size(67, 23)
        Me.btnDeleteUser.TabIndex = 19
        Me.btnDeleteUser.Text = "Delete"
        Me.btnDeleteUser.UseVisualStyleBackColor = True
        '
        'cmdChangeClientType
        '
        Me.cmdChangeClientType.Enabled = False
        Me.cmdChangeClientType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdChangeClientType.Location = New System.Drawing.Point(132, 15)
        Me.cmdChangeClientType.Name = "cmdChangeClientType"
        Me.cmdChangeClientType.Size = New System.Drawing.Size(67, 23)
        Me.cmdChangeClientType.TabIndex = 18
        Me.cmdChangeClientType.Text = "Change"
        Me.cmdChangeClientType.UseVisualStyleBackColor = True
        '
        'optClientMaster
        '
        Me.optClientMaster.AutoSize = True
        Me.optClientMaster.Checked = True
        Me.optClientMaster.Enabled = False
        Me.optClientMaster.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optClientMaster.Location = New System.Drawing.Point(22, 18)
        Me.optClientMaster.Name = "optClientMaster"
        Me.optClientMaster.Size = New System.Drawing.Size(57, 17)
        Me.optClientMaster.TabIndex = 16
        Me.optClientMaster.TabStop = True
        Me.optClientMaster.Text = "Master"
        Me.optClientMaster.UseVisualStyleBackColor = True
        '
        'optClientAdmin
        '
        Me.optClientAdmin.AutoSize = True
        Me.optClientAdmin.Enabled = False
        Me.optClientAdmin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optClientAdmin.Location = New System.Drawing.Point(22, 37)
        Me.optClientAdmin.Name = "optClientAdmin"
        Me.optClientAdmin.Size = New System.Drawing.Size(85, 17)
        Me.optClientAdmin.TabIndex = 15
        Me.optClientAdmin.Text = "Administrator"
        Me.optClientAdmin.UseVisualStyleBackColor = True
        '
        'optClientViewer
        '
        Me.optClientViewer.AutoSize = True
        Me.optClientViewer.Enabled = False
        Me.optClientViewer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optClientViewer.Location = New System.Drawing.Point(22, 94)
        Me.optClientViewer.Name = "optClientViewer"
        Me.optClientViewer.Size = New System.Drawing.Size(57, 17)
        Me.optClientViewer.TabIndex = 13
        Me.optClientViewer.Text = "Viewer"
        Me.optClientViewer.UseVisualStyleBackColor = True
        '
        'chkClientLocked
        '
        Me.chkClientLocked.AutoSize = True
        Me.chkClientLocked.Enabled = False
        Me.chkClientLocked.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkClientLocked.Location = New System.Drawing.Point(22, 121)
        Me.chkClientLocked.Name = "chkClientLocked"
        Me.chkClientLocked.Size = New System.Drawing.Size(91, 17)
        Me.chkClientLocked.TabIndex = 17
        Me.chkClientLocked.Text = "Client Locked"
        Me.chkClientLocked.UseVisualStyleBackColor = True
        '
        'optClientNormal
        '
        Me.optClientNormal.AutoSize = True
        Me.optClientNormal.Enabled = False
        Me.optClientNormal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optClientNormal.Location = New System.Drawing.Point(22, 75)
        Me.optClientNormal.Name = "optClientNormal"
        Me.optClientNormal.Size = New System.Drawing.Size(91, 17)
        Me.optClientNormal.TabIndex = 14
        Me.optClientNormal.Text = "Remote Client"
        Me.optClientNormal.UseVisualStyleBackColor = True
        '
        'trvReportList
        '
        Me.trvReportList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.trvReportList.CheckBoxes = True
        Me.trvReportList.Enabled = False
        Me.trvReportList.Location = New System.Drawing.Point(427, 21)
        Me.trvReportList.Name = "trvReportList"
        Me.trvReportList.Size = New System.Drawing.Size(181, 268)
        Me.trvReportList.TabIndex = 12
        Me.trvReportList.Visible = False
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button5.Location = New System.Drawing.Point(521, 309)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(87, 26)
        Me.Button5.TabIndex = 10
        Me.Button5.Text = "Clear All"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button3.Location = New System.Drawing.Point(427, 309)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(87, 26)
        Me.Button3.TabIndex = 9
        Me.Button3.Text = "Select All"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label58.Location = New System.Drawing.Point(424, 5)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(90, 13)
        Me.Label58.TabIndex = 8
        Me.Label58.Text = "Available Reports"
        Me.Label58.Visible = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label41.Location = New System.Drawing.Point(14, 8)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(34, 13)
        Me.Label41.TabIndex = 2
        Me.Label41.Text = "Users"
        Me.Label41.Visible = False
        '
        'tabImport
        '
        Me.tabImport.BackColor = System.Drawing.SystemColors.Control
        Me.tabImport.Controls.Add(Me.grpStartConversion)
        Me.tabImport.Controls.Add(Me.grpConnect)
        Me.tabImport.Controls.Add(Me.grpVer5PatchUpgrade)
        Me.tabImport.Location = New System.Drawing.Point(4, 22)
        Me.tabImport.Name = "tabImport"
        Me.tabImport.Size = New System.Drawing.Size(631, 515)
        Me.tabImport.TabIndex = 5
        Me.tabImport.Text = "     Import     "
        '
        'grpStartConversion
        '
        Me.grpStartConversion.Controls.Add(Me.grpImportOptions)
        Me.grpStartConversion.Controls.Add(Me.Label33)
        Me.grpStartConversion.Controls.Add(Me.Label28)
        Me.grpStartConversion.Controls.Add(Me.txtVersionNum)
        Me.grpStartConversion.Controls.Add(Me.txtPatchNum)
        Me.grpStartConversion.Controls.Add(Me.cmdFindDB)
        Me.grpStartConversion.Controls.Add(Me.Label26)
        Me.grpStartConversion.Controls.Add(Me.txtImportDatabaseName)
        Me.grpStartConversion.Controls.Add(Me.cmdStartConversion)
        Me.grpStartConversion.Controls.Add(Me.grpImportDetails)
        Me.grpStartConversion.Location = New System.Drawing.Point(17, 159)
        Me.grpStartConversion.Name = "grpStartConversion"
        Me.grpStartConversion.Size = New System.Drawing.Size(594, 348)
        Me.grpStartConversion.TabIndex = 14
        Me.grpStartConversion.TabStop = False
        Me.grpStartConversion.Text = "Database Information"
        Me.grpStartConversion.Visible = False
        '
        'grpImportOptions
        '
        Me.grpImportOptions.Controls.Add(Me.chkImportMapLogonInfo)
        Me.grpImportOptions.Controls.Add(Me.chkImportCreateSepReports)
        Me.grpImportOptions.Controls.Add(Me.lstImportJobsList)
        Me.grpImportOptions.Controls.Add(Me.optImportSelectedJobs)
        Me.grpImportOptions.Controls.Add(Me.optImportAllJobs)
        Me.grpImportOptions.Controls.Add(Me.chkImportGroupReports)
        Me.grpImportOptions.Controls.Add(Me.btnImportDeselectAll)
        Me.grpImportOptions.Controls.Add(Me.btnImportSelectAll)
        Me.grpImportOptions.Location = New System.Drawing.Point(21, 81)
        Me.grpImportOptions.Name = "grpImportOptions"
        Me.grpImportOptions.Size = New System.Drawing.Size(561, 243)
        Me.grpImportOptions.TabIndex = 24
        Me.grpImportOptions.TabStop = False
        Me.grpImportOptions.Text = "Import Options"
        Me.grpImportOptions.Visible = False
        '
        'chkImportMapLogonInfo
        '
        Me.chkImportMapLogonInfo.AutoSize = True
        Me.chkImportMapLogonInfo.Location = New System.Drawing.Point(127, 218)
        Me.chkImportMapLogonInfo.Name = "chkImportMapLogonInfo"
        Me.chkImportMapLogonInfo.Size = New System.Drawing.Size(252, 17)
        Me.chkImportMapLogonInfo.TabIndex = 25
        Me.chkImportMapLogonInfo.Text = "Map V5 logon information to V6 ( VERY BETA )."
        Me.chkImportMapLogonInfo.UseVisualStyleBackColor = True
        '
        'chkImportCreateSepReports
        '
        Me.chkImportCreateSepReports.AutoSize = True
        Me.chkImportCreateSepReports.Location = New System.Drawing.Point(127, 200)
        Me.chkImportCreateSepReports.Name = "chkImportCreateSepReports"
        Me.chkImportCreateSepReports.Size = New System.Drawing.Size(203, 17)
        Me.chkImportCreateSepReports.TabIndex = 24
        Me.chkImportCreateSepReports.Text = "Create a report object for each V5 job"
        Me.chkImportCreateSepReports.UseVisualStyleBackColor = True
        '
        'lstImportJobsList
        '
        Me.lstImportJobsList.Enabled = False
        Me.lstImportJobsList.FormattingEnabled = True
        Me.lstImportJobsList.Location = New System.Drawing.Point(127, 39)
        Me.lstImportJobsList.Name = "lstImportJobsList"
        Me.lstImportJobsList.Size = New System.Drawing.Size(400, 139)
        Me.lstImportJobsList.TabIndex = 20
        '
        'optImportSelectedJobs
        '
        Me.optImportSelectedJobs.AutoSize = True
        Me.optImportSelectedJobs.Location = New System.Drawing.Point(127, 17)
        Me.optImportSelectedJobs.Name = "optImportSelectedJobs"
        Me.optImportSelectedJobs.Size = New System.Drawing.Size(92, 17)
        Me.optImportSelectedJobs.TabIndex = 19
        Me.optImportSelectedJobs.Text = "Selected Jobs"
        Me.optImportSelectedJobs.UseVisualStyleBackColor = True
        '
        'optImportAllJobs
        '
        Me.optImportAllJobs.AutoSize = True
        Me.optImportAllJobs.Checked = True
        Me.optImportAllJobs.Location = New System.Drawing.Point(44, 19)
        Me.optImportAllJobs.Name = "optImportAllJobs"
        Me.optImportAllJobs.Size = New System.Drawing.Size(61, 17)
        Me.optImportAllJobs.TabIndex = 18
        Me.optImportAllJobs.TabStop = True
        Me.optImportAllJobs.Text = "All Jobs"
        Me.optImportAllJobs.UseVisualStyleBackColor = True
        '
        'chkImportGroupReports
        '
        Me.chkImportGroupReports.AutoSize = True
        Me.chkImportGroupReports.Enabled = False
        Me.chkImportGroupReports.Location = New System.Drawing.Point(127, 182)
        Me.chkImportGroupReports.Name = "chkImportGroupReports"
        Me.chkImportGroupReports.Size = New System.Drawing.Size(249, 17)
        Me.chkImportGroupReports.TabIndex = 21
        Me.chkImportGroupReports.Text = "Group selected jobs into a single process group"
        Me.chkImportGroupReports.UseVisualStyleBackColor = True
        '
        'btnImportDeselectAll
        '
        Me.btnImportDeselectAll.Enabled = False
        Me.btnImportDeselectAll.Location = New System.Drawing.Point(29, 135)
        Me.btnImportDeselectAll.Name = "btnImportDeselectAll"
        Me.btnImportDeselectAll.Size = New System.Drawing.Size(85, 22)
        Me.btnImportDeselectAll.TabIndex = 23
        Me.btnImportDeselectAll.Text = "Deselect All"
        Me.btnImportDeselectAll.UseVisualStyleBackColor = True
        '
        'btnImportSelectAll
        '
        Me.btnImportSelectAll.Enabled = False
        Me.btnImportSelectAll.Location = New System.Drawing.Point(29, 101)
        Me.btnImportSelectAll.Name = "btnImportSelectAll"
        Me.btnImportSelectAll.Size = New System.Drawing.Size(85, 22)
        Me.btnImportSelectAll.TabIndex = 22
        Me.btnImportSelectAll.Text = "Select All"
        Me.btnImportSelectAll.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(313, 61)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(35, 13)
        Me.Label33.TabIndex = 17
        Me.Label33.Text = "Patch"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(306, 29)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(42, 13)
        Me.Label28.TabIndex = 16
        Me.Label28.Text = "Version"
        '
        'txtVersionNum
        '
        Me.txtVersionNum.Enabled = False
        Me.txtVersionNum.Location = New System.Drawing.Point(354, 26)
        Me.txtVersionNum.Name = "txtVersionNum"
        Me.txtVersionNum.Size = New System.Drawing.Size(50, 20)
        Me.txtVersionNum.TabIndex = 15
        '
        'txtPatchNum
        '
        Me.txtPatchNum.Enabled = False
        Me.txtPatchNum.Location = New System.Drawing.Point(354, 58)
        Me.txtPatchNum.Name = "txtPatchNum"
        Me.txtPatchNum.Size = New System.Drawing.Size(51, 20)
        Me.txtPatchNum.TabIndex = 9
        '
        'cmdFindDB
        '
        Me.cmdFindDB.Location = New System.Drawing.Point(196, 37)
        Me.cmdFindDB.Name = "cmdFindDB"
        Me.cmdFindDB.Size = New System.Drawing.Size(87, 34)
        Me.cmdFindDB.TabIndex = 14
        Me.cmdFindDB.Text = "Find"
        Me.cmdFindDB.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(18, 29)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(84, 13)
        Me.Label26.TabIndex = 9
        Me.Label26.Text = "Database Name"
        '
        'txtImportDatabaseName
        '
        Me.txtImportDatabaseName.Location = New System.Drawing.Point(21, 45)
        Me.txtImportDatabaseName.Name = "txtImportDatabaseName"
        Me.txtImportDatabaseName.Size = New System.Drawing.Size(156, 20)
        Me.txtImportDatabaseName.TabIndex = 8
        '
        'cmdStartConversion
        '
        Me.cmdStartConversion.Enabled = False
        Me.cmdStartConversion.Location = New System.Drawing.Point(442, 37)
        Me.cmdStartConversion.Name = "cmdStartConversion"
        Me.cmdStartConversion.Size = New System.Drawing.Size(132, 34)
        Me.cmdStartConversion.TabIndex = 0
        Me.cmdStartConversion.Text = "Start Conversion"
        Me.cmdStartConversion.UseVisualStyleBackColor = True
        '
        'grpImportDetails
        '
        Me.grpImportDetails.Controls.Add(Me.btnCloseImportDetails)
        Me.grpImportDetails.Controls.Add(Me.btnExportImport)
        Me.grpImportDetails.Controls.Add(Me.lstImportDetails)
        Me.grpImportDetails.Location = New System.Drawing.Point(6, 81)
        Me.grpImportDetails.Name = "grpImportDetails"
        Me.grpImportDetails.Size = New System.Drawing.Size(578, 249)
        Me.grpImportDetails.TabIndex = 15
        Me.grpImportDetails.TabStop = False
        Me.grpImportDetails.Text = "Details"
        Me.grpImportDetails.Visible = False
        '
        'btnCloseImportDetails
        '
        Me.btnCloseImportDetails.Location = New System.Drawing.Point(328, 212)
        Me.btnCloseImportDetails.Name = "btnCloseImportDetails"
        Me.btnCloseImportDetails.Size = New System.Drawing.Size(123, 23)
        Me.btnCloseImportDetails.TabIndex = 2
        Me.btnCloseImportDetails.Text = "Close Import Details"
        Me.btnCloseImportDetails.UseVisualStyleBackColor = True
        '
        'btnExportImport
        '
        Me.btnExportImport.Location = New System.Drawing.Point(484, 212)
        Me.btnExportImport.Name = "btnExportImport"
        Me.btnExportImport.Size = New System.Drawing.Size(88, 24)
        Me.btnExportImport.TabIndex = 1
        Me.btnExportImport.Text = "Export"
        Me.btnExportImport.UseVisualStyleBackColor = True
        '
        'lstImportDetails
        '
        Me.lstImportDetails.FormattingEnabled = True
        Me.lstImportDetails.Location = New System.Drawing.Point(7, 18)
        Me.lstImportDetails.Name = "lstImportDetails"
        Me.lstImportDetails.Size = New System.Drawing.Size(565, 186)
        Me.lstImportDetails.TabIndex = 0
        '
        'grpConnect
        '
        Me.grpConnect.Controls.Add(Me.Button1)
        Me.grpConnect.Controls.Add(Me.cmdImportConnect)
        Me.grpConnect.Controls.Add(Me.Label25)
        Me.grpConnect.Controls.Add(Me.Label23)
        Me.grpConnect.Controls.Add(Me.txtImportSQLServer)
        Me.grpConnect.Controls.Add(Me.Label24)
        Me.grpConnect.Controls.Add(Me.txtImportUser)
        Me.grpConnect.Controls.Add(Me.txtImportPassword)
        Me.grpConnect.Location = New System.Drawing.Point(17, 20)
        Me.grpConnect.Name = "grpConnect"
        Me.grpConnect.Size = New System.Drawing.Size(594, 133)
        Me.grpConnect.TabIndex = 13
        Me.grpConnect.TabStop = False
        Me.grpConnect.Text = "Source Database"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(7, 101)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(63, 21)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'cmdImportConnect
        '
        Me.cmdImportConnect.Location = New System.Drawing.Point(442, 49)
        Me.cmdImportConnect.Name = "cmdImportConnect"
        Me.cmdImportConnect.Size = New System.Drawing.Size(132, 34)
        Me.cmdImportConnect.TabIndex = 13
        Me.cmdImportConnect.Text = "Connect"
        Me.cmdImportConnect.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(42, 25)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(93, 13)
        Me.Label25.TabIndex = 10
        Me.Label25.Text = "SQL Server Name"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(230, 75)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(53, 13)
        Me.Label23.TabIndex = 12
        Me.Label23.Text = "Password"
        '
        'txtImportSQLServer
        '
        Me.txtImportSQLServer.Location = New System.Drawing.Point(45, 41)
        Me.txtImportSQLServer.Name = "txtImportSQLServer"
        Me.txtImportSQLServer.Size = New System.Drawing.Size(156, 20)
        Me.txtImportSQLServer.TabIndex = 7
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(230, 25)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(60, 13)
        Me.Label24.TabIndex = 11
        Me.Label24.Text = "User Name"
        '
        'txtImportUser
        '
        Me.txtImportUser.Location = New System.Drawing.Point(233, 41)
        Me.txtImportUser.Name = "txtImportUser"
        Me.txtImportUser.Size = New System.Drawing.Size(156, 20)
        Me.txtImportUser.TabIndex = 8
        '
        'txtImportPassword
        '
        Me.txtImportPassword.Location = New System.Drawing.Point(233, 91)
        Me.txtImportPassword.Name = "txtImportPassword"
        Me.txtImportPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtImportPassword.Size = New System.Drawing.Size(156, 20)
        Me.txtImportPassword.TabIndex = 9
        '
        'grpVer5PatchUpgrade
        '
        Me.grpVer5PatchUpgrade.Controls.Add(Me.btnVer5UpgradeStart)
        Me.grpVer5PatchUpgrade.Controls.Add(Me.btnVer5Upgrade)
        Me.grpVer5PatchUpgrade.Controls.Add(Me.Label32)
        Me.grpVer5PatchUpgrade.Controls.Add(Me.Label31)
        Me.grpVer5PatchUpgrade.Controls.Add(Me.Label30)
        Me.grpVer5PatchUpgrade.Controls.Add(Me.Label29)
        Me.grpVer5PatchUpgrade.Controls.Add(Me.Label27)
        Me.grpVer5PatchUpgrade.Controls.Add(Me.btnCancelV5Upgrade)
        Me.grpVer5PatchUpgrade.Location = New System.Drawing.Point(3, 159)
        Me.grpVer5PatchUpgrade.Name = "grpVer5PatchUpgrade"
        Me.grpVer5PatchUpgrade.Size = New System.Drawing.Size(618, 226)
        Me.grpVer5PatchUpgrade.TabIndex = 15
        Me.grpVer5PatchUpgrade.TabStop = False
        Me.grpVer5PatchUpgrade.Text = "Upgrade to patch 15"
        Me.grpVer5PatchUpgrade.Visible = False
        '
        'btnVer5UpgradeStart
        '
        Me.btnVer5UpgradeStart.Location = New System.Drawing.Point(407, 160)
        Me.btnVer5UpgradeStart.Name = "btnVer5UpgradeStart"
        Me.btnVer5UpgradeStart.Size = New System.Drawing.Size(145, 44)
        Me.btnVer5UpgradeStart.TabIndex = 8
        Me.btnVer5UpgradeStart.Text = "Yes, I really want to upgrade"
        Me.btnVer5UpgradeStart.UseVisualStyleBackColor = True
        Me.btnVer5UpgradeStart.Visible = False
        '
        'btnVer5Upgrade
        '
        Me.btnVer5Upgrade.Location = New System.Drawing.Point(448, 251)
        Me.btnVer5Upgrade.Name = "btnVer5Upgrade"
        Me.btnVer5Upgrade.Size = New System.Drawing.Size(63, 23)
        Me.btnVer5Upgrade.TabIndex = 7
        Me.btnVer5Upgrade.Text = "Upgrade"
        Me.btnVer5Upgrade.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(40, 115)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(258, 13)
        Me.Label32.TabIndex = 6
        Me.Label32.Text = "preform this upgrade on.  PLEASE see your DBA first!"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(40, 97)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(471, 13)
        Me.Label31.TabIndex = 5
        Me.Label31.Text = "Belrotro Report Scheduler. It is STRONGLY recomended that you create a temporary d" & _
            "atabase to "
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(40, 78)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(480, 13)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "If you choose to contiune with the upgrade, this database will be unsable with yo" & _
            "ur current version of"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(40, 59)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(480, 13)
        Me.Label29.TabIndex = 3
        Me.Label29.Text = "It can be imported only after it is upgraded to version 5 patch 15.  This upgrade" & _
            "d can not be undone."
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(40, 41)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(468, 13)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "The selected database is below version 5 patch 15 and can not be directly importe" & _
            "d into version6."
        '
        'btnCancelV5Upgrade
        '
        Me.btnCancelV5Upgrade.Location = New System.Drawing.Point(45, 176)
        Me.btnCancelV5Upgrade.Name = "btnCancelV5Upgrade"
        Me.btnCancelV5Upgrade.Size = New System.Drawing.Size(256, 84)
        Me.btnCancelV5Upgrade.TabIndex = 0
        Me.btnCancelV5Upgrade.Text = "Cancel, I do NOT want to upgrade"
        Me.btnCancelV5Upgrade.UseVisualStyleBackColor = True
        '
        'tmrMainStartUp
        '
        Me.tmrMainStartUp.Interval = 1000
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(230, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(616, 29)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Make a backup of the database before running any utility!"
        '
        'OpenFile
        '
        Me.OpenFile.Filter = "Authorization Files (*.V2C)|*.V2C|All Files (*.*)|*.*"
        '
        'DBUtility
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(882, 588)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DBUtility"
        Me.Text = "Belrotro Report Manager V6"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.grpWithMove.ResumeLayout(False)
        Me.grpWithMove.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.tabUserSettings.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.tabComputerSettings.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        CType(Me.numHangAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        CType(Me.numQueueDepth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGlobalSettings.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.btnUpgrade.ResumeLayout(False)
        Me.btnUpgrade.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabUsers.ResumeLayout(False)
        Me.pnlUserMaintenance.ResumeLayout(False)
        Me.pnlUserMaintenance.PerformLayout()
        Me.grpTransferTo.ResumeLayout(False)
        Me.grpTransferTo.PerformLayout()
        CType(Me.grdUserProcessGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUserGeneral.ResumeLayout(False)
        Me.grpUserGeneral.PerformLayout()
        Me.grpClientType.ResumeLayout(False)
        Me.grpClientType.PerformLayout()
        Me.tabImport.ResumeLayout(False)
        Me.grpStartConversion.ResumeLayout(False)
        Me.grpStartConversion.PerformLayout()
        Me.grpImportOptions.ResumeLayout(False)
        Me.grpImportOptions.PerformLayout()
        Me.grpImportDetails.ResumeLayout(False)
        Me.grpConnect.ResumeLayout(False)
        Me.grpConnect.PerformLayout()
        Me.grpVer5PatchUpgrade.ResumeLayout(False)
        Me.grpVer5PatchUpgrade.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
