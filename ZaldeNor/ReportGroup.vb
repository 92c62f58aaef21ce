''' <summary>
''' Dialog for adding, editing and deleting one report group through the data-access object it is
''' given. The constructor stores that object and the group id. Shown loads the group into the
''' controls only when the id is positive, and keeps the id in txtGroupName.Tag. Apply and Save both
''' write the controls back through SaveData. Save, a confirmed delete and any closing of the form
''' set DialogResult to OK.
''' </summary>
Public Class ReportGroup
    Private SyrotorDataAccess As FenvaRel.DAL
    ''' <summary>
    ''' Zero or less means a new group, so Shown leaves the controls empty.
    ''' </summary>
    Private ReportGrpIDNum As Int16

    Public Sub New(ByVal SyrotorDAL As FenvaRel.DAL, ByVal IdNum As Int16)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        SyrotorDataAccess = SyrotorDAL
        ReportGrpIDNum = IdNum
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        SaveData()

        DialogResult = DialogResult.OK
    End Sub

    Private Sub SaveData()
        Dim RPTGrpDetails As FenvaRel.SDL.RPTGroup
        ' The id travels in txtGroupName.Tag, which Shown sets for an existing group and the first
        ' save sets for a new one, so a second Apply or Save updates the group it added.
        RPTGrpDetails.IDNum = txtGroupName.Tag
        RPTGrpDetails.Description = txtGroupDescription.Text
        ' The public flag is stored as Int16 1 or 0, which matches the test for 1 that Shown makes
        ' when loading.
        RPTGrpDetails.PublicGrp = If(chkPublicGroup.Checked, 1S, 0S)
        RPTGrpDetails.GrpName = txtGroupName.Text

        SyrotorDataAccess.AddUpdateRPTGroup(RPTGrpDetails)
        ' A new group's id is read back as the largest ID Num among all groups, so this relies on
        ' the added row getting the highest id.
        If RPTGrpDetails.IDNum = 0 Then txtGroupName.Tag = SyrotorDataAccess.GetAllRPTGroups.Tables(0).Compute("Max([ID Num])", "")

    End Sub

    Private Sub cmdApply_Click(sender As Object, e As EventArgs) Handles cmdApply.Click
        SaveData()
    End Sub

    Private Sub ReportGroup_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closing the form any way, including the title-bar close button, still reports OK to the
        ' caller.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdReportDelete_Click(sender As Object, e As EventArgs) Handles cmdReportDelete.Click
        If MessageBox.Show("You you wish to delete this Report Group?", "Delete", MessageBoxButtons.YesNo, _
                  MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            ' Deletes the group whose id Shown or an earlier save put in the Tag.
            SyrotorDataAccess.DeleteRPTGroup(txtGroupName.Tag)

            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub ReportGroup_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If ReportGrpIDNum > 0 Then
            Dim RPTGrpDetails As FenvaRel.SDL.RPTGroup = SyrotorDataAccess.GetRPTGrpDetails(ReportGrpIDNum)
            txtGroupName.Tag = RPTGrpDetails.IDNum
            txtGroupName.Text = RPTGrpDetails.GrpName
            txtGroupDescription.Text = RPTGrpDetails.Description
            If RPTGrpDetails.PublicGrp = 1 Then
                chkPublicGroup.Checked = True
            Else
                chkPublicGroup.Checked = False
            End If
        End If

    End Sub
End Class
