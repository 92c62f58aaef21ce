Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared handler for both side-menu buttons. It picks the panel from sender.ToString, so these
    ''' cases must equal exactly what each button's ToString returns. Any other value matches no
    ''' case and leaves both panels as they were.
    ''' </summary>
    Private Sub MainMenuSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOverview.Click, cmdSchedule.Click
        Dim buttonName As String = sender.ToString
        Select Case buttonName
            Case "Overview"
                ' Both panels get the same spot right of the side menu, 143 pixels in, and the
                ' same 840 by 564 size. Whichever one is shown covers the area the other used.
                tabOverview.Location = New Point(143, 0)
                tabOverview.Size = New Point(840, 564)
                tabOverview.Visible = True
                ' Hiding the other panel keeps only one panel visible at a time.
                tabSchedule.Visible = False
            Case "Schedules"
                tabSchedule.Location = New Point(143, 0)
                tabSchedule.Size = New Point(840, 564)
                tabSchedule.Visible = True
                tabOverview.Visible = False
        End Select
    End Sub

End Class
