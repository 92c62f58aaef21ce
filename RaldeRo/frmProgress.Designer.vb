<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgress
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProgress))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtGroupNumber = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtJobCurrent = New System.Windows.Forms.TextBox
        Me.txtJobTotal = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtJobDetail = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtItemTotal = New System.Windows.Forms.TextBox
        Me.txtItemCurrent = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtExportTotal = New System.Windows.Forms.TextBox
        Me.txtExportCurrent = New System.Windows.Forms.TextBox
        Me.chkItemLoad = New System.Windows.Forms.CheckBox
        Me.chkItemConnection = New System.Windows.Forms.CheckBox
        Me.chkItemParameters = New System.Windows.Forms.CheckBox
        Me.txtItemDetail = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtJobStatus = New System.Windows.Forms.TextBox
        Me.txtItemStatus = New System.Windows.Forms.TextBox
        Me.txtExportStatus = New System.Windows.Forms.TextBox
        Me.txtExportDetail = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtJobErrTotal = New System.Windows.Forms.TextBox
        Me.txtJobErrCount = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtItemErrTotal = New System.Windows.Forms.TextBox
        Me.txtItemErrCount = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtExportErrTotal = New System.Windows.Forms.TextBox
        Me.txtExportErrCount = New System.Windows.Forms.TextBox
        Me.txtPause = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtDestStatus = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtDestErrTotal = New System.Windows.Forms.TextBox
        Me.txtDestErrCount = New System.Windows.Forms.TextBox
        Me.optDirectory = New System.Windows.Forms.RadioButton
        Me.optEmail = New System.Windows.Forms.RadioButton
        Me.optFTP = New System.Windows.Forms.RadioButton
        Me.optPrint = New System.Windows.Forms.RadioButton
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtMassTotal = New System.Windows.Forms.TextBox
        Me.txtMassCurrent = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.grpMassOptions = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optEmbeddedEmail = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optFtpLink = New System.Windows.Forms.RadioButton
        Me.optDirectoryLink = New System.Windows.Forms.RadioButton
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtPause2 = New System.Windows.Forms.TextBox
        Me.grpMassOptions.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Process Group:"
        '
        'txtGroupNumber
        '
        Me.txtGroupNumber.Location = New System.Drawing.Point(98, 16)
        Me.txtGroupNumber.Name = "txtGroupNumber"
        Me.txtGroupNumber.Size = New System.Drawing.Size(440, 20)
        Me.txtGroupNumber.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(48, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Processing Job:"
        '
        'txtJobCurrent
        '
        Me.txtJobCurrent.Location = New System.Drawing.Point(136, 95)
        Me.txtJobCurrent.Name = "txtJobCurrent"
        Me.txtJobCurrent.Size = New System.Drawing.Size(34, 20)
        Me.txtJobCurrent.TabIndex = 3
        '
        'txtJobTotal
        '
        Me.txtJobTotal.Location = New System.Drawing.Point(196, 95)
        Me.txtJobTotal.Name = "txtJobTotal"
        Me.txtJobTotal.Size = New System.Drawing.Size(34, 20)
        Me.txtJobTotal.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(176, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "of"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(266, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Current Job :"
        '
        'txtJobDetail
        '
        Me.txtJobDetail.Location = New System.Drawing.Point(339, 95)
        Me.txtJobDetail.Name = "txtJobDetail"
        Me.txtJobDetail.Size = New System.Drawing.Size(199, 20)
        Me.txtJobDetail.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 293)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Processing Report Item:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(176, 293)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "of"
        '
        'txtItemTotal
        '
        Me.txtItemTotal.Location = New System.Drawing.Point(198, 290)
        Me.txtItemTotal.Name = "txtItemTotal"
        Me.txtItemTotal.Size = New System.Drawing.Size(34, 20)
        Me.txtItemTotal.TabIndex = 10
        '
        'txtItemCurrent
        '
        Me.txtItemCurrent.Location = New System.Drawing.Point(136, 290)
        Me.txtItemCurrent.Name = "txtItemCurrent"
        Me.txtItemCurrent.Size = New System.Drawing.Size(34, 20)
        Me.txtItemCurrent.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(176, 370)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "of"
        '
        'txtExportTotal
        '
        Me.txtExportTotal.Location = New System.Drawing.Point(198, 367)
        Me.txtExportTotal.Name = "txtExportTotal"
        Me.txtExportTotal.Size = New System.Drawing.Size(34, 20)
        Me.txtExportTotal.TabIndex = 13
        '
        'txtExportCurrent
        '
        Me.txtExportCurrent.Location = New System.Drawing.Point(136, 367)
        Me.txtExportCurrent.Name = "txtExportCurrent"
        Me.txtExportCurrent.Size = New System.Drawing.Size(34, 20)
        Me.txtExportCurrent.TabIndex = 12
        '
        'chkItemLoad
        '
        Me.chkItemLoad.AutoSize = True
        Me.chkItemLoad.Location = New System.Drawing.Point(136, 316)
        Me.chkItemLoad.Name = "chkItemLoad"
        Me.chkItemLoad.Size = New System.Drawing.Size(85, 17)
        Me.chkItemLoad.TabIndex = 15
        Me.chkItemLoad.Text = "Load Report"
        Me.chkItemLoad.UseVisualStyleBackColor = True
        '
        'chkItemConnection
        '
        Me.chkItemConnection.AutoSize = True
        Me.chkItemConnection.Location = New System.Drawing.Point(241, 316)
        Me.chkItemConnection.Name = "chkItemConnection"
        Me.chkItemConnection.Size = New System.Drawing.Size(80, 17)
        Me.chkItemConnection.TabIndex = 16
        Me.chkItemConnection.Text = "Connection"
        Me.chkItemConnection.UseVisualStyleBackColor = True
        '
        'chkItemParameters
        '
        Me.chkItemParameters.AutoSize = True
        Me.chkItemParameters.Location = New System.Drawing.Point(339, 316)
        Me.chkItemParameters.Name = "chkItemParameters"
        Me.chkItemParameters.Size = New System.Drawing.Size(79, 17)
        Me.chkItemParameters.TabIndex = 17
        Me.chkItemParameters.Text = "Parameters"
        Me.chkItemParameters.UseVisualStyleBackColor = True
        '
        'txtItemDetail
        '
        Me.txtItemDetail.Location = New System.Drawing.Point(339, 290)
        Me.txtItemDetail.Name = "txtItemDetail"
        Me.txtItemDetail.Size = New System.Drawing.Size(199, 20)
        Me.txtItemDetail.TabIndex = 19
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(263, 293)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Current Item :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(35, 370)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(95, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Processing Export:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(578, 69)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(37, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Status"
        '
        'txtJobStatus
        '
        Me.txtJobStatus.Location = New System.Drawing.Point(554, 95)
        Me.txtJobStatus.Name = "txtJobStatus"
        Me.txtJobStatus.Size = New System.Drawing.Size(91, 20)
        Me.txtJobStatus.TabIndex = 22
        '
        'txtItemStatus
        '
        Me.txtItemStatus.Location = New System.Drawing.Point(554, 290)
        Me.txtItemStatus.Name = "txtItemStatus"
        Me.txtItemStatus.Size = New System.Drawing.Size(91, 20)
        Me.txtItemStatus.TabIndex = 23
        '
        'txtExportStatus
        '
        Me.txtExportStatus.Location = New System.Drawing.Point(554, 367)
        Me.txtExportStatus.Name = "txtExportStatus"
        Me.txtExportStatus.Size = New System.Drawing.Size(91, 20)
        Me.txtExportStatus.TabIndex = 24
        '
        'txtExportDetail
        '
        Me.txtExportDetail.Location = New System.Drawing.Point(339, 367)
        Me.txtExportDetail.Name = "txtExportDetail"
        Me.txtExportDetail.Size = New System.Drawing.Size(199, 20)
        Me.txtExportDetail.TabIndex = 26
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(253, 370)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 13)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "Current Export :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(68, 86)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 13)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "of"
        '
        'txtJobErrTotal
        '
        Me.txtJobErrTotal.Location = New System.Drawing.Point(90, 83)
        Me.txtJobErrTotal.Name = "txtJobErrTotal"
        Me.txtJobErrTotal.Size = New System.Drawing.Size(34, 20)
        Me.txtJobErrTotal.TabIndex = 28
        '
        'txtJobErrCount
        '
        Me.txtJobErrCount.Location = New System.Drawing.Point(23, 83)
        Me.txtJobErrCount.Name = "txtJobErrCount"
        Me.txtJobErrCount.Size = New System.Drawing.Size(36, 20)
        Me.txtJobErrCount.TabIndex = 27
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(68, 281)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 13)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "of"
        '
        'txtItemErrTotal
        '
        Me.txtItemErrTotal.Location = New System.Drawing.Point(90, 278)
        Me.txtItemErrTotal.Name = "txtItemErrTotal"
        Me.txtItemErrTotal.Size = New System.Drawing.Size(34, 20)
        Me.txtItemErrTotal.TabIndex = 31
        '
        'txtItemErrCount
        '
        Me.txtItemErrCount.Location = New System.Drawing.Point(23, 278)
        Me.txtItemErrCount.Name = "txtItemErrCount"
        Me.txtItemErrCount.Size = New System.Drawing.Size(36, 20)
        Me.txtItemErrCount.TabIndex = 30
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(68, 358)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(16, 13)
        Me.Label14.TabIndex = 35
        Me.Label14.Text = "of"
        '
        'txtExportErrTotal
        '
        Me.txtExportErrTotal.Location = New System.Drawing.Point(90, 355)
        Me.txtExportErrTotal.Name = "txtExportErrTotal"
        Me.txtExportErrTotal.Size = New System.Drawing.Size(34, 20)
        Me.txtExportErrTotal.TabIndex = 34
        '
        'txtExportErrCount
        '
        Me.txtExportErrCount.Location = New System.Drawing.Point(23, 355)
        Me.txtExportErrCount.Name = "txtExportErrCount"
        Me.txtExportErrCount.Size = New System.Drawing.Size(36, 20)
        Me.txtExportErrCount.TabIndex = 33
        '
        'txtPause
        '
        Me.txtPause.Location = New System.Drawing.Point(78, 31)
        Me.txtPause.Name = "txtPause"
        Me.txtPause.Size = New System.Drawing.Size(54, 20)
        Me.txtPause.TabIndex = 37
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(14, 34)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(58, 13)
        Me.Label16.TabIndex = 38
        Me.Label16.Text = "Pause Left"
        '
        'txtDestStatus
        '
        Me.txtDestStatus.Location = New System.Drawing.Point(497, 29)
        Me.txtDestStatus.Name = "txtDestStatus"
        Me.txtDestStatus.Size = New System.Drawing.Size(91, 20)
        Me.txtDestStatus.TabIndex = 44
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(68, 213)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(16, 13)
        Me.Label19.TabIndex = 50
        Me.Label19.Text = "of"
        '
        'txtDestErrTotal
        '
        Me.txtDestErrTotal.Location = New System.Drawing.Point(90, 210)
        Me.txtDestErrTotal.Name = "txtDestErrTotal"
        Me.txtDestErrTotal.Size = New System.Drawing.Size(34, 20)
        Me.txtDestErrTotal.TabIndex = 49
        '
        'txtDestErrCount
        '
        Me.txtDestErrCount.Location = New System.Drawing.Point(23, 210)
        Me.txtDestErrCount.Name = "txtDestErrCount"
        Me.txtDestErrCount.Size = New System.Drawing.Size(36, 20)
        Me.txtDestErrCount.TabIndex = 48
        '
        'optDirectory
        '
        Me.optDirectory.AutoSize = True
        Me.optDirectory.Location = New System.Drawing.Point(12, 30)
        Me.optDirectory.Name = "optDirectory"
        Me.optDirectory.Size = New System.Drawing.Size(67, 17)
        Me.optDirectory.TabIndex = 51
        Me.optDirectory.TabStop = True
        Me.optDirectory.Text = "Directory"
        Me.optDirectory.UseVisualStyleBackColor = True
        '
        'optEmail
        '
        Me.optEmail.AutoSize = True
        Me.optEmail.Location = New System.Drawing.Point(107, 30)
        Me.optEmail.Name = "optEmail"
        Me.optEmail.Size = New System.Drawing.Size(50, 17)
        Me.optEmail.TabIndex = 52
        Me.optEmail.TabStop = True
        Me.optEmail.Text = "Email"
        Me.optEmail.UseVisualStyleBackColor = True
        '
        'optFTP
        '
        Me.optFTP.AutoSize = True
        Me.optFTP.Location = New System.Drawing.Point(184, 30)
        Me.optFTP.Name = "optFTP"
        Me.optFTP.Size = New System.Drawing.Size(45, 17)
        Me.optFTP.TabIndex = 53
        Me.optFTP.TabStop = True
        Me.optFTP.Text = "FTP"
        Me.optFTP.UseVisualStyleBackColor = True
        '
        'optPrint
        '
        Me.optPrint.AutoSize = True
        Me.optPrint.Location = New System.Drawing.Point(435, 29)
        Me.optPrint.Name = "optPrint"
        Me.optPrint.Size = New System.Drawing.Size(46, 17)
        Me.optPrint.TabIndex = 54
        Me.optPrint.TabStop = True
        Me.optPrint.Text = "Print"
        Me.optPrint.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(280, 29)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(16, 13)
        Me.Label20.TabIndex = 59
        Me.Label20.Text = "of"
        '
        'txtMassTotal
        '
        Me.txtMassTotal.Location = New System.Drawing.Point(302, 26)
        Me.txtMassTotal.Name = "txtMassTotal"
        Me.txtMassTotal.Size = New System.Drawing.Size(34, 20)
        Me.txtMassTotal.TabIndex = 58
        '
        'txtMassCurrent
        '
        Me.txtMassCurrent.Location = New System.Drawing.Point(240, 26)
        Me.txtMassCurrent.Name = "txtMassCurrent"
        Me.txtMassCurrent.Size = New System.Drawing.Size(34, 20)
        Me.txtMassCurrent.TabIndex = 57
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(115, 29)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(120, 13)
        Me.Label21.TabIndex = 56
        Me.Label21.Text = "Processing Record No.:"
        '
        'grpMassOptions
        '
        Me.grpMassOptions.Controls.Add(Me.Label21)
        Me.grpMassOptions.Controls.Add(Me.Label20)
        Me.grpMassOptions.Controls.Add(Me.txtMassCurrent)
        Me.grpMassOptions.Controls.Add(Me.txtMassTotal)
        Me.grpMassOptions.Location = New System.Drawing.Point(57, 128)
        Me.grpMassOptions.Name = "grpMassOptions"
        Me.grpMassOptions.Size = New System.Drawing.Size(414, 58)
        Me.grpMassOptions.TabIndex = 60
        Me.grpMassOptions.TabStop = False
        Me.grpMassOptions.Text = "Mass Distribution Options:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDestErrCount)
        Me.GroupBox1.Controls.Add(Me.txtItemErrCount)
        Me.GroupBox1.Controls.Add(Me.txtItemErrTotal)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtExportErrCount)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.txtExportErrTotal)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtPause)
        Me.GroupBox1.Controls.Add(Me.txtJobErrCount)
        Me.GroupBox1.Controls.Add(Me.txtDestErrTotal)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtJobErrTotal)
        Me.GroupBox1.Location = New System.Drawing.Point(673, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(147, 402)
        Me.GroupBox1.TabIndex = 61
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Error Handling"
        '
        'optEmbeddedEmail
        '
        Me.optEmbeddedEmail.AutoSize = True
        Me.optEmbeddedEmail.Location = New System.Drawing.Point(286, 30)
        Me.optEmbeddedEmail.Name = "optEmbeddedEmail"
        Me.optEmbeddedEmail.Size = New System.Drawing.Size(104, 17)
        Me.optEmbeddedEmail.TabIndex = 62
        Me.optEmbeddedEmail.TabStop = True
        Me.optEmbeddedEmail.Text = "Embedded Email"
        Me.optEmbeddedEmail.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optFtpLink)
        Me.GroupBox2.Controls.Add(Me.optDirectoryLink)
        Me.GroupBox2.Controls.Add(Me.optDirectory)
        Me.GroupBox2.Controls.Add(Me.optEmbeddedEmail)
        Me.GroupBox2.Controls.Add(Me.txtDestStatus)
        Me.GroupBox2.Controls.Add(Me.optEmail)
        Me.GroupBox2.Controls.Add(Me.optPrint)
        Me.GroupBox2.Controls.Add(Me.optFTP)
        Me.GroupBox2.Location = New System.Drawing.Point(57, 192)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(599, 92)
        Me.GroupBox2.TabIndex = 63
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Processing Destination"
        '
        'optFtpLink
        '
        Me.optFtpLink.AutoSize = True
        Me.optFtpLink.Location = New System.Drawing.Point(184, 58)
        Me.optFtpLink.Name = "optFtpLink"
        Me.optFtpLink.Size = New System.Drawing.Size(88, 17)
        Me.optFtpLink.TabIndex = 64
        Me.optFtpLink.TabStop = True
        Me.optFtpLink.Text = "FTP && Notice"
        Me.optFtpLink.UseVisualStyleBackColor = True
        '
        'optDirectoryLink
        '
        Me.optDirectoryLink.AutoSize = True
        Me.optDirectoryLink.Location = New System.Drawing.Point(12, 58)
        Me.optDirectoryLink.Name = "optDirectoryLink"
        Me.optDirectoryLink.Size = New System.Drawing.Size(81, 17)
        Me.optDirectoryLink.TabIndex = 63
        Me.optDirectoryLink.TabStop = True
        Me.optDirectoryLink.Text = "Dir && Notice"
        Me.optDirectoryLink.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(569, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 13)
        Me.Label15.TabIndex = 65
        Me.Label15.Text = "Pause Left"
        '
        'txtPause2
        '
        Me.txtPause2.Location = New System.Drawing.Point(573, 25)
        Me.txtPause2.Name = "txtPause2"
        Me.txtPause2.Size = New System.Drawing.Size(54, 20)
        Me.txtPause2.TabIndex = 64
        '
        'frmProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(844, 428)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtPause2)
        Me.Controls.Add(Me.grpMassOptions)
        Me.Controls.Add(Me.txtExportDetail)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtExportStatus)
        Me.Controls.Add(Me.txtItemStatus)
        Me.Controls.Add(Me.txtJobStatus)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtItemDetail)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.chkItemParameters)
        Me.Controls.Add(Me.chkItemConnection)
        Me.Controls.Add(Me.chkItemLoad)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtExportTotal)
        Me.Controls.Add(Me.txtExportCurrent)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtItemTotal)
        Me.Controls.Add(Me.txtItemCurrent)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtJobDetail)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtJobTotal)
        Me.Controls.Add(Me.txtJobCurrent)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtGroupNumber)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmProgress"
        Me.Text = "Group Process Display"
        Me.grpMassOptions.ResumeLayout(False)
        Me.grpMassOptions.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtGroupNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtJobCurrent As System.Windows.Forms.TextBox
    Friend WithEvents txtJobTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtJobDetail As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtItemTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtItemCurrent As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtExportTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtExportCurrent As System.Windows.Forms.TextBox
    Friend WithEvents chkItemLoad As System.Windows.Forms.CheckBox
    Friend WithEvents chkItemConnection As System.Windows.Forms.CheckBox
    Friend WithEvents chkItemParameters As System.Windows.Forms.CheckBox
    Friend WithEvents txtItemDetail As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtJobStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtItemStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtExportStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtExportDetail As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtJobErrTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtJobErrCount As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtItemErrTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtItemErrCount As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtExportErrTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtExportErrCount As System.Windows.Forms.TextBox
    Friend WithEvents txtPause As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtDestStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtDestErrTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtDestErrCount As System.Windows.Forms.TextBox
    Friend WithEvents optDirectory As System.Windows.Forms.RadioButton
    Friend WithEvents optEmail As System.Windows.Forms.RadioButton
    Friend WithEvents optFTP As System.Windows.Forms.RadioButton
    Friend WithEvents optPrint As System.Windows.Forms.RadioButton
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtMassTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtMassCurrent As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents grpMassOptions As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optEmbeddedEmail As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optFtpLink As System.Windows.Forms.RadioButton
    Friend WithEvents optDirectoryLink As System.Windows.Forms.RadioButton
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtPause2 As System.Windows.Forms.TextBox
End Class
