' Moves a report item to a job in another process group after the user confirms. The caller
' creates the form with a shared DAL, sets ItemNumber and shows it. Picking a process group loads
' that group's jobs into the job list. OK asks for confirmation, then passes the item number and
' the chosen job's ID to MoveItemDetail.
Imports System.Security
Imports System.ServiceProcess
Imports System.Data
Imports System.Data.SqlClient
Imports FenvaRel
Imports Microsoft.VisualBasic


Public Class frmMoveItem
    ''' <summary>
    ''' The caller must set this before OK is pressed, because it is the item identifier passed to
    ''' MoveItemDetail.
    ''' </summary>
    Public ItemNumber As Integer


#Region " Windows Form Designer generated code "


#End Region


    Private WithEvents SyrotorDataAccess As DAL

    ''' <summary>
    ''' The DAL is supplied by the caller rather than created here, so both dialogs can share one
    ''' data access instance.
    ''' </summary>
    Public Sub New(ByVal SyrotorDAL As DAL)
        MyBase.New()

        'This call is required by the Windows Form Designer.        
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.SyrotorDataAccess = SyrotorDAL


    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If (MessageBox.Show("Do you wish to move report item:" & Me.lblJobToMove.Text & "  to process group:" & Me.cmbProcessGroupList.Text & "  job:" & Me.cmbJobList.Text & " ?", "Move", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then


            ' SelectedValue holds the "ID No" column bound in the group handler, and the boolean
            ' result picks which message is shown.
            If (Me.SyrotorDataAccess.MoveItemDetail(ItemNumber, Me.cmbJobList.SelectedValue)) Then
                MessageBox.Show("Move completed!")
            Else
                MessageBox.Show("Move failed!")
            End If

        End If

     

        ' The result is OK whether the user answered No or the move failed.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmbProcessGroupList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProcessGroupList.SelectedIndexChanged
        ' Index 0 loads nothing, so the job list keeps whatever it held before.
        If (Me.cmbProcessGroupList.SelectedIndex > 0) Then

            Dim ds As DataSet

            ' Only the first table of the returned DataSet is bound.
            ds = Me.SyrotorDataAccess.GetAllJobs(Me.cmbProcessGroupList.SelectedValue)

            Me.cmbJobList.DataSource = ds.Tables(0)
            ' These column names must match the columns GetAllJobs returns, or binding fails.
            Me.cmbJobList.ValueMember = "ID No"
            Me.cmbJobList.DisplayMember = "IDName"

        Else

        End If
    End Sub

    Private Sub frmMoveItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
End Class
