Partial Class UserInterface
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnlSchedule As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlBackground As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmdOptionsPeriods As System.Windows.Forms.Button
    Friend WithEvents pnlOptionsPeriods As System.Windows.Forms.Panel
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents grdCustomPeriod As System.Windows.Forms.DataGridView
    Friend WithEvents btnPeriodCancel As System.Windows.Forms.Button
    Friend WithEvents btnPeriodSave As System.Windows.Forms.Button
    Friend WithEvents btnPeriodAdd As System.Windows.Forms.Button
    Friend WithEvents cmbStartMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFinishDay As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFinishMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStartDay As System.Windows.Forms.ComboBox
    Friend WithEvents txtPostValue As System.Windows.Forms.TextBox
    Friend WithEvents grpPreChange As System.Windows.Forms.GroupBox
    Friend WithEvents optPreChange0 As System.Windows.Forms.RadioButton
    Friend WithEvents optPreChange2 As System.Windows.Forms.RadioButton
    Friend WithEvents optPreChange1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents optPreAdd0 As System.Windows.Forms.RadioButton
    Friend WithEvents optPreAdd2 As System.Windows.Forms.RadioButton
    Friend WithEvents optPreAdd1 As System.Windows.Forms.RadioButton
    Friend WithEvents pnlPeriodPost As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents optPostAdd0 As System.Windows.Forms.RadioButton
    Friend WithEvents optPostAdd2 As System.Windows.Forms.RadioButton
    Friend WithEvents optPostAdd1 As System.Windows.Forms.RadioButton
    Friend WithEvents grpPostChange As System.Windows.Forms.GroupBox
    Friend WithEvents optPostChange0 As System.Windows.Forms.RadioButton
    Friend WithEvents optPostChange2 As System.Windows.Forms.RadioButton
    Friend WithEvents optPostChange1 As System.Windows.Forms.RadioButton
    Friend WithEvents pnlPeriodPre As System.Windows.Forms.GroupBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtPreValue As System.Windows.Forms.TextBox
    Friend WithEvents txtSeqNum As System.Windows.Forms.TextBox
    Friend WithEvents chkPeriodStart As System.Windows.Forms.CheckBox
    Friend WithEvents btnPeriodUp As System.Windows.Forms.Button
    Friend WithEvents btnPeriodDown As System.Windows.Forms.Button
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents mnuCustomPeriods As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCustomDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents optFTPSFTP As System.Windows.Forms.RadioButton

    Private WithEvents SyrotorDataAccess As FenvaRel.DAL

    Private Sub TestEvent(Msg As String, MSG2 As String, Stack As String, Close As Boolean) Handles SyrotorDataAccess.ErrorHasHappened
        MessageBox.Show(Msg & vbLf & MSG2 & vbLf & " Stack:" & Stack, "Error", MessageBoxButtons.OK)
    End Sub

    Public Sub New(ByVal SyrotorDAL As FenvaRel.DAL)
        ' This call is required by the Windows Form Designer.

        ' Add any initialization after the InitializeComponent() call.
        Try
            InitializeComponent()
        Catch ex As Exception
            If ex.Message.IndexOf("CrystalDecisions.Windows.Forms") > 0 Then
                MessageBox.Show("Please install Crystal Reports 2008 (SP2 or greater) before running Belrotro Report Manager V6.", "Error Loading Crystal Runtimes", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End If
            Throw
        End Try
        Me.SyrotorDataAccess = SyrotorDAL

    End Sub


End Class
