Partial Class UserInterface
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserInterface))
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.NavigationPane1 = New DevComponents.DotNetBar.NavigationPane()
        Me.NavigationPanePanel6 = New DevComponents.DotNetBar.NavigationPanePanel()
        Me.cmdOptionsPeriods = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.cmdOptionsRegistration = New System.Windows.Forms.Button()
        Me.cmdOptionsStatus = New System.Windows.Forms.Button()
        Me.cmdEventLog = New System.Windows.Forms.Button()
        Me.cmdOptionsFTP = New System.Windows.Forms.Button()
        Me.cmdOptionsGroups = New System.Windows.Forms.Button()
        Me.cmdOptionsEmail = New System.Windows.Forms.Button()
        Me.cmdOptionsService = New System.Windows.Forms.Button()
        Me.cmdOptionsGeneral = New System.Windows.Forms.Button()
        Me.cmdOptions = New DevComponents.DotNetBar.ButtonItem()
        Me.NavigationPanePanel3 = New DevComponents.DotNetBar.NavigationPanePanel()
        Me.cmdReportAdd = New System.Windows.Forms.Button()
        Me.cmdStorage = New DevComponents.DotNetBar.ButtonItem()
        Me.NavigationPanePanel4 = New DevComponents.DotNetBar.NavigationPanePanel()
        Me.cmdUser = New DevComponents.DotNetBar.ButtonItem()
        Me.NavigationPanePanel2 = New DevComponents.DotNetBar.NavigationPanePanel()
        Me.cmdNewProcessGroup = New System.Windows.Forms.Button()
        Me.cmdStartMainTimer = New System.Windows.Forms.Button()
        Me.cmdSchedule = New DevComponents.DotNetBar.ButtonItem()
        Me.NavigationPanePanel1 = New DevComponents.DotNetBar.NavigationPanePanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.cmdHome = New DevComponents.DotNetBar.ButtonItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tssSoftwareLevel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssVersion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssClientType = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssTimeFrom = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssCopyright = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pnlOptionsStatus = New System.Windows.Forms.Panel()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlOptionsReg = New System.Windows.Forms.Panel()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.pnlOptionsEmail = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.grdEmailAccounts = New System.Windows.Forms.DataGridView()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnEmailCancel = New System.Windows.Forms.Button()
        Me.btnEmailDelete = New System.Windows.Forms.Button()
        Me.btnEmailEdit = New System.Windows.Forms.Button()
        Me.btnEmailAdd = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmbEmailError = New System.Windows.Forms.ComboBox()
        Me.cmbEmailAccounts = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pnlEmailAccounts = New System.Windows.Forms.GroupBox()
        Me.chkUseSMTPSSL = New System.Windows.Forms.CheckBox()
        Me.btnEmailSendTest = New System.Windows.Forms.Button()
        Me.txtEmailPassword = New System.Windows.Forms.TextBox()
        Me.txtEmailUserName = New System.Windows.Forms.TextBox()
        Me.txtEmailReply = New System.Windows.Forms.TextBox()
        Me.txtEmailPort = New System.Windows.Forms.TextBox()
        Me.txtEmailServer = New System.Windows.Forms.TextBox()
        Me.txtEmailDescription = New System.Windows.Forms.TextBox()
        Me.chkAnonymousLogin = New System.Windows.Forms.CheckBox()
        Me.lblEmailPassword = New System.Windows.Forms.Label()
        Me.lblEmailUserName = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.pnlUserMaintenance = New System.Windows.Forms.Panel()
        Me.grpTransferTo = New System.Windows.Forms.GroupBox()
        Me.cmdTransfer = New System.Windows.Forms.Button()
        Me.cmbCurrentUsers = New System.Windows.Forms.ComboBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.lblUserGroups = New System.Windows.Forms.Label()
        Me.grdUserProcessGroups = New System.Windows.Forms.DataGridView()
        Me.grpUserGeneral = New System.Windows.Forms.GroupBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtUserID = New System.Windows.Forms.TextBox()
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
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.pnlOptionsService = New System.Windows.Forms.Panel()
        Me.grpServiceSettings = New System.Windows.Forms.GroupBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.numHangAmount = New System.Windows.Forms.NumericUpDown()
        Me.cmdSavePublicSettings = New System.Windows.Forms.Button()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.optRunReschedule = New System.Windows.Forms.RadioButton()
        Me.optReschedule = New System.Windows.Forms.RadioButton()
        Me.optNothing = New System.Windows.Forms.RadioButton()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.numQueueDepth = New System.Windows.Forms.NumericUpDown()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.lblServiceAdmin = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.grpServiceCurrStatus = New System.Windows.Forms.GroupBox()
        Me.cmdServiceStart = New System.Windows.Forms.Button()
        Me.cmdServicePause = New System.Windows.Forms.Button()
        Me.cmdServiceStop = New System.Windows.Forms.Button()
        Me.cmdServiceRestart = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.pnlOptionsGroups = New System.Windows.Forms.Panel()
        Me.chkShowGroupRecord = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.grdRptGroups = New System.Windows.Forms.DataGridView()
        Me.mnuReportGroup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuGroupAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGroupEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGroupDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.pnlOptionsFTp = New System.Windows.Forms.Panel()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.grdFTPServers = New System.Windows.Forms.DataGridView()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.btnFTPCancel = New System.Windows.Forms.Button()
        Me.btnFTPDelete = New System.Windows.Forms.Button()
        Me.btnFTPEdit = New System.Windows.Forms.Button()
        Me.btnFTPAdd = New System.Windows.Forms.Button()
        Me.pnlFTPServers = New System.Windows.Forms.GroupBox()
        Me.cmdFTPTest = New System.Windows.Forms.Button()
        Me.txtFTPPassword = New System.Windows.Forms.TextBox()
        Me.txtFTPUserName = New System.Windows.Forms.TextBox()
        Me.txtFTPPortNum = New System.Windows.Forms.TextBox()
        Me.txtFTPServerName = New System.Windows.Forms.TextBox()
        Me.txtFTPDefaultPath = New System.Windows.Forms.TextBox()
        Me.txtFTPDescription = New System.Windows.Forms.TextBox()
        Me.chkFTPAnonymous = New System.Windows.Forms.CheckBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.pnlFTPSecurity = New System.Windows.Forms.GroupBox()
        Me.optFTPSecSSL = New System.Windows.Forms.RadioButton()
        Me.optFTPSecNone = New System.Windows.Forms.RadioButton()
        Me.optFTPSecAuthTLS = New System.Windows.Forms.RadioButton()
        Me.pnlFTPTransMode = New System.Windows.Forms.GroupBox()
        Me.optFTPActive = New System.Windows.Forms.RadioButton()
        Me.optFTPPassive = New System.Windows.Forms.RadioButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.pnlOptionsINI = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.cmdClearLog = New System.Windows.Forms.Button()
        Me.crvEvents = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.StartupFade = New System.Windows.Forms.Timer(Me.components)
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.chkShowIDS = New System.Windows.Forms.CheckBox()
        Me.lblHoldProGrp = New System.Windows.Forms.Label()
        Me.grdHoldProcessGroup = New System.Windows.Forms.DataGridView()
        Me.mnuProcessGroup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuProcessRunNow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProcessRunNowService = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProcessRecalculate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProcessAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProcessEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProcessHold = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProcessResume = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuProcessDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.grdLateProcessGroup = New System.Windows.Forms.DataGridView()
        Me.chkAutoRefresh = New System.Windows.Forms.CheckBox()
        Me.cmdAutoRefresh = New System.Windows.Forms.Button()
        Me.grdProcessGroup = New System.Windows.Forms.DataGridView()
        Me.txtCurrentActivity = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.pnlReportStoage = New System.Windows.Forms.Panel()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.pnlStoredReports = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.chkShowRPTIDS = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.grdRpt = New System.Windows.Forms.DataGridView()
        Me.mnuReport = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuReportAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuReportDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.wrkMainSearch = New System.ComponentModel.BackgroundWorker()
        Me.wrkActivity = New System.ComponentModel.BackgroundWorker()
        Me.ServiceController1 = New System.ServiceProcess.ServiceController()
        Me.pnlOptionsGeneral = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lstVersionHistory = New System.Windows.Forms.ListBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtTempfileLocation = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblHasEncryption = New System.Windows.Forms.Label()
        Me.lblHasMassDist = New System.Windows.Forms.Label()
        Me.lblHasBulkDist = New System.Windows.Forms.Label()
        Me.lblHasServiceModule = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtCustomerName = New System.Windows.Forms.Label()
        Me.txtMaintenanceDate = New System.Windows.Forms.Label()
        Me.txtSerialNumber = New System.Windows.Forms.Label()
        Me.lblProgramLevel = New System.Windows.Forms.Label()
        Me.lblSoftwareAuthStatus = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlSchedule = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.pnlBackground = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.pnlOptionsPeriods = New System.Windows.Forms.Panel()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.btnPeriodUp = New System.Windows.Forms.Button()
        Me.btnPeriodDown = New System.Windows.Forms.Button()
        Me.txtSeqNum = New System.Windows.Forms.TextBox()
        Me.chkPeriodStart = New System.Windows.Forms.CheckBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtPreValue = New System.Windows.Forms.TextBox()
        Me.pnlPeriodPost = New System.Windows.Forms.GroupBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.optPostAdd0 = New System.Windows.Forms.RadioButton()
        Me.optPostAdd2 = New System.Windows.Forms.RadioButton()
        Me.optPostAdd1 = New System.Windows.Forms.RadioButton()
        Me.grpPostChange = New System.Windows.Forms.GroupBox()
        Me.optPostChange0 = New System.Windows.Forms.RadioButton()
        Me.optPostChange2 = New System.Windows.Forms.RadioButton()
        Me.optPostChange1 = New System.Windows.Forms.RadioButton()
        Me.pnlPeriodPre = New System.Windows.Forms.GroupBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.optPreAdd0 = New System.Windows.Forms.RadioButton()
        Me.optPreAdd2 = New System.Windows.Forms.RadioButton()
        Me.optPreAdd1 = New System.Windows.Forms.RadioButton()
        Me.grpPreChange = New System.Windows.Forms.GroupBox()
        Me.optPreChange0 = New System.Windows.Forms.RadioButton()
        Me.optPreChange2 = New System.Windows.Forms.RadioButton()
        Me.optPreChange1 = New System.Windows.Forms.RadioButton()
        Me.txtPostValue = New System.Windows.Forms.TextBox()
        Me.cmbFinishDay = New System.Windows.Forms.ComboBox()
        Me.cmbFinishMonth = New System.Windows.Forms.ComboBox()
        Me.cmbStartDay = New System.Windows.Forms.ComboBox()
        Me.cmbStartMonth = New System.Windows.Forms.ComboBox()
        Me.btnPeriodCancel = New System.Windows.Forms.Button()
        Me.btnPeriodSave = New System.Windows.Forms.Button()
        Me.btnPeriodAdd = New System.Windows.Forms.Button()
        Me.grdCustomPeriod = New System.Windows.Forms.DataGridView()
        Me.mnuCustomPeriods = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCustomDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.optFTPSFTP = New System.Windows.Forms.RadioButton()
        Me.NavigationPane1.SuspendLayout()
        Me.NavigationPanePanel6.SuspendLayout()
        Me.NavigationPanePanel3.SuspendLayout()
        Me.NavigationPanePanel2.SuspendLayout()
        Me.NavigationPanePanel1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.pnlOptionsStatus.SuspendLayout()
        Me.pnlOptionsReg.SuspendLayout()
        Me.pnlOptionsEmail.SuspendLayout()
        CType(Me.grdEmailAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.pnlEmailAccounts.SuspendLayout()
        Me.pnlUserMaintenance.SuspendLayout()
        Me.grpTransferTo.SuspendLayout()
        CType(Me.grdUserProcessGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUserGeneral.SuspendLayout()
        Me.grpClientType.SuspendLayout()
        Me.pnlOptionsService.SuspendLayout()
        Me.grpServiceSettings.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.numHangAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.numQueueDepth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpServiceCurrStatus.SuspendLayout()
        Me.pnlOptionsGroups.SuspendLayout()
        CType(Me.grdRptGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuReportGroup.SuspendLayout()
        Me.pnlOptionsFTp.SuspendLayout()
        CType(Me.grdFTPServers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.pnlFTPServers.SuspendLayout()
        Me.pnlFTPSecurity.SuspendLayout()
        Me.pnlFTPTransMode.SuspendLayout()
        Me.pnlOptionsINI.SuspendLayout()
        CType(Me.grdHoldProcessGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuProcessGroup.SuspendLayout()
        CType(Me.grdLateProcessGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdProcessGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlReportStoage.SuspendLayout()
        Me.pnlStoredReports.SuspendLayout()
        CType(Me.grdRpt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuReport.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOptionsGeneral.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlSchedule.Panel1.SuspendLayout()
        Me.pnlSchedule.Panel2.SuspendLayout()
        Me.pnlSchedule.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlBackground.SuspendLayout()
        Me.pnlOptionsPeriods.SuspendLayout()
        Me.pnlPeriodPost.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.grpPostChange.SuspendLayout()
        Me.pnlPeriodPre.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.grpPreChange.SuspendLayout()
        CType(Me.grdCustomPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuCustomPeriods.SuspendLayout()
        Me.SuspendLayout()
        '
        'NavigationPane1
        '
        Me.NavigationPane1.Controls.Add(Me.NavigationPanePanel6)
        Me.NavigationPane1.Controls.Add(Me.NavigationPanePanel3)
        Me.NavigationPane1.Controls.Add(Me.NavigationPanePanel4)
        Me.NavigationPane1.Controls.Add(Me.NavigationPanePanel2)
        Me.NavigationPane1.Controls.Add(Me.NavigationPanePanel1)
        resources.ApplyResources(Me.NavigationPane1, "NavigationPane1")
        Me.NavigationPane1.ItemPaddingBottom = 2
        Me.NavigationPane1.ItemPaddingTop = 2
        Me.NavigationPane1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cmdHome, Me.cmdSchedule, Me.cmdStorage, Me.cmdUser, Me.cmdOptions})
        Me.NavigationPane1.Name = "NavigationPane1"
        Me.NavigationPane1.NavigationBarHeight = 167
        Me.NavigationPane1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        Me.NavigationPane1.TitlePanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        Me.NavigationPane1.TitlePanel.Dock = CType(resources.GetObject("NavigationPane1.TitlePanel.Dock"), System.Windows.Forms.DockStyle)
        Me.NavigationPane1.TitlePanel.Font = CType(resources.GetObject("NavigationPane1.TitlePanel.Font"), System.Drawing.Font)
        Me.NavigationPane1.TitlePanel.Location = CType(resources.GetObject("NavigationPane1.TitlePanel.Location"), System.Drawing.Point)
        Me.NavigationPane1.TitlePanel.Name = "panelTitle"
        Me.NavigationPane1.TitlePanel.Size = CType(resources.GetObject("NavigationPane1.TitlePanel.Size"), System.Drawing.Size)
        Me.NavigationPane1.TitlePanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPane1.TitlePanel.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.NavigationPane1.TitlePanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.NavigationPane1.TitlePanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.NavigationPane1.TitlePanel.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.NavigationPane1.TitlePanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPane1.TitlePanel.Style.GradientAngle = 90
        Me.NavigationPane1.TitlePanel.Style.MarginLeft = 4
        Me.NavigationPane1.TitlePanel.TabIndex = CType(resources.GetObject("NavigationPane1.TitlePanel.TabIndex"), Integer)
        Me.NavigationPane1.TitlePanel.Text = resources.GetString("NavigationPane1.TitlePanel.Text")
        '
        'NavigationPanePanel6
        '
        Me.NavigationPanePanel6.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        Me.NavigationPanePanel6.Controls.Add(Me.cmdOptionsPeriods)
        Me.NavigationPanePanel6.Controls.Add(Me.Button6)
        Me.NavigationPanePanel6.Controls.Add(Me.cmdOptionsRegistration)
        Me.NavigationPanePanel6.Controls.Add(Me.cmdOptionsStatus)
        Me.NavigationPanePanel6.Controls.Add(Me.cmdEventLog)
        Me.NavigationPanePanel6.Controls.Add(Me.cmdOptionsFTP)
        Me.NavigationPanePanel6.Controls.Add(Me.cmdOptionsGroups)
        Me.NavigationPanePanel6.Controls.Add(Me.cmdOptionsEmail)
        Me.NavigationPanePanel6.Controls.Add(Me.cmdOptionsService)
        Me.NavigationPanePanel6.Controls.Add(Me.cmdOptionsGeneral)
        resources.ApplyResources(Me.NavigationPanePanel6, "NavigationPanePanel6")
        Me.NavigationPanePanel6.Name = "NavigationPanePanel6"
        Me.NavigationPanePanel6.ParentItem = Me.cmdOptions
        Me.NavigationPanePanel6.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel6.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.NavigationPanePanel6.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NavigationPanePanel6.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.NavigationPanePanel6.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.NavigationPanePanel6.Style.GradientAngle = 90
        '
        'cmdOptionsPeriods
        '
        resources.ApplyResources(Me.cmdOptionsPeriods, "cmdOptionsPeriods")
        Me.cmdOptionsPeriods.Name = "cmdOptionsPeriods"
        Me.cmdOptionsPeriods.UseVisualStyleBackColor = True
        '
        'Button6
        '
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.Name = "Button6"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'cmdOptionsRegistration
        '
        resources.ApplyResources(Me.cmdOptionsRegistration, "cmdOptionsRegistration")
        Me.cmdOptionsRegistration.Name = "cmdOptionsRegistration"
        Me.cmdOptionsRegistration.UseVisualStyleBackColor = True
        '
        'cmdOptionsStatus
        '
        resources.ApplyResources(Me.cmdOptionsStatus, "cmdOptionsStatus")
        Me.cmdOptionsStatus.Name = "cmdOptionsStatus"
        Me.cmdOptionsStatus.UseVisualStyleBackColor = True
        '
        'cmdEventLog
        '
        resources.ApplyResources(Me.cmdEventLog, "cmdEventLog")
        Me.cmdEventLog.Name = "cmdEventLog"
        Me.cmdEventLog.UseVisualStyleBackColor = True
        '
        'cmdOptionsFTP
        '
        resources.ApplyResources(Me.cmdOptionsFTP, "cmdOptionsFTP")
        Me.cmdOptionsFTP.Name = "cmdOptionsFTP"
        Me.cmdOptionsFTP.UseVisualStyleBackColor = True
        '
        'cmdOptionsGroups
        '
        resources.ApplyResources(Me.cmdOptionsGroups, "cmdOptionsGroups")
        Me.cmdOptionsGroups.Name = "cmdOptionsGroups"
        Me.cmdOptionsGroups.UseVisualStyleBackColor = True
        '
        'cmdOptionsEmail
        '
        resources.ApplyResources(Me.cmdOptionsEmail, "cmdOptionsEmail")
        Me.cmdOptionsEmail.Name = "cmdOptionsEmail"
        Me.cmdOptionsEmail.UseVisualStyleBackColor = True
        '
        'cmdOptionsService
        '
        resources.ApplyResources(Me.cmdOptionsService, "cmdOptionsService")
        Me.cmdOptionsService.Name = "cmdOptionsService"
        Me.cmdOptionsService.UseVisualStyleBackColor = True
        '
        'cmdOptionsGeneral
        '
        resources.ApplyResources(Me.cmdOptionsGeneral, "cmdOptionsGeneral")
        Me.cmdOptionsGeneral.Name = "cmdOptionsGeneral"
        Me.cmdOptionsGeneral.UseVisualStyleBackColor = True
        '
        'cmdOptions
        '
        Me.cmdOptions.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cmdOptions.Checked = True
        Me.cmdOptions.Enabled = False
        Me.cmdOptions.Image = CType(resources.GetObject("cmdOptions.Image"), System.Drawing.Image)
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.OptionGroup = "syrotorBar"
        resources.ApplyResources(Me.cmdOptions, "cmdOptions")
        '
        'NavigationPanePanel3
        '
        Me.NavigationPanePanel3.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        Me.NavigationPanePanel3.Controls.Add(Me.cmdReportAdd)
        resources.ApplyResources(Me.NavigationPanePanel3, "NavigationPanePanel3")
        Me.NavigationPanePanel3.Name = "NavigationPanePanel3"
        Me.NavigationPanePanel3.ParentItem = Me.cmdStorage
        Me.NavigationPanePanel3.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel3.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.NavigationPanePanel3.Style.BackColor2.Color = System.Drawing.SystemColors.ActiveCaption
        Me.NavigationPanePanel3.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.NavigationPanePanel3.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.NavigationPanePanel3.Style.GradientAngle = 90
        '
        'cmdReportAdd
        '
        resources.ApplyResources(Me.cmdReportAdd, "cmdReportAdd")
        Me.cmdReportAdd.Name = "cmdReportAdd"
        Me.cmdReportAdd.UseVisualStyleBackColor = True
        '
        'cmdStorage
        '
        Me.cmdStorage.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cmdStorage.Enabled = False
        Me.cmdStorage.Image = CType(resources.GetObject("cmdStorage.Image"), System.Drawing.Image)
        Me.cmdStorage.Name = "cmdStorage"
        Me.cmdStorage.OptionGroup = "syrotorBar"
        resources.ApplyResources(Me.cmdStorage, "cmdStorage")
        '
        'NavigationPanePanel4
        '
        Me.NavigationPanePanel4.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        resources.ApplyResources(Me.NavigationPanePanel4, "NavigationPanePanel4")
        Me.NavigationPanePanel4.Name = "NavigationPanePanel4"
        Me.NavigationPanePanel4.ParentItem = Me.cmdUser
        Me.NavigationPanePanel4.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel4.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.NavigationPanePanel4.Style.BackColor2.Color = System.Drawing.SystemColors.ActiveCaption
        Me.NavigationPanePanel4.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.NavigationPanePanel4.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.NavigationPanePanel4.Style.GradientAngle = 90
        '
        'cmdUser
        '
        Me.cmdUser.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cmdUser.Enabled = False
        Me.cmdUser.Image = CType(resources.GetObject("cmdUser.Image"), System.Drawing.Image)
        Me.cmdUser.Name = "cmdUser"
        Me.cmdUser.OptionGroup = "syrotorBar"
        resources.ApplyResources(Me.cmdUser, "cmdUser")
        '
        'NavigationPanePanel2
        '
        resources.ApplyResources(Me.NavigationPanePanel2, "NavigationPanePanel2")
        Me.NavigationPanePanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        Me.NavigationPanePanel2.Controls.Add(Me.cmdNewProcessGroup)
        Me.NavigationPanePanel2.Controls.Add(Me.cmdStartMainTimer)
        Me.NavigationPanePanel2.Name = "NavigationPanePanel2"
        Me.NavigationPanePanel2.ParentItem = Me.cmdSchedule
        Me.NavigationPanePanel2.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel2.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.NavigationPanePanel2.Style.BackColor2.Color = System.Drawing.SystemColors.ActiveCaption
        Me.NavigationPanePanel2.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.NavigationPanePanel2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.NavigationPanePanel2.Style.GradientAngle = 90
        '
        'cmdNewProcessGroup
        '
        resources.ApplyResources(Me.cmdNewProcessGroup, "cmdNewProcessGroup")
        Me.cmdNewProcessGroup.Name = "cmdNewProcessGroup"
        Me.cmdNewProcessGroup.UseVisualStyleBackColor = True
        '
        'cmdStartMainTimer
        '
        resources.ApplyResources(Me.cmdStartMainTimer, "cmdStartMainTimer")
        Me.cmdStartMainTimer.Name = "cmdStartMainTimer"
        Me.cmdStartMainTimer.Tag = "0"
        Me.cmdStartMainTimer.UseVisualStyleBackColor = True
        '
        'cmdSchedule
        '
        Me.cmdSchedule.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cmdSchedule.ColorTable = DevComponents.DotNetBar.eButtonColor.Blue
        Me.cmdSchedule.Enabled = False
        Me.cmdSchedule.Image = CType(resources.GetObject("cmdSchedule.Image"), System.Drawing.Image)
        Me.cmdSchedule.Name = "cmdSchedule"
        Me.cmdSchedule.OptionGroup = "syrotorBar"
        resources.ApplyResources(Me.cmdSchedule, "cmdSchedule")
        '
        'NavigationPanePanel1
        '
        Me.NavigationPanePanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
        Me.NavigationPanePanel1.Controls.Add(Me.Button1)
        Me.NavigationPanePanel1.Controls.Add(Me.Button12)
        resources.ApplyResources(Me.NavigationPanePanel1, "NavigationPanePanel1")
        Me.NavigationPanePanel1.Name = "NavigationPanePanel1"
        Me.NavigationPanePanel1.ParentItem = Me.cmdHome
        Me.NavigationPanePanel1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel1.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.NavigationPanePanel1.Style.BackColor2.Color = System.Drawing.SystemColors.ActiveCaption
        Me.NavigationPanePanel1.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.NavigationPanePanel1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.NavigationPanePanel1.Style.GradientAngle = 90
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button12
        '
        resources.ApplyResources(Me.Button12, "Button12")
        Me.Button12.Name = "Button12"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'cmdHome
        '
        Me.cmdHome.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cmdHome.Image = CType(resources.GetObject("cmdHome.Image"), System.Drawing.Image)
        Me.cmdHome.Name = "cmdHome"
        Me.cmdHome.OptionGroup = "syrotorBar"
        resources.ApplyResources(Me.cmdHome, "cmdHome")
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssSoftwareLevel, Me.tssVersion, Me.tssClientType, Me.tssTimeFrom, Me.ToolStripStatusLabel4, Me.tssCopyright})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'tssSoftwareLevel
        '
        Me.tssSoftwareLevel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tssSoftwareLevel.Name = "tssSoftwareLevel"
        resources.ApplyResources(Me.tssSoftwareLevel, "tssSoftwareLevel")
        '
        'tssVersion
        '
        Me.tssVersion.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tssVersion.Name = "tssVersion"
        resources.ApplyResources(Me.tssVersion, "tssVersion")
        '
        'tssClientType
        '
        Me.tssClientType.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tssClientType.Name = "tssClientType"
        resources.ApplyResources(Me.tssClientType, "tssClientType")
        '
        'tssTimeFrom
        '
        Me.tssTimeFrom.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tssTimeFrom.Name = "tssTimeFrom"
        resources.ApplyResources(Me.tssTimeFrom, "tssTimeFrom")
        '
        'ToolStripStatusLabel4
        '
        resources.ApplyResources(Me.ToolStripStatusLabel4, "ToolStripStatusLabel4")
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Spring = True
        '
        'tssCopyright
        '
        resources.ApplyResources(Me.tssCopyright, "tssCopyright")
        Me.tssCopyright.Name = "tssCopyright"
        '
        'pnlOptionsStatus
        '
        resources.ApplyResources(Me.pnlOptionsStatus, "pnlOptionsStatus")
        Me.pnlOptionsStatus.BackColor = System.Drawing.Color.Transparent
        Me.pnlOptionsStatus.Controls.Add(Me.Label51)
        Me.pnlOptionsStatus.Controls.Add(Me.Label1)
        Me.pnlOptionsStatus.Name = "pnlOptionsStatus"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.ForeColor = System.Drawing.Color.Red
        Me.Label51.Name = "Label51"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'pnlOptionsReg
        '
        resources.ApplyResources(Me.pnlOptionsReg, "pnlOptionsReg")
        Me.pnlOptionsReg.BackColor = System.Drawing.Color.Transparent
        Me.pnlOptionsReg.Controls.Add(Me.Label52)
        Me.pnlOptionsReg.Controls.Add(Me.Label17)
        Me.pnlOptionsReg.Name = "pnlOptionsReg"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.ForeColor = System.Drawing.Color.Red
        Me.Label52.Name = "Label52"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'pnlOptionsEmail
        '
        resources.ApplyResources(Me.pnlOptionsEmail, "pnlOptionsEmail")
        Me.pnlOptionsEmail.BackColor = System.Drawing.Color.Transparent
        Me.pnlOptionsEmail.Controls.Add(Me.Label30)
        Me.pnlOptionsEmail.Controls.Add(Me.grdEmailAccounts)
        Me.pnlOptionsEmail.Controls.Add(Me.GroupBox4)
        Me.pnlOptionsEmail.Controls.Add(Me.GroupBox3)
        Me.pnlOptionsEmail.Controls.Add(Me.Label12)
        Me.pnlOptionsEmail.Controls.Add(Me.pnlEmailAccounts)
        Me.pnlOptionsEmail.Name = "pnlOptionsEmail"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'grdEmailAccounts
        '
        Me.grdEmailAccounts.AllowUserToAddRows = False
        Me.grdEmailAccounts.AllowUserToDeleteRows = False
        resources.ApplyResources(Me.grdEmailAccounts, "grdEmailAccounts")
        Me.grdEmailAccounts.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdEmailAccounts.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle31.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle31.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle31.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdEmailAccounts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle31
        Me.grdEmailAccounts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle32.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle32.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdEmailAccounts.DefaultCellStyle = DataGridViewCellStyle32
        Me.grdEmailAccounts.Name = "grdEmailAccounts"
        Me.grdEmailAccounts.ReadOnly = True
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdEmailAccounts.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdEmailAccounts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnEmailCancel)
        Me.GroupBox4.Controls.Add(Me.btnEmailDelete)
        Me.GroupBox4.Controls.Add(Me.btnEmailEdit)
        Me.GroupBox4.Controls.Add(Me.btnEmailAdd)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'btnEmailCancel
        '
        resources.ApplyResources(Me.btnEmailCancel, "btnEmailCancel")
        Me.btnEmailCancel.Name = "btnEmailCancel"
        Me.btnEmailCancel.UseVisualStyleBackColor = True
        '
        'btnEmailDelete
        '
        resources.ApplyResources(Me.btnEmailDelete, "btnEmailDelete")
        Me.btnEmailDelete.Name = "btnEmailDelete"
        Me.btnEmailDelete.UseVisualStyleBackColor = True
        '
        'btnEmailEdit
        '
        resources.ApplyResources(Me.btnEmailEdit, "btnEmailEdit")
        Me.btnEmailEdit.Name = "btnEmailEdit"
        Me.btnEmailEdit.UseVisualStyleBackColor = True
        '
        'btnEmailAdd
        '
        resources.ApplyResources(Me.btnEmailAdd, "btnEmailAdd")
        Me.btnEmailAdd.Name = "btnEmailAdd"
        Me.btnEmailAdd.Tag = "1"
        Me.btnEmailAdd.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.cmbEmailError)
        Me.GroupBox3.Controls.Add(Me.cmbEmailAccounts)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'cmbEmailError
        '
        Me.cmbEmailError.FormattingEnabled = True
        resources.ApplyResources(Me.cmbEmailError, "cmbEmailError")
        Me.cmbEmailError.Name = "cmbEmailError"
        '
        'cmbEmailAccounts
        '
        Me.cmbEmailAccounts.FormattingEnabled = True
        resources.ApplyResources(Me.cmbEmailAccounts, "cmbEmailAccounts")
        Me.cmbEmailAccounts.Name = "cmbEmailAccounts"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'pnlEmailAccounts
        '
        Me.pnlEmailAccounts.Controls.Add(Me.chkUseSMTPSSL)
        Me.pnlEmailAccounts.Controls.Add(Me.btnEmailSendTest)
        Me.pnlEmailAccounts.Controls.Add(Me.txtEmailPassword)
        Me.pnlEmailAccounts.Controls.Add(Me.txtEmailUserName)
        Me.pnlEmailAccounts.Controls.Add(Me.txtEmailReply)
        Me.pnlEmailAccounts.Controls.Add(Me.txtEmailPort)
        Me.pnlEmailAccounts.Controls.Add(Me.txtEmailServer)
        Me.pnlEmailAccounts.Controls.Add(Me.txtEmailDescription)
        Me.pnlEmailAccounts.Controls.Add(Me.chkAnonymousLogin)
        Me.pnlEmailAccounts.Controls.Add(Me.lblEmailPassword)
        Me.pnlEmailAccounts.Controls.Add(Me.lblEmailUserName)
        Me.pnlEmailAccounts.Controls.Add(Me.Label24)
        Me.pnlEmailAccounts.Controls.Add(Me.Label23)
        Me.pnlEmailAccounts.Controls.Add(Me.Label22)
        Me.pnlEmailAccounts.Controls.Add(Me.Label21)
        resources.ApplyResources(Me.pnlEmailAccounts, "pnlEmailAccounts")
        Me.pnlEmailAccounts.Name = "pnlEmailAccounts"
        Me.pnlEmailAccounts.TabStop = False
        '
        'chkUseSMTPSSL
        '
        resources.ApplyResources(Me.chkUseSMTPSSL, "chkUseSMTPSSL")
        Me.chkUseSMTPSSL.Name = "chkUseSMTPSSL"
        Me.chkUseSMTPSSL.Tag = "0"
        Me.chkUseSMTPSSL.UseVisualStyleBackColor = True
        '
        'btnEmailSendTest
        '
        resources.ApplyResources(Me.btnEmailSendTest, "btnEmailSendTest")
        Me.btnEmailSendTest.Name = "btnEmailSendTest"
        Me.btnEmailSendTest.UseVisualStyleBackColor = True
        '
        'txtEmailPassword
        '
        resources.ApplyResources(Me.txtEmailPassword, "txtEmailPassword")
        Me.txtEmailPassword.Name = "txtEmailPassword"
        '
        'txtEmailUserName
        '
        resources.ApplyResources(Me.txtEmailUserName, "txtEmailUserName")
        Me.txtEmailUserName.Name = "txtEmailUserName"
        '
        'txtEmailReply
        '
        resources.ApplyResources(Me.txtEmailReply, "txtEmailReply")
        Me.txtEmailReply.Name = "txtEmailReply"
        '
        'txtEmailPort
        '
        resources.ApplyResources(Me.txtEmailPort, "txtEmailPort")
        Me.txtEmailPort.Name = "txtEmailPort"
        '
        'txtEmailServer
        '
        resources.ApplyResources(Me.txtEmailServer, "txtEmailServer")
        Me.txtEmailServer.Name = "txtEmailServer"
        '
        'txtEmailDescription
        '
        resources.ApplyResources(Me.txtEmailDescription, "txtEmailDescription")
        Me.txtEmailDescription.Name = "txtEmailDescription"
        '
        'chkAnonymousLogin
        '
        resources.ApplyResources(Me.chkAnonymousLogin, "chkAnonymousLogin")
        Me.chkAnonymousLogin.Name = "chkAnonymousLogin"
        Me.chkAnonymousLogin.UseVisualStyleBackColor = True
        '
        'lblEmailPassword
        '
        resources.ApplyResources(Me.lblEmailPassword, "lblEmailPassword")
        Me.lblEmailPassword.Name = "lblEmailPassword"
        '
        'lblEmailUserName
        '
        resources.ApplyResources(Me.lblEmailUserName, "lblEmailUserName")
        Me.lblEmailUserName.Name = "lblEmailUserName"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'pnlUserMaintenance
        '
        resources.ApplyResources(Me.pnlUserMaintenance, "pnlUserMaintenance")
        Me.pnlUserMaintenance.Controls.Add(Me.grpTransferTo)
        Me.pnlUserMaintenance.Controls.Add(Me.lblUserGroups)
        Me.pnlUserMaintenance.Controls.Add(Me.grdUserProcessGroups)
        Me.pnlUserMaintenance.Controls.Add(Me.grpUserGeneral)
        Me.pnlUserMaintenance.Controls.Add(Me.trvClientList)
        Me.pnlUserMaintenance.Controls.Add(Me.grpClientType)
        Me.pnlUserMaintenance.Controls.Add(Me.trvReportList)
        Me.pnlUserMaintenance.Controls.Add(Me.Button5)
        Me.pnlUserMaintenance.Controls.Add(Me.Button2)
        Me.pnlUserMaintenance.Controls.Add(Me.Label58)
        Me.pnlUserMaintenance.Controls.Add(Me.Label41)
        Me.pnlUserMaintenance.Name = "pnlUserMaintenance"
        '
        'grpTransferTo
        '
        Me.grpTransferTo.Controls.Add(Me.cmdTransfer)
        Me.grpTransferTo.Controls.Add(Me.cmbCurrentUsers)
        Me.grpTransferTo.Controls.Add(Me.Label62)
        resources.ApplyResources(Me.grpTransferTo, "grpTransferTo")
        Me.grpTransferTo.Name = "grpTransferTo"
        Me.grpTransferTo.TabStop = False
        '
        'cmdTransfer
        '
        resources.ApplyResources(Me.cmdTransfer, "cmdTransfer")
        Me.cmdTransfer.Name = "cmdTransfer"
        Me.cmdTransfer.UseVisualStyleBackColor = True
        '
        'cmbCurrentUsers
        '
        Me.cmbCurrentUsers.FormattingEnabled = True
        resources.ApplyResources(Me.cmbCurrentUsers, "cmbCurrentUsers")
        Me.cmbCurrentUsers.Name = "cmbCurrentUsers"
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.Name = "Label62"
        '
        'lblUserGroups
        '
        resources.ApplyResources(Me.lblUserGroups, "lblUserGroups")
        Me.lblUserGroups.Name = "lblUserGroups"
        '
        'grdUserProcessGroups
        '
        Me.grdUserProcessGroups.AllowUserToAddRows = False
        Me.grdUserProcessGroups.AllowUserToDeleteRows = False
        Me.grdUserProcessGroups.AllowUserToOrderColumns = True
        resources.ApplyResources(Me.grdUserProcessGroups, "grdUserProcessGroups")
        Me.grdUserProcessGroups.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdUserProcessGroups.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle33.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle33.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle33.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle33.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdUserProcessGroups.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle33
        Me.grdUserProcessGroups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdUserProcessGroups.DefaultCellStyle = DataGridViewCellStyle14
        Me.grdUserProcessGroups.Name = "grdUserProcessGroups"
        Me.grdUserProcessGroups.ReadOnly = True
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdUserProcessGroups.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.grdUserProcessGroups.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'grpUserGeneral
        '
        Me.grpUserGeneral.Controls.Add(Me.Label60)
        Me.grpUserGeneral.Controls.Add(Me.txtUserID)
        Me.grpUserGeneral.Controls.Add(Me.Label59)
        Me.grpUserGeneral.Controls.Add(Me.txtUserName)
        Me.grpUserGeneral.Controls.Add(Me.Label53)
        Me.grpUserGeneral.Controls.Add(Me.txtComputerName)
        resources.ApplyResources(Me.grpUserGeneral, "grpUserGeneral")
        Me.grpUserGeneral.Name = "grpUserGeneral"
        Me.grpUserGeneral.TabStop = False
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.Name = "Label60"
        '
        'txtUserID
        '
        resources.ApplyResources(Me.txtUserID, "txtUserID")
        Me.txtUserID.Name = "txtUserID"
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'txtUserName
        '
        resources.ApplyResources(Me.txtUserName, "txtUserName")
        Me.txtUserName.Name = "txtUserName"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'txtComputerName
        '
        resources.ApplyResources(Me.txtComputerName, "txtComputerName")
        Me.txtComputerName.Name = "txtComputerName"
        '
        'trvClientList
        '
        resources.ApplyResources(Me.trvClientList, "trvClientList")
        Me.trvClientList.Name = "trvClientList"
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
        resources.ApplyResources(Me.grpClientType, "grpClientType")
        Me.grpClientType.Name = "grpClientType"
        Me.grpClientType.TabStop = False
        '
        'optClientService
        '
        resources.ApplyResources(Me.optClientService, "optClientService")
        Me.optClientService.Name = "optClientService"
        Me.optClientService.UseVisualStyleBackColor = True
        '
        'btnCancelUser
        '
        resources.ApplyResources(Me.btnCancelUser, "btnCancelUser")
        Me.btnCancelUser.Name = "btnCancelUser"
        Me.btnCancelUser.UseVisualStyleBackColor = True
        '
        'btnDeleteUser
        '
        resources.ApplyResources(Me.btnDeleteUser, "btnDeleteUser")
        Me.btnDeleteUser.Name = "btnDeleteUser"
        Me.btnDeleteUser.UseVisualStyleBackColor = True
        '
        'cmdChangeClientType
        '
        resources.ApplyResources(Me.cmdChangeClientType, "cmdChangeClientType")
        Me.cmdChangeClientType.Name = "cmdChangeClientType"
        Me.cmdChangeClientType.UseVisualStyleBackColor = True
        '
        'optClientMaster
        '
        resources.ApplyResources(Me.optClientMaster, "optClientMaster")
        Me.optClientMaster.Checked = True
        Me.optClientMaster.Name = "optClientMaster"
        Me.optClientMaster.TabStop = True
        Me.optClientMaster.UseVisualStyleBackColor = True
        '
        'optClientAdmin
        '
        resources.ApplyResources(Me.optClientAdmin, "optClientAdmin")
        Me.optClientAdmin.Name = "optClientAdmin"
        Me.optClientAdmin.UseVisualStyleBackColor = True
        '
        'optClientViewer
        '
        resources.ApplyResources(Me.optClientViewer, "optClientViewer")
        Me.optClientViewer.Name = "optClientViewer"
        Me.optClientViewer.UseVisualStyleBackColor = True
        '
        'chkClientLocked
        '
        resources.ApplyResources(Me.chkClientLocked, "chkClientLocked")
        Me.chkClientLocked.Name = "chkClientLocked"
        Me.chkClientLocked.UseVisualStyleBackColor = True
        '
        'optClientNormal
        '
        resources.ApplyResources(Me.optClientNormal, "optClientNormal")
        Me.optClientNormal.Name = "optClientNormal"
        Me.optClientNormal.UseVisualStyleBackColor = True
        '
        'trvReportList
        '
        resources.ApplyResources(Me.trvReportList, "trvReportList")
        Me.trvReportList.CheckBoxes = True
        Me.trvReportList.Name = "trvReportList"
        '
        'Button5
        '
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.Name = "Button5"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.Name = "Label58"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'pnlOptionsService
        '
        resources.ApplyResources(Me.pnlOptionsService, "pnlOptionsService")
        Me.pnlOptionsService.BackColor = System.Drawing.Color.Transparent
        Me.pnlOptionsService.Controls.Add(Me.grpServiceSettings)
        Me.pnlOptionsService.Controls.Add(Me.Label49)
        Me.pnlOptionsService.Controls.Add(Me.Label48)
        Me.pnlOptionsService.Controls.Add(Me.lblServiceAdmin)
        Me.pnlOptionsService.Controls.Add(Me.Label47)
        Me.pnlOptionsService.Controls.Add(Me.grpServiceCurrStatus)
        Me.pnlOptionsService.Controls.Add(Me.Label13)
        Me.pnlOptionsService.Name = "pnlOptionsService"
        '
        'grpServiceSettings
        '
        Me.grpServiceSettings.Controls.Add(Me.GroupBox12)
        Me.grpServiceSettings.Controls.Add(Me.cmdSavePublicSettings)
        Me.grpServiceSettings.Controls.Add(Me.GroupBox11)
        Me.grpServiceSettings.Controls.Add(Me.GroupBox10)
        resources.ApplyResources(Me.grpServiceSettings, "grpServiceSettings")
        Me.grpServiceSettings.Name = "grpServiceSettings"
        Me.grpServiceSettings.TabStop = False
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.numHangAmount)
        resources.ApplyResources(Me.GroupBox12, "GroupBox12")
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.TabStop = False
        '
        'numHangAmount
        '
        resources.ApplyResources(Me.numHangAmount, "numHangAmount")
        Me.numHangAmount.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.numHangAmount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numHangAmount.Name = "numHangAmount"
        Me.numHangAmount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmdSavePublicSettings
        '
        resources.ApplyResources(Me.cmdSavePublicSettings, "cmdSavePublicSettings")
        Me.cmdSavePublicSettings.Name = "cmdSavePublicSettings"
        Me.cmdSavePublicSettings.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.optRunReschedule)
        Me.GroupBox11.Controls.Add(Me.optReschedule)
        Me.GroupBox11.Controls.Add(Me.optNothing)
        resources.ApplyResources(Me.GroupBox11, "GroupBox11")
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.TabStop = False
        '
        'optRunReschedule
        '
        resources.ApplyResources(Me.optRunReschedule, "optRunReschedule")
        Me.optRunReschedule.Name = "optRunReschedule"
        Me.optRunReschedule.UseVisualStyleBackColor = True
        '
        'optReschedule
        '
        resources.ApplyResources(Me.optReschedule, "optReschedule")
        Me.optReschedule.Name = "optReschedule"
        Me.optReschedule.UseVisualStyleBackColor = True
        '
        'optNothing
        '
        resources.ApplyResources(Me.optNothing, "optNothing")
        Me.optNothing.Checked = True
        Me.optNothing.Name = "optNothing"
        Me.optNothing.TabStop = True
        Me.optNothing.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.numQueueDepth)
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        '
        'numQueueDepth
        '
        resources.ApplyResources(Me.numQueueDepth, "numQueueDepth")
        Me.numQueueDepth.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.numQueueDepth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numQueueDepth.Name = "numQueueDepth"
        Me.numQueueDepth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        '
        'lblServiceAdmin
        '
        resources.ApplyResources(Me.lblServiceAdmin, "lblServiceAdmin")
        Me.lblServiceAdmin.ForeColor = System.Drawing.Color.Red
        Me.lblServiceAdmin.Name = "lblServiceAdmin"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'grpServiceCurrStatus
        '
        Me.grpServiceCurrStatus.Controls.Add(Me.cmdServiceStart)
        Me.grpServiceCurrStatus.Controls.Add(Me.cmdServicePause)
        Me.grpServiceCurrStatus.Controls.Add(Me.cmdServiceStop)
        Me.grpServiceCurrStatus.Controls.Add(Me.cmdServiceRestart)
        resources.ApplyResources(Me.grpServiceCurrStatus, "grpServiceCurrStatus")
        Me.grpServiceCurrStatus.Name = "grpServiceCurrStatus"
        Me.grpServiceCurrStatus.TabStop = False
        '
        'cmdServiceStart
        '
        resources.ApplyResources(Me.cmdServiceStart, "cmdServiceStart")
        Me.cmdServiceStart.Name = "cmdServiceStart"
        Me.cmdServiceStart.UseVisualStyleBackColor = True
        '
        'cmdServicePause
        '
        resources.ApplyResources(Me.cmdServicePause, "cmdServicePause")
        Me.cmdServicePause.Name = "cmdServicePause"
        Me.cmdServicePause.UseVisualStyleBackColor = True
        '
        'cmdServiceStop
        '
        resources.ApplyResources(Me.cmdServiceStop, "cmdServiceStop")
        Me.cmdServiceStop.Name = "cmdServiceStop"
        Me.cmdServiceStop.UseVisualStyleBackColor = True
        '
        'cmdServiceRestart
        '
        resources.ApplyResources(Me.cmdServiceRestart, "cmdServiceRestart")
        Me.cmdServiceRestart.Name = "cmdServiceRestart"
        Me.cmdServiceRestart.UseVisualStyleBackColor = True
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'pnlOptionsGroups
        '
        resources.ApplyResources(Me.pnlOptionsGroups, "pnlOptionsGroups")
        Me.pnlOptionsGroups.BackColor = System.Drawing.Color.Transparent
        Me.pnlOptionsGroups.Controls.Add(Me.chkShowGroupRecord)
        Me.pnlOptionsGroups.Controls.Add(Me.Label26)
        Me.pnlOptionsGroups.Controls.Add(Me.grdRptGroups)
        Me.pnlOptionsGroups.Controls.Add(Me.Label33)
        Me.pnlOptionsGroups.Name = "pnlOptionsGroups"
        '
        'chkShowGroupRecord
        '
        resources.ApplyResources(Me.chkShowGroupRecord, "chkShowGroupRecord")
        Me.chkShowGroupRecord.Name = "chkShowGroupRecord"
        Me.chkShowGroupRecord.UseVisualStyleBackColor = True
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'grdRptGroups
        '
        Me.grdRptGroups.AllowUserToAddRows = False
        Me.grdRptGroups.AllowUserToDeleteRows = False
        resources.ApplyResources(Me.grdRptGroups, "grdRptGroups")
        Me.grdRptGroups.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdRptGroups.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdRptGroups.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.grdRptGroups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRptGroups.ContextMenuStrip = Me.mnuReportGroup
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRptGroups.DefaultCellStyle = DataGridViewCellStyle4
        Me.grdRptGroups.MultiSelect = False
        Me.grdRptGroups.Name = "grdRptGroups"
        Me.grdRptGroups.ReadOnly = True
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdRptGroups.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdRptGroups.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'mnuReportGroup
        '
        Me.mnuReportGroup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGroupAdd, Me.mnuGroupEdit, Me.ToolStripSeparator4, Me.mnuGroupDelete})
        Me.mnuReportGroup.Name = "mnuReportGroup"
        resources.ApplyResources(Me.mnuReportGroup, "mnuReportGroup")
        '
        'mnuGroupAdd
        '
        resources.ApplyResources(Me.mnuGroupAdd, "mnuGroupAdd")
        Me.mnuGroupAdd.Name = "mnuGroupAdd"
        '
        'mnuGroupEdit
        '
        resources.ApplyResources(Me.mnuGroupEdit, "mnuGroupEdit")
        Me.mnuGroupEdit.Name = "mnuGroupEdit"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'mnuGroupDelete
        '
        resources.ApplyResources(Me.mnuGroupDelete, "mnuGroupDelete")
        Me.mnuGroupDelete.Name = "mnuGroupDelete"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'pnlOptionsFTp
        '
        resources.ApplyResources(Me.pnlOptionsFTp, "pnlOptionsFTp")
        Me.pnlOptionsFTp.BackColor = System.Drawing.Color.Transparent
        Me.pnlOptionsFTp.Controls.Add(Me.Label37)
        Me.pnlOptionsFTp.Controls.Add(Me.grdFTPServers)
        Me.pnlOptionsFTp.Controls.Add(Me.GroupBox9)
        Me.pnlOptionsFTp.Controls.Add(Me.pnlFTPServers)
        Me.pnlOptionsFTp.Controls.Add(Me.Label15)
        Me.pnlOptionsFTp.Name = "pnlOptionsFTp"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'grdFTPServers
        '
        Me.grdFTPServers.AllowUserToAddRows = False
        Me.grdFTPServers.AllowUserToDeleteRows = False
        Me.grdFTPServers.AllowUserToOrderColumns = True
        Me.grdFTPServers.AllowUserToResizeRows = False
        resources.ApplyResources(Me.grdFTPServers, "grdFTPServers")
        Me.grdFTPServers.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdFTPServers.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdFTPServers.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdFTPServers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFTPServers.DefaultCellStyle = DataGridViewCellStyle25
        Me.grdFTPServers.Name = "grdFTPServers"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdFTPServers.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdFTPServers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.btnFTPCancel)
        Me.GroupBox9.Controls.Add(Me.btnFTPDelete)
        Me.GroupBox9.Controls.Add(Me.btnFTPEdit)
        Me.GroupBox9.Controls.Add(Me.btnFTPAdd)
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'btnFTPCancel
        '
        resources.ApplyResources(Me.btnFTPCancel, "btnFTPCancel")
        Me.btnFTPCancel.Name = "btnFTPCancel"
        Me.btnFTPCancel.UseVisualStyleBackColor = True
        '
        'btnFTPDelete
        '
        resources.ApplyResources(Me.btnFTPDelete, "btnFTPDelete")
        Me.btnFTPDelete.Name = "btnFTPDelete"
        Me.btnFTPDelete.UseVisualStyleBackColor = True
        '
        'btnFTPEdit
        '
        resources.ApplyResources(Me.btnFTPEdit, "btnFTPEdit")
        Me.btnFTPEdit.Name = "btnFTPEdit"
        Me.btnFTPEdit.UseVisualStyleBackColor = True
        '
        'btnFTPAdd
        '
        resources.ApplyResources(Me.btnFTPAdd, "btnFTPAdd")
        Me.btnFTPAdd.Name = "btnFTPAdd"
        Me.btnFTPAdd.UseVisualStyleBackColor = True
        '
        'pnlFTPServers
        '
        Me.pnlFTPServers.Controls.Add(Me.cmdFTPTest)
        Me.pnlFTPServers.Controls.Add(Me.txtFTPPassword)
        Me.pnlFTPServers.Controls.Add(Me.txtFTPUserName)
        Me.pnlFTPServers.Controls.Add(Me.txtFTPPortNum)
        Me.pnlFTPServers.Controls.Add(Me.txtFTPServerName)
        Me.pnlFTPServers.Controls.Add(Me.txtFTPDefaultPath)
        Me.pnlFTPServers.Controls.Add(Me.txtFTPDescription)
        Me.pnlFTPServers.Controls.Add(Me.chkFTPAnonymous)
        Me.pnlFTPServers.Controls.Add(Me.Label36)
        Me.pnlFTPServers.Controls.Add(Me.Label35)
        Me.pnlFTPServers.Controls.Add(Me.Label34)
        Me.pnlFTPServers.Controls.Add(Me.Label29)
        Me.pnlFTPServers.Controls.Add(Me.Label28)
        Me.pnlFTPServers.Controls.Add(Me.Label27)
        Me.pnlFTPServers.Controls.Add(Me.pnlFTPSecurity)
        Me.pnlFTPServers.Controls.Add(Me.pnlFTPTransMode)
        resources.ApplyResources(Me.pnlFTPServers, "pnlFTPServers")
        Me.pnlFTPServers.Name = "pnlFTPServers"
        Me.pnlFTPServers.TabStop = False
        '
        'cmdFTPTest
        '
        resources.ApplyResources(Me.cmdFTPTest, "cmdFTPTest")
        Me.cmdFTPTest.Name = "cmdFTPTest"
        Me.cmdFTPTest.UseVisualStyleBackColor = True
        '
        'txtFTPPassword
        '
        resources.ApplyResources(Me.txtFTPPassword, "txtFTPPassword")
        Me.txtFTPPassword.Name = "txtFTPPassword"
        '
        'txtFTPUserName
        '
        resources.ApplyResources(Me.txtFTPUserName, "txtFTPUserName")
        Me.txtFTPUserName.Name = "txtFTPUserName"
        '
        'txtFTPPortNum
        '
        resources.ApplyResources(Me.txtFTPPortNum, "txtFTPPortNum")
        Me.txtFTPPortNum.Name = "txtFTPPortNum"
        '
        'txtFTPServerName
        '
        resources.ApplyResources(Me.txtFTPServerName, "txtFTPServerName")
        Me.txtFTPServerName.Name = "txtFTPServerName"
        '
        'txtFTPDefaultPath
        '
        resources.ApplyResources(Me.txtFTPDefaultPath, "txtFTPDefaultPath")
        Me.txtFTPDefaultPath.Name = "txtFTPDefaultPath"
        '
        'txtFTPDescription
        '
        resources.ApplyResources(Me.txtFTPDescription, "txtFTPDescription")
        Me.txtFTPDescription.Name = "txtFTPDescription"
        '
        'chkFTPAnonymous
        '
        resources.ApplyResources(Me.chkFTPAnonymous, "chkFTPAnonymous")
        Me.chkFTPAnonymous.Name = "chkFTPAnonymous"
        Me.chkFTPAnonymous.UseVisualStyleBackColor = True
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'pnlFTPSecurity
        '
        Me.pnlFTPSecurity.Controls.Add(Me.optFTPSFTP)
        Me.pnlFTPSecurity.Controls.Add(Me.optFTPSecSSL)
        Me.pnlFTPSecurity.Controls.Add(Me.optFTPSecNone)
        Me.pnlFTPSecurity.Controls.Add(Me.optFTPSecAuthTLS)
        resources.ApplyResources(Me.pnlFTPSecurity, "pnlFTPSecurity")
        Me.pnlFTPSecurity.Name = "pnlFTPSecurity"
        Me.pnlFTPSecurity.TabStop = False
        '
        'optFTPSecSSL
        '
        resources.ApplyResources(Me.optFTPSecSSL, "optFTPSecSSL")
        Me.optFTPSecSSL.Name = "optFTPSecSSL"
        Me.optFTPSecSSL.UseVisualStyleBackColor = True
        '
        'optFTPSecNone
        '
        resources.ApplyResources(Me.optFTPSecNone, "optFTPSecNone")
        Me.optFTPSecNone.Checked = True
        Me.optFTPSecNone.Name = "optFTPSecNone"
        Me.optFTPSecNone.TabStop = True
        Me.optFTPSecNone.UseVisualStyleBackColor = True
        '
        'optFTPSecAuthTLS
        '
        resources.ApplyResources(Me.optFTPSecAuthTLS, "optFTPSecAuthTLS")
        Me.optFTPSecAuthTLS.Name = "optFTPSecAuthTLS"
        Me.optFTPSecAuthTLS.UseVisualStyleBackColor = True
        '
        'pnlFTPTransMode
        '
        Me.pnlFTPTransMode.Controls.Add(Me.optFTPActive)
        Me.pnlFTPTransMode.Controls.Add(Me.optFTPPassive)
        resources.ApplyResources(Me.pnlFTPTransMode, "pnlFTPTransMode")
        Me.pnlFTPTransMode.Name = "pnlFTPTransMode"
        Me.pnlFTPTransMode.TabStop = False
        '
        'optFTPActive
        '
        resources.ApplyResources(Me.optFTPActive, "optFTPActive")
        Me.optFTPActive.Checked = True
        Me.optFTPActive.Name = "optFTPActive"
        Me.optFTPActive.TabStop = True
        Me.optFTPActive.UseVisualStyleBackColor = True
        '
        'optFTPPassive
        '
        resources.ApplyResources(Me.optFTPPassive, "optFTPPassive")
        Me.optFTPPassive.Name = "optFTPPassive"
        Me.optFTPPassive.UseVisualStyleBackColor = True
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'pnlOptionsINI
        '
        resources.ApplyResources(Me.pnlOptionsINI, "pnlOptionsINI")
        Me.pnlOptionsINI.BackColor = System.Drawing.Color.Transparent
        Me.pnlOptionsINI.Controls.Add(Me.Button4)
        Me.pnlOptionsINI.Controls.Add(Me.Button3)
        Me.pnlOptionsINI.Controls.Add(Me.cmdClearLog)
        Me.pnlOptionsINI.Controls.Add(Me.crvEvents)
        Me.pnlOptionsINI.Controls.Add(Me.Label16)
        Me.pnlOptionsINI.Name = "pnlOptionsINI"
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Name = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'cmdClearLog
        '
        resources.ApplyResources(Me.cmdClearLog, "cmdClearLog")
        Me.cmdClearLog.Name = "cmdClearLog"
        Me.cmdClearLog.UseVisualStyleBackColor = True
        '
        'crvEvents
        '
        Me.crvEvents.ActiveViewIndex = -1
        resources.ApplyResources(Me.crvEvents, "crvEvents")
        Me.crvEvents.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.crvEvents.Cursor = System.Windows.Forms.Cursors.Default
        Me.crvEvents.Name = "crvEvents"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'WebBrowser1
        '
        resources.ApplyResources(Me.WebBrowser1, "WebBrowser1")
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.ScrollBarsEnabled = False
        Me.WebBrowser1.Url = New System.Uri("", System.UriKind.Relative)
        '
        'chkShowIDS
        '
        resources.ApplyResources(Me.chkShowIDS, "chkShowIDS")
        Me.chkShowIDS.Name = "chkShowIDS"
        Me.chkShowIDS.UseVisualStyleBackColor = True
        '
        'lblHoldProGrp
        '
        resources.ApplyResources(Me.lblHoldProGrp, "lblHoldProGrp")
        Me.lblHoldProGrp.Name = "lblHoldProGrp"
        '
        'grdHoldProcessGroup
        '
        Me.grdHoldProcessGroup.AllowUserToAddRows = False
        Me.grdHoldProcessGroup.AllowUserToDeleteRows = False
        Me.grdHoldProcessGroup.AllowUserToOrderColumns = True
        resources.ApplyResources(Me.grdHoldProcessGroup, "grdHoldProcessGroup")
        Me.grdHoldProcessGroup.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdHoldProcessGroup.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdHoldProcessGroup.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grdHoldProcessGroup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdHoldProcessGroup.ContextMenuStrip = Me.mnuProcessGroup
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdHoldProcessGroup.DefaultCellStyle = DataGridViewCellStyle9
        Me.grdHoldProcessGroup.MultiSelect = False
        Me.grdHoldProcessGroup.Name = "grdHoldProcessGroup"
        Me.grdHoldProcessGroup.ReadOnly = True
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdHoldProcessGroup.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.grdHoldProcessGroup.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'mnuProcessGroup
        '
        Me.mnuProcessGroup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProcessRunNow, Me.mnuProcessRunNowService, Me.mnuProcessRecalculate, Me.mnuProcessAdd, Me.mnuProcessEdit, Me.ToolStripSeparator3, Me.mnuProcessHold, Me.mnuProcessResume, Me.ToolStripSeparator1, Me.mnuProcessDelete})
        Me.mnuProcessGroup.Name = "mnuProcessGroup"
        resources.ApplyResources(Me.mnuProcessGroup, "mnuProcessGroup")
        '
        'mnuProcessRunNow
        '
        resources.ApplyResources(Me.mnuProcessRunNow, "mnuProcessRunNow")
        Me.mnuProcessRunNow.Name = "mnuProcessRunNow"
        '
        'mnuProcessRunNowService
        '
        resources.ApplyResources(Me.mnuProcessRunNowService, "mnuProcessRunNowService")
        Me.mnuProcessRunNowService.Name = "mnuProcessRunNowService"
        '
        'mnuProcessRecalculate
        '
        resources.ApplyResources(Me.mnuProcessRecalculate, "mnuProcessRecalculate")
        Me.mnuProcessRecalculate.Name = "mnuProcessRecalculate"
        '
        'mnuProcessAdd
        '
        resources.ApplyResources(Me.mnuProcessAdd, "mnuProcessAdd")
        Me.mnuProcessAdd.Name = "mnuProcessAdd"
        '
        'mnuProcessEdit
        '
        resources.ApplyResources(Me.mnuProcessEdit, "mnuProcessEdit")
        Me.mnuProcessEdit.Name = "mnuProcessEdit"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'mnuProcessHold
        '
        Me.mnuProcessHold.Name = "mnuProcessHold"
        resources.ApplyResources(Me.mnuProcessHold, "mnuProcessHold")
        '
        'mnuProcessResume
        '
        Me.mnuProcessResume.Name = "mnuProcessResume"
        resources.ApplyResources(Me.mnuProcessResume, "mnuProcessResume")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'mnuProcessDelete
        '
        resources.ApplyResources(Me.mnuProcessDelete, "mnuProcessDelete")
        Me.mnuProcessDelete.Name = "mnuProcessDelete"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.Name = "Label55"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        '
        'grdLateProcessGroup
        '
        Me.grdLateProcessGroup.AllowUserToAddRows = False
        Me.grdLateProcessGroup.AllowUserToDeleteRows = False
        Me.grdLateProcessGroup.AllowUserToOrderColumns = True
        resources.ApplyResources(Me.grdLateProcessGroup, "grdLateProcessGroup")
        Me.grdLateProcessGroup.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdLateProcessGroup.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdLateProcessGroup.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdLateProcessGroup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdLateProcessGroup.ContextMenuStrip = Me.mnuProcessGroup
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdLateProcessGroup.DefaultCellStyle = DataGridViewCellStyle22
        Me.grdLateProcessGroup.MultiSelect = False
        Me.grdLateProcessGroup.Name = "grdLateProcessGroup"
        Me.grdLateProcessGroup.ReadOnly = True
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdLateProcessGroup.RowHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.grdLateProcessGroup.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'chkAutoRefresh
        '
        resources.ApplyResources(Me.chkAutoRefresh, "chkAutoRefresh")
        Me.chkAutoRefresh.Name = "chkAutoRefresh"
        Me.chkAutoRefresh.UseVisualStyleBackColor = True
        '
        'cmdAutoRefresh
        '
        resources.ApplyResources(Me.cmdAutoRefresh, "cmdAutoRefresh")
        Me.cmdAutoRefresh.Name = "cmdAutoRefresh"
        Me.cmdAutoRefresh.UseVisualStyleBackColor = True
        '
        'grdProcessGroup
        '
        Me.grdProcessGroup.AllowUserToAddRows = False
        Me.grdProcessGroup.AllowUserToDeleteRows = False
        Me.grdProcessGroup.AllowUserToOrderColumns = True
        resources.ApplyResources(Me.grdProcessGroup, "grdProcessGroup")
        Me.grdProcessGroup.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdProcessGroup.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdProcessGroup.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle26
        Me.grdProcessGroup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdProcessGroup.ContextMenuStrip = Me.mnuProcessGroup
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdProcessGroup.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdProcessGroup.MultiSelect = False
        Me.grdProcessGroup.Name = "grdProcessGroup"
        Me.grdProcessGroup.ReadOnly = True
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdProcessGroup.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.grdProcessGroup.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'txtCurrentActivity
        '
        resources.ApplyResources(Me.txtCurrentActivity, "txtCurrentActivity")
        Me.txtCurrentActivity.Name = "txtCurrentActivity"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'pnlReportStoage
        '
        resources.ApplyResources(Me.pnlReportStoage, "pnlReportStoage")
        Me.pnlReportStoage.Controls.Add(Me.Label54)
        Me.pnlReportStoage.Controls.Add(Me.Label40)
        Me.pnlReportStoage.Name = "pnlReportStoage"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.ForeColor = System.Drawing.Color.Red
        Me.Label54.Name = "Label54"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'pnlStoredReports
        '
        resources.ApplyResources(Me.pnlStoredReports, "pnlStoredReports")
        Me.pnlStoredReports.BackColor = System.Drawing.Color.Transparent
        Me.pnlStoredReports.Controls.Add(Me.Label14)
        Me.pnlStoredReports.Controls.Add(Me.chkShowRPTIDS)
        Me.pnlStoredReports.Controls.Add(Me.Label18)
        Me.pnlStoredReports.Controls.Add(Me.grdRpt)
        Me.pnlStoredReports.Name = "pnlStoredReports"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'chkShowRPTIDS
        '
        resources.ApplyResources(Me.chkShowRPTIDS, "chkShowRPTIDS")
        Me.chkShowRPTIDS.Name = "chkShowRPTIDS"
        Me.chkShowRPTIDS.UseVisualStyleBackColor = True
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'grdRpt
        '
        Me.grdRpt.AllowUserToAddRows = False
        Me.grdRpt.AllowUserToDeleteRows = False
        resources.ApplyResources(Me.grdRpt, "grdRpt")
        Me.grdRpt.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdRpt.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdRpt.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.grdRpt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRpt.ContextMenuStrip = Me.mnuReport
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRpt.DefaultCellStyle = DataGridViewCellStyle13
        Me.grdRpt.MinimumSize = New System.Drawing.Size(1, 1)
        Me.grdRpt.Name = "grdRpt"
        Me.grdRpt.ReadOnly = True
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdRpt.RowHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.grdRpt.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'mnuReport
        '
        Me.mnuReport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportAdd, Me.PreviewToolStripMenuItem, Me.PreviewToolStripMenuItem1, Me.ToolStripSeparator2, Me.mnuReportDelete})
        Me.mnuReport.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.mnuReport, "mnuReport")
        '
        'mnuReportAdd
        '
        resources.ApplyResources(Me.mnuReportAdd, "mnuReportAdd")
        Me.mnuReportAdd.Name = "mnuReportAdd"
        '
        'PreviewToolStripMenuItem
        '
        resources.ApplyResources(Me.PreviewToolStripMenuItem, "PreviewToolStripMenuItem")
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        '
        'PreviewToolStripMenuItem1
        '
        resources.ApplyResources(Me.PreviewToolStripMenuItem1, "PreviewToolStripMenuItem1")
        Me.PreviewToolStripMenuItem1.Name = "PreviewToolStripMenuItem1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'mnuReportDelete
        '
        resources.ApplyResources(Me.mnuReportDelete, "mnuReportDelete")
        Me.mnuReportDelete.Name = "mnuReportDelete"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'wrkActivity
        '
        Me.wrkActivity.WorkerReportsProgress = True
        Me.wrkActivity.WorkerSupportsCancellation = True
        '
        'ServiceController1
        '
        ' Mono has no service manager: its controller throws NotImplementedException on naming a service.
        Try
            Me.ServiceController1.ServiceName = "BelrotroV6"
        Catch ex As NotImplementedException
        End Try
        '
        'pnlOptionsGeneral
        '
        resources.ApplyResources(Me.pnlOptionsGeneral, "pnlOptionsGeneral")
        Me.pnlOptionsGeneral.BackColor = System.Drawing.Color.Transparent
        Me.pnlOptionsGeneral.Controls.Add(Me.GroupBox5)
        Me.pnlOptionsGeneral.Controls.Add(Me.Label57)
        Me.pnlOptionsGeneral.Controls.Add(Me.txtTempfileLocation)
        Me.pnlOptionsGeneral.Controls.Add(Me.Label46)
        Me.pnlOptionsGeneral.Controls.Add(Me.GroupBox2)
        Me.pnlOptionsGeneral.Controls.Add(Me.Label3)
        Me.pnlOptionsGeneral.Controls.Add(Me.GroupBox1)
        Me.pnlOptionsGeneral.Name = "pnlOptionsGeneral"
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Me.lstVersionHistory)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'lstVersionHistory
        '
        resources.ApplyResources(Me.lstVersionHistory, "lstVersionHistory")
        Me.lstVersionHistory.FormattingEnabled = True
        Me.lstVersionHistory.Name = "lstVersionHistory"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        '
        'txtTempfileLocation
        '
        resources.ApplyResources(Me.txtTempfileLocation, "txtTempfileLocation")
        Me.txtTempfileLocation.Name = "txtTempfileLocation"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblHasEncryption)
        Me.GroupBox2.Controls.Add(Me.lblHasMassDist)
        Me.GroupBox2.Controls.Add(Me.lblHasBulkDist)
        Me.GroupBox2.Controls.Add(Me.lblHasServiceModule)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'lblHasEncryption
        '
        resources.ApplyResources(Me.lblHasEncryption, "lblHasEncryption")
        Me.lblHasEncryption.Name = "lblHasEncryption"
        '
        'lblHasMassDist
        '
        resources.ApplyResources(Me.lblHasMassDist, "lblHasMassDist")
        Me.lblHasMassDist.Name = "lblHasMassDist"
        '
        'lblHasBulkDist
        '
        resources.ApplyResources(Me.lblHasBulkDist, "lblHasBulkDist")
        Me.lblHasBulkDist.Name = "lblHasBulkDist"
        '
        'lblHasServiceModule
        '
        resources.ApplyResources(Me.lblHasServiceModule, "lblHasServiceModule")
        Me.lblHasServiceModule.Name = "lblHasServiceModule"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.txtCustomerName)
        Me.GroupBox1.Controls.Add(Me.txtMaintenanceDate)
        Me.GroupBox1.Controls.Add(Me.txtSerialNumber)
        Me.GroupBox1.Controls.Add(Me.lblProgramLevel)
        Me.GroupBox1.Controls.Add(Me.lblSoftwareAuthStatus)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'txtCustomerName
        '
        resources.ApplyResources(Me.txtCustomerName, "txtCustomerName")
        Me.txtCustomerName.Name = "txtCustomerName"
        '
        'txtMaintenanceDate
        '
        resources.ApplyResources(Me.txtMaintenanceDate, "txtMaintenanceDate")
        Me.txtMaintenanceDate.Name = "txtMaintenanceDate"
        '
        'txtSerialNumber
        '
        resources.ApplyResources(Me.txtSerialNumber, "txtSerialNumber")
        Me.txtSerialNumber.Name = "txtSerialNumber"
        '
        'lblProgramLevel
        '
        resources.ApplyResources(Me.lblProgramLevel, "lblProgramLevel")
        Me.lblProgramLevel.Name = "lblProgramLevel"
        '
        'lblSoftwareAuthStatus
        '
        resources.ApplyResources(Me.lblSoftwareAuthStatus, "lblSoftwareAuthStatus")
        Me.lblSoftwareAuthStatus.Name = "lblSoftwareAuthStatus"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'pnlSchedule
        '
        resources.ApplyResources(Me.pnlSchedule, "pnlSchedule")
        Me.pnlSchedule.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.pnlSchedule.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSchedule.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.pnlSchedule.Name = "pnlSchedule"
        '
        'pnlSchedule.Panel1
        '
        Me.pnlSchedule.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSchedule.Panel1.Controls.Add(Me.Label39)
        Me.pnlSchedule.Panel1.Controls.Add(Me.txtCurrentActivity)
        Me.pnlSchedule.Panel1.Controls.Add(Me.chkShowIDS)
        Me.pnlSchedule.Panel1.Controls.Add(Me.grdProcessGroup)
        Me.pnlSchedule.Panel1.Controls.Add(Me.Label50)
        Me.pnlSchedule.Panel1.Controls.Add(Me.cmdAutoRefresh)
        Me.pnlSchedule.Panel1.Controls.Add(Me.chkAutoRefresh)
        '
        'pnlSchedule.Panel2
        '
        Me.pnlSchedule.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSchedule.Panel2.Controls.Add(Me.SplitContainer1)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel1.Controls.Add(Me.grdLateProcessGroup)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label55)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel2.Controls.Add(Me.grdHoldProcessGroup)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblHoldProGrp)
        '
        'pnlBackground
        '
        resources.ApplyResources(Me.pnlBackground, "pnlBackground")
        Me.pnlBackground.BackColor = System.Drawing.Color.Transparent
        Me.pnlBackground.Controls.Add(Me.Label25)
        Me.pnlBackground.Controls.Add(Me.PictureBox1)
        Me.pnlBackground.Controls.Add(Me.WebBrowser1)
        Me.pnlBackground.Name = "pnlBackground"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'pnlOptionsPeriods
        '
        resources.ApplyResources(Me.pnlOptionsPeriods, "pnlOptionsPeriods")
        Me.pnlOptionsPeriods.Controls.Add(Me.Button7)
        Me.pnlOptionsPeriods.Controls.Add(Me.Label45)
        Me.pnlOptionsPeriods.Controls.Add(Me.btnPeriodUp)
        Me.pnlOptionsPeriods.Controls.Add(Me.btnPeriodDown)
        Me.pnlOptionsPeriods.Controls.Add(Me.txtSeqNum)
        Me.pnlOptionsPeriods.Controls.Add(Me.chkPeriodStart)
        Me.pnlOptionsPeriods.Controls.Add(Me.Label44)
        Me.pnlOptionsPeriods.Controls.Add(Me.Label43)
        Me.pnlOptionsPeriods.Controls.Add(Me.txtPreValue)
        Me.pnlOptionsPeriods.Controls.Add(Me.pnlPeriodPost)
        Me.pnlOptionsPeriods.Controls.Add(Me.pnlPeriodPre)
        Me.pnlOptionsPeriods.Controls.Add(Me.txtPostValue)
        Me.pnlOptionsPeriods.Controls.Add(Me.cmbFinishDay)
        Me.pnlOptionsPeriods.Controls.Add(Me.cmbFinishMonth)
        Me.pnlOptionsPeriods.Controls.Add(Me.cmbStartDay)
        Me.pnlOptionsPeriods.Controls.Add(Me.cmbStartMonth)
        Me.pnlOptionsPeriods.Controls.Add(Me.btnPeriodCancel)
        Me.pnlOptionsPeriods.Controls.Add(Me.btnPeriodSave)
        Me.pnlOptionsPeriods.Controls.Add(Me.btnPeriodAdd)
        Me.pnlOptionsPeriods.Controls.Add(Me.grdCustomPeriod)
        Me.pnlOptionsPeriods.Controls.Add(Me.Label42)
        Me.pnlOptionsPeriods.Controls.Add(Me.Label38)
        Me.pnlOptionsPeriods.Controls.Add(Me.Label31)
        Me.pnlOptionsPeriods.Controls.Add(Me.txtValue)
        Me.pnlOptionsPeriods.Controls.Add(Me.Label32)
        Me.pnlOptionsPeriods.Name = "pnlOptionsPeriods"
        '
        'Button7
        '
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.Name = "Button7"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'btnPeriodUp
        '
        resources.ApplyResources(Me.btnPeriodUp, "btnPeriodUp")
        Me.btnPeriodUp.Name = "btnPeriodUp"
        Me.btnPeriodUp.UseVisualStyleBackColor = True
        '
        'btnPeriodDown
        '
        resources.ApplyResources(Me.btnPeriodDown, "btnPeriodDown")
        Me.btnPeriodDown.Name = "btnPeriodDown"
        Me.btnPeriodDown.UseVisualStyleBackColor = True
        '
        'txtSeqNum
        '
        resources.ApplyResources(Me.txtSeqNum, "txtSeqNum")
        Me.txtSeqNum.Name = "txtSeqNum"
        '
        'chkPeriodStart
        '
        resources.ApplyResources(Me.chkPeriodStart, "chkPeriodStart")
        Me.chkPeriodStart.Name = "chkPeriodStart"
        Me.chkPeriodStart.UseVisualStyleBackColor = True
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'txtPreValue
        '
        resources.ApplyResources(Me.txtPreValue, "txtPreValue")
        Me.txtPreValue.Name = "txtPreValue"
        '
        'pnlPeriodPost
        '
        Me.pnlPeriodPost.Controls.Add(Me.GroupBox16)
        Me.pnlPeriodPost.Controls.Add(Me.grpPostChange)
        resources.ApplyResources(Me.pnlPeriodPost, "pnlPeriodPost")
        Me.pnlPeriodPost.Name = "pnlPeriodPost"
        Me.pnlPeriodPost.TabStop = False
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.optPostAdd0)
        Me.GroupBox16.Controls.Add(Me.optPostAdd2)
        Me.GroupBox16.Controls.Add(Me.optPostAdd1)
        resources.ApplyResources(Me.GroupBox16, "GroupBox16")
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.TabStop = False
        '
        'optPostAdd0
        '
        resources.ApplyResources(Me.optPostAdd0, "optPostAdd0")
        Me.optPostAdd0.Checked = True
        Me.optPostAdd0.Name = "optPostAdd0"
        Me.optPostAdd0.TabStop = True
        Me.optPostAdd0.UseVisualStyleBackColor = True
        '
        'optPostAdd2
        '
        resources.ApplyResources(Me.optPostAdd2, "optPostAdd2")
        Me.optPostAdd2.Name = "optPostAdd2"
        Me.optPostAdd2.UseVisualStyleBackColor = True
        '
        'optPostAdd1
        '
        resources.ApplyResources(Me.optPostAdd1, "optPostAdd1")
        Me.optPostAdd1.Name = "optPostAdd1"
        Me.optPostAdd1.UseVisualStyleBackColor = True
        '
        'grpPostChange
        '
        Me.grpPostChange.Controls.Add(Me.optPostChange0)
        Me.grpPostChange.Controls.Add(Me.optPostChange2)
        Me.grpPostChange.Controls.Add(Me.optPostChange1)
        resources.ApplyResources(Me.grpPostChange, "grpPostChange")
        Me.grpPostChange.Name = "grpPostChange"
        Me.grpPostChange.TabStop = False
        '
        'optPostChange0
        '
        resources.ApplyResources(Me.optPostChange0, "optPostChange0")
        Me.optPostChange0.Checked = True
        Me.optPostChange0.Name = "optPostChange0"
        Me.optPostChange0.TabStop = True
        Me.optPostChange0.UseVisualStyleBackColor = True
        '
        'optPostChange2
        '
        resources.ApplyResources(Me.optPostChange2, "optPostChange2")
        Me.optPostChange2.Name = "optPostChange2"
        Me.optPostChange2.TabStop = True
        Me.optPostChange2.UseVisualStyleBackColor = True
        '
        'optPostChange1
        '
        resources.ApplyResources(Me.optPostChange1, "optPostChange1")
        Me.optPostChange1.Name = "optPostChange1"
        Me.optPostChange1.TabStop = True
        Me.optPostChange1.UseVisualStyleBackColor = True
        '
        'pnlPeriodPre
        '
        Me.pnlPeriodPre.Controls.Add(Me.GroupBox13)
        Me.pnlPeriodPre.Controls.Add(Me.grpPreChange)
        resources.ApplyResources(Me.pnlPeriodPre, "pnlPeriodPre")
        Me.pnlPeriodPre.Name = "pnlPeriodPre"
        Me.pnlPeriodPre.TabStop = False
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.optPreAdd0)
        Me.GroupBox13.Controls.Add(Me.optPreAdd2)
        Me.GroupBox13.Controls.Add(Me.optPreAdd1)
        resources.ApplyResources(Me.GroupBox13, "GroupBox13")
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.TabStop = False
        '
        'optPreAdd0
        '
        resources.ApplyResources(Me.optPreAdd0, "optPreAdd0")
        Me.optPreAdd0.Checked = True
        Me.optPreAdd0.Name = "optPreAdd0"
        Me.optPreAdd0.TabStop = True
        Me.optPreAdd0.UseVisualStyleBackColor = True
        '
        'optPreAdd2
        '
        resources.ApplyResources(Me.optPreAdd2, "optPreAdd2")
        Me.optPreAdd2.Name = "optPreAdd2"
        Me.optPreAdd2.UseVisualStyleBackColor = True
        '
        'optPreAdd1
        '
        resources.ApplyResources(Me.optPreAdd1, "optPreAdd1")
        Me.optPreAdd1.Name = "optPreAdd1"
        Me.optPreAdd1.UseVisualStyleBackColor = True
        '
        'grpPreChange
        '
        Me.grpPreChange.Controls.Add(Me.optPreChange0)
        Me.grpPreChange.Controls.Add(Me.optPreChange2)
        Me.grpPreChange.Controls.Add(Me.optPreChange1)
        resources.ApplyResources(Me.grpPreChange, "grpPreChange")
        Me.grpPreChange.Name = "grpPreChange"
        Me.grpPreChange.TabStop = False
        '
        'optPreChange0
        '
        resources.ApplyResources(Me.optPreChange0, "optPreChange0")
        Me.optPreChange0.Checked = True
        Me.optPreChange0.Name = "optPreChange0"
        Me.optPreChange0.TabStop = True
        Me.optPreChange0.UseVisualStyleBackColor = True
        '
        'optPreChange2
        '
        resources.ApplyResources(Me.optPreChange2, "optPreChange2")
        Me.optPreChange2.Name = "optPreChange2"
        Me.optPreChange2.TabStop = True
        Me.optPreChange2.UseVisualStyleBackColor = True
        '
        'optPreChange1
        '
        resources.ApplyResources(Me.optPreChange1, "optPreChange1")
        Me.optPreChange1.Name = "optPreChange1"
        Me.optPreChange1.TabStop = True
        Me.optPreChange1.UseVisualStyleBackColor = True
        '
        'txtPostValue
        '
        resources.ApplyResources(Me.txtPostValue, "txtPostValue")
        Me.txtPostValue.Name = "txtPostValue"
        '
        'cmbFinishDay
        '
        Me.cmbFinishDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFinishDay, "cmbFinishDay")
        Me.cmbFinishDay.FormattingEnabled = True
        Me.cmbFinishDay.Items.AddRange(New Object() {resources.GetString("cmbFinishDay.Items"), resources.GetString("cmbFinishDay.Items1"), resources.GetString("cmbFinishDay.Items2"), resources.GetString("cmbFinishDay.Items3"), resources.GetString("cmbFinishDay.Items4"), resources.GetString("cmbFinishDay.Items5"), resources.GetString("cmbFinishDay.Items6"), resources.GetString("cmbFinishDay.Items7"), resources.GetString("cmbFinishDay.Items8"), resources.GetString("cmbFinishDay.Items9"), resources.GetString("cmbFinishDay.Items10"), resources.GetString("cmbFinishDay.Items11"), resources.GetString("cmbFinishDay.Items12"), resources.GetString("cmbFinishDay.Items13"), resources.GetString("cmbFinishDay.Items14"), resources.GetString("cmbFinishDay.Items15"), resources.GetString("cmbFinishDay.Items16"), resources.GetString("cmbFinishDay.Items17"), resources.GetString("cmbFinishDay.Items18"), resources.GetString("cmbFinishDay.Items19"), resources.GetString("cmbFinishDay.Items20"), resources.GetString("cmbFinishDay.Items21"), resources.GetString("cmbFinishDay.Items22"), resources.GetString("cmbFinishDay.Items23"), resources.GetString("cmbFinishDay.Items24"), resources.GetString("cmbFinishDay.Items25"), resources.GetString("cmbFinishDay.Items26"), resources.GetString("cmbFinishDay.Items27"), resources.GetString("cmbFinishDay.Items28"), resources.GetString("cmbFinishDay.Items29"), resources.GetString("cmbFinishDay.Items30")})
        Me.cmbFinishDay.Name = "cmbFinishDay"
        '
        'cmbFinishMonth
        '
        Me.cmbFinishMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFinishMonth, "cmbFinishMonth")
        Me.cmbFinishMonth.FormattingEnabled = True
        Me.cmbFinishMonth.Items.AddRange(New Object() {resources.GetString("cmbFinishMonth.Items"), resources.GetString("cmbFinishMonth.Items1"), resources.GetString("cmbFinishMonth.Items2"), resources.GetString("cmbFinishMonth.Items3"), resources.GetString("cmbFinishMonth.Items4"), resources.GetString("cmbFinishMonth.Items5"), resources.GetString("cmbFinishMonth.Items6"), resources.GetString("cmbFinishMonth.Items7"), resources.GetString("cmbFinishMonth.Items8"), resources.GetString("cmbFinishMonth.Items9"), resources.GetString("cmbFinishMonth.Items10"), resources.GetString("cmbFinishMonth.Items11")})
        Me.cmbFinishMonth.Name = "cmbFinishMonth"
        '
        'cmbStartDay
        '
        Me.cmbStartDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbStartDay, "cmbStartDay")
        Me.cmbStartDay.FormattingEnabled = True
        Me.cmbStartDay.Items.AddRange(New Object() {resources.GetString("cmbStartDay.Items"), resources.GetString("cmbStartDay.Items1"), resources.GetString("cmbStartDay.Items2"), resources.GetString("cmbStartDay.Items3"), resources.GetString("cmbStartDay.Items4"), resources.GetString("cmbStartDay.Items5"), resources.GetString("cmbStartDay.Items6"), resources.GetString("cmbStartDay.Items7"), resources.GetString("cmbStartDay.Items8"), resources.GetString("cmbStartDay.Items9"), resources.GetString("cmbStartDay.Items10"), resources.GetString("cmbStartDay.Items11"), resources.GetString("cmbStartDay.Items12"), resources.GetString("cmbStartDay.Items13"), resources.GetString("cmbStartDay.Items14"), resources.GetString("cmbStartDay.Items15"), resources.GetString("cmbStartDay.Items16"), resources.GetString("cmbStartDay.Items17"), resources.GetString("cmbStartDay.Items18"), resources.GetString("cmbStartDay.Items19"), resources.GetString("cmbStartDay.Items20"), resources.GetString("cmbStartDay.Items21"), resources.GetString("cmbStartDay.Items22"), resources.GetString("cmbStartDay.Items23"), resources.GetString("cmbStartDay.Items24"), resources.GetString("cmbStartDay.Items25"), resources.GetString("cmbStartDay.Items26"), resources.GetString("cmbStartDay.Items27"), resources.GetString("cmbStartDay.Items28"), resources.GetString("cmbStartDay.Items29"), resources.GetString("cmbStartDay.Items30")})
        Me.cmbStartDay.Name = "cmbStartDay"
        '
        'cmbStartMonth
        '
        Me.cmbStartMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbStartMonth, "cmbStartMonth")
        Me.cmbStartMonth.FormattingEnabled = True
        Me.cmbStartMonth.Items.AddRange(New Object() {resources.GetString("cmbStartMonth.Items"), resources.GetString("cmbStartMonth.Items1"), resources.GetString("cmbStartMonth.Items2"), resources.GetString("cmbStartMonth.Items3"), resources.GetString("cmbStartMonth.Items4"), resources.GetString("cmbStartMonth.Items5"), resources.GetString("cmbStartMonth.Items6"), resources.GetString("cmbStartMonth.Items7"), resources.GetString("cmbStartMonth.Items8"), resources.GetString("cmbStartMonth.Items9"), resources.GetString("cmbStartMonth.Items10"), resources.GetString("cmbStartMonth.Items11")})
        Me.cmbStartMonth.Name = "cmbStartMonth"
        '
        'btnPeriodCancel
        '
        resources.ApplyResources(Me.btnPeriodCancel, "btnPeriodCancel")
        Me.btnPeriodCancel.Name = "btnPeriodCancel"
        Me.btnPeriodCancel.UseVisualStyleBackColor = True
        '
        'btnPeriodSave
        '
        resources.ApplyResources(Me.btnPeriodSave, "btnPeriodSave")
        Me.btnPeriodSave.Name = "btnPeriodSave"
        Me.btnPeriodSave.UseVisualStyleBackColor = True
        '
        'btnPeriodAdd
        '
        resources.ApplyResources(Me.btnPeriodAdd, "btnPeriodAdd")
        Me.btnPeriodAdd.Name = "btnPeriodAdd"
        Me.btnPeriodAdd.UseVisualStyleBackColor = True
        '
        'grdCustomPeriod
        '
        Me.grdCustomPeriod.AllowUserToAddRows = False
        Me.grdCustomPeriod.AllowUserToDeleteRows = False
        Me.grdCustomPeriod.AllowUserToOrderColumns = True
        Me.grdCustomPeriod.AllowUserToResizeRows = False
        resources.ApplyResources(Me.grdCustomPeriod, "grdCustomPeriod")
        Me.grdCustomPeriod.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdCustomPeriod.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle28.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle28.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle28.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdCustomPeriod.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle28
        Me.grdCustomPeriod.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCustomPeriod.ContextMenuStrip = Me.mnuCustomPeriods
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdCustomPeriod.DefaultCellStyle = DataGridViewCellStyle29
        Me.grdCustomPeriod.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdCustomPeriod.MultiSelect = False
        Me.grdCustomPeriod.Name = "grdCustomPeriod"
        Me.grdCustomPeriod.ReadOnly = True
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdCustomPeriod.RowHeadersDefaultCellStyle = DataGridViewCellStyle30
        Me.grdCustomPeriod.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'mnuCustomPeriods
        '
        Me.mnuCustomPeriods.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCustomDelete})
        Me.mnuCustomPeriods.Name = "mnuCustomPeriods"
        resources.ApplyResources(Me.mnuCustomPeriods, "mnuCustomPeriods")
        '
        'mnuCustomDelete
        '
        resources.ApplyResources(Me.mnuCustomDelete, "mnuCustomDelete")
        Me.mnuCustomDelete.Name = "mnuCustomDelete"
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'txtValue
        '
        resources.ApplyResources(Me.txtValue, "txtValue")
        Me.txtValue.Name = "txtValue"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'optFTPSFTP
        '
        resources.ApplyResources(Me.optFTPSFTP, "optFTPSFTP")
        Me.optFTPSFTP.Name = "optFTPSFTP"
        Me.optFTPSFTP.UseVisualStyleBackColor = True
        '
        'UserInterface
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.pnlOptionsFTp)
        Me.Controls.Add(Me.pnlReportStoage)
        Me.Controls.Add(Me.pnlOptionsINI)
        Me.Controls.Add(Me.pnlOptionsGroups)
        Me.Controls.Add(Me.pnlBackground)
        Me.Controls.Add(Me.pnlOptionsEmail)
        Me.Controls.Add(Me.pnlOptionsService)
        Me.Controls.Add(Me.pnlOptionsGeneral)
        Me.Controls.Add(Me.pnlUserMaintenance)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.NavigationPane1)
        Me.Controls.Add(Me.pnlOptionsReg)
        Me.Controls.Add(Me.pnlOptionsStatus)
        Me.Controls.Add(Me.pnlStoredReports)
        Me.Controls.Add(Me.pnlOptionsPeriods)
        Me.Controls.Add(Me.pnlSchedule)
        Me.Name = "UserInterface"
        Me.NavigationPane1.ResumeLayout(False)
        Me.NavigationPanePanel6.ResumeLayout(False)
        Me.NavigationPanePanel3.ResumeLayout(False)
        Me.NavigationPanePanel2.ResumeLayout(False)
        Me.NavigationPanePanel1.ResumeLayout(False)
        Me.NavigationPanePanel1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.pnlOptionsStatus.ResumeLayout(False)
        Me.pnlOptionsStatus.PerformLayout()
        Me.pnlOptionsReg.ResumeLayout(False)
        Me.pnlOptionsReg.PerformLayout()
        Me.pnlOptionsEmail.ResumeLayout(False)
        Me.pnlOptionsEmail.PerformLayout()
        CType(Me.grdEmailAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.pnlEmailAccounts.ResumeLayout(False)
        Me.pnlEmailAccounts.PerformLayout()
        Me.pnlUserMaintenance.ResumeLayout(False)
        Me.pnlUserMaintenance.PerformLayout()
        Me.grpTransferTo.ResumeLayout(False)
        Me.grpTransferTo.PerformLayout()
        CType(Me.grdUserProcessGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUserGeneral.ResumeLayout(False)
        Me.grpUserGeneral.PerformLayout()
        Me.grpClientType.ResumeLayout(False)
        Me.grpClientType.PerformLayout()
        Me.pnlOptionsService.ResumeLayout(False)
        Me.pnlOptionsService.PerformLayout()
        Me.grpServiceSettings.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        CType(Me.numHangAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        CType(Me.numQueueDepth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpServiceCurrStatus.ResumeLayout(False)
        Me.pnlOptionsGroups.ResumeLayout(False)
        Me.pnlOptionsGroups.PerformLayout()
        CType(Me.grdRptGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuReportGroup.ResumeLayout(False)
        Me.pnlOptionsFTp.ResumeLayout(False)
        Me.pnlOptionsFTp.PerformLayout()
        CType(Me.grdFTPServers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.pnlFTPServers.ResumeLayout(False)
        Me.pnlFTPServers.PerformLayout()
        Me.pnlFTPSecurity.ResumeLayout(False)
        Me.pnlFTPSecurity.PerformLayout()
        Me.pnlFTPTransMode.ResumeLayout(False)
        Me.pnlFTPTransMode.PerformLayout()
        Me.pnlOptionsINI.ResumeLayout(False)
        Me.pnlOptionsINI.PerformLayout()
        CType(Me.grdHoldProcessGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuProcessGroup.ResumeLayout(False)
        CType(Me.grdLateProcessGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdProcessGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlReportStoage.ResumeLayout(False)
        Me.pnlReportStoage.PerformLayout()
        Me.pnlStoredReports.ResumeLayout(False)
        Me.pnlStoredReports.PerformLayout()
        CType(Me.grdRpt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuReport.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOptionsGeneral.ResumeLayout(False)
        Me.pnlOptionsGeneral.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlSchedule.Panel1.ResumeLayout(False)
        Me.pnlSchedule.Panel1.PerformLayout()
        Me.pnlSchedule.Panel2.ResumeLayout(False)
        Me.pnlSchedule.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlBackground.ResumeLayout(False)
        Me.pnlBackground.PerformLayout()
        Me.pnlOptionsPeriods.ResumeLayout(False)
        Me.pnlOptionsPeriods.PerformLayout()
        Me.pnlPeriodPost.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.grpPostChange.ResumeLayout(False)
        Me.grpPostChange.PerformLayout()
        Me.pnlPeriodPre.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.grpPreChange.ResumeLayout(False)
        Me.grpPreChange.PerformLayout()
        CType(Me.grdCustomPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuCustomPeriods.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
