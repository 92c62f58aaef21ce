' Maintains the database behind the DBUtility form: it builds the standard tables from a script
' file, runs ad hoc SQL scripts, backs up the database, replaces the global encryption key, and
' imports or generates authorization files. Each database action opens its own SqlConnection from
' the four connection text boxes and first issues a bracketed USE for the chosen database. Scripts
' are split at lines beginning with GO, and every piece runs in one transaction that is rolled
' back when a batch raises a SqlException. The option and numeric controls only write into
' BelrotroSettings in memory, and a matching save button calls PutGlobalSettings, PutUserData or
' PutPublicData to store them. LoadSettings connects BelrotroSettings if needed and turns
' clsCurrentSoftwareState into the read-only status boxes.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Security.Cryptography.CryptoStream
Imports FenvaRel

Partial Public Class DBUtility
    Inherits System.Windows.Forms.Form

#Region " Subroutines / Functions "


    ''' <summary>
    ''' Returns True once the script has run and the new key has been written. Visual Basic's
    ''' default Boolean value, False, comes back when the user declines or when any step throws,
    ''' after the error has been shown in a message box.
    ''' </summary>
    Private Function CreateTables() As Boolean

        Dim iAnswer As String

        ' The dialog result is stored as its numeric value and compared with DialogResult.Yes
        ' below, so only a Yes click goes on.
        iAnswer = CInt(MessageBox.Show("Could not find the database information tables. Do you wish to create all the standard tables in the selected database?", "Error", MessageBoxButtons.YesNo))

        If iAnswer = DialogResult.Yes Then

            Dim oConnection As SqlConnection = Nothing
            Dim oTrans As SqlTransaction = Nothing
            Dim oCommand As SqlCommand = Nothing

            Try

                ' This connection string comes from the four connection text boxes, in the same
                ' form as in the script, key and backup handlers, so those fields must hold the
                ' intended values before any of these buttons is used.
                oConnection = New SqlConnection("server=" & txtServerName.Text & ";database=" & txtDatabaseName.Text & ";user=" & txtUserID.Text & ";password=" & txtDatabasePassword.Text)
                ' Brackets quote the database name and each closing bracket is doubled, so a name
                ' of a]b becomes USE [a]]b] and cannot end the identifier early.
                oCommand = New SqlCommand("USE [" & txtDatabaseName.Text.Replace("]", "]]") & "]", oConnection)

                oCommand.CommandType = CommandType.Text

                oConnection.Open()

                ' The transaction is begun and attached to the command before the USE runs. Every
                ' batch below reuses this same command, so all of them run inside it.
                oTrans = oConnection.BeginTransaction()
                oCommand.Transaction = oTrans
                oCommand.ExecuteNonQuery()

                ' The script is read from createdatabase_V6.sql in the executable's folder. If
                ' that file is missing, FileMode.Open throws, and the outer handler reports the
                ' exception as a table creation error.
                Dim oFileRead As New FileStream(My.Application.Info.DirectoryPath & "\createdatabase_V6.sql", IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                Dim oTextRead As New StreamReader(oFileRead)

                Dim sSqlText As String = oTextRead.ReadToEnd()

                ' split the sql commands since they are often seperated by the 'go' statement
                Dim sSqlCommands() As String = Regex.Split(sSqlText, "^GO", RegexOptions.IgnoreCase Or RegexOptions.Multiline)

                ' loop through each command in the sql statement and execute it
                Try
                    Dim sSqlCommand As String

                    For Each sSqlCommand In sSqlCommands
                        ' Because of Multiline, ^GO matches GO at the start of any line in any
                        ' case, and the match is removed. For example, A, GO, B, GO on four lines
                        ' splits into three pieces, the last one empty, and this check skips that
                        ' empty piece.
                        If sSqlCommand.Length > 0 Then
                            oCommand.CommandText = sSqlCommand
                            oCommand.CommandType = CommandType.Text
                            Try
                                ' A SqlException rolls back the whole transaction, which also
                                ' undoes batches that already succeeded, and is then rethrown to
                                ' reach the message box in the outer handler.
                                oCommand.ExecuteNonQuery()
                            Catch oEX As SqlClient.SqlException
                                ' roll back if the sql script fails
                                oTrans.Rollback()
                                Throw oEX
                            End Try
                        End If
                    Next sSqlCommand

                    ' let's save the transaction
                    oTrans.Commit()

                    ' Population of syrotor_config to create salt key
                    oCommand.CommandText = "update Syrotor_Config set GlobalEncryptionKey = @GlobalEncryptionKey"
                    ' This runs only after every batch succeeded and the commit went through, so a
                    ' failed script leaves no key written. The update has no WHERE clause, so
                    ' every row of Syrotor_Config gets the same new GenerateSalt(20) value.
                    oCommand.Parameters.AddWithValue("@GlobalEncryptionKey", BelrotroSettings.GenerateSalt(20))
                    oCommand.ExecuteNonQuery()

                Catch oEX As SqlClient.SqlException
                    Throw oEX
                Finally
                    ' This block runs on success and on error, before an exception rethrown above
                    ' reaches the outer handler.
                    If oConnection.State = ConnectionState.Open Then
                        oConnection.Close()
                    End If
                End Try

                Return True

            Catch ex As Exception

                ' Any failure lands here, including a missing script file or a failed login, and
                ' the function then falls through to return False.
                MessageBox.Show("Error Creating tables:" & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                oConnection.Close()

            Finally

            End Try

        End If


    End Function
    ''' <summary>
    ''' The button caption serves as the state. Change Settings unlocks the four connection fields,
    ''' while Save Settings stores them, locks the fields again and reruns MainStartup.
    ''' </summary>
    Private Sub cmdChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeConnectionInfo.Click

        If cmdChangeConnectionInfo.Text = "Change Settings" Then
            txtDatabaseName.Enabled = True
            txtDatabasePassword.Enabled = True
            txtServerName.Enabled = True
            txtUserID.Enabled = True
            cmdChangeConnectionInfo.Text = "Save Settings"

        ElseIf cmdChangeConnectionInfo.Text = "Save Settings" Then

            BelrotroSettings.clsCurrentSoftwareSettings.DBName = txtDatabaseName.Text
            BelrotroSettings.clsCurrentSoftwareSettings.DBPassword = txtDatabasePassword.Text
            BelrotroSettings.clsCurrentSoftwareSettings.DBServerName = txtServerName.Text
            BelrotroSettings.clsCurrentSoftwareSettings.DBUserId = txtUserID.Text

            ' The values are written before MainStartup runs, so it starts from the new connection
            ' settings; the DAL's old connection is closed so that LoadSettings connects anew.
            BelrotroSettings.PutPublicData()
            BelrotroSettings.Close()


            txtDatabaseName.Enabled = False
            txtDatabasePassword.Enabled = False
            txtServerName.Enabled = False
            txtUserID.Enabled = False

            cmdChangeConnectionInfo.Text = "Change Settings"

            ' This runs last, after the fields are locked and the caption is restored.
            MainStartup()
        End If

    End Sub
    ''' <summary>
    ''' After confirmation, CreatePrivateInfo(True, 0) performs the reset, and its Boolean result
    ''' picks the success or error message.
    ''' </summary>
    Private Sub cmdResetToTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetToTrial.Click

        If MessageBox.Show("Do you wish to reset this installation back to the trial version?", "Reset", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            If BelrotroSettings.CreatePrivateInfo(True, 0) = True Then
                MessageBox.Show("Installation has been reset to the trial version.", "Reset", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Error resetting to trial version!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If


    End Sub
    ''' <summary>
    ''' Generates a new GlobalEncryptionKey with GenerateSalt(20), writes it to Syrotor_Config, and
    ''' copies it into clsCurrentSoftwareSettings.GlobalCypherKey.
    ''' </summary>
    Private Sub cmdPrivateKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrivateKey.Click

        Dim oConnection As New SqlConnection

        ' Every row of Syrotor_Config gets the new key, so passwords saved under the old key can no
        ' longer be read, as the prompt warns.
        If MessageBox.Show("Do you wish to create a new global encryption for this database?" & vbLf & "Any saved passwords will no longer be vailid!", "Error", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then

            With oConnection
                .ConnectionString = "server=" & txtServerName.Text & ";database=" & txtDatabaseName.Text & ";user=" & txtUserID.Text & ";password=" & txtDatabasePassword.Text
            End With

            oConnection.Open()

            Dim oCommand As New SqlCommand("update Syrotor_Config set GlobalEncryptionKey = @GlobalEncryptionKey", oConnection)
            oCommand.Parameters.AddWithValue("@GlobalEncryptionKey", BelrotroSettings.GenerateSalt(20))
            oCommand.ExecuteNonQuery()
            ' The key is read back from the command parameter instead of generating another one,
            ' so the value kept in memory is the one just sent to the database.
            BelrotroSettings.clsCurrentSoftwareSettings.GlobalCypherKey = CStr(oCommand.Parameters("@GlobalEncryptionKey").Value)

            oConnection.Close()

        End If

    End Sub
    ''' <summary>
    ''' Writes an update request file into a folder chosen with SaveFile, which is used here as a
    ''' folder picker through RootFolder, SelectedPath and Description. The file holds the text from
    ''' GenerateAuthorizationText.
    ''' </summary>
    Private Sub cmdGenerateFileUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGenerateFileUpdate.Click

        With SaveFile
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = 0
            .Description = "Select the final destination folder location."
            If .ShowDialog() = DialogResult.OK Then

                Cursor.Current = Cursors.WaitCursor

                Dim oFileStream As StreamWriter
                ' The name is the chosen folder, then UpdateRequest_, a GenerateSalt(5) suffix and
                ' .C2V. For a folder C:\Out this gives C:\Out\UpdateRequest_ followed by the
                ' five-character suffix and .C2V.
                Dim strFilePath As String = .SelectedPath & "\UpdateRequest_" & BelrotroSettings.GenerateSalt(5) & ".C2V"


                oFileStream = New StreamWriter(strFilePath)

                oFileStream.Write(BelrotroSettings.GenerateAuthorizationText)
                oFileStream.Close()

                Cursor.Current = Cursors.Default
                MessageBox.Show("The update request was generated to:" & vbLf & vbLf & strFilePath, "Save", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        End With


    End Sub
    ''' <summary>
    ''' Reads the whole chosen file and passes its text to ImportAuthorizationFile. On success, End
    ''' stops the process at once, so the new authorization only takes effect when the application
    ''' is started again.
    ''' </summary>
    Private Sub cmdImportAuthFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImportAuthFile.Click

        ' Only the file name is preset here. The filter is whatever was last set on the shared
        ' OpenFile dialog, because the script and restore pickers also change it.
        OpenFile.FileName = "Authorization.V2C"
        If OpenFile.ShowDialog() = DialogResult.OK Then

            Dim oStream As New StreamReader(OpenFile.FileName)

            If BelrotroSettings.ImportAuthorizationFile(oStream.ReadToEnd()) = True Then
                MessageBox.Show("Authorization file was applied successfully.  The application will end to activate update!", "Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End
            Else
                MessageBox.Show("Failed to apply authorization file.", "Update", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            oStream.Close()

        End If


    End Sub
    ''' <summary>
    ''' Fills the status boxes from BelrotroSettings and returns True when it reaches the end. Any
    ''' exception is swallowed, and the function returns False with whatever boxes had been filled
    ''' by then.
    ''' </summary>
    Private Function LoadSettings() As Boolean
        Try

            ' Connect(True) runs only when no connection is recorded, so repeated loads reuse the
            ' existing one.
            If BelrotroSettings.clsConnected = False Then
                BelrotroSettings.Connect(True)
            End If

            If BelrotroSettings.clsCurrentSoftwareState.Authorized = True Then

                txtAuthMod.Text = "Authorized"

                txtSerialNumber.Text = BelrotroSettings.clsCurrentSoftwareState.SerialNumber
                txtMaintenanceDate.Text = BelrotroSettings.clsCurrentSoftwareState.MaintenanceDate
                lblMaintenanceDate.Text = BelrotroSettings.clsCurrentSoftwareState.MaintenanceDate

                txtCustomerName.Text = BelrotroSettings.clsCurrentSoftwareState.CustomerName

                txtAllowedScheduleClients.Text = BelrotroSettings.clsCurrentSoftwareState.AllowedClients
                txtAllowedServiceclients.Text = BelrotroSettings.clsCurrentSoftwareState.AllowedServiceSlaves
                txtAllowedViewerClients.Text = BelrotroSettings.clsCurrentSoftwareState.AllowedVeiwers

                ' The level picks the mode and service texts: ViewerOnly disables the service,
                ' Basic and Advanced show its trial state, and Enterprise shows Enabled. Any other
                ' level leaves both boxes unchanged.
                If BelrotroSettings.clsCurrentSoftwareState.Level = SoftwareLevels.ViewerOnly Then

                    txtSoftwareMode.Text = "Viewer Only"
                    txtServiceMod.Text = "Disabled"

                ElseIf BelrotroSettings.clsCurrentSoftwareState.Level = SoftwareLevels.Basic Then

                    txtSoftwareMode.Text = "Basic"

                    ' A trial date equal to the fixed date literal is shown as expired without
                    ' comparing it to today.
                    If BelrotroSettings.clsCurrentSoftwareState.HasServiceTrialDate = #4/1/1989# Then
                        txtServiceMod.Text = "Trial ( Expired )"
                    Else
                        ' DateDiff with DateInterval.Day counts calendar-day boundaries from now
                        ' to the trial date. A trial date three days ahead gives 3 and shows the
                        ' date, while one later today gives 0 and shows Expired.
                        If DateDiff(DateInterval.Day, Now, BelrotroSettings.clsCurrentSoftwareState.HasServiceTrialDate) > 0 Then
                            txtServiceMod.Text = "Trial ( " & BelrotroSettings.clsCurrentSoftwareState.HasServiceTrialDate.ToShortDateString & " )"
                        Else
                            txtServiceMod.Text = "Trial ( Expired )"
                        End If
                    End If

                ElseIf BelrotroSettings.clsCurrentSoftwareState.Level = SoftwareLevels.Advanced Then

                    txtSoftwareMode.Text = "Advanced"

                    If BelrotroSettings.clsCurrentSoftwareState.HasServiceTrialDate = #4/1/1989# Then
                        txtServiceMod.Text = "Trial ( Expired )"
                    Else
                        If DateDiff(DateInterval.Day, Now, BelrotroSettings.clsCurrentSoftwareState.HasServiceTrialDate) > 0 Then
                            txtServiceMod.Text = "Trial ( " & BelrotroSettings.clsCurrentSoftwareState.HasServiceTrialDate.ToShortDateString & " )"
                        Else
                            txtServiceMod.Text = "Trial ( Expired )"
                        End If
                    End If

                ElseIf BelrotroSettings.clsCurrentSoftwareState.Level = SoftwareLevels.Enterprise Then

                    txtSoftwareMode.Text = "Advanced"
                    txtServiceMod.Text = "Enabled"

                End If


                ' The mass, bulk and encryption modules follow one rule. ViewerOnly shows
                ' Disabled, an enabled flag shows Enabled, and otherwise the trial date goes
                ' through the same literal and DateDiff checks as the service module.
                If BelrotroSettings.clsCurrentSoftwareState.Level = SoftwareLevels.ViewerOnly Then
                    txtMassMod.Text = "Disabled"
                ElseIf BelrotroSettings.clsCurrentSoftwareState.HasMassEnabled = True Then
                    txtMassMod.Text = "Enabled"
                Else
                    If BelrotroSettings.clsCurrentSoftwareState.HasMassTrialDate = #4/1/1989# Then
                        txtMassMod.Text = "Trial ( Expired )"
                    Else
                        If DateDiff(DateInterval.Day, Now, BelrotroSettings.clsCurrentSoftwareState.HasMassTrialDate) > 0 Then
                            txtMassMod.Text = "Trial ( " & BelrotroSettings.clsCurrentSoftwareState.HasMassTrialDate.ToShortDateString & " )"
                        Else
                            txtMassMod.Text = "Trial ( Expired )"
                        End If
                    End If
                End If

                If BelrotroSettings.clsCurrentSoftwareState.Level = SoftwareLevels.ViewerOnly Then
                    txtBulkMod.Text = "Disabled"
                ElseIf BelrotroSettings.clsCurrentSoftwareState.HasBulkEnabled = True Then
                    txtBulkMod.Text = "Enabled"
                Else
                    If BelrotroSettings.clsCurrentSoftwareState.HasBulkTrialDate = #4/1/1989# Then
                        txtBulkMod.Text = "Trial ( Expired )"
                    Else
                        If DateDiff(DateInterval.Day, Now, BelrotroSettings.clsCurrentSoftwareState.HasBulkTrialDate) > 0 Then
                            txtBulkMod.Text = "Trial ( " & BelrotroSettings.clsCurrentSoftwareState.HasBulkTrialDate.ToShortDateString & " )"
                        Else
                            txtBulkMod.Text = "Trial ( Expired )"
                        End If
                    End If
                End If

                If BelrotroSettings.clsCurrentSoftwareState.Level = SoftwareLevels.ViewerOnly Then
                    txtEncryptionMod.Text = "Disabled"
                ElseIf BelrotroSettings.clsCurrentSoftwareState.HasEncryptionEnabled = True Then
                    txtEncryptionMod.Text = "Enabled"
                Else
                    If BelrotroSettings.clsCurrentSoftwareState.HasEncryptionTrialDate = #4/1/1989# Then
                        txtEncryptionMod.Text = "Trial ( Expired )"
                    Else
                        If DateDiff(DateInterval.Day, Now, BelrotroSettings.clsCurrentSoftwareState.HasEncryptionTrialDate) > 0 Then
                            txtEncryptionMod.Text = "Trial ( " & BelrotroSettings.clsCurrentSoftwareState.HasEncryptionTrialDate.ToShortDateString & " )"
                        Else
                            txtEncryptionMod.Text = "Trial ( Expired )"
                        End If
                    End If
                End If

            Else

                ' Without authorization only the trial fields are written, so the serial, customer
                ' and module boxes keep any earlier contents.
                txtAuthMod.Text = "Trial Mode"
                lblMaintenanceDate.Text = "Trial Mode"

                ' Zero days means TrialDate falls on the same calendar day as the fixed date
                ' literal, and that is shown as Expired. Any other date, past or future, is
                ' printed as it is.
                If DateDiff(DateInterval.Day, #4/1/1989#, BelrotroSettings.clsCurrentSoftwareState.TrialDate) = 0 Then
                    txtTrialDate.Text = "Expired"
                Else
                    txtTrialDate.Text = BelrotroSettings.clsCurrentSoftwareState.TrialDate
                End If

            End If

            ' Any debug level other than Low, Medium or High selects the Low option.
            Select Case BelrotroSettings.clsCurrentSoftwareSettings.DebugLevel

                Case SDL.SystemLogLevel.Low
                    optLow.Checked = True
                Case SDL.SystemLogLevel.Medium
                    optMed.Checked = True
                Case SDL.SystemLogLevel.High
                    optHigh.Checked = True
                Case Else
                    optLow.Checked = True

            End Select

            Return True

        Catch ex As Exception


        End Try
    End Function


    ''' <summary>
    ''' The first checked option, tested in the order Low, Medium, High, OMG, sets DebugLevel, and
    ''' optOMG also maps to High. If none is checked, the level keeps its value.
    ''' </summary>
    Private Sub DebugLevelChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optLow.CheckedChanged, optHigh.CheckedChanged, optNothing.CheckedChanged, optOMG.CheckedChanged


        If optLow.Checked = True Then
            BelrotroSettings.clsCurrentSoftwareSettings.DebugLevel = SDL.SystemLogLevel.Low
        ElseIf optMed.Checked = True Then
            BelrotroSettings.clsCurrentSoftwareSettings.DebugLevel = SDL.SystemLogLevel.Medium
        ElseIf optHigh.Checked = True Then
            BelrotroSettings.clsCurrentSoftwareSettings.DebugLevel = SDL.SystemLogLevel.High
        ElseIf optOMG.Checked = True Then
            BelrotroSettings.clsCurrentSoftwareSettings.DebugLevel = SDL.SystemLogLevel.High
        End If

    End Sub
    Private Sub cmdSaveGlobalSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveGlobalSettings.Click
        ' The option handlers only change BelrotroSettings.clsCurrentSoftwareSettings in memory; nothing is stored
        ' until one of these save buttons is used.
        If BelrotroSettings.PutGlobalSettings = True Then
            MessageBox.Show("Saved data completed")
        Else
            MessageBox.Show("Saved data failed")
        End If

    End Sub
    ''' <summary>
    ''' Writes ClientMode into clsCurrentSoftwareState, the state object, rather than into
    ''' clsCurrentSoftwareSettings like the other option handlers.
    ''' </summary>
    Private Sub ClientModeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optClientOff.CheckedChanged, optClientOn.CheckedChanged

        If optClientOn.Checked Then
            BelrotroSettings.clsCurrentSoftwareState.ClientMode = True
        Else
            BelrotroSettings.clsCurrentSoftwareState.ClientMode = False
        End If

    End Sub
    ''' <summary>
    ''' Only optShowWelcomeOn's event is handled. Unchecking it also raises CheckedChanged, and the
    ''' ElseIf then records the switch to Off; if neither option is checked, ShowWelcome is left as
    ''' it was.
    ''' </summary>
    Private Sub optShowWelcomeOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowWelcomeOn.CheckedChanged

        If optShowWelcomeOn.Checked Then
            BelrotroSettings.clsCurrentSoftwareSettings.ShowWelcome = True
        ElseIf optshowWelcomeOff.Checked = True Then
            BelrotroSettings.clsCurrentSoftwareSettings.ShowWelcome = False
        End If

    End Sub
    Private Sub cmdSaveUserSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveUserSetting.Click

        If BelrotroSettings.PutUserData Then
            MessageBox.Show("Saved data completed")
        Else
            MessageBox.Show("Saved data failed")
        End If

    End Sub
    ''' <summary>
    ''' Options are tested in the order Nothing, Reschedule, RunReschedule, mapping to Normal,
    ''' Reschedule and RunReschedule. If none is checked, ServerStartUpMode keeps its value.
    ''' </summary>
    Private Sub ServiceStartUpChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRunReschedule.CheckedChanged, optReschedule.CheckedChanged, optNothing.CheckedChanged

        If optNothing.Checked Then
            BelrotroSettings.clsCurrentSoftwareSettings.ServerStartUpMode = SDL.ServiceStart.Normal
        ElseIf optReschedule.Checked Then
            BelrotroSettings.clsCurrentSoftwareSettings.ServerStartUpMode = SDL.ServiceStart.Reschedule
        ElseIf optRunReschedule.Checked Then
            BelrotroSettings.clsCurrentSoftwareSettings.ServerStartUpMode = SDL.ServiceStart.RunReschedule
        End If


    End Sub
    ''' <summary>
    ''' The setting is assigned on every change of the spinner, so it follows the control before any
    ''' save.
    ''' </summary>
    Private Sub numQueueDepth_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numQueueDepth.ValueChanged
        BelrotroSettings.clsCurrentSoftwareSettings.QueueDepth = numQueueDepth.Value
    End Sub
    ''' <summary>
    ''' This is the same PutPublicData call that cmdChangeConnectionInfo makes after copying the
    ''' connection fields.
    ''' </summary>
    Private Sub cmdSavePublicSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSavePublicSettings.Click

        If BelrotroSettings.PutPublicData Then
            MessageBox.Show("Saved data completed")
        Else
            MessageBox.Show("Saved data failed")
        End If

    End Sub
    ''' <summary>
    ''' Only loads the file into txtSqlText. Execution reads that text box, so any edits made there
    ''' are what runs. Clearing FileName keeps the previous selection from being offered again.
    ''' </summary>
    Private Sub cmdLoadSqlScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoadSqlScript.Click

        Dim sSqlText As String

        OpenFile.Filter = "SQL Scripts (*.SQL)|*.SQL|Text Files (*.TXT)|*.TXT|All Files (*.*)|*.*"
        OpenFile.FileName = ""

        If OpenFile.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim oStreamReader As New StreamReader(OpenFile.FileName)
            sSqlText = oStreamReader.ReadToEnd()

            txtSqlText.Text = sSqlText

        End If

    End Sub
    ''' <summary>
    ''' Runs the text of txtSqlText as GO-separated batches in a single transaction on a fresh
    ''' connection, showing either affected-row counts or a result grid.
    ''' </summary>
    Private Sub cmdExecuteSqlScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExecuteSqlScript.Click

        ' The dialog offers only Yes and No, so anything but No means Yes.
        If MessageBox.Show("Are you sure you want to run this script?" & vbLf & "THIS ACTION CAN NOT BE UNDONE !!!!", "Run Script", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
            Return
        End If

        Dim oConnection As SqlConnection = Nothing
        Dim oTrans As SqlTransaction = Nothing
        Dim oCommand As SqlCommand = Nothing

        ' Earlier output is cleared first, so the grid and list show only this run.
        grdResults.DataSource = Nothing
        lstResults.Items.Clear()

        Try

            oConnection = New SqlConnection("server=" & txtServerName.Text & ";database=" & txtDatabaseName.Text & ";user=" & txtUserID.Text & ";password=" & txtDatabasePassword.Text)
            oCommand = New SqlCommand("USE [" & txtDatabaseName.Text.Replace("]", "]]") & "]", oConnection)

            oCommand.CommandType = CommandType.Text
            ' Each batch may run for up to 60 seconds. A timeout raises a SqlException, which
            ' rolls back the whole script.
            oCommand.CommandTimeout = 60

            oConnection.Open()

            oTrans = oConnection.BeginTransaction()
            oCommand.Transaction = oTrans
            oCommand.ExecuteNonQuery()

            ' split the sql commands since they are often seperated by the 'go' statement
            Dim sSqlCommands() As String = Regex.Split(txtSqlText.Text, "^GO", RegexOptions.IgnoreCase Or RegexOptions.Multiline)

            ' loop through each command in the sql statement and execute it
            Try
                Dim sSqlCommand As String

                For Each sSqlCommand In sSqlCommands

                    If sSqlCommand.Length > 0 Then

                        oCommand.CommandText = sSqlCommand
                        oCommand.CommandType = CommandType.Text

                        Try


                            ' When unchecked, each batch adds its ExecuteNonQuery count to the
                            ' list; an update touching 3 rows adds (3 row(s) affected), and
                            ' statements such as CREATE TABLE report -1. When checked, the batch
                            ' runs through a SqlDataAdapter and the grid shows its first table, so
                            ' a later batch with results replaces an earlier one.
                            If chkShowResults.Checked = False Then
                                lstResults.Items.Add("(" & oCommand.ExecuteNonQuery().ToString() & " row(s) affected)")
                            Else
                                Dim aDapter As SqlDataAdapter = Nothing
                                Dim lDataset As DataSet = Nothing

                                ' The adapter uses oCommand as its select command, so it runs on
                                ' the same connection and transaction.
                                aDapter = New SqlDataAdapter(oCommand)
                                lDataset = New DataSet
                                aDapter.Fill(lDataset, 0)
                                If lDataset.Tables.Count > 0 Then grdResults.DataSource = lDataset.Tables(0)
                            End If


                        Catch oEX As SqlClient.SqlException
                            ' roll back if the sql script fails
                            oTrans.Rollback()
                            Throw oEX
                        End Try

                    End If
                Next sSqlCommand

                ' let's save the transaction
                oTrans.Commit()

                ' This message is reached only after the commit has succeeded.
                MessageBox.Show("The SQL script completed successfully.", "Completion", MessageBoxButtons.OK)

            Catch oEX As SqlClient.SqlException
                Throw oEX
            Finally
                If oConnection.State = ConnectionState.Open Then
                    oConnection.Close()
                End If
            End Try


        Catch ex As Exception
            ' Errors from any batch arrive here after the rollback and after the inner Finally has
            ' closed the connection.
            MessageBox.Show("Error executing SQL script:" & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            oConnection.Close()

        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Makes the same CreatePrivateInfo call as the trial reset, but with 60 as the second
    ''' argument, with no confirmation and without checking the result.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        BelrotroSettings.CreatePrivateInfo(True, 60)

    End Sub
    ''' <summary>
    ''' Suggests a backup path made of the chosen folder, SyrotorV6_, the year, month and day
    ''' numbers joined without padding, and .bak. Setting the text also enables the backup button
    ''' through txtBackupLocation_TextChanged.
    ''' </summary>
    Private Sub cmdFindBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindBackup.Click

        With SaveFile
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = 0
            .Description = "Select the final destination folder location."
            If .ShowDialog() = DialogResult.OK Then
                txtBackupLocation.Text = .SelectedPath & "\SyrotorV6_" & Now.Year.ToString & Now.Month.ToString & Now.Day.ToString & ".bak"
            End If
        End With

    End Sub
    ''' <summary>
    ''' Backs up the database named in txtDatabaseName to the path in txtBackupLocation, on a
    ''' connection opened just for this.
    ''' </summary>
    Private Sub cmdBackupDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackupDatabase.Click

        Cursor.Current = Cursors.WaitCursor

        Dim oConnection As SqlConnection = Nothing
        Dim oCommand As SqlCommand = Nothing

        Try

            oConnection = New SqlConnection("server=" & txtServerName.Text & ";database=" & txtDatabaseName.Text & ";user=" & txtUserID.Text & ";password=" & txtDatabasePassword.Text)
            oCommand = New SqlCommand("USE [" & txtDatabaseName.Text.Replace("]", "]]") & "]", oConnection)

            oCommand.CommandType = CommandType.Text

            oConnection.Open()

            oCommand.ExecuteNonQuery()

            ' BACKUP DATABASE accepts variables for the name and path, and the path is resolved on
            ' the SQL Server machine, not on the client. WITH FORMAT writes a new media header, so
            ' an existing backup file at that path is overwritten.
            oCommand.CommandText = "Backup Database @DatabaseName To Disk = @BackupLocation with Format;"
            oCommand.Parameters.AddWithValue("@DatabaseName", txtDatabaseName.Text.Trim)
            oCommand.Parameters.AddWithValue("@BackupLocation", txtBackupLocation.Text)
            oCommand.CommandType = CommandType.Text

            oCommand.ExecuteNonQuery()

            MessageBox.Show("Backup completed successfully!", "Backup", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        Catch ex As Exception

            MessageBox.Show("Error executing backup script:" & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub

        Finally
            ' Finally runs even after Exit Sub in either branch, so the wait cursor is reset after
            ' both success and failure.
            oConnection.Close()
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' The backup button stays enabled only while the location box is not empty.
    ''' </summary>
    Private Sub txtBackupLocation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBackupLocation.TextChanged

        If txtBackupLocation.Text = "" Then
            cmdBackupDatabase.Enabled = False
        Else
            cmdBackupDatabase.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Stores the chosen .bak file path in txtRestoreLocation. This filter stays on the shared
    ''' OpenFile dialog until another handler changes it.
    ''' </summary>
    Private Sub cmdFindRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindRestore.Click

        OpenFile.Filter = "SQL Backups (*.BAK)|*.bak|All Files (*.*)|*.*"
        If OpenFile.ShowDialog() = DialogResult.OK Then
            txtRestoreLocation.Text = OpenFile.FileName
        End If

    End Sub

#End Region

End Class
