' Moves a job to a different process group after the user confirms. The caller builds the form
' with a shared DAL and sets Jobnumber before showing it. OK builds a confirmation prompt from the
' labels and passes the job number and the selected group's value to MoveJobDetail.
Imports System.Data.SqlClient
Imports FenvaRel
Imports Microsoft.VisualBasic


Public Class frmTranfer
    ''' <summary>
    ''' The caller must set this before OK, because it is the job identifier passed to
    ''' MoveJobDetail.
    ''' </summary>
    Public Jobnumber As Integer


#Region " Windows Form Designer generated code "


#End Region

    Private WithEvents SyrotorDataAccess As DAL

    Public Sub New(ByVal SyrotorDAL As DAL)
        MyBase.New()

        'This call is required by the Windows Form Designer.        
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.SyrotorDataAccess = SyrotorDAL


    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If (MessageBox.Show("Do you wish to move job:" & Me.lblJobToMove.Text & "  to process group:" & Me.cmbProcessGroupList.Text & " ?", "Move", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then

            ' The group value passed here is the combo box's SelectedValue.
            If (Me.SyrotorDataAccess.MoveJobDetail(Jobnumber, Me.cmbProcessGroupList.SelectedValue)) Then
                MessageBox.Show("Move completed!")
            Else
                MessageBox.Show("Move failed!")
            End If

        End If

        ' OK is returned even when the user declines or the move fails.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
