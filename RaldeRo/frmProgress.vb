''' <summary>
''' Confirms with the user when the progress window closes before CLS_JobComplete is set, raising
''' UserWantsToStop only on a Yes answer.
''' </summary>
Public Class frmProgress
    Public Event UserWantsToStop()
    Public CLS_JobComplete As Boolean
    Private Sub frmProgress_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Not CLS_JobComplete Then
            Dim userConfirm As Boolean
            userConfirm = (MessageBox.Show("Do you wish to stop the running of the processing group?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes)

            ' e.Cancel is never set, so the form closes either way; answering No only skips the
            ' event.
            If userConfirm Then
                RaiseEvent UserWantsToStop()
            End If

        End If

    End Sub

End Class
