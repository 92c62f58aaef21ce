<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProcessGroup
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProcessGroup))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtGroupDescription = New System.Windows.Forms.TextBox()
        Me.txtGroupName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.sldPriority = New System.Windows.Forms.TrackBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.grdSchedules = New System.Windows.Forms.DataGridView()
        Me.mnuSchedule = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuScheduleAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuScheduleEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuScheduleDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grdReportItems = New System.Windows.Forms.DataGridView()
        Me.mnuItems = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuItemsAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemsEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemMove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemsPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuItemsDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grdJobs = New System.Windows.Forms.DataGridView()
        Me.mnuJobs = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuJobAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuJobsEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuJobsClone = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuJobsMove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuJobsRunNow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuJobsDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtIDNum = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkNewRecord = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.optErrorReschedule = New System.Windows.Forms.RadioButton()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtErrorPause = New System.Windows.Forms.TextBox()
        Me.txtErrorRetry = New System.Windows.Forms.TextBox()
        Me.optErrorPause = New System.Windows.Forms.RadioButton()
        Me.optErrorContinue = New System.Windows.Forms.RadioButton()
        Me.optErrorFail = New System.Windows.Forms.RadioButton()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtTotalNumberofRuns = New System.Windows.Forms.TextBox()
        Me.txtTotalProcessingTime = New System.Windows.Forms.TextBox()
        Me.txtLastProcessingTime = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.tabSchedules = New System.Windows.Forms.TabPage()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmdAddSchedule = New System.Windows.Forms.Button()
        Me.tabJobs = New System.Windows.Forms.TabPage()
        Me.cmdAddItem = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdAddJob = New System.Windows.Forms.Button()
        Me.btnJobUp = New System.Windows.Forms.Button()
        Me.btnJobDown = New System.Windows.Forms.Button()
        Me.chkShowIDs = New System.Windows.Forms.CheckBox()
        Me.cmdSaveClose = New System.Windows.Forms.Button()
        Me.cmdSaveGroup = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.sldPriority, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSchedules, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuSchedule.SuspendLayout()
        CType(Me.grdReportItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuItems.SuspendLayout()
        CType(Me.grdJobs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuJobs.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabSchedules.SuspendLayout()
        Me.tabJobs.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtGroupDescription)
        Me.GroupBox1.Controls.Add(Me.txtGroupName)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.sldPriority)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(30, 22)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(650, 211)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "General"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(334, 125)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 13)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "High"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(89, 125)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Low"
        '
        'txtGroupDescription
        '
        Me.txtGroupDescription.Location = New System.Drawing.Point(90, 72)
        Me.txtGroupDescription.Name = "txtGroupDescription"
        Me.txtGroupDescription.Size = New System.Drawing.Size(392, 20)
        Me.txtGroupDescription.TabIndex = 5
        Me.txtGroupDescription.Tag = "300"
        '
        'txtGroupName
        '
        Me.txtGroupName.Location = New System.Drawing.Point(90, 29)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(199, 20)
        Me.txtGroupName.TabIndex = 4
        Me.txtGroupName.Tag = "100"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(49, 125)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Priority"
        '
        'sldPriority
        '
        Me.sldPriority.Location = New System.Drawing.Point(125, 123)
        Me.sldPriority.Name = "sldPriority"
        Me.sldPriority.Size = New System.Drawing.Size(200, 45)
        Me.sldPriority.TabIndex = 2
        Me.sldPriority.Value = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(27, 75)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Description"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(49, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Name"
        '
        'grdSchedules
        '
        Me.grdSchedules.AllowUserToAddRows = False
        Me.grdSchedules.AllowUserToDeleteRows = False
        Me.grdSchedules.AllowUserToOrderColumns = True
        Me.grdSchedules.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdSchedules.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSchedules.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdSchedules.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSchedules.ContextMenuStrip = Me.mnuSchedule
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdSchedules.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdSchedules.Location = New System.Drawing.Point(88, 73)
        Me.grdSchedules.Name = "grdSchedules"
        Me.grdSchedules.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSchedules.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdSchedules.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSchedules.Size = New System.Drawing.Size(539, 214)
        Me.grdSchedules.TabIndex = 1
        '
        'mnuSchedule
        '
        Me.mnuSchedule.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuScheduleAdd, Me.mnuScheduleEdit, Me.ToolStripSeparator2, Me.mnuScheduleDelete})
        Me.mnuSchedule.Name = "mnuSchedule"
        Me.mnuSchedule.Size = New System.Drawing.Size(108, 76)
        '
        'mnuScheduleAdd
        '
        Me.mnuScheduleAdd.Image = CType(resources.GetObject("mnuScheduleAdd.Image"), System.Drawing.Image)
        Me.mnuScheduleAdd.Name = "mnuScheduleAdd"
        Me.mnuScheduleAdd.Size = New System.Drawing.Size(107, 22)
        Me.mnuScheduleAdd.Text = "Add"
        '
        'mnuScheduleEdit
        '
        Me.mnuScheduleEdit.Image = CType(resources.GetObject("mnuScheduleEdit.Image"), System.Drawing.Image)
        Me.mnuScheduleEdit.Name = "mnuScheduleEdit"
        Me.mnuScheduleEdit.Size = New System.Drawing.Size(107, 22)
        Me.mnuScheduleEdit.Text = "Edit"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(104, 6)
        '
        'mnuScheduleDelete
        '
        Me.mnuScheduleDelete.Image = CType(resources.GetObject("mnuScheduleDelete.Image"), System.Drawing.Image)
        Me.mnuScheduleDelete.Name = "mnuScheduleDelete"
        Me.mnuScheduleDelete.Size = New System.Drawing.Size(107, 22)
        Me.mnuScheduleDelete.Text = "Delete"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Schedules"
        '
        'grdReportItems
        '
        Me.grdReportItems.AllowUserToAddRows = False
        Me.grdReportItems.AllowUserToDeleteRows = False
        Me.grdReportItems.AllowUserToOrderColumns = True
        Me.grdReportItems.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdReportItems.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdReportItems.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdReportItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdReportItems.ContextMenuStrip = Me.mnuItems
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdReportItems.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdReportItems.Location = New System.Drawing.Point(88, 304)
        Me.grdReportItems.Name = "grdReportItems"
        Me.grdReportItems.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdReportItems.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdReportItems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdReportItems.Size = New System.Drawing.Size(539, 170)
        Me.grdReportItems.TabIndex = 4
        '
        'mnuItems
        '
        Me.mnuItems.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuItemsAdd, Me.mnuItemsEdit, Me.mnuItemCopy, Me.mnuItemMove, Me.mnuItemsPreview, Me.ToolStripSeparator3, Me.mnuItemsDelete})
        Me.mnuItems.Name = "mnuItems"
        Me.mnuItems.Size = New System.Drawing.Size(116, 142)
        '
        'mnuItemsAdd
        '
        Me.mnuItemsAdd.Image = CType(resources.GetObject("mnuItemsAdd.Image"), System.Drawing.Image)
        Me.mnuItemsAdd.Name = "mnuItemsAdd"
        Me.mnuItemsAdd.Size = New System.Drawing.Size(115, 22)
        Me.mnuItemsAdd.Text = "Add"
        '
        'mnuItemsEdit
        '
        Me.mnuItemsEdit.Image = CType(resources.GetObject("mnuItemsEdit.Image"), System.Drawing.Image)
        Me.mnuItemsEdit.Name = "mnuItemsEdit"
        Me.mnuItemsEdit.Size = New System.Drawing.Size(115, 22)
        Me.mnuItemsEdit.Text = "Edit"
        '
        'mnuItemCopy
        '
        Me.mnuItemCopy.Image = CType(resources.GetObject("mnuItemCopy.Image"), System.Drawing.Image)
        Me.mnuItemCopy.Name = "mnuItemCopy"
        Me.mnuItemCopy.Size = New System.Drawing.Size(115, 22)
        Me.mnuItemCopy.Text = "Copy"
        '
        'mnuItemMove
        '
        Me.mnuItemMove.Image = CType(resources.GetObject("mnuItemMove.Image"), System.Drawing.Image)
        Me.mnuItemMove.Name = "mnuItemMove"
        Me.mnuItemMove.Size = New System.Drawing.Size(115, 22)
        Me.mnuItemMove.Text = "Move"
        '
        'mnuItemsPreview
        '
        Me.mnuItemsPreview.Image = CType(resources.GetObject("mnuItemsPreview.Image"), System.Drawing.Image)
        Me.mnuItemsPreview.Name = "mnuItemsPreview"
        Me.mnuItemsPreview.Size = New System.Drawing.Size(115, 22)
        Me.mnuItemsPreview.Text = "Preview"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(112, 6)
        '
        'mnuItemsDelete
        '
        Me.mnuItemsDelete.Image = CType(resources.GetObject("mnuItemsDelete.Image"), System.Drawing.Image)
        Me.mnuItemsDelete.Name = "mnuItemsDelete"
        Me.mnuItemsDelete.Size = New System.Drawing.Size(115, 22)
        Me.mnuItemsDelete.Text = "Delete"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 304)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Reports Items"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(53, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Jobs"
        '
        'grdJobs
        '
        Me.grdJobs.AllowUserToAddRows = False
        Me.grdJobs.AllowUserToDeleteRows = False
        Me.grdJobs.AllowUserToOrderColumns = True
        Me.grdJobs.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdJobs.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdJobs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdJobs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdJobs.ContextMenuStrip = Me.mnuJobs
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdJobs.DefaultCellStyle = DataGridViewCellStyle8
        Me.grdJobs.Location = New System.Drawing.Point(88, 20)
        Me.grdJobs.Name = "grdJobs"
        Me.grdJobs.ReadOnly = True
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdJobs.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdJobs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdJobs.Size = New System.Drawing.Size(539, 170)
        Me.grdJobs.TabIndex = 8
        '
        'mnuJobs
        '
        Me.mnuJobs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuJobAdd, Me.mnuJobsEdit, Me.mnuJobsClone, Me.mnuJobsMove, Me.mnuJobsRunNow, Me.ToolStripSeparator1, Me.mnuJobsDelete})
        Me.mnuJobs.Name = "mnuSchedule"
        Me.mnuJobs.Size = New System.Drawing.Size(124, 142)
        '
        'mnuJobAdd
        '
        Me.mnuJobAdd.Image = CType(resources.GetObject("mnuJobAdd.Image"), System.Drawing.Image)
        Me.mnuJobAdd.Name = "mnuJobAdd"
        Me.mnuJobAdd.Size = New System.Drawing.Size(123, 22)
        Me.mnuJobAdd.Text = "Add"
        '
        'mnuJobsEdit
        '
        Me.mnuJobsEdit.Image = CType(resources.GetObject("mnuJobsEdit.Image"), System.Drawing.Image)
        Me.mnuJobsEdit.Name = "mnuJobsEdit"
        Me.mnuJobsEdit.Size = New System.Drawing.Size(123, 22)
        Me.mnuJobsEdit.Text = "Edit"
        '
        'mnuJobsClone
        '
        Me.mnuJobsClone.Image = CType(resources.GetObject("mnuJobsClone.Image"), System.Drawing.Image)
        Me.mnuJobsClone.Name = "mnuJobsClone"
        Me.mnuJobsClone.Size = New System.Drawing.Size(123, 22)
        Me.mnuJobsClone.Text = "Copy"
        '
        'mnuJobsMove
        '
        Me.mnuJobsMove.Image = CType(resources.GetObject("mnuJobsMove.Image"), System.Drawing.Image)
        Me.mnuJobsMove.Name = "mnuJobsMove"
        Me.mnuJobsMove.Size = New System.Drawing.Size(123, 22)
        Me.mnuJobsMove.Text = "Move"
        '
        'mnuJobsRunNow
        '
        Me.mnuJobsRunNow.Image = CType(resources.GetObject("mnuJobsRunNow.Image"), System.Drawing.Image)
        Me.mnuJobsRunNow.Name = "mnuJobsRunNow"
        Me.mnuJobsRunNow.Size = New System.Drawing.Size(123, 22)
        Me.mnuJobsRunNow.Text = "Run Now"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(120, 6)
        '
        'mnuJobsDelete
        '
        Me.mnuJobsDelete.Image = CType(resources.GetObject("mnuJobsDelete.Image"), System.Drawing.Image)
        Me.mnuJobsDelete.Name = "mnuJobsDelete"
        Me.mnuJobsDelete.Size = New System.Drawing.Size(123, 22)
        Me.mnuJobsDelete.Text = "Delete"
        '
        'txtIDNum
        '
        Me.txtIDNum.Location = New System.Drawing.Point(202, 572)
        Me.txtIDNum.Name = "txtIDNum"
        Me.txtIDNum.Size = New System.Drawing.Size(44, 20)
        Me.txtIDNum.TabIndex = 12
        Me.txtIDNum.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(199, 557)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "GRP ID Num"
        Me.Label7.Visible = False
        '
        'chkNewRecord
        '
        Me.chkNewRecord.AutoSize = True
        Me.chkNewRecord.Location = New System.Drawing.Point(284, 572)
        Me.chkNewRecord.Name = "chkNewRecord"
        Me.chkNewRecord.Size = New System.Drawing.Size(86, 17)
        Me.chkNewRecord.TabIndex = 15
        Me.chkNewRecord.Text = "New Record"
        Me.chkNewRecord.UseVisualStyleBackColor = True
        Me.chkNewRecord.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.optErrorReschedule)
        Me.GroupBox6.Controls.Add(Me.Label42)
        Me.GroupBox6.Controls.Add(Me.Label43)
        Me.GroupBox6.Controls.Add(Me.txtErrorPause)
        Me.GroupBox6.Controls.Add(Me.txtErrorRetry)
        Me.GroupBox6.Controls.Add(Me.optErrorPause)
        Me.GroupBox6.Controls.Add(Me.optErrorContinue)
        Me.GroupBox6.Controls.Add(Me.optErrorFail)
        Me.GroupBox6.Controls.Add(Me.Label44)
        Me.GroupBox6.Location = New System.Drawing.Point(88, 219)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(622, 79)
        Me.GroupBox6.TabIndex = 19
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "On Error"
        '
        'optErrorReschedule
        '
        Me.optErrorReschedule.AutoSize = True
        Me.optErrorReschedule.Location = New System.Drawing.Point(318, 46)
        Me.optErrorReschedule.Name = "optErrorReschedule"
        Me.optErrorReschedule.Size = New System.Drawing.Size(97, 17)
        Me.optErrorReschedule.TabIndex = 13
        Me.optErrorReschedule.Text = "Reschedule for"
        Me.optErrorReschedule.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(577, 35)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(34, 13)
        Me.Label42.TabIndex = 7
        Me.Label42.Text = "times."
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(447, 35)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(93, 13)
        Me.Label43.TabIndex = 5
        Me.Label43.Text = "minute(s) and retry"
        '
        'txtErrorPause
        '
        Me.txtErrorPause.Location = New System.Drawing.Point(421, 32)
        Me.txtErrorPause.Name = "txtErrorPause"
        Me.txtErrorPause.Size = New System.Drawing.Size(24, 20)
        Me.txtErrorPause.TabIndex = 4
        Me.txtErrorPause.Text = "5"
        '
        'txtErrorRetry
        '
        Me.txtErrorRetry.Location = New System.Drawing.Point(547, 32)
        Me.txtErrorRetry.Name = "txtErrorRetry"
        Me.txtErrorRetry.Size = New System.Drawing.Size(24, 20)
        Me.txtErrorRetry.TabIndex = 6
        Me.txtErrorRetry.Text = "3"
        '
        'optErrorPause
        '
        Me.optErrorPause.AutoSize = True
        Me.optErrorPause.Checked = True
        Me.optErrorPause.Location = New System.Drawing.Point(318, 23)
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
        Me.optErrorContinue.Location = New System.Drawing.Point(117, 37)
        Me.optErrorContinue.Name = "optErrorContinue"
        Me.optErrorContinue.Size = New System.Drawing.Size(67, 17)
        Me.optErrorContinue.TabIndex = 2
        Me.optErrorContinue.Text = "Continue"
        Me.optErrorContinue.UseVisualStyleBackColor = True
        '
        'optErrorFail
        '
        Me.optErrorFail.AutoSize = True
        Me.optErrorFail.Location = New System.Drawing.Point(193, 37)
        Me.optErrorFail.Name = "optErrorFail"
        Me.optErrorFail.Size = New System.Drawing.Size(114, 17)
        Me.optErrorFail.TabIndex = 1
        Me.optErrorFail.Text = "Fail Process Group"
        Me.optErrorFail.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(16, 39)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(80, 13)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "If any job fails..."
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
        Me.GroupBox2.Location = New System.Drawing.Point(30, 265)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(650, 162)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Statistics "
        '
        'txtTotalNumberofRuns
        '
        Me.txtTotalNumberofRuns.Enabled = False
        Me.txtTotalNumberofRuns.Location = New System.Drawing.Point(557, 44)
        Me.txtTotalNumberofRuns.Name = "txtTotalNumberofRuns"
        Me.txtTotalNumberofRuns.Size = New System.Drawing.Size(64, 20)
        Me.txtTotalNumberofRuns.TabIndex = 6
        Me.txtTotalNumberofRuns.Text = "0"
        '
        'txtTotalProcessingTime
        '
        Me.txtTotalProcessingTime.Enabled = False
        Me.txtTotalProcessingTime.Location = New System.Drawing.Point(350, 44)
        Me.txtTotalProcessingTime.Name = "txtTotalProcessingTime"
        Me.txtTotalProcessingTime.Size = New System.Drawing.Size(64, 20)
        Me.txtTotalProcessingTime.TabIndex = 5
        Me.txtTotalProcessingTime.Text = "0"
        '
        'txtLastProcessingTime
        '
        Me.txtLastProcessingTime.Enabled = False
        Me.txtLastProcessingTime.Location = New System.Drawing.Point(143, 44)
        Me.txtLastProcessingTime.Name = "txtLastProcessingTime"
        Me.txtLastProcessingTime.Size = New System.Drawing.Size(64, 20)
        Me.txtLastProcessingTime.TabIndex = 4
        Me.txtLastProcessingTime.Text = "0"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(440, 48)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(111, 13)
        Me.Label33.TabIndex = 3
        Me.Label33.Text = "Total Number of Runs"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(232, 48)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(112, 13)
        Me.Label32.TabIndex = 2
        Me.Label32.Text = "Total Processing Time"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(29, 48)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(108, 13)
        Me.Label31.TabIndex = 1
        Me.Label31.Text = "Last Processing Time"
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(258, 105)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(112, 31)
        Me.cmdReset.TabIndex = 0
        Me.cmdReset.Text = "Reset All"
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabGeneral)
        Me.TabControl1.Controls.Add(Me.tabSchedules)
        Me.TabControl1.Controls.Add(Me.tabJobs)
        Me.TabControl1.Location = New System.Drawing.Point(12, 14)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(754, 529)
        Me.TabControl1.TabIndex = 21
        '
        'tabGeneral
        '
        Me.tabGeneral.BackColor = System.Drawing.SystemColors.Control
        Me.tabGeneral.Controls.Add(Me.GroupBox1)
        Me.tabGeneral.Controls.Add(Me.GroupBox2)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(746, 503)
        Me.tabGeneral.TabIndex = 1
        Me.tabGeneral.Text = "General"
        '
        'tabSchedules
        '
        Me.tabSchedules.BackColor = System.Drawing.SystemColors.Control
        Me.tabSchedules.Controls.Add(Me.Label12)
        Me.tabSchedules.Controls.Add(Me.grdSchedules)
        Me.tabSchedules.Controls.Add(Me.Label1)
        Me.tabSchedules.Controls.Add(Me.cmdAddSchedule)
        Me.tabSchedules.Location = New System.Drawing.Point(4, 22)
        Me.tabSchedules.Name = "tabSchedules"
        Me.tabSchedules.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSchedules.Size = New System.Drawing.Size(746, 503)
        Me.tabSchedules.TabIndex = 0
        Me.tabSchedules.Text = "Schedules"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(85, 290)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(283, 13)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Double click to load selected record, right click for options."
        '
        'cmdAddSchedule
        '
        Me.cmdAddSchedule.Image = CType(resources.GetObject("cmdAddSchedule.Image"), System.Drawing.Image)
        Me.cmdAddSchedule.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddSchedule.Location = New System.Drawing.Point(633, 73)
        Me.cmdAddSchedule.Name = "cmdAddSchedule"
        Me.cmdAddSchedule.Size = New System.Drawing.Size(77, 25)
        Me.cmdAddSchedule.TabIndex = 3
        Me.cmdAddSchedule.Text = "Add"
        Me.cmdAddSchedule.UseVisualStyleBackColor = True
        '
        'tabJobs
        '
        Me.tabJobs.BackColor = System.Drawing.SystemColors.Control
        Me.tabJobs.Controls.Add(Me.cmdAddItem)
        Me.tabJobs.Controls.Add(Me.Label11)
        Me.tabJobs.Controls.Add(Me.Label10)
        Me.tabJobs.Controls.Add(Me.grdJobs)
        Me.tabJobs.Controls.Add(Me.cmdAddJob)
        Me.tabJobs.Controls.Add(Me.btnJobUp)
        Me.tabJobs.Controls.Add(Me.btnJobDown)
        Me.tabJobs.Controls.Add(Me.GroupBox6)
        Me.tabJobs.Controls.Add(Me.Label3)
        Me.tabJobs.Controls.Add(Me.grdReportItems)
        Me.tabJobs.Controls.Add(Me.Label2)
        Me.tabJobs.Location = New System.Drawing.Point(4, 22)
        Me.tabJobs.Name = "tabJobs"
        Me.tabJobs.Size = New System.Drawing.Size(746, 503)
        Me.tabJobs.TabIndex = 2
        Me.tabJobs.Text = "Jobs"
        '
        'cmdAddItem
        '
        Me.cmdAddItem.Image = CType(resources.GetObject("cmdAddItem.Image"), System.Drawing.Image)
        Me.cmdAddItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddItem.Location = New System.Drawing.Point(633, 304)
        Me.cmdAddItem.Name = "cmdAddItem"
        Me.cmdAddItem.Size = New System.Drawing.Size(77, 25)
        Me.cmdAddItem.TabIndex = 22
        Me.cmdAddItem.Text = "Add"
        Me.cmdAddItem.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(85, 477)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(283, 13)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Double click to load selected record, right click for options."
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(85, 193)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(283, 13)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Double click to load selected record, right click for options."
        '
        'cmdAddJob
        '
        Me.cmdAddJob.Image = CType(resources.GetObject("cmdAddJob.Image"), System.Drawing.Image)
        Me.cmdAddJob.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddJob.Location = New System.Drawing.Point(633, 20)
        Me.cmdAddJob.Name = "cmdAddJob"
        Me.cmdAddJob.Size = New System.Drawing.Size(77, 25)
        Me.cmdAddJob.TabIndex = 5
        Me.cmdAddJob.Text = "Add"
        Me.cmdAddJob.UseVisualStyleBackColor = True
        '
        'btnJobUp
        '
        Me.btnJobUp.Image = CType(resources.GetObject("btnJobUp.Image"), System.Drawing.Image)
        Me.btnJobUp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnJobUp.Location = New System.Drawing.Point(633, 87)
        Me.btnJobUp.Name = "btnJobUp"
        Me.btnJobUp.Size = New System.Drawing.Size(91, 28)
        Me.btnJobUp.TabIndex = 10
        Me.btnJobUp.Text = "Move Up"
        Me.btnJobUp.UseVisualStyleBackColor = True
        '
        'btnJobDown
        '
        Me.btnJobDown.Image = CType(resources.GetObject("btnJobDown.Image"), System.Drawing.Image)
        Me.btnJobDown.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnJobDown.Location = New System.Drawing.Point(633, 128)
        Me.btnJobDown.Name = "btnJobDown"
        Me.btnJobDown.Size = New System.Drawing.Size(91, 28)
        Me.btnJobDown.TabIndex = 11
        Me.btnJobDown.Text = "    Move Down"
        Me.btnJobDown.UseVisualStyleBackColor = True
        '
        'chkShowIDs
        '
        Me.chkShowIDs.AutoSize = True
        Me.chkShowIDs.Location = New System.Drawing.Point(12, 545)
        Me.chkShowIDs.Name = "chkShowIDs"
        Me.chkShowIDs.Size = New System.Drawing.Size(105, 17)
        Me.chkShowIDs.TabIndex = 22
        Me.chkShowIDs.Text = "Show Record ID"
        Me.chkShowIDs.UseVisualStyleBackColor = True
        '
        'cmdSaveClose
        '
        Me.cmdSaveClose.Image = CType(resources.GetObject("cmdSaveClose.Image"), System.Drawing.Image)
        Me.cmdSaveClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveClose.Location = New System.Drawing.Point(649, 567)
        Me.cmdSaveClose.Name = "cmdSaveClose"
        Me.cmdSaveClose.Size = New System.Drawing.Size(113, 31)
        Me.cmdSaveClose.TabIndex = 16
        Me.cmdSaveClose.Text = "Save && Close"
        Me.cmdSaveClose.UseVisualStyleBackColor = True
        '
        'cmdSaveGroup
        '
        Me.cmdSaveGroup.Image = CType(resources.GetObject("cmdSaveGroup.Image"), System.Drawing.Image)
        Me.cmdSaveGroup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveGroup.Location = New System.Drawing.Point(521, 567)
        Me.cmdSaveGroup.Name = "cmdSaveGroup"
        Me.cmdSaveGroup.Size = New System.Drawing.Size(113, 31)
        Me.cmdSaveGroup.TabIndex = 9
        Me.cmdSaveGroup.Tag = ""
        Me.cmdSaveGroup.Text = "Apply"
        Me.cmdSaveGroup.UseVisualStyleBackColor = True
        '
        'frmProcessGroup
        '
        Me.AcceptButton = Me.cmdSaveClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(778, 607)
        Me.Controls.Add(Me.chkShowIDs)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdSaveClose)
        Me.Controls.Add(Me.cmdSaveGroup)
        Me.Controls.Add(Me.chkNewRecord)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtIDNum)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProcessGroup"
        Me.Text = "Process Group"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.sldPriority, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSchedules, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuSchedule.ResumeLayout(False)
        CType(Me.grdReportItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuItems.ResumeLayout(False)
        CType(Me.grdJobs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuJobs.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabSchedules.ResumeLayout(False)
        Me.tabSchedules.PerformLayout()
        Me.tabJobs.ResumeLayout(False)
        Me.tabJobs.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdSchedules As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdAddSchedule As System.Windows.Forms.Button
    Friend WithEvents grdReportItems As System.Windows.Forms.DataGridView
    Friend WithEvents cmdAddJob As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grdJobs As System.Windows.Forms.DataGridView
    Friend WithEvents cmdSaveGroup As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents sldPriority As System.Windows.Forms.TrackBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtGroupDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents btnJobUp As System.Windows.Forms.Button
    Friend WithEvents btnJobDown As System.Windows.Forms.Button
    Friend WithEvents txtIDNum As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents mnuSchedule As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuScheduleAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuScheduleEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuScheduleDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkNewRecord As System.Windows.Forms.CheckBox
    Friend WithEvents mnuJobs As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuJobsEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuJobsDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuJobAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdSaveClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtErrorPause As System.Windows.Forms.TextBox
    Friend WithEvents txtErrorRetry As System.Windows.Forms.TextBox
    Friend WithEvents optErrorPause As System.Windows.Forms.RadioButton
    Friend WithEvents optErrorContinue As System.Windows.Forms.RadioButton
    Friend WithEvents optErrorFail As System.Windows.Forms.RadioButton
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents optErrorReschedule As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTotalNumberofRuns As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalProcessingTime As System.Windows.Forms.TextBox
    Friend WithEvents txtLastProcessingTime As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuJobsRunNow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabSchedules As System.Windows.Forms.TabPage
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabJobs As System.Windows.Forms.TabPage
    Friend WithEvents chkShowIDs As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents mnuItems As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuItemsAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdAddItem As System.Windows.Forms.Button
    Friend WithEvents mnuItemsEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuItemsDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuItemsPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuJobsClone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuJobsMove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuItemCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuItemMove As System.Windows.Forms.ToolStripMenuItem
End Class
