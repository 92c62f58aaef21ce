''' <summary>
''' Sets a Run Now flag for a process group through FenvaRel.DAL, either unattended from a /G=
''' command-line argument or from the form's text box. The constructor unlocks and connects the data
''' access object first, and ends the program if either step fails. When a group argument is
''' present, it sets the flag and ends before the form appears. Startup exceptions are stored in two
''' fields and reported when the form is shown.
''' </summary>
Public Class Form1

    Dim SyrotorDataAccess As New FenvaRel.DAL()
    Private ProcessJob As Boolean
    Private GroupToProcess As Integer

    Private Cls_ErrorLoading As Boolean
    Private Cls_ErrorText As String

    Private Sub Form1_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' When ProcessJob is True, an error caught after the group argument was parsed is not
        ' reported here.
        If ProcessJob = False And Cls_ErrorLoading = True Then
            MessageBox.Show("Error loading database:" & Me.Cls_ErrorText, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Try
            If SyrotorDataAccess.Unlock("YOUR-UNLOCK-KEY") Then
                If SyrotorDataAccess.Connect(False) = False Then
                    MessageBox.Show("Failed to connect to database!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End
                End If
            Else
                End
            End If
            ' Arguments are read only after unlocking and connecting succeed, so SetRunNow below
            ' runs on a connected object.
            Me.LoadStartUpOptions()
            If ProcessJob Then
                ' In command-line mode, End follows whether or not the flag was set.
                If SyrotorDataAccess.SetRunNow(Me.GroupToProcess) = False Then
                    MessageBox.Show("Failed to set the Run Now flag!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                End
            End If
        Catch ex As Exception
            Me.Cls_ErrorLoading = True
            Me.Cls_ErrorText = ex.Message
        End Try
    End Sub

    Private Sub LoadStartUpOptions()
        Dim args As String() = Environment.GetCommandLineArgs()
        For Each arg As String In args
            ' Every argument is tested, including the executable path; one shorter than three
            ' characters makes Substring throw, which the constructor's Catch records.
            Dim Param As String = arg.Substring(0, 3)
            If Param = "/G=" Then
                ' For example, /G=12 gives 12; a later /G= argument overwrites an earlier one, and
                ' non-numeric text makes CInt throw.
                Me.GroupToProcess = CInt(arg.Replace("/G=", ""))
                ProcessJob = True
            End If
        Next
    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        If MessageBox.Show("Do you wish to launch Process Group : " & Me.txtGrpIDNum.Text, "Process", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim GroupID As Integer
            If Not Integer.TryParse(Me.txtGrpIDNum.Text, GroupID) Then
                MessageBox.Show("Failed to set the Run Now flag!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' A successful call only marks the group; the service runs it later, when its queue is
            ' open.
            If SyrotorDataAccess.SetRunNow(GroupID) Then
                MessageBox.Show("Run Now flag has been set! The service will run this process group when the queue is open.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Failed to set the Run Now flag!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

End Class
