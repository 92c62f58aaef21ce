<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStartup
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStartup))
        Me.grpSelectTrial = New System.Windows.Forms.GroupBox
        Me.optViewerOnly = New System.Windows.Forms.RadioButton
        Me.cmdStartClient = New System.Windows.Forms.Button
        Me.lblExpireIn = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkEnableEncryption = New System.Windows.Forms.CheckBox
        Me.chkEnableBulk = New System.Windows.Forms.CheckBox
        Me.chkEnableMass = New System.Windows.Forms.CheckBox
        Me.optEnterprise = New System.Windows.Forms.RadioButton
        Me.optAdvanced = New System.Windows.Forms.RadioButton
        Me.optBasic = New System.Windows.Forms.RadioButton
        Me.lblLoading = New System.Windows.Forms.Label
        Me.grpTrialOver = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblCopyright = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblVersionInfo = New System.Windows.Forms.ToolStripStatusLabel
        Me.tmrStartup = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.barLoadStatus = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.grpLoading = New System.Windows.Forms.GroupBox
        Me.grpSelectTrial.SuspendLayout()
        Me.grpTrialOver.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLoading.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSelectTrial
        '
        Me.grpSelectTrial.Controls.Add(Me.optViewerOnly)
        Me.grpSelectTrial.Controls.Add(Me.cmdStartClient)
        Me.grpSelectTrial.Controls.Add(Me.lblExpireIn)
        Me.grpSelectTrial.Controls.Add(Me.Label2)
        Me.grpSelectTrial.Controls.Add(Me.Label1)
        Me.grpSelectTrial.Controls.Add(Me.chkEnableEncryption)
        Me.grpSelectTrial.Controls.Add(Me.chkEnableBulk)
        Me.grpSelectTrial.Controls.Add(Me.chkEnableMass)
        Me.grpSelectTrial.Controls.Add(Me.optEnterprise)
        Me.grpSelectTrial.Controls.Add(Me.optAdvanced)
        Me.grpSelectTrial.Controls.Add(Me.optBasic)
        Me.grpSelectTrial.Location = New System.Drawing.Point(12, 68)
        Me.grpSelectTrial.Name = "grpSelectTrial"
        Me.grpSelectTrial.Size = New System.Drawing.Size(510, 189)
        Me.grpSelectTrial.TabIndex = 15
        Me.grpSelectTrial.TabStop = False
        Me.grpSelectTrial.Text = "Please select the level of trial you would like to use...."
        Me.grpSelectTrial.Visible = False
        '
        'optViewerOnly
        '
        Me.optViewerOnly.AutoSize = True
        Me.optViewerOnly.Location = New System.Drawing.Point(397, 77)
        Me.optViewerOnly.Name = "optViewerOnly"
        Me.optViewerOnly.Size = New System.Drawing.Size(81, 17)
        Me.optViewerOnly.TabIndex = 12
        Me.optViewerOnly.Text = "Viewer Only"
        Me.optViewerOnly.UseVisualStyleBackColor = True
        '
        'cmdStartClient
        '
        Me.cmdStartClient.Location = New System.Drawing.Point(184, 142)
        Me.cmdStartClient.Name = "cmdStartClient"
        Me.cmdStartClient.Size = New System.Drawing.Size(142, 34)
        Me.cmdStartClient.TabIndex = 11
        Me.cmdStartClient.Text = "Start"
        Me.cmdStartClient.UseVisualStyleBackColor = True
        '
        'lblExpireIn
        '
        Me.lblExpireIn.AutoSize = True
        Me.lblExpireIn.Location = New System.Drawing.Point(38, 34)
        Me.lblExpireIn.Name = "lblExpireIn"
        Me.lblExpireIn.Size = New System.Drawing.Size(120, 13)
        Me.lblExpireIn.TabIndex = 10
        Me.lblExpireIn.Text = "Your trial will expire on:  "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(26, 109)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Optional Modules :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(38, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Software Level :"
        '
        'chkEnableEncryption
        '
        Me.chkEnableEncryption.AutoSize = True
        Me.chkEnableEncryption.Checked = True
        Me.chkEnableEncryption.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnableEncryption.Location = New System.Drawing.Point(386, 109)
        Me.chkEnableEncryption.Name = "chkEnableEncryption"
        Me.chkEnableEncryption.Size = New System.Drawing.Size(101, 17)
        Me.chkEnableEncryption.TabIndex = 7
        Me.chkEnableEncryption.Text = "High Encryption"
        Me.chkEnableEncryption.UseVisualStyleBackColor = True
        '
        'chkEnableBulk
        '
        Me.chkEnableBulk.AutoSize = True
        Me.chkEnableBulk.Checked = True
        Me.chkEnableBulk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnableBulk.Location = New System.Drawing.Point(132, 109)
        Me.chkEnableBulk.Name = "chkEnableBulk"
        Me.chkEnableBulk.Size = New System.Drawing.Size(102, 17)
        Me.chkEnableBulk.TabIndex = 6
        Me.chkEnableBulk.Text = "Bulk Distribution"
        Me.chkEnableBulk.UseVisualStyleBackColor = True
        '
        'chkEnableMass
        '
        Me.chkEnableMass.AutoSize = True
        Me.chkEnableMass.Checked = True
        Me.chkEnableMass.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnableMass.Location = New System.Drawing.Point(258, 109)
        Me.chkEnableMass.Name = "chkEnableMass"
        Me.chkEnableMass.Size = New System.Drawing.Size(106, 17)
        Me.chkEnableMass.TabIndex = 5
        Me.chkEnableMass.Text = "Mass Distribution"
        Me.chkEnableMass.UseVisualStyleBackColor = True
        '
        'optEnterprise
        '
        Me.optEnterprise.AutoSize = True
        Me.optEnterprise.Checked = True
        Me.optEnterprise.Location = New System.Drawing.Point(302, 77)
        Me.optEnterprise.Name = "optEnterprise"
        Me.optEnterprise.Size = New System.Drawing.Size(72, 17)
        Me.optEnterprise.TabIndex = 3
        Me.optEnterprise.TabStop = True
        Me.optEnterprise.Text = "Enterprise"
        Me.optEnterprise.UseVisualStyleBackColor = True
        '
        'optAdvanced
        '
        Me.optAdvanced.AutoSize = True
        Me.optAdvanced.Enabled = False
        Me.optAdvanced.Location = New System.Drawing.Point(204, 77)
        Me.optAdvanced.Name = "optAdvanced"
        Me.optAdvanced.Size = New System.Drawing.Size(74, 17)
        Me.optAdvanced.TabIndex = 2
        Me.optAdvanced.Text = "Advanced"
        Me.optAdvanced.UseVisualStyleBackColor = True
        '
        'optBasic
        '
        Me.optBasic.AutoSize = True
        Me.optBasic.Enabled = False
        Me.optBasic.Location = New System.Drawing.Point(132, 77)
        Me.optBasic.Name = "optBasic"
        Me.optBasic.Size = New System.Drawing.Size(51, 17)
        Me.optBasic.TabIndex = 1
        Me.optBasic.Text = "Basic"
        Me.optBasic.UseVisualStyleBackColor = True
        '
        'lblLoading
        '
        Me.lblLoading.AutoSize = True
        Me.lblLoading.Location = New System.Drawing.Point(24, 25)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(54, 13)
        Me.lblLoading.TabIndex = 17
        Me.lblLoading.Text = "Loading..."
        '
        'grpTrialOver
        '
        Me.grpTrialOver.Controls.Add(Me.Label6)
        Me.grpTrialOver.Controls.Add(Me.Label5)
        Me.grpTrialOver.Controls.Add(Me.btnClose)
        Me.grpTrialOver.Controls.Add(Me.Label4)
        Me.grpTrialOver.Location = New System.Drawing.Point(12, 68)
        Me.grpTrialOver.Name = "grpTrialOver"
        Me.grpTrialOver.Size = New System.Drawing.Size(510, 190)
        Me.grpTrialOver.TabIndex = 18
        Me.grpTrialOver.TabStop = False
        Me.grpTrialOver.Text = "Your trial has expired !"
        Me.grpTrialOver.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(69, 142)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(374, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "You can also extend your trial by contacting our technical support department."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(102, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(309, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = " Please contact our sales department for purchasing information."
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(170, 77)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(156, 34)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(151, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(199, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "We hope you enjoyed using our product."
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblCopyright, Me.ToolStripStatusLabel2, Me.lblVersionInfo})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 275)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(534, 24)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 19
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblCopyright
        '
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(60, 19)
        Me.lblCopyright.Text = "Copyright"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(427, 19)
        Me.ToolStripStatusLabel2.Spring = True
        '
        'lblVersionInfo
        '
        Me.lblVersionInfo.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.lblVersionInfo.Name = "lblVersionInfo"
        Me.lblVersionInfo.Size = New System.Drawing.Size(32, 19)
        Me.lblVersionInfo.Text = "Info"
        '
        'tmrStartup
        '
        Me.tmrStartup.Enabled = True
        Me.tmrStartup.Interval = 4000
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(8, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(515, 261)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 20
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'barLoadStatus
        '
        '
        '
        '
        Me.barLoadStatus.BackgroundStyle.Class = ""
        Me.barLoadStatus.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barLoadStatus.Location = New System.Drawing.Point(84, 21)
        Me.barLoadStatus.Maximum = 10
        Me.barLoadStatus.Name = "barLoadStatus"
        Me.barLoadStatus.Size = New System.Drawing.Size(396, 21)
        Me.barLoadStatus.TabIndex = 21
        Me.barLoadStatus.Text = "ProgressBarX1"
        '
        'grpLoading
        '
        Me.grpLoading.Controls.Add(Me.barLoadStatus)
        Me.grpLoading.Controls.Add(Me.lblLoading)
        Me.grpLoading.Location = New System.Drawing.Point(12, 4)
        Me.grpLoading.Name = "grpLoading"
        Me.grpLoading.Size = New System.Drawing.Size(510, 58)
        Me.grpLoading.TabIndex = 23
        Me.grpLoading.TabStop = False
        '
        'frmStartup
        '
        Me.AcceptButton = Me.cmdStartClient
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(534, 299)
        Me.Controls.Add(Me.grpLoading)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.grpSelectTrial)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.grpTrialOver)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStartup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Belrotro Report Manager V6"
        Me.TopMost = True
        Me.grpSelectTrial.ResumeLayout(False)
        Me.grpSelectTrial.PerformLayout()
        Me.grpTrialOver.ResumeLayout(False)
        Me.grpTrialOver.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLoading.ResumeLayout(False)
        Me.grpLoading.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpSelectTrial As System.Windows.Forms.GroupBox
    Friend WithEvents cmdStartClient As System.Windows.Forms.Button
    Friend WithEvents lblExpireIn As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkEnableEncryption As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableBulk As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableMass As System.Windows.Forms.CheckBox
    Friend WithEvents optEnterprise As System.Windows.Forms.RadioButton
    Friend WithEvents optAdvanced As System.Windows.Forms.RadioButton
    Friend WithEvents optBasic As System.Windows.Forms.RadioButton
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents grpTrialOver As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblCopyright As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblVersionInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tmrStartup As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents barLoadStatus As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents grpLoading As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents optViewerOnly As System.Windows.Forms.RadioButton
End Class
