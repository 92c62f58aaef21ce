<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportGroup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportGroup))
        Me.txtGroupDescription = New System.Windows.Forms.TextBox()
        Me.txtGroupName = New System.Windows.Forms.TextBox()
        Me.chkPublicGroup = New System.Windows.Forms.CheckBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmdReportDelete = New System.Windows.Forms.Button()
        Me.cmdApply = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtOrgJobNumber = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtGroupDescription
        '
        Me.txtGroupDescription.Location = New System.Drawing.Point(139, 98)
        Me.txtGroupDescription.Name = "txtGroupDescription"
        Me.txtGroupDescription.Size = New System.Drawing.Size(354, 20)
        Me.txtGroupDescription.TabIndex = 4
        '
        'txtGroupName
        '
        Me.txtGroupName.Location = New System.Drawing.Point(139, 55)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(148, 20)
        Me.txtGroupName.TabIndex = 3
        '
        'chkPublicGroup
        '
        Me.chkPublicGroup.AutoSize = True
        Me.chkPublicGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkPublicGroup.Location = New System.Drawing.Point(148, 149)
        Me.chkPublicGroup.Name = "chkPublicGroup"
        Me.chkPublicGroup.Size = New System.Drawing.Size(87, 17)
        Me.chkPublicGroup.TabIndex = 2
        Me.chkPublicGroup.Text = "Public Group"
        Me.chkPublicGroup.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(72, 101)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(60, 13)
        Me.Label32.TabIndex = 1
        Me.Label32.Text = "Description"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(66, 58)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(67, 13)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "Group Name"
        '
        'cmdReportDelete
        '
        Me.cmdReportDelete.Image = CType(resources.GetObject("cmdReportDelete.Image"), System.Drawing.Image)
        Me.cmdReportDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdReportDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdReportDelete.Location = New System.Drawing.Point(139, 269)
        Me.cmdReportDelete.Name = "cmdReportDelete"
        Me.cmdReportDelete.Size = New System.Drawing.Size(114, 30)
        Me.cmdReportDelete.TabIndex = 16
        Me.cmdReportDelete.Text = "Delete"
        Me.cmdReportDelete.UseVisualStyleBackColor = True
        '
        'cmdApply
        '
        Me.cmdApply.Image = CType(resources.GetObject("cmdApply.Image"), System.Drawing.Image)
        Me.cmdApply.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdApply.Location = New System.Drawing.Point(323, 269)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(114, 30)
        Me.cmdApply.TabIndex = 15
        Me.cmdApply.Text = "Apply"
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(451, 269)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(114, 30)
        Me.cmdSave.TabIndex = 14
        Me.cmdSave.Text = "Save && Close"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 263)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "ID Num"
        Me.Label1.Visible = False
        '
        'txtOrgJobNumber
        '
        Me.txtOrgJobNumber.Location = New System.Drawing.Point(12, 279)
        Me.txtOrgJobNumber.Name = "txtOrgJobNumber"
        Me.txtOrgJobNumber.Size = New System.Drawing.Size(49, 20)
        Me.txtOrgJobNumber.TabIndex = 17
        Me.txtOrgJobNumber.Visible = False
        '
        'ReportGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(580, 311)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtOrgJobNumber)
        Me.Controls.Add(Me.cmdReportDelete)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtGroupDescription)
        Me.Controls.Add(Me.txtGroupName)
        Me.Controls.Add(Me.chkPublicGroup)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label32)
        Me.Name = "ReportGroup"
        Me.Text = "Report Groups"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtGroupDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents chkPublicGroup As System.Windows.Forms.CheckBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents cmdReportDelete As System.Windows.Forms.Button
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtOrgJobNumber As System.Windows.Forms.TextBox
End Class
