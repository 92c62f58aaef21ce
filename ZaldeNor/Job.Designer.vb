Partial Class Job
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tabJob = New System.Windows.Forms.TabControl()
        Me.General = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtTotalNumberofRuns = New System.Windows.Forms.TextBox()
        Me.txtTotalProcessingTime = New System.Windows.Forms.TextBox()
        Me.txtLastProcessingTime = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.grpAltApp = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtAltCommand = New System.Windows.Forms.TextBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optTypeRip = New System.Windows.Forms.RadioButton()
        Me.optTypeAlt = New System.Windows.Forms.RadioButton()
        Me.optTypeMass = New System.Windows.Forms.RadioButton()
        Me.optTypeBulk = New System.Windows.Forms.RadioButton()
        Me.optTypeNormal = New System.Windows.Forms.RadioButton()
        Me.Mass = New System.Windows.Forms.TabPage()
        Me.tabMDMaster = New System.Windows.Forms.TabControl()
        Me.tabMDMasterODBC = New System.Windows.Forms.TabPage()
        Me.cmdMDautoConnect = New System.Windows.Forms.Button()
        Me.cmbMDDSNList = New System.Windows.Forms.ComboBox()
        Me.txtMDautoPassword = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtMDautoUID = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.tabMDMasterAuto = New System.Windows.Forms.TabPage()
        Me.tabMDauto = New System.Windows.Forms.TabControl()
        Me.tabMDautoTable = New System.Windows.Forms.TabPage()
        Me.grdMDtestView = New System.Windows.Forms.DataGridView()
        Me.cmdFindFieldNames = New System.Windows.Forms.Button()
        Me.txtMDManualTableName = New System.Windows.Forms.TextBox()
        Me.grdMDtestField = New System.Windows.Forms.DataGridView()
        Me.cmdMDShowDetails = New System.Windows.Forms.Button()
        Me.grdMDtestTable = New System.Windows.Forms.DataGridView()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.cmbMDautoTables = New System.Windows.Forms.ComboBox()
        Me.tabMDautoRecord = New System.Windows.Forms.TabPage()
        Me.txtMDFilter4 = New System.Windows.Forms.TextBox()
        Me.cmbMDCondition4 = New System.Windows.Forms.ComboBox()
        Me.cmbMDRecordSelect4 = New System.Windows.Forms.ComboBox()
        Me.txtMDFilter3 = New System.Windows.Forms.TextBox()
        Me.cmbMDLink3 = New System.Windows.Forms.ComboBox()
        Me.cmbMDCondition3 = New System.Windows.Forms.ComboBox()
        Me.cmbMDRecordSelect3 = New System.Windows.Forms.ComboBox()
        Me.txtMDFilter2 = New System.Windows.Forms.TextBox()
        Me.cmbMDLink2 = New System.Windows.Forms.ComboBox()
        Me.cmbMDCondition2 = New System.Windows.Forms.ComboBox()
        Me.cmbMDRecordSelect2 = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtMDFilter1 = New System.Windows.Forms.TextBox()
        Me.cmbMDLink1 = New System.Windows.Forms.ComboBox()
        Me.cmbMDCondition1 = New System.Windows.Forms.ComboBox()
        Me.cmbMDRecordSelect1 = New System.Windows.Forms.ComboBox()
        Me.tabMDautoLinking = New System.Windows.Forms.TabPage()
        Me.cmdMDClearLinking = New System.Windows.Forms.Button()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.cmbMDVarLink10 = New System.Windows.Forms.ComboBox()
        Me.cmbMDVarLink9 = New System.Windows.Forms.ComboBox()
        Me.cmbMDVarLink8 = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.cmbMDVarLink7 = New System.Windows.Forms.ComboBox()
        Me.cmbMDVarLink6 = New System.Windows.Forms.ComboBox()
        Me.cmbMDVarLink5 = New System.Windows.Forms.ComboBox()
        Me.cmbMDVarLink4 = New System.Windows.Forms.ComboBox()
        Me.cmbMDVarLink3 = New System.Windows.Forms.ComboBox()
        Me.cmbMDVarLink2 = New System.Windows.Forms.ComboBox()
        Me.cmbMDVarLink1 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tabMDautoCompletion = New System.Windows.Forms.TabPage()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cmdClearMassLog1 = New System.Windows.Forms.Button()
        Me.chkAutoEnableMassLogging = New System.Windows.Forms.CheckBox()
        Me.txtMDAutoCompletion1 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtMDAutoCompletion2 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtMDAutoCompletion3 = New System.Windows.Forms.TextBox()
        Me.cmbMDCompletion1 = New System.Windows.Forms.ComboBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.cmbMDAutoLoggingFieldStart = New System.Windows.Forms.ComboBox()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.cmbMDAutoLoggingFieldComplete = New System.Windows.Forms.ComboBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.cmbMDAutoLoggingFieldFailed = New System.Windows.Forms.ComboBox()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.chkExternalLogging = New System.Windows.Forms.CheckBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.tabMDautoPreview = New System.Windows.Forms.TabPage()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.txtMDautoCurrentSQL = New System.Windows.Forms.TextBox()
        Me.grdMDautoPreview = New System.Windows.Forms.DataGridView()
        Me.tabMDMasterManual = New System.Windows.Forms.TabPage()
        Me.tabMasterManual = New System.Windows.Forms.TabControl()
        Me.tabManualSQL = New System.Windows.Forms.TabPage()
        Me.lblSQLError = New System.Windows.Forms.Label()
        Me.cmdMDmanualExecuteSQL = New System.Windows.Forms.Button()
        Me.txtMDCurrentSQL = New System.Windows.Forms.TextBox()
        Me.tabManualLinking = New System.Windows.Forms.TabPage()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.cmbMDmanVarLink10 = New System.Windows.Forms.ComboBox()
        Me.cmbMDmanVarLink9 = New System.Windows.Forms.ComboBox()
        Me.cmbMDmanVarLink8 = New System.Windows.Forms.ComboBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.cmbMDmanVarLink7 = New System.Windows.Forms.ComboBox()
        Me.cmbMDmanVarLink6 = New System.Windows.Forms.ComboBox()
        Me.cmbMDmanVarLink5 = New System.Windows.Forms.ComboBox()
        Me.cmbMDmanVarLink4 = New System.Windows.Forms.ComboBox()
        Me.cmbMDmanVarLink3 = New System.Windows.Forms.ComboBox()
        Me.cmbMDmanVarLink2 = New System.Windows.Forms.ComboBox()
        Me.cmbMDmanVarLink1 = New System.Windows.Forms.ComboBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.tabManualCompletion = New System.Windows.Forms.TabPage()
        Me.chkManExternalLogging = New System.Windows.Forms.CheckBox()
        Me.grpManExternalLogging = New System.Windows.Forms.GroupBox()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.chkManEnableMassLogging = New System.Windows.Forms.CheckBox()
        Me.grpManMassLogging = New System.Windows.Forms.GroupBox()
        Me.cmdClearMassLog2 = New System.Windows.Forms.Button()
        Me.cmbMDmanualCompletion1 = New System.Windows.Forms.ComboBox()
        Me.txtMDmanualComplete1 = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtMDmanualComplete2 = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.txtMDmanualComplete3 = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.tabManualPreview = New System.Windows.Forms.TabPage()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.grdMDmanualPreview = New System.Windows.Forms.DataGridView()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Export = New System.Windows.Forms.TabPage()
        Me.grpEmail = New System.Windows.Forms.GroupBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtEmailSubject = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lstEmailDistribution = New System.Windows.Forms.CheckedListBox()
        Me.chkEmailHTML = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtEmailBody = New System.Windows.Forms.TextBox()
        Me.txtEmailBCC = New System.Windows.Forms.TextBox()
        Me.txtEmailCC = New System.Windows.Forms.TextBox()
        Me.txtEmailTo = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmbEmailAccount = New System.Windows.Forms.ComboBox()
        Me.grpExportVia = New System.Windows.Forms.GroupBox()
        Me.optEmbeddedEmail = New System.Windows.Forms.RadioButton()
        Me.optFTPEmail = New System.Windows.Forms.RadioButton()
        Me.optFTP = New System.Windows.Forms.RadioButton()
        Me.optFileEmail = New System.Windows.Forms.RadioButton()
        Me.optFile = New System.Windows.Forms.RadioButton()
        Me.optEmail = New System.Windows.Forms.RadioButton()
        Me.optPrinter = New System.Windows.Forms.RadioButton()
        Me.grpDynamic1 = New System.Windows.Forms.GroupBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.grpFTP = New System.Windows.Forms.GroupBox()
        Me.txtFTPAdditionPath = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbFTP = New System.Windows.Forms.ComboBox()
        Me.grpFile = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdFileLocation = New System.Windows.Forms.Button()
        Me.txtFileLocation = New System.Windows.Forms.TextBox()
        Me.chkOverWrite = New System.Windows.Forms.CheckBox()
        Me.grpPrinter = New System.Windows.Forms.GroupBox()
        Me.cntCopies = New System.Windows.Forms.NumericUpDown()
        Me.cmbPrinters = New System.Windows.Forms.ComboBox()
        Me.grpEmbeddedHTML = New System.Windows.Forms.GroupBox()
        Me.chkAddImages = New System.Windows.Forms.CheckBox()
        Me.chkStripHtml = New System.Windows.Forms.CheckBox()
        Me.chkAddHeader = New System.Windows.Forms.CheckBox()
        Me.optHtml40 = New System.Windows.Forms.RadioButton()
        Me.optHtml32 = New System.Windows.Forms.RadioButton()
        Me.Encryption = New System.Windows.Forms.TabPage()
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
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.txtEncryptionFilename = New System.Windows.Forms.TextBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.numEncryptionPasswordLength = New System.Windows.Forms.NumericUpDown()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.numEncryptionPause = New System.Windows.Forms.NumericUpDown()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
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
        Me.chkEnableEncryption = New System.Windows.Forms.CheckBox()
        Me.Reports = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.chkCombineExcel = New System.Windows.Forms.CheckBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.grdAdditionalFiles = New System.Windows.Forms.DataGridView()
        Me.mnuAddtionalFiles = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAdditionalDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdAddFolder = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtErrorPause = New System.Windows.Forms.TextBox()
        Me.txtErrorRetry = New System.Windows.Forms.TextBox()
        Me.optErrorPause = New System.Windows.Forms.RadioButton()
        Me.optErrorContinue = New System.Windows.Forms.RadioButton()
        Me.optErrorFail = New System.Windows.Forms.RadioButton()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.grdExports = New System.Windows.Forms.DataGridView()
        Me.mnuExports = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuExportAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExportDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdAdditionalFiles = New System.Windows.Forms.Button()
        Me.lblAddFiles = New System.Windows.Forms.Label()
        Me.lblExports = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdAddReport = New System.Windows.Forms.Button()
        Me.grdItems = New System.Windows.Forms.DataGridView()
        Me.mnuJobItems = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuItemAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuItemDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.Archiving = New System.Windows.Forms.TabPage()
        Me.lblBottomStuff = New System.Windows.Forms.Label()
        Me.lblStoredExports = New System.Windows.Forms.Label()
        Me.grdArchivedReports = New System.Windows.Forms.DataGridView()
        Me.mnuArchive = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuArchiveShowinFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuArchiveOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuArchiveDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuArchiveDeleteAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkArchiveJob = New System.Windows.Forms.CheckBox()
        Me.mnuEmailBody = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JobNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JobNumberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertMasDistributionFieldsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtGrpIDNum = New System.Windows.Forms.TextBox()
        Me.txtJobIDNum = New System.Windows.Forms.TextBox()
        Me.chkNewRecord = New System.Windows.Forms.CheckBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdSaveClose = New System.Windows.Forms.Button()
        Me.chkShowIDs = New System.Windows.Forms.CheckBox()
        Me.tabJob.SuspendLayout()
        Me.General.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpAltApp.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Mass.SuspendLayout()
        Me.tabMDMaster.SuspendLayout()
        Me.tabMDMasterODBC.SuspendLayout()
        Me.tabMDMasterAuto.SuspendLayout()
        Me.tabMDauto.SuspendLayout()
        Me.tabMDautoTable.SuspendLayout()
        CType(Me.grdMDtestView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMDtestField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMDtestTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMDautoRecord.SuspendLayout()
        Me.tabMDautoLinking.SuspendLayout()
        Me.tabMDautoCompletion.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.tabMDautoPreview.SuspendLayout()
        CType(Me.grdMDautoPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMDMasterManual.SuspendLayout()
        Me.tabMasterManual.SuspendLayout()
        Me.tabManualSQL.SuspendLayout()
        Me.tabManualLinking.SuspendLayout()
        Me.tabManualCompletion.SuspendLayout()
        Me.grpManExternalLogging.SuspendLayout()
        Me.grpManMassLogging.SuspendLayout()
        Me.tabManualPreview.SuspendLayout()
        CType(Me.grdMDmanualPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.Export.SuspendLayout()
        Me.grpEmail.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grpExportVia.SuspendLayout()
        Me.grpDynamic1.SuspendLayout()
        Me.grpFTP.SuspendLayout()
        Me.grpFile.SuspendLayout()
        Me.grpPrinter.SuspendLayout()
        CType(Me.cntCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEmbeddedHTML.SuspendLayout()
        Me.Encryption.SuspendLayout()
        Me.grpEncryption.SuspendLayout()
        Me.grpEncryptPassword.SuspendLayout()
        Me.grpEncryptAttach.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.numEncryptionPasswordLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numEncryptionPause, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Reports.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.grdAdditionalFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuAddtionalFiles.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.grdExports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuExports.SuspendLayout()
        CType(Me.grdItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuJobItems.SuspendLayout()
        Me.Archiving.SuspendLayout()
        CType(Me.grdArchivedReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuArchive.SuspendLayout()
        Me.mnuEmailBody.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabJob
        '
        Me.tabJob.Controls.Add(Me.General)
        Me.tabJob.Controls.Add(Me.Mass)
        Me.tabJob.Controls.Add(Me.Export)
        Me.tabJob.Controls.Add(Me.Encryption)
        Me.tabJob.Controls.Add(Me.Reports)
        Me.tabJob.Controls.Add(Me.Archiving)
        Me.tabJob.Location = New System.Drawing.Point(3, 20)
        Me.tabJob.Name = "tabJob"
        Me.tabJob.SelectedIndex = 0
        Me.tabJob.Size = New System.Drawing.Size(762, 540)
        Me.tabJob.TabIndex = 5
        '
        'General
        '
        Me.General.BackColor = System.Drawing.SystemColors.Control
        Me.General.Controls.Add(Me.GroupBox2)
        Me.General.Controls.Add(Me.grpAltApp)
        Me.General.Controls.Add(Me.txtDescription)
        Me.General.Controls.Add(Me.txtName)
        Me.General.Controls.Add(Me.Label4)
        Me.General.Controls.Add(Me.Label3)
        Me.General.Controls.Add(Me.GroupBox1)
        Me.General.Location = New System.Drawing.Point(4, 22)
        Me.General.Name = "General"
        Me.General.Padding = New System.Windows.Forms.Padding(3)
        Me.General.Size = New System.Drawing.Size(754, 514)
        Me.General.TabIndex = 4
        Me.General.Text = "General"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtTotalNumberofRuns)
        Me.GroupBox2.Controls.Add(Me.txtTotalProcessingTime)
        Me.GroupBox2.Controls.Add(Me.txtLastProcessingTime)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.cmdReset)
        Me.GroupBox2.Location = New System.Drawing.Point(32, 220)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(678, 77)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Statictics "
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
        'grpAltApp
        '
        Me.grpAltApp.Controls.Add(Me.Label7)
        Me.grpAltApp.Controls.Add(Me.txtAltCommand)
        Me.grpAltApp.Location = New System.Drawing.Point(31, 328)
        Me.grpAltApp.Name = "grpAltApp"
        Me.grpAltApp.Size = New System.Drawing.Size(678, 121)
        Me.grpAltApp.TabIndex = 8
        Me.grpAltApp.TabStop = False
        Me.grpAltApp.Text = "Alternate Application"
        Me.grpAltApp.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(42, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(137, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Enter command to execute."
        '
        'txtAltCommand
        '
        Me.txtAltCommand.Location = New System.Drawing.Point(45, 65)
        Me.txtAltCommand.Name = "txtAltCommand"
        Me.txtAltCommand.Size = New System.Drawing.Size(559, 20)
        Me.txtAltCommand.TabIndex = 0
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(95, 154)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(423, 20)
        Me.txtDescription.TabIndex = 5
        Me.txtDescription.Tag = "300"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(95, 121)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(196, 20)
        Me.txtName.TabIndex = 4
        Me.txtName.Tag = "25"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(29, 157)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Description"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(54, 124)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Name"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optTypeRip)
        Me.GroupBox1.Controls.Add(Me.optTypeAlt)
        Me.GroupBox1.Controls.Add(Me.optTypeMass)
        Me.GroupBox1.Controls.Add(Me.optTypeBulk)
        Me.GroupBox1.Controls.Add(Me.optTypeNormal)
        Me.GroupBox1.Location = New System.Drawing.Point(32, 21)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(679, 66)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Job Type"
        '
        'optTypeRip
        '
        Me.optTypeRip.AutoSize = True
        Me.optTypeRip.Enabled = False
        Me.optTypeRip.Location = New System.Drawing.Point(577, 9)
        Me.optTypeRip.Name = "optTypeRip"
        Me.optTypeRip.Size = New System.Drawing.Size(96, 17)
        Me.optTypeRip.TabIndex = 4
        Me.optTypeRip.TabStop = True
        Me.optTypeRip.Text = "Rip Distribution"
        Me.optTypeRip.UseVisualStyleBackColor = True
        Me.optTypeRip.Visible = False
        '
        'optTypeAlt
        '
        Me.optTypeAlt.AutoSize = True
        Me.optTypeAlt.Location = New System.Drawing.Point(45, 28)
        Me.optTypeAlt.Name = "optTypeAlt"
        Me.optTypeAlt.Size = New System.Drawing.Size(122, 17)
        Me.optTypeAlt.TabIndex = 3
        Me.optTypeAlt.TabStop = True
        Me.optTypeAlt.Text = "Alternate Application"
        Me.optTypeAlt.UseVisualStyleBackColor = True
        '
        'optTypeMass
        '
        Me.optTypeMass.AutoSize = True
        Me.optTypeMass.Enabled = False
        Me.optTypeMass.Location = New System.Drawing.Point(504, 28)
        Me.optTypeMass.Name = "optTypeMass"
        Me.optTypeMass.Size = New System.Drawing.Size(105, 17)
        Me.optTypeMass.TabIndex = 2
        Me.optTypeMass.TabStop = True
        Me.optTypeMass.Text = "Mass Distribution"
        Me.optTypeMass.UseVisualStyleBackColor = True
        '
        'optTypeBulk
        '
        Me.optTypeBulk.AutoSize = True
        Me.optTypeBulk.Enabled = False
        Me.optTypeBulk.Location = New System.Drawing.Point(344, 28)
        Me.optTypeBulk.Name = "optTypeBulk"
        Me.optTypeBulk.Size = New System.Drawing.Size(101, 17)
        Me.optTypeBulk.TabIndex = 1
        Me.optTypeBulk.TabStop = True
        Me.optTypeBulk.Text = "Bulk Distribution"
        Me.optTypeBulk.UseVisualStyleBackColor = True
        '
        'optTypeNormal
        '
        Me.optTypeNormal.AutoSize = True
        Me.optTypeNormal.Checked = True
        Me.optTypeNormal.Location = New System.Drawing.Point(222, 28)
        Me.optTypeNormal.Name = "optTypeNormal"
        Me.optTypeNormal.Size = New System.Drawing.Size(58, 17)
        Me.optTypeNormal.TabIndex = 0
        Me.optTypeNormal.TabStop = True
        Me.optTypeNormal.Text = "Normal"
        Me.optTypeNormal.UseVisualStyleBackColor = True
        '
        'Mass
        '
        Me.Mass.BackColor = System.Drawing.SystemColors.Control
        Me.Mass.Controls.Add(Me.tabMDMaster)
        Me.Mass.Controls.Add(Me.Label95)
        Me.Mass.Location = New System.Drawing.Point(4, 22)
        Me.Mass.Name = "Mass"
        Me.Mass.Padding = New System.Windows.Forms.Padding(3)
        Me.Mass.Size = New System.Drawing.Size(754, 514)
        Me.Mass.TabIndex = 3
        Me.Mass.Text = "Mass Distribution Options"
        '
        'tabMDMaster
        '
        Me.tabMDMaster.Controls.Add(Me.tabMDMasterODBC)
        Me.tabMDMaster.Controls.Add(Me.tabMDMasterAuto)
        Me.tabMDMaster.Controls.Add(Me.tabMDMasterManual)
        Me.tabMDMaster.Controls.Add(Me.TabPage1)
        Me.tabMDMaster.Location = New System.Drawing.Point(8, 57)
        Me.tabMDMaster.Name = "tabMDMaster"
        Me.tabMDMaster.SelectedIndex = 0
        Me.tabMDMaster.Size = New System.Drawing.Size(735, 455)
        Me.tabMDMaster.TabIndex = 4
        '
        'tabMDMasterODBC
        '
        Me.tabMDMasterODBC.BackColor = System.Drawing.SystemColors.Control
        Me.tabMDMasterODBC.Controls.Add(Me.cmdMDautoConnect)
        Me.tabMDMasterODBC.Controls.Add(Me.cmbMDDSNList)
        Me.tabMDMasterODBC.Controls.Add(Me.txtMDautoPassword)
        Me.tabMDMasterODBC.Controls.Add(Me.Label60)
        Me.tabMDMasterODBC.Controls.Add(Me.txtMDautoUID)
        Me.tabMDMasterODBC.Controls.Add(Me.Label59)
        Me.tabMDMasterODBC.Controls.Add(Me.Label58)
        Me.tabMDMasterODBC.Location = New System.Drawing.Point(4, 22)
        Me.tabMDMasterODBC.Name = "tabMDMasterODBC"
        Me.tabMDMasterODBC.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMDMasterODBC.Size = New System.Drawing.Size(727, 429)
        Me.tabMDMasterODBC.TabIndex = 0
        Me.tabMDMasterODBC.Text = "ODBC Connection"
        '
        'cmdMDautoConnect
        '
        Me.cmdMDautoConnect.Location = New System.Drawing.Point(386, 165)
        Me.cmdMDautoConnect.Name = "cmdMDautoConnect"
        Me.cmdMDautoConnect.Size = New System.Drawing.Size(118, 28)
        Me.cmdMDautoConnect.TabIndex = 13
        Me.cmdMDautoConnect.Text = "Connect"
        Me.cmdMDautoConnect.UseVisualStyleBackColor = True
        '
        'cmbMDDSNList
        '
        Me.cmbMDDSNList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDDSNList.FormattingEnabled = True
        Me.cmbMDDSNList.Location = New System.Drawing.Point(131, 92)
        Me.cmbMDDSNList.Name = "cmbMDDSNList"
        Me.cmbMDDSNList.Size = New System.Drawing.Size(386, 21)
        Me.cmbMDDSNList.TabIndex = 7
        '
        'txtMDautoPassword
        '
        Me.txtMDautoPassword.Location = New System.Drawing.Point(212, 192)
        Me.txtMDautoPassword.Name = "txtMDautoPassword"
        Me.txtMDautoPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMDautoPassword.Size = New System.Drawing.Size(152, 20)
        Me.txtMDautoPassword.TabIndex = 12
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(131, 72)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(351, 13)
        Me.Label60.TabIndex = 8
        Me.Label60.Text = "Please select the DSN name you wish to retrieve the list of ID to process."
        '
        'txtMDautoUID
        '
        Me.txtMDautoUID.Location = New System.Drawing.Point(212, 147)
        Me.txtMDautoUID.Name = "txtMDautoUID"
        Me.txtMDautoUID.Size = New System.Drawing.Size(152, 20)
        Me.txtMDautoUID.TabIndex = 11
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(146, 150)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(60, 13)
        Me.Label59.TabIndex = 9
        Me.Label59.Text = "User Name"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(153, 195)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(53, 13)
        Me.Label58.TabIndex = 10
        Me.Label58.Text = "Password"
        '
        'tabMDMasterAuto
        '
        Me.tabMDMasterAuto.BackColor = System.Drawing.SystemColors.Control
        Me.tabMDMasterAuto.Controls.Add(Me.tabMDauto)
        Me.tabMDMasterAuto.Location = New System.Drawing.Point(4, 22)
        Me.tabMDMasterAuto.Name = "tabMDMasterAuto"
        Me.tabMDMasterAuto.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMDMasterAuto.Size = New System.Drawing.Size(727, 429)
        Me.tabMDMasterAuto.TabIndex = 1
        Me.tabMDMasterAuto.Text = "Auto SQL Mode"
        '
        'tabMDauto
        '
        Me.tabMDauto.Controls.Add(Me.tabMDautoTable)
        Me.tabMDauto.Controls.Add(Me.tabMDautoRecord)
        Me.tabMDauto.Controls.Add(Me.tabMDautoLinking)
        Me.tabMDauto.Controls.Add(Me.tabMDautoCompletion)
        Me.tabMDauto.Controls.Add(Me.tabMDautoPreview)
        Me.tabMDauto.Location = New System.Drawing.Point(6, 7)
        Me.tabMDauto.Name = "tabMDauto"
        Me.tabMDauto.SelectedIndex = 0
        Me.tabMDauto.Size = New System.Drawing.Size(709, 420)
        Me.tabMDauto.TabIndex = 2
        '
        'tabMDautoTable
        '
        Me.tabMDautoTable.BackColor = System.Drawing.SystemColors.Control
        Me.tabMDautoTable.Controls.Add(Me.grdMDtestView)
        Me.tabMDautoTable.Controls.Add(Me.cmdFindFieldNames)
        Me.tabMDautoTable.Controls.Add(Me.txtMDManualTableName)
        Me.tabMDautoTable.Controls.Add(Me.grdMDtestField)
        Me.tabMDautoTable.Controls.Add(Me.cmdMDShowDetails)
        Me.tabMDautoTable.Controls.Add(Me.grdMDtestTable)
        Me.tabMDautoTable.Controls.Add(Me.Label61)
        Me.tabMDautoTable.Controls.Add(Me.Label62)
        Me.tabMDautoTable.Controls.Add(Me.cmbMDautoTables)
        Me.tabMDautoTable.Location = New System.Drawing.Point(4, 22)
        Me.tabMDautoTable.Name = "tabMDautoTable"
        Me.tabMDautoTable.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMDautoTable.Size = New System.Drawing.Size(701, 394)
        Me.tabMDautoTable.TabIndex = 1
        Me.tabMDautoTable.Text = "Table Selection"
        '
        'grdMDtestView
        '
        Me.grdMDtestView.AllowUserToAddRows = False
        Me.grdMDtestView.AllowUserToDeleteRows = False
        Me.grdMDtestView.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMDtestView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdMDtestView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMDtestView.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdMDtestView.Location = New System.Drawing.Point(361, 111)
        Me.grdMDtestView.Name = "grdMDtestView"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMDtestView.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdMDtestView.Size = New System.Drawing.Size(322, 108)
        Me.grdMDtestView.TabIndex = 20
        Me.grdMDtestView.Visible = False
        '
        'cmdFindFieldNames
        '
        Me.cmdFindFieldNames.Location = New System.Drawing.Point(386, 54)
        Me.cmdFindFieldNames.Name = "cmdFindFieldNames"
        Me.cmdFindFieldNames.Size = New System.Drawing.Size(106, 21)
        Me.cmdFindFieldNames.TabIndex = 19
        Me.cmdFindFieldNames.Text = "Find Fields Names"
        Me.cmdFindFieldNames.UseVisualStyleBackColor = True
        Me.cmdFindFieldNames.Visible = False
        '
        'txtMDManualTableName
        '
        Me.txtMDManualTableName.Location = New System.Drawing.Point(175, 54)
        Me.txtMDManualTableName.Name = "txtMDManualTableName"
        Me.txtMDManualTableName.Size = New System.Drawing.Size(205, 20)
        Me.txtMDManualTableName.TabIndex = 18
        Me.txtMDManualTableName.Visible = False
        '
        'grdMDtestField
        '
        Me.grdMDtestField.AllowUserToAddRows = False
        Me.grdMDtestField.AllowUserToDeleteRows = False
        Me.grdMDtestField.AllowUserToOrderColumns = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMDtestField.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdMDtestField.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMDtestField.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdMDtestField.Location = New System.Drawing.Point(21, 234)
        Me.grdMDtestField.Name = "grdMDtestField"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMDtestField.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdMDtestField.Size = New System.Drawing.Size(662, 108)
        Me.grdMDtestField.TabIndex = 17
        Me.grdMDtestField.Visible = False
        '
        'cmdMDShowDetails
        '
        Me.cmdMDShowDetails.Location = New System.Drawing.Point(561, 84)
        Me.cmdMDShowDetails.Name = "cmdMDShowDetails"
        Me.cmdMDShowDetails.Size = New System.Drawing.Size(122, 21)
        Me.cmdMDShowDetails.TabIndex = 16
        Me.cmdMDShowDetails.Text = "Show Column Details"
        Me.cmdMDShowDetails.UseVisualStyleBackColor = True
        '
        'grdMDtestTable
        '
        Me.grdMDtestTable.AllowUserToAddRows = False
        Me.grdMDtestTable.AllowUserToDeleteRows = False
        Me.grdMDtestTable.AllowUserToOrderColumns = True
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMDtestTable.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdMDtestTable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMDtestTable.DefaultCellStyle = DataGridViewCellStyle8
        Me.grdMDtestTable.Location = New System.Drawing.Point(21, 111)
        Me.grdMDtestTable.Name = "grdMDtestTable"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMDtestTable.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdMDtestTable.Size = New System.Drawing.Size(322, 108)
        Me.grdMDtestTable.TabIndex = 15
        Me.grdMDtestTable.Visible = False
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(172, 37)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(227, 13)
        Me.Label61.TabIndex = 14
        Me.Label61.Text = "Please select the table you wish to connect to."
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(102, 56)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(65, 13)
        Me.Label62.TabIndex = 12
        Me.Label62.Text = "Table Name"
        '
        'cmbMDautoTables
        '
        Me.cmbMDautoTables.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDautoTables.FormattingEnabled = True
        Me.cmbMDautoTables.Location = New System.Drawing.Point(175, 53)
        Me.cmbMDautoTables.Name = "cmbMDautoTables"
        Me.cmbMDautoTables.Size = New System.Drawing.Size(347, 21)
        Me.cmbMDautoTables.TabIndex = 13
        '
        'tabMDautoRecord
        '
        Me.tabMDautoRecord.BackColor = System.Drawing.SystemColors.Control
        Me.tabMDautoRecord.Controls.Add(Me.txtMDFilter4)
        Me.tabMDautoRecord.Controls.Add(Me.cmbMDCondition4)
        Me.tabMDautoRecord.Controls.Add(Me.cmbMDRecordSelect4)
        Me.tabMDautoRecord.Controls.Add(Me.txtMDFilter3)
        Me.tabMDautoRecord.Controls.Add(Me.cmbMDLink3)
        Me.tabMDautoRecord.Controls.Add(Me.cmbMDCondition3)
        Me.tabMDautoRecord.Controls.Add(Me.cmbMDRecordSelect3)
        Me.tabMDautoRecord.Controls.Add(Me.txtMDFilter2)
        Me.tabMDautoRecord.Controls.Add(Me.cmbMDLink2)
        Me.tabMDautoRecord.Controls.Add(Me.cmbMDCondition2)
        Me.tabMDautoRecord.Controls.Add(Me.cmbMDRecordSelect2)
        Me.tabMDautoRecord.Controls.Add(Me.Label30)
        Me.tabMDautoRecord.Controls.Add(Me.Label10)
        Me.tabMDautoRecord.Controls.Add(Me.Label2)
        Me.tabMDautoRecord.Controls.Add(Me.txtMDFilter1)
        Me.tabMDautoRecord.Controls.Add(Me.cmbMDLink1)
        Me.tabMDautoRecord.Controls.Add(Me.cmbMDCondition1)
        Me.tabMDautoRecord.Controls.Add(Me.cmbMDRecordSelect1)
        Me.tabMDautoRecord.Location = New System.Drawing.Point(4, 22)
        Me.tabMDautoRecord.Name = "tabMDautoRecord"
        Me.tabMDautoRecord.Size = New System.Drawing.Size(701, 394)
        Me.tabMDautoRecord.TabIndex = 3
        Me.tabMDautoRecord.Text = "Record Selection"
        '
        'txtMDFilter4
        '
        Me.txtMDFilter4.Enabled = False
        Me.txtMDFilter4.Location = New System.Drawing.Point(444, 295)
        Me.txtMDFilter4.Name = "txtMDFilter4"
        Me.txtMDFilter4.Size = New System.Drawing.Size(194, 20)
        Me.txtMDFilter4.TabIndex = 44
        '
        'cmbMDCondition4
        '
        Me.cmbMDCondition4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDCondition4.Enabled = False
        Me.cmbMDCondition4.FormattingEnabled = True
        Me.cmbMDCondition4.Items.AddRange(New Object() {"=", ">", "<", ">=", "<=", "<>"})
        Me.cmbMDCondition4.Location = New System.Drawing.Point(318, 294)
        Me.cmbMDCondition4.Name = "cmbMDCondition4"
        Me.cmbMDCondition4.Size = New System.Drawing.Size(101, 21)
        Me.cmbMDCondition4.TabIndex = 43
        '
        'cmbMDRecordSelect4
        '
        Me.cmbMDRecordSelect4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDRecordSelect4.Enabled = False
        Me.cmbMDRecordSelect4.FormattingEnabled = True
        Me.cmbMDRecordSelect4.Location = New System.Drawing.Point(73, 294)
        Me.cmbMDRecordSelect4.Name = "cmbMDRecordSelect4"
        Me.cmbMDRecordSelect4.Size = New System.Drawing.Size(219, 21)
        Me.cmbMDRecordSelect4.TabIndex = 42
        '
        'txtMDFilter3
        '
        Me.txtMDFilter3.Enabled = False
        Me.txtMDFilter3.Location = New System.Drawing.Point(444, 211)
        Me.txtMDFilter3.Name = "txtMDFilter3"
        Me.txtMDFilter3.Size = New System.Drawing.Size(194, 20)
        Me.txtMDFilter3.TabIndex = 41
        '
        'cmbMDLink3
        '
        Me.cmbMDLink3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMDLink3.Enabled = False
        Me.cmbMDLink3.FormattingEnabled = True
        Me.cmbMDLink3.Items.AddRange(New Object() {"(None)", "AND", "OR"})
        Me.cmbMDLink3.Location = New System.Drawing.Point(73, 252)
        Me.cmbMDLink3.Name = "cmbMDLink3"
        Me.cmbMDLink3.Size = New System.Drawing.Size(82, 21)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub

End Class
