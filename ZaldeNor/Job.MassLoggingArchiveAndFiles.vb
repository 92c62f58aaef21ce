' Part of the Job form that loads saved mass-distribution choices into combo boxes and clears the
' mass log. It also manages archived report files on disk, additional export files and folders,
' and the exports attached to a report item, and it warns when text fields reach their length
' limit. Menu handlers act on SelectedRows(0) of their grid, and the MouseDown handlers make sure
' a right-clicked row is the selected one before a context menu acts on it. After each change
' through SyrotorDataAccess or on disk, the matching grid is reloaded by RefreshAdditionalFiles,
' LoadArchive or RefreshExportGrid.
Imports FenvaRel

Imports CrystalDecisions.CrystalReports.Engine

Imports System.Net.WebRequestMethods
Imports System.Net.Mail

Partial Public Class Job
    Inherits System.Windows.Forms.Form

    Public Delegate Sub JobDetailSavedEventHandler()

    ''' <summary>
    ''' Plain pair of integer coordinates; the fields keep the default Private access of Dim inside
    ''' a structure.
    ''' </summary>
    Private Structure POINTAPI
        Dim X As Integer
        Dim Y As Integer
    End Structure

    ''' <summary>
    ''' Values follow the ODBC C API constants. Several names share a value (SQL_HANDLE_ENV,
    ''' SQL_SUCCESS_WITH_INFO and SQL_FETCH_NEXT are all 1), so converting a number back to a name
    ''' cannot tell them apart.
    ''' </summary>
    Public Enum SQLVals
        SQL_HANDLE_ENV = 1

        SQL_SUCCESS = 0
        SQL_SUCCESS_WITH_INFO = 1
        SQL_NO_DATA = 100

        SQL_ATTR_ODBC_VERSION = 200

        SQL_OV_ODBC3 = 3

        SQL_FETCH_NEXT = 1
        SQL_FETCH_FIRST = 2

        MAX_DSN_LENGTH = 32
    End Enum

#Region "Sub Procedures- Load Data"

#Region " Mass Distribution "

    ''' <summary>
    ''' Finds the combo entry whose text equals MassObject.Variable10 by setting SelectedIndex to
    ''' each index in turn, so every step raises the combo's selection events. It returns True
    ''' unless an exception is thrown, whether or not a match was found.
    ''' </summary>
    Private Function LoadManualVariable10(ByVal MassObject As FenvaRel.SDL.MassDistributionOptions) As Boolean
        Try
            With cmbMDmanVarLink10
                Dim Counter As Integer
                For Counter = 0 To .Items.Count - 1
                    .SelectedIndex = Counter
                    ' Comparing a String with Nothing in VB treats Nothing as an empty string, so
                    ' blank entries are skipped rather than matched.
                    If Not .Text = Nothing Then
                        If .Text = MassObject.Variable10 Then Exit For
                    End If
                Next
                ' After a full pass without Exit For, the For loop leaves Counter one past the
                ' last index. For example, with 3 items and no match Counter is 3, so the
                ' selection is cleared; a match at index 1 leaves Counter at 1 and keeps that
                ' entry selected. An empty list also ends with Counter 0 = Count and clears.
                If Counter >= .Items.Count Then
                    .SelectedIndex = -1
                End If
            End With
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same search as LoadManualVariable10, matched against CompletionField1.
    ''' </summary>
    Private Function LoadManualCompletion1(ByVal MassObject As FenvaRel.SDL.MassDistributionOptions) As Boolean
        Try
            With cmbMDmanualCompletion1
                Dim Counter As Integer
                For Counter = 0 To .Items.Count - 1
                    .SelectedIndex = Counter
                    If Not .Text = Nothing Then
                        If .Text = MassObject.CompletionField1 Then Exit For
                    End If
                Next
                ' The three completion values are copied only when a matching field was found; on
                ' no match the text boxes keep whatever they held before.
                If Counter >= .Items.Count Then
                    .SelectedIndex = -1
                Else
                    txtMDmanualComplete1.Text = MassObject.CompletionValue1
                    txtMDmanualComplete2.Text = MassObject.CompletionValue2
                    txtMDmanualComplete3.Text = MassObject.CompletionValue3
                End If
            End With
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#End Region

#Region "CheckedChanged"

    ''' <summary>
    ''' The manual mass-logging group is editable only while its checkbox is ticked.
    ''' </summary>
    Private Sub chkEnableMassLogging_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkManEnableMassLogging.CheckedChanged
        If chkManEnableMassLogging.Checked = True Then
            grpManMassLogging.Enabled = True
        Else
            grpManMassLogging.Enabled = False
        End If
    End Sub

    Private Sub chkAutoEnableMassLogging_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoEnableMassLogging.CheckedChanged
    End Sub

#End Region

#Region "Click Events"

#Region "Mass Distribution"

    ''' <summary>
    ''' Both clear buttons share this handler. txtJobIDNum must hold an integer, because CInt throws
    ''' on non-numeric or empty text. The log is identified by the text box value, not by the
    ''' JobIDNum member.
    ''' </summary>
    Private Sub cmdClearMassLog1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearMassLog1.Click, cmdClearMassLog2.Click
        If SyrotorDataAccess.DeleteMassLog(CInt(txtJobIDNum.Text)) Then
            MessageBox.Show("The Mass Distribution log was cleared.", "Clear Log", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("There was an error clearing the Mass Distribution log.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

#End Region

#End Region

#Region " Archive "

    ''' <summary>
    ''' The archive grid keeps the display name in column 1, which is shown in the prompt, and the
    ''' full file path in column 3, which is what gets deleted.
    ''' </summary>
    Private Sub mnuArchiveDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuArchiveDelete.Click
        If MessageBox.Show("Are you sure you what to delete this file?" & vbLf & grdArchivedReports.Item(1, grdArchivedReports.SelectedRows(0).Index).Value.ToString, "Delete Archive", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Try
                IO.File.Delete(grdArchivedReports.Item(3, grdArchivedReports.SelectedRows(0).Index).Value.ToString)
                ' Rows are cleared before LoadArchive so the reload starts from an empty grid
                ' instead of adding to the existing rows.
                grdArchivedReports.Rows.Clear()
                LoadArchive()
            Catch ex As Exception
                MessageBox.Show("Failed to delete requested file (" & ex.Message & ")", "Error", MessageBoxButtons.OK)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Deletes the file in column 3 of every row. If one deletion throws, the loop stops there:
    ''' files already deleted stay gone, and the grid is not reloaded because Clear and LoadArchive
    ''' are skipped.
    ''' </summary>
    Private Sub mnuArchiveDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuArchiveDeleteAll.Click
        If MessageBox.Show("Are you sure you what to delete all the files for the job?", "Delete Archive", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Try
                For Each Row As DataGridViewRow In grdArchivedReports.Rows
                    IO.File.Delete(Row.Cells(3).Value)
                Next
                grdArchivedReports.Rows.Clear()
                LoadArchive()
            Catch ex As Exception
                MessageBox.Show("Failed to delete requested files (" & ex.Message & ")", "Error", MessageBoxButtons.OK)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' explorer.exe with "/e," followed by a folder opens Explorer on the directory that contains
    ''' the selected archived file.
    ''' </summary>
    Private Sub mnuArchiveShowinFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuArchiveShowinFolder.Click
        Dim FileI As New IO.FileInfo(grdArchivedReports.Item(3, grdArchivedReports.SelectedRows(0).Index).Value.ToString)
        Process.Start("explorer.exe", "/e," & FileI.DirectoryName)
    End Sub

    ''' <summary>
    ''' Starting a process from a file path opens the file with the program associated with its
    ''' type.
    ''' </summary>
    Private Sub mnuArchiveOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuArchiveOpen.Click
        Process.Start(grdArchivedReports.Item(3, grdArchivedReports.SelectedRows(0).Index).Value.ToString)
    End Sub

#End Region

#Region " Additional Files "

    ''' <summary>
    ''' Stores a single chosen file for the job; AllFiles = 0 marks the entry as one file, while
    ''' cmdAddFolder uses 1 for a folder.
    ''' </summary>
    Private Sub cmdAdditionalFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdditionalFiles.Click
        Dim OpenFile As New OpenFileDialog
        OpenFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenFile.Filter = "All Files (*.*)|*.*"
        If OpenFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If MessageBox.Show("Do you wish to add this file to the export destination :" & vbLf & OpenFile.FileName, "Add Additional File", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim AdditionalFile As New SDL.AdditionalFiles
                AdditionalFile.JobIDNum = JobIDNum
                AdditionalFile.Path = OpenFile.FileName
                AdditionalFile.AllFiles = 0
                ' The grid is refreshed only when the insert reports success.
                If SyrotorDataAccess.PutAdditionalFile(AdditionalFile) Then
                    RefreshAdditionalFiles()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as cmdAdditionalFiles, but stores a whole folder with AllFiles = 1.
    ''' </summary>
    Private Sub cmdAddFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFolder.Click
        Dim OpenFolder As New FolderBrowserDialog
        OpenFolder.ShowNewFolderButton = False
        If OpenFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            If MessageBox.Show("Do you wish to add this file to the export destination :" & vbLf & OpenFolder.SelectedPath, "Add Additional File", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim AdditionalFile As New SDL.AdditionalFiles
                AdditionalFile.JobIDNum = JobIDNum
                AdditionalFile.Path = OpenFolder.SelectedPath
                AdditionalFile.AllFiles = 1
                If SyrotorDataAccess.PutAdditionalFile(AdditionalFile) Then
                    RefreshAdditionalFiles()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds the first table of the result to the grid. When the call returns Nothing, the grid
    ''' keeps its previous data source.
    ''' </summary>
    Private Sub RefreshAdditionalFiles()
        Dim Data As DataSet = SyrotorDataAccess.GetAllAdditionalFiles(JobIDNum)
        If Not Data Is Nothing Then
            grdAdditionalFiles.DataSource = Data.Tables(0)
        End If
    End Sub

    ''' <summary>
    ''' Column 1 of the selected row supplies the path shown in the prompt, and column 0 supplies
    ''' the key passed to DeleteAdditionalFile.
    ''' </summary>
    Private Sub mnuAdditionalDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdditionalDelete.Click
        If MessageBox.Show("Do you wish to delete Addition File:" + vbLf + grdAdditionalFiles(1, grdAdditionalFiles.SelectedRows(0).Index).Value, "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            If SyrotorDataAccess.DeleteAdditionalFile(grdAdditionalFiles(0, grdAdditionalFiles.SelectedRows(0).Index).Value) Then
                RefreshAdditionalFiles()
            End If
        End If
    End Sub

#End Region

#Region " MouseDown "


    ''' <summary>
    ''' On right-click, selects the row under the pointer before the context menu acts on it, and
    ''' then reloads the export grid for that item. The reload runs even when the click lands
    ''' outside a cell.
    ''' </summary>
    Private Sub grdItems_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdItems.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then

            'Which row is clicked
            Dim hti As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If hti.Type = DataGridViewHitTestType.Cell Then
                ' An already selected row is left as is; otherwise the selection is replaced, so
                ' only the clicked row is selected.
                If Not grdItems.Rows(hti.RowIndex).Selected Then ' Only allow one item to be selected
                    grdItems.ClearSelection()
                    grdItems.Rows(hti.RowIndex).Selected = True
                End If
            End If

            RefreshExportGrid()

        End If
    End Sub

    ''' <summary>
    ''' Routes a double-click to the Edit menu handler, which reads SelectedRows(0) and so needs a
    ''' selected row.
    ''' </summary>
    Private Sub grdExports_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdExports.CellDoubleClick
        If grdExports.SelectedRows.Count > 0 Then
            mnuExportEdit.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Right-click selection for the exports grid, so Edit and Delete act on the row the user
    ''' clicked. Left clicks keep the grid's normal behaviour.
    ''' </summary>
    Private Sub grdExports_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdExports.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then

            'Which row is clicked
            Dim hti As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If hti.Type = DataGridViewHitTestType.Cell Then
                If Not grdExports.Rows(hti.RowIndex).Selected Then ' Only allow one item to be selected
                    grdExports.ClearSelection()
                    grdExports.Rows(hti.RowIndex).Selected = True
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Right-click selection for the additional files grid, which mnuAdditionalDelete reads through
    ''' SelectedRows(0).
    ''' </summary>
    Private Sub grdAdditionalFiles_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdAdditionalFiles.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then

            'Which row is clicked
            Dim hti As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If hti.Type = DataGridViewHitTestType.Cell Then
                If Not grdAdditionalFiles.Rows(hti.RowIndex).Selected Then ' Only allow one item to be selected
                    grdAdditionalFiles.ClearSelection()
                    grdAdditionalFiles.Rows(hti.RowIndex).Selected = True
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Right-click selection for the archive grid, which the archive menu items read through
    ''' SelectedRows(0).
    ''' </summary>
    Private Sub grdArchivedReports_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdArchivedReports.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then

            'Which row is clicked
            Dim hti As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If hti.Type = DataGridViewHitTestType.Cell Then
                If Not grdArchivedReports.Rows(hti.RowIndex).Selected Then ' Only allow one item to be selected
                    grdArchivedReports.ClearSelection()
                    grdArchivedReports.Rows(hti.RowIndex).Selected = True
                End If
            End If

        End If
    End Sub


#End Region

#Region " Add "

    ''' <summary>
    ''' Opens the Export dialog for the selected report item, identified by its column 0 value, with
    ''' an export ID of 0. The edit path passes the selected export's ID in that position instead.
    ''' </summary>
    Private Sub mnuExportAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportAdd.Click
        If grdItems.SelectedRows.Count < 1 Then
            MessageBox.Show("You must select a Report Item to add a new export.", "Invaid Selection", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim frmExport As New Export(SyrotorDataAccess, ProGrpIDNum, JobIDNum, grdItems.SelectedRows(0).Cells.Item(0).Value, 0)
        ' The export grid is reloaded only when the dialog closes with OK.
        If frmExport.ShowDialog = Windows.Forms.DialogResult.OK Then
            RefreshExportGrid()
        End If
    End Sub

#End Region

#Region " Edit "

    ''' <summary>
    ''' Needs a selected row in both grdItems and grdExports, because both supply SelectedRows(0)
    ''' values to the Export dialog.
    ''' </summary>
    Private Sub mnuExportEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportEdit.Click
        Dim frmExport As New Export(SyrotorDataAccess, ProGrpIDNum, JobIDNum, grdItems.SelectedRows(0).Cells.Item(0).Value, grdExports.SelectedRows(0).Cells.Item(0).Value)
        If frmExport.ShowDialog = Windows.Forms.DialogResult.OK Then
            RefreshExportGrid()
        End If
    End Sub

#End Region

#Region " Delete "

    ''' <summary>
    ''' The prompt shows the export ID from column 0 and the description from column 1; column 0 is
    ''' also the key passed to DeleteExport.
    ''' </summary>
    Private Sub mnuExportDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportDelete.Click
        If MessageBox.Show("Do you wish to delete export: " & vbLf & _
                           " ID: " & grdExports.Item(0, grdExports.SelectedRows(0).Index).Value.ToString & vbLf & _
                           " Description: " & grdExports.Item(1, grdExports.SelectedRows(0).Index).Value.ToString & vbLf, "Delete Export", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            SyrotorDataAccess.DeleteExport(grdExports.Item(0, grdExports.SelectedRows(0).Index).Value)
            ' The grid is reloaded whatever DeleteExport returns.
            RefreshExportGrid()
        End If
    End Sub


#End Region

    ''' <summary>
    ''' The archive grid and its two labels are shown only while archiving is ticked for the job.
    ''' </summary>
    Private Sub chkArchiveJob_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkArchiveJob.CheckedChanged
        If chkArchiveJob.Checked Then
            grdArchivedReports.Visible = True
            lblStoredExports.Visible = True
            lblBottomStuff.Visible = True
        Else
            grdArchivedReports.Visible = False
            lblStoredExports.Visible = False
            lblBottomStuff.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' While the SQL box or the email body has focus, AcceptButton is cleared so pressing Enter
    ''' there does not trigger cmdSave.
    ''' </summary>
    Private Sub txtMDCurrentSQL_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmailBody.GotFocus, txtMDCurrentSQL.GotFocus
        Me.AcceptButton = Nothing
    End Sub

    ''' <summary>
    ''' Restores cmdSave as the form's Enter key button once focus leaves either box.
    ''' </summary>
    Private Sub txtMDCurrentSQL_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmailBody.LostFocus, txtMDCurrentSQL.LostFocus
        Me.AcceptButton = cmdSave
    End Sub

    ''' <summary>
    ''' Tag holds the field's length limit, and the box turns red once the text reaches it. With Tag
    ''' = 50, 49 characters keep the default colour and 50 turn it red. A box with no Tag gets no
    ''' check. Color.Empty restores the default background.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        With CType(sender, TextBox)
            If .Tag <> Nothing Then
                If .Text.Length >= .Tag Then
                    .BackColor = Color.Red
                Else
                    .BackColor = Color.Empty
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same Tag-based length warning for the description box.
    ''' </summary>
    Private Sub txtDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged
        With CType(sender, TextBox)
            If .Tag <> Nothing Then
                If .Text.Length >= .Tag Then
                    .BackColor = Color.Red
                Else
                    .BackColor = Color.Empty
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same Tag-based length warning for the alternative command box.
    ''' </summary>
    Private Sub txtAltCommand_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltCommand.TextChanged
        With CType(sender, TextBox)
            If .Tag <> Nothing Then
                If .Text.Length >= .Tag Then
                    .BackColor = Color.Red
                Else
                    .BackColor = Color.Empty
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same Tag-based length warning for the FTP path box.
    ''' </summary>
    Private Sub txtFTPAdditionPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFTPAdditionPath.TextChanged
        With CType(sender, TextBox)
            If .Tag <> Nothing Then
                If .Text.Length >= .Tag Then
                    .BackColor = Color.Red
                Else
                    .BackColor = Color.Empty
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same Tag-based length warning for the To address box.
    ''' </summary>
    Private Sub txtEmailTo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmailTo.TextChanged
        With CType(sender, TextBox)
            If .Tag <> Nothing Then
                If .Text.Length >= .Tag Then
                    .BackColor = Color.Red
                Else
                    .BackColor = Color.Empty
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Same Tag-based length warning for the CC address box.
    ''' </summary>
    Private Sub txtEmailCC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmailCC.TextChanged

        With CType(sender, TextBox)
            If .Tag <> Nothing Then
                If .Text.Length >= .Tag Then
                    .BackColor = Color.Red
                Else
                    .BackColor = Color.Empty
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same Tag-based length warning for the BCC address box.
    ''' </summary>
    Private Sub txtEmailBCC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmailBCC.TextChanged
        With CType(sender, TextBox)
            If .Tag <> Nothing Then
                If .Text.Length >= .Tag Then
                    .BackColor = Color.Red
                Else
                    .BackColor = Color.Empty
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Same Tag-based length warning for the subject box.
    ''' </summary>
    Private Sub txtEmailSubject_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmailSubject.TextChanged
        With CType(sender, TextBox)
            If .Tag <> Nothing Then
                If .Text.Length >= .Tag Then
                    .BackColor = Color.Red
                Else
                    .BackColor = Color.Empty
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same Tag-based length warning for the email body, which also has the AcceptButton handling
    ''' above.
    ''' </summary>
    Private Sub txtEmailBody_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmailBody.TextChanged
        With CType(sender, TextBox)
            If .Tag <> Nothing Then
                If .Text.Length >= .Tag Then
                    .BackColor = Color.Red
                Else
                    .BackColor = Color.Empty
                End If
            End If
        End With
    End Sub

    Private Sub chkExternalLogging_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExternalLogging.CheckedChanged

    End Sub

    ''' <summary>
    ''' Ticking the box asks for confirmation first. If the user answers No, the group is disabled
    ''' and the box is unticked again.
    ''' </summary>
    Private Sub chkManExternalLogging_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkManExternalLogging.CheckedChanged
        If chkManExternalLogging.Checked = True Then
            If MessageBox.Show("WARNING" & vbLf & vbLf & _
                                        "Enabling this option updates records from the selected ODBC database and table!" & vbLf & vbLf & _
                                        "Please be very careful as these updates can NOT be undone." & vbLf & vbLf & _
                                        "Do you wish to take this risk and continue?", "WARNING", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                Me.grpManExternalLogging.Enabled = False
                ' Unticking raises this handler a second time, which goes to the Else branch and
                ' disables the group again without another prompt.
                Me.chkManExternalLogging.Checked = False
            Else
                Me.grpManExternalLogging.Enabled = True
            End If

        Else
            Me.grpManExternalLogging.Enabled = False
        End If

    End Sub
End Class
