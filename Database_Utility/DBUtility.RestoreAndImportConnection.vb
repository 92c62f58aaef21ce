' Restores a SQL Server database from a backup file and reads a source database, so its jobs and
' report paths can be imported into report groups held through BelrotroSettings. The restore
' handler opens its own connection and closes BelrotroSettings first. It restores either in place
' or with its two files moved to new paths, then enables tmrMainStartUp. The import side shares
' the field ImportSqlConn and the command ImportSQLCommand1. The calls must run in order:
' cmdImportConnect opens the connection, then cmdFindDB switches it to the chosen database and
' lists the jobs. GetAllV5Reports reuses that same command, so it depends on both having run.
Imports Microsoft.Win32
Imports System.IO
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports FenvaRel
Partial Public Class DBUtility
    Inherits System.Windows.Forms.Form

    Private Sub cmdRestoreDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRestoreDatabase.Click
        Dim answer As Boolean
        Dim UsrConn As SqlConnection
        Dim ResetUserCommand, ResetUserCommand2 As SqlCommand
        Dim reader As SqlDataReader
        Dim dataLogicalName, logLogicalName As String
        Dim ResetFiles As SqlCommand

        ' Three prompts guard the restore: the first must be answered Yes, and answering No to the
        ' second or the third aborts before any connection is made.
        answer = (MessageBox.Show("Do you wish to restore the database ----> " & txtDatabaseName.Text & " <----  ?" & vbLf & _
        "This action can NOT be undone!", "Restore", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes)
        If (answer = True) Then
            answer = (MessageBox.Show("Okay,  Are you sure you want to restore the entire database :" & txtDatabaseName.Text & "?", "Restore", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No)
            If (answer = True) Then
                Exit Sub
            End If
            answer = (MessageBox.Show("Here we go.......", "Restore", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.No)
            If (answer = True) Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        UsrConn = New SqlConnection
        Try
            UsrConn = New SqlClient.SqlConnection
            ' No database is named, so the session does not need the target database; SQL Server
            ' refuses to restore over a database that other connections are using.
            UsrConn.ConnectionString = "server=" & txtServerName.Text & ";user=" & txtUserID.Text & ";password=" & txtDatabasePassword.Text
            UsrConn.Open()

            If (optUseOrginal.Checked = True) Then  'Restore the database with the previous location of the data files
                ' BelrotroSettings is closed before either restore so that its own use of the
                ' database does not block the restore.
                If ((Not BelrotroSettings Is Nothing)) Then
                    BelrotroSettings.Close()
                End If
                If (chkOverwight.Checked = True) Then
                    ' WITH REPLACE lets the restore overwrite an existing database of that name;
                    ' without it SQL Server rejects some overwrites instead of replacing.
                    ResetUserCommand2 = New SqlCommand("Restore Database @DatabaseName from disk = @RestoreLocation WITH REPLACE", UsrConn)
                    ResetUserCommand2.Parameters.AddWithValue("@DatabaseName", txtDatabaseName.Text)
                    ResetUserCommand2.Parameters.AddWithValue("@RestoreLocation", txtRestoreLocation.Text)
                    ResetUserCommand2.ExecuteNonQuery()
                Else
                    ResetUserCommand = New SqlCommand("Restore Database @DatabaseName from disk = @RestoreLocation", UsrConn)
                    ResetUserCommand.Parameters.AddWithValue("@DatabaseName", txtDatabaseName.Text)
                    ResetUserCommand.Parameters.AddWithValue("@RestoreLocation", txtRestoreLocation.Text)
                    ResetUserCommand.ExecuteNonQuery()
                End If
            ElseIf (optMoveOrginal.Checked = True) Then
                ' Exit Sub here is still inside the outer Try, so the Finally block closes UsrConn
                ' and resets the cursor.
                If (txtDataFileLocation.Text.Trim = "") Then
                    MessageBox.Show("You must select the location of the SQL data file location that you wish to replace.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                If (txtLogFileLocation.Text.Trim = "") Then
                    MessageBox.Show("You must select the location of the SQL log file that you wish to replace.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                If ((Not BelrotroSettings Is Nothing)) Then
                    BelrotroSettings.Close()
                End If

                dataLogicalName = Nothing
                logLogicalName = Nothing
                ' RESTORE FILELISTONLY returns one row per file in the backup, with the logical
                ' name in the first column; that name is needed for each MOVE clause.
                ResetFiles = New SqlCommand("Restore FILELISTONLY FROM DISK = @RestoreLocation", UsrConn)
                ResetFiles.Parameters.AddWithValue("@RestoreLocation", txtRestoreLocation.Text)
                reader = ResetFiles.ExecuteReader

                Try
                    ' The first row is taken as the data file and the second as the log file, and
                    ' any further files are ignored. If a Read finds no row, reader(0) throws, and
                    ' the catch below reports the error.
                    reader.Read()
                    dataLogicalName = reader(0)
                    reader.Read()
                    logLogicalName = reader(0)
                    reader.Close()
                Catch ex As Exception
                    reader.Close()
                    MessageBox.Show("Error retrieving data and log file names from backup file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
                ' The same command object is reused, so @RestoreLocation is still set from the
                ' FILELISTONLY step. The reader was closed above, which is required before the
                ' connection can run another command.
                ResetFiles.Parameters.AddWithValue("@DatabaseName", txtDatabaseName.Text)
                ResetFiles.Parameters.AddWithValue("@DataLogicalName", dataLogicalName)
                ResetFiles.Parameters.AddWithValue("@DataFileLocation", txtDataFileLocation.Text)
                ResetFiles.Parameters.AddWithValue("@LogLogicalName", logLogicalName)
                ResetFiles.Parameters.AddWithValue("@LogFileLocation", txtLogFileLocation.Text)
                If (chkOverwight.Checked = True) Then
                    ' Each MOVE sends one logical file to the path chosen in the dialogs, for
                    ' example the data file to txtDataFileLocation. REPLACE is added only when
                    ' chkOverwight is checked.
                    ResetFiles.CommandText = "RESTORE DATABASE @DatabaseName FROM DISK = @RestoreLocation" & _
                " WITH  Move @DataLogicalName TO @DataFileLocation, Move " & _
                "@LogLogicalName TO @LogFileLocation ,REPLACE"
                    ResetFiles.ExecuteNonQuery()
                Else

                    ResetFiles.CommandText = "RESTORE DATABASE @DatabaseName FROM DISK = @RestoreLocation" & _
                " WITH  Move @DataLogicalName TO @DataFileLocation, Move " & _
                "@LogLogicalName TO @LogFileLocation"
                    ResetFiles.ExecuteNonQuery()
                End If
            End If
            MessageBox.Show("Restore completed successfully!" & vbLf & "Press okay to reconnect to the database....", "Backup", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' This is reached only when the chosen restore branch finished without an exception.
            ' If neither option is checked, no restore runs, yet this point is still reached.
            tmrMainStartUp.Enabled = True
        Catch ex As Exception
            ' After a failed restore, BelrotroSettings stays closed.
            MessageBox.Show("Error executing restore script:" & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            UsrConn.Close()
            UsrConn.Dispose()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub txtRestoreLocation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRestoreLocation.TextChanged
        ' Only an exactly empty path disables the button; a path of only spaces still enables it.
        If (txtRestoreLocation.Text = "") Then
            cmdRestoreDatabase.Enabled = False
        Else
            cmdRestoreDatabase.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both radio buttons, so grpWithMove, which holds the move-file inputs,
    ''' follows whichever one is checked. If neither is checked, its visibility stays as it was.
    ''' </summary>
    Private Sub optUseOrginal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUseOrginal.CheckedChanged, optMoveOrginal.CheckedChanged

        If (optUseOrginal.Checked = True) Then
            grpWithMove.Visible = False
        ElseIf (optMoveOrginal.Checked = True) Then
            grpWithMove.Visible = True
        End If

    End Sub

    Private Sub cmdFindDataFileLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindDataFileLoc.Click

        OpenFile.Filter = "SQL Data File (*.MDF)|*.mdf|All Files (*.*)|*.*"
        ' With ValidateNames off, the dialog does not reject the typed name as an invalid file
        ' name. The chosen path is later used as a MOVE target on the server.
        OpenFile.ValidateNames = False
        If (OpenFile.ShowDialog = Windows.Forms.DialogResult.OK) Then
            txtDataFileLocation.Text = OpenFile.FileName
        End If

    End Sub

    Private Sub cmdFindLogFileLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindLogFileLoc.Click

        OpenFile.Filter = "SQL Log File (*.LDF)|*.ldf|All Files (*.*)|*.*"
        OpenFile.ValidateNames = False
        If (OpenFile.ShowDialog = Windows.Forms.DialogResult.OK) Then
            txtLogFileLocation.Text = OpenFile.FileName
        End If

    End Sub

    Private Sub chkShowResults_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowResults.CheckedChanged
        ' Exactly one of the grid and the list is visible at any time.
        If (chkShowResults.Checked = True) Then
            grdResults.Visible = True
            lstResults.Visible = False
        Else
            grdResults.Visible = False
            lstResults.Visible = True
        End If
    End Sub

    Private Sub numHangAmount_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numHangAmount.ValueChanged
        ' BelrotroSettings must already be set when this event fires. The setting is written on
        ' every step of the control.
        BelrotroSettings.clsCurrentSoftwareSettings.ServerHangTime = numHangAmount.Value
    End Sub

    Private Sub btnArchiveFolderlocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchiveFolderlocation.Click

        ' SelectedPath holds the chosen folder. Setting the text box fires
        ' txtArchiveFolder_TextChanged, which stores it in the settings.
        If (SaveFile.ShowDialog = Windows.Forms.DialogResult.OK) Then
            txtArchiveFolder.Text = SaveFile.SelectedPath
        End If

    End Sub

    Private Sub txtArchiveFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtArchiveFolder.TextChanged
        ' This runs on every keystroke, and BelrotroSettings must be set when it does.
        BelrotroSettings.clsCurrentSoftwareSettings.ArchiveLocation = txtArchiveFolder.Text
    End Sub

    Private Sub cmdImportConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImportConnect.Click
        ' The button's caption is the state flag. The connection stays open between clicks because
        ' cmdFindDB and GetAllV5Reports run their commands on it.
        If (cmdImportConnect.Text = "Connect") Then
            If ImportSqlConn Is Nothing Then
                ImportSqlConn = New SqlConnection()
            End If
            ImportSqlConn.ConnectionString = "Server=" & txtImportSQLServer.Text & ";user=" & txtImportUser.Text & ";password=" & txtImportPassword.Text & ";"
            Try
                ' If Open fails, the caption stays "Connect", so the user can correct the fields
                ' and retry.
                ImportSqlConn.Open()
                cmdImportConnect.Text = "Disconnect"
                grpStartConversion.Visible = True

            Catch ex As Exception
                MessageBox.Show("Failed to connet to data source: " & ex.Message, "Error", MessageBoxButtons.OK)
            End Try
        ElseIf (cmdImportConnect.Text = "Disconnect") Then
            ImportSqlConn.Close()
            ' The field is cleared, so the next Connect builds a new connection object.
            ImportSqlConn = Nothing
            cmdImportConnect.Text = "Connect"
            grpStartConversion.Visible = False
            grpVer5PatchUpgrade.Visible = False
        End If

    End Sub

    Private Sub cmdFindDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindDB.Click
        Dim reader As SqlDataReader
        Try

            ' USE changes the database for the whole ImportSqlConn session, so every later command
            ' on it reads that database. Any "]" is doubled so that the name stays inside the
            ' brackets.
            ImportSQLCommand1 = New SqlCommand("USE [" & txtImportDatabaseName.Text.Replace("]", "]]") & "]", ImportSqlConn)
            ImportSQLCommand1.CommandType = CommandType.Text
            ImportSQLCommand1.ExecuteNonQuery()

            Try
                ImportSQLCommand1.CommandText = "Select * from DBInfo"
                reader = ImportSQLCommand1.ExecuteReader()
                If reader.HasRows Then
                    reader.Read()
                    ' Only the first DBInfo row is read. A DBLevel below 5, such as 4, hides the
                    ' import options and skips PatchLevel; 5 or above also loads the job list.
                    txtVersionNum.Text = reader("DBLevel")
                    If (Val(txtVersionNum.Text) < 5) Then
                        grpImportOptions.Visible = False
                    Else
                        txtPatchNum.Text = reader("PatchLevel")
                        grpStartConversion.Width = 594
                        grpStartConversion.Height = 338
                        grpImportOptions.Visible = True
                        Try
                            reader.Close()
                            ImportSQLCommand1.CommandText = "Select JobNumber,JobName from Schedule"
                            reader = ImportSQLCommand1.ExecuteReader
                            lstImportJobsList.Items.Clear()
                            While (reader.Read)
                                ' Each job is added checked, as "(number) name", for example "(12)
                                ' Payroll". GetAllV5Reports parses that form back into the number.
                                lstImportJobsList.Items.Add("(" & reader("JobNumber").ToString.Trim & ") " & reader("JobName").ToString.Trim, True)
                            End While
                        Catch ex As Exception
                            MessageBox.Show("Error reading V5 jobs.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End If
                    ' This is reached even if reading the jobs failed. Disabling these controls
                    ' fixes the chosen database on the shared connection for the import.
                    cmdStartConversion.Enabled = True
                    grpConnect.Enabled = False
                    cmdFindDB.Enabled = False
                    reader.Close()
                Else
                    MessageBox.Show("Error reading database configuration.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    reader.Close()
                End If
            Catch ex As Exception
                If reader IsNot Nothing Then reader.Close()
                MessageBox.Show("Error reading database configuration.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Catch ex As Exception
            MessageBox.Show("Faied to connect to database.", "Error", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim PWGen As New V5Encryption.Main

        MessageBox.Show(PWGen.Decrypt("kpnplmcnnbjmijjjmhjcgolgaeienaegmhihhncjfibdmaengggkiigndnpmfhodapjjggnffmbdaligoagdhobpakfipkeahkoeljmjahcfjebpkhkocgglfoofjonhdgahcnbhhemankaaebdockeaaimpnombkcioahbndibi", "YOUR_DECRYPTION_KEY"))
    End Sub

    ''' <summary>
    ''' Returns one V5Reports entry per schedule row that matches, or Nothing when there are no rows
    ''' or the query fails.
    ''' </summary>
    Public Function GetAllV5Reports() As V5Reports()
        Dim TotalV5Reports() As V5Reports = Nothing
        Dim AllJobNumbers As String = Nothing
        Dim CurrentJobNumber As String
        Dim JobNumString As String
        If (optImportSelectedJobs.Checked = True) Then
            For Each JobNumString In lstImportJobsList.CheckedItems
                CurrentJobNumber = Nothing
                ' The job number is taken from between the parentheses. For "(12) Payroll",
                ' IndexOf(")") is 3, so Substring(1, 2) gives "12".
                CurrentJobNumber = JobNumString.Substring(1, JobNumString.IndexOf(")") - 1)
                ' Comparing a string with Nothing in VB treats Nothing as empty, so the first
                ' number starts the list and later ones are joined with commas, for example
                ' "12,40".
                If AllJobNumbers = Nothing Then
                    AllJobNumbers = CurrentJobNumber
                Else : AllJobNumbers = AllJobNumbers & "," & CurrentJobNumber
                End If
            Next
        End If
        Dim reader As SqlDataReader = Nothing
        Try

            If chkImportCreateSepReports.Checked = False Then
                ' Without separate reports, DISTINCT removes duplicate (ReportPath, JobNumber)
                ' pairs. With them, every schedule row is kept.
                ImportSQLCommand1.CommandText = "select distinct ReportPath, JobNumber from schedule where AlternateApp <> 1"
            Else
                ImportSQLCommand1.CommandText = "select ReportPath, Jobnumber from schedule where AlternateApp <> 1 "
            End If
            If optImportSelectedJobs.Checked = True Then
                ' If "selected jobs" is chosen but none are checked, the list is empty, the SQL
                ' fails, and the catch returns Nothing.
                ImportSQLCommand1.CommandText = ImportSQLCommand1.CommandText & " and Jobnumber in ( " & AllJobNumbers & " )"
            End If

            reader = ImportSQLCommand1.ExecuteReader()
            While (reader.Read)
                If (TotalV5Reports Is Nothing) Then
                    ' The array grows by one element per row, so its upper bound always indexes
                    ' the newest entry.
                    ReDim TotalV5Reports(0)
                Else : ReDim Preserve TotalV5Reports(UBound(TotalV5Reports) + 1)
                End If
                TotalV5Reports(UBound(TotalV5Reports)).ID = 0
                TotalV5Reports(UBound(TotalV5Reports)).V5OrgJobNum = reader.Item("JobNumber")
                TotalV5Reports(UBound(TotalV5Reports)).Name = reader.Item("ReportPath")
            End While
            reader.Close()
            Return TotalV5Reports
        Catch ex As Exception
            If reader IsNot Nothing Then reader.Close()
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Finds the ID of the report group named "V5 Imported Reports" and creates that group if it is
    ''' missing.
    ''' </summary>
    Public Function GetReportGroupNum() As Short
        Try
            Dim RPTGroupsDS As DataSet = BelrotroSettings.GetAllRPTGroups()
            Dim RPTGroupsDT As DataTable = RPTGroupsDS.Tables(0)
            Dim BoolFoundV5Reports As Boolean
            Dim RetNum As Short = 0
            Dim CurrentRow As DataRow
            For Each CurrentRow In RPTGroupsDT.Rows
                ' The name match is exact, and the first matching row wins.
                If CurrentRow("Name") = "V5 Imported Reports" Then
                    RetNum = CurrentRow("ID Num")
                    BoolFoundV5Reports = True
                    Exit For
                End If
            Next
            If BoolFoundV5Reports = False Then
                Dim NewGroup As SDL.RPTGroup
                ' The new group is saved with IDNum 0. Its real ID is then read back by reloading
                ' the groups and searching by name again.
                NewGroup.IDNum = 0
                NewGroup.Description = "Reports imported from Version 5"
                NewGroup.PublicGrp = 0
                NewGroup.GrpName = "V5 Imported Reports"
                If BelrotroSettings.AddUpdateRPTGroup(NewGroup) = True Then
                    RPTGroupsDS = BelrotroSettings.GetAllRPTGroups()
                    RPTGroupsDT = RPTGroupsDS.Tables(0)
                    Dim CurrentDR As DataRow
                    For Each CurrentDR In RPTGroupsDT.Rows
                        If CurrentDR("Name") = "V5 Imported Reports" Then
                            RetNum = CurrentDR("ID Num")
                            Exit For
                        End If
                    Next
                End If
            End If
            ' RetNum stays 0 if the group was neither found nor added, or if the reloaded list
            ' lacks it.
            Return RetNum
        Catch ex As Exception
            ' Nothing converted to Short is 0, so an exception gives the same result as the
            ' not-found case.
            Return Nothing
        End Try
    End Function
End Class
