' Runs the utility's startup checks once a timer fires. Settings are loaded through
' BelrotroSettings and copied into the form's controls, then used to test the server, the database
' and the Syrotor_Config table in that order, each test only if the one before succeeded. The
' connection tests build their connection strings from the text boxes, not from the settings
' objects, so the values shown on screen are what get tested. When the database or table is
' missing the user is offered to create it, and a missing global encryption key can be filled in.
' Finally the database's version and patch level are read and compared with the program's version
' to decide whether the upgrade button is enabled.
Partial Public Class DBUtility
    Inherits System.Windows.Forms.Form

#Region "Main Component"

#Region "Database Update Related"
    ''' <summary>
    ''' Gets the settings ready in a fixed order: private info is created if absent and then
    ''' unlocked on either branch, before public and then user info are created from defaults if
    ''' missing and loaded. Each failing step shows its own message and returns False, which makes
    ''' MainStartup end the application.
    ''' </summary>
    Private Function LoadAllSettings() As Boolean
        Try
            If BelrotroSettings.HasPrivateInfo = False Then
                MessageBox.Show("Creating registration information.......", "Registration", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The new private info is unlocked straight after creation, in the same way as the
                ' branch for existing info below.
                If BelrotroSettings.CreatePrivateInfo(False, 5) = False Then
                    MessageBox.Show("Error loading DAL", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
                If BelrotroSettings.Unlock("YOUR_UNLOCK_KEY") = False Then
                    MessageBox.Show("Error Unlocking DAL", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
            Else
                If BelrotroSettings.Unlock("YOUR_UNLOCK_KEY") = False Then
                    MessageBox.Show("Error Unlocking DAL", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
            End If

            ' Public settings are created only when absent; the load below runs whether or not
            ' they were just created.
            If BelrotroSettings.HasPublicInfo() = False Then
                MessageBox.Show("No public settings were found.  I will attempt to create them now with the default information.", "Loading", MessageBoxButtons.OK, MessageBoxIcon.Information)
                If BelrotroSettings.CreatePublicInfo(False) = False Then
                    MessageBox.Show("Error creating public settings.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
            End If
            BelrotroSettings.LoadPublicSettings()

            If BelrotroSettings.HasUserInfo() = False Then
                MessageBox.Show("No user settings were found.  I will attempt to create them now with the default information.", "Loading", MessageBoxButtons.OK, MessageBoxIcon.Information)
                If BelrotroSettings.CreateUserInfo(False) = False Then
                    MessageBox.Show("Error creating user settings.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
            End If
            ' User settings come after public settings. Any exception in this method returns False
            ' after showing a message.
            BelrotroSettings.LoadUserSettitngs()
            Return True
        Catch ex As Exception
            MessageBox.Show("Error loading settings: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the loaded settings into the form's controls, which later steps read back: the
    ''' connection tests take server, database, user and password from these text boxes. Any
    ''' exception, such as a QueueDepth or ServerHangTime outside the NumericUpDown's Minimum to
    ''' Maximum range, stops the copy part way and returns False. The caller only warns and carries
    ''' on.
    ''' </summary>
    Private Function DisplayInfo() As Boolean
        Try
            txtServerName.Text = BelrotroSettings.clsCurrentSoftwareSettings.DBServerName
            txtDatabaseName.Text = BelrotroSettings.clsCurrentSoftwareSettings.DBName
            txtUserID.Text = BelrotroSettings.clsCurrentSoftwareSettings.DBUserId
            txtDatabasePassword.Text = BelrotroSettings.clsCurrentSoftwareSettings.DBPassword
            ' Only the three listed startup modes select an option; any other value leaves the
            ' radio buttons as they were.
            If BelrotroSettings.clsCurrentSoftwareSettings.ServerStartUpMode = FenvaRel.SDL.ServiceStart.Normal Then
                optNothing.Checked = True
            ElseIf BelrotroSettings.clsCurrentSoftwareSettings.ServerStartUpMode = FenvaRel.SDL.ServiceStart.Reschedule Then
                optReschedule.Checked = True
            ElseIf BelrotroSettings.clsCurrentSoftwareSettings.ServerStartUpMode = FenvaRel.SDL.ServiceStart.RunReschedule Then
                optRunReschedule.Checked = True
            End If
            numQueueDepth.Value = BelrotroSettings.clsCurrentSoftwareSettings.QueueDepth
            numHangAmount.Value = BelrotroSettings.clsCurrentSoftwareSettings.ServerHangTime
            txtArchiveFolder.Text = BelrotroSettings.clsCurrentSoftwareSettings.ArchiveLocation
            If BelrotroSettings.clsCurrentSoftwareSettings.TimeFrom = FenvaRel.SDL.TimeAs.Database Then
                optDatabaseTime.Checked = True
            Else
                optLocalTime.Checked = True
            End If

            ' Client mode is read from clsCurrentSoftwareState, unlike the other fields, which
            ' come from clsCurrentSoftwareSettings.
            If BelrotroSettings.clsCurrentSoftwareState.ClientMode = True Then
                optClientOn.Checked = True
            Else
                optClientOff.Checked = True
            End If

            If BelrotroSettings.clsCurrentSoftwareSettings.ShowWelcome = True Then
                optShowWelcomeOn.Checked = True
            Else
                optshowWelcomeOff.Checked = True
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Enables the upgrade button when the software patch level label is greater than the database
    ''' patch level label, both parsed from their text. Unauthorized copies always get this check;
    ''' authorized ones get it only while MaintenanceDate is still later than now, and otherwise the
    ''' button is left as it was. Labels that don't parse as numbers throw, and the method returns
    ''' False.
    ''' </summary>
    Private Function CheckForUpdate() As Boolean
        Try
            If BelrotroSettings.clsCurrentSoftwareState.Authorized = False Then
                ' Example: software level 7 against database level 6 gives 7 > 6, so the button is
                ' enabled and the user is told; equal levels disable it.
                If Convert.ToInt16(lblSoftwarePatchLevel.Text) > Convert.ToUInt16(lblDatabasePatchLevel.Text) Then
                    btnUpgradeV6.Enabled = True
                    MessageBox.Show("An upgrade needs to be installed. Please switch to the update tab to install.", "Upgrade", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    btnUpgradeV6.Enabled = False
                End If
            Else
                ' Date.Compare is positive only when MaintenanceDate lies after the current time.
                If Date.Compare(BelrotroSettings.clsCurrentSoftwareState.MaintenanceDate, Now) > 0 Then
                    If Convert.ToInt16(lblSoftwarePatchLevel.Text) > Convert.ToUInt16(lblDatabasePatchLevel.Text) Then
                        btnUpgradeV6.Enabled = True
                        MessageBox.Show("An upgrade needs to be installed. Please switch to the upgrade tab to install.", "Upgrade", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        btnUpgradeV6.Enabled = False
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Sub Main_Startup_Precdure(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMainStartUp.Tick
        ' The timer is disabled first so this handler runs only once per start; it reconnects
        ' after a restore.
        tmrMainStartUp.Enabled = False
        MainStartup()
    End Sub

    ''' <summary>
    ''' Drives the startup sequence. It resets the three status rows to scanning, loads and shows
    ''' the settings, then runs the server, database and table tests in turn, each gated on the one
    ''' before. Only after all three pass are settings loaded, the database version read and the
    ''' upgrade check made.
    ''' </summary>
    Public Function MainStartup() As Boolean
        ' The program's patch level is the minor part of the assembly version, so version 6.7
        ' shows 7 here; this is the value CheckForUpdate compares against the database.
        lblSoftwarePatchLevel.Text = My.Application.Info.Version.Minor.ToString()

        lblConnConnected.Visible = False
        lblConnFailed.Visible = False
        lblConnScanning.Visible = True
        lblDBConnected.Visible = False
        lblDBFailed.Visible = False
        lblDBScanning.Visible = True
        lblTablesConnected.Visible = False
        lblTablesFailed.Visible = False
        lblTablesScanning.Visible = True
        ' Repaints now so the scanning labels show before the blocking connection attempts below.
        Me.Refresh()

        ' If settings can't be loaded, End stops the whole application rather than leaving the
        ' form open.
        If LoadAllSettings() = True Then
            If DisplayInfo() = False Then
                MessageBox.Show("There was an error displying information to the screen.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' Each test updates its own status labels. Refresh plus a half-second pause lets the
            ' user see that result before the next test blocks the UI thread.
            If TestConnection() = True Then
                Me.Refresh()
                Threading.Thread.Sleep(500)
                If TestForDatabase() = True Then
                    Me.Refresh()
                    Threading.Thread.Sleep(500)
                    If TestForTables() = True Then
                        MessageBox.Show("Connected to database successfully!", "Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        If LoadSettings() = False Then
                            MessageBox.Show("Failed to load/display settings", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        ' The upgrade check needs the database patch level label that
                        ' GetDBVersionNumber fills in, so it runs only after that read succeeds.
                        If GetDBVersionNumber() = True Then
                            If CheckForUpdate() = True Then

                            Else

                            End If
                        End If

                    Else
                        MessageBox.Show("Error finding the database tables.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show("Error finding the database.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Error connecting to the SQL server.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            End
        End If

    End Function


#Region "Test Information"

    ''' <summary>
    ''' Opens a connection to the server alone, without a database name, to test the address and
    ''' credentials. Success marks the connection row as connected and returns True. On any failure
    ''' the row shows failed and a message appears; after Exit Try the function ends with its
    ''' default False. Finally closes the connection in both cases.
    ''' </summary>
    Private Function TestConnection() As Boolean
        Dim ObjConn As New SqlClient.SqlConnection
        With ObjConn
            .ConnectionString = "server=" & txtServerName.Text & ";user=" & txtUserID.Text & ";password=" & txtDatabasePassword.Text
        End With
        Try
            ObjConn.Open()
            If ObjConn.State = ConnectionState.Open Then
                lblConnScanning.Visible = False
                lblConnConnected.Visible = True
            End If
            Return True
        Catch ex As Exception
            lblConnScanning.Visible = False
            lblConnFailed.Visible = True
            MessageBox.Show("Connection to the server could not be made.  Please correct by pressing the change button.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Try
        Finally
            ObjConn.Close()
            ObjConn = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Tests that the named database exists by opening a connection with database= set. If the open
    ''' or the following command throws, the catch offers to create the database. Creating it counts
    ''' as success; declining or failing leads to the function's default False.
    ''' </summary>
    Private Function TestForDatabase() As Boolean
        Dim ObjConn As New SqlClient.SqlConnection
        Try
            Dim cmdCreateDBTables As SqlClient.SqlCommand
            Try
                With ObjConn
                    .ConnectionString = "server=" & txtServerName.Text & ";database=" & txtDatabaseName.Text & ";user=" & txtUserID.Text & ";password=" & txtDatabasePassword.Text
                End With
                ObjConn.Open()
                If ObjConn.State = ConnectionState.Open Then
                    lblDBScanning.Visible = False
                    lblDBConnected.Visible = True
                End If

                ' Switches the session back to master; a failure here also lands in the catch.
                cmdCreateDBTables = New SqlClient.SqlCommand("Use Master", ObjConn)
                cmdCreateDBTables.ExecuteNonQuery()
                Return True
            Catch
                lblDBScanning.Visible = False
                lblDBFailed.Visible = True
                ' CreateNewDatabase asks the user first, so answering No also ends here with
                ' False.
                If CreateNewDatabase() = True Then
                    lblDBFailed.Visible = False
                    lblDBScanning.Visible = False
                    lblDBConnected.Visible = True
                    Me.Refresh()
                    Return True
                Else
                    MessageBox.Show("Connection to the specified database could not be made.  Please correct by pressing the change button", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Try
                End If
            End Try
        Finally
            ObjConn.Close()
            ObjConn = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads every row of Syrotor_Config to confirm the table exists and to check each row's
    ''' GlobalEncryptionKey. Any null or empty key sets encryptionListFailure, so one bad row is
    ''' enough to prompt for a new key. An empty table returns False with no offer to create tables.
    ''' An exception from the query, such as a missing table, goes to the outer catch, which calls
    ''' CreateTables and treats a True result as success.
    ''' </summary>
    Private Function TestForTables() As Boolean
        Dim ObjConn As New SqlClient.SqlConnection
        Dim JobReader As SqlClient.SqlDataReader
        Dim cmdCreateDBTables As SqlClient.SqlCommand
        Dim tmpEncryptionKey As String
        Dim encryptionListFailure As Boolean = False
        Try
            With ObjConn
                .ConnectionString = "server=" & txtServerName.Text & ";database=" & txtDatabaseName.Text & ";user=" & txtUserID.Text & ";password=" & txtDatabasePassword.Text
            End With
            ObjConn.Open()
            cmdCreateDBTables = New SqlClient.SqlCommand("Select * from Syrotor_Config", ObjConn)
            JobReader = cmdCreateDBTables.ExecuteReader()
            If JobReader.HasRows = True Then
                Do While JobReader.Read
                    If IsDBNull(JobReader.Item("GlobalEncryptionKey")) = False Then
                        If JobReader.Item("GlobalEncryptionKey") = "" Then
                            encryptionListFailure = True
                        Else
                            tmpEncryptionKey = JobReader.Item("GlobalEncryptionKey")
                        End If
                    Else
                        encryptionListFailure = True
                    End If
                Loop
                lblTablesFailed.Visible = False
                lblTablesScanning.Visible = False
                lblTablesConnected.Visible = True
            Else
                lblTablesConnected.Visible = False
                lblTablesScanning.Visible = False
                lblTablesFailed.Visible = True
                JobReader.Close()
                Return False
            End If
            JobReader.Close()
            JobReader = Nothing
            Try
                If encryptionListFailure = True Then
                    ' The key is only written if the user answers Yes. A failure while writing it
                    ' only shows a message; the table check still succeeds.
                    If MessageBox.Show("This database does not have a global encryption key installed." & vbLf & "Do you wish to install a new key?", "Error", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        ' The WHERE clause limits the new key to rows of Syrotor_Config that
                        ' have no key, so rows that already had a key keep it.
                        cmdCreateDBTables = New SqlClient.SqlCommand("update Syrotor_Config set GlobalEncryptionKey = @GlobalEncryptionKey where GlobalEncryptionKey is null or GlobalEncryptionKey = ''", ObjConn)
                        ' The key value is passed as a parameter and comes from GenerateSalt(20).
                        cmdCreateDBTables.Parameters.AddWithValue("@GlobalEncryptionKey", BelrotroSettings.GenerateSalt(20))
                        cmdCreateDBTables.ExecuteNonQuery()
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show("Failed to create global encryption key.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Reuses the last command object to switch the session back to master before the
            ' connection is closed.
            cmdCreateDBTables.CommandText = "Use Master"
            cmdCreateDBTables.ExecuteNonQuery()
            Return True
        Catch ex1 As SystemException
            lblTablesFailed.Visible = True
            If CreateTables() = True Then
                lblTablesFailed.Visible = False
                lblTablesScanning.Visible = False
                lblTablesConnected.Visible = True
                Return True
            Else
                lblTablesConnected.Visible = False
                lblTablesScanning.Visible = False
                lblTablesFailed.Visible = True
                MessageBox.Show("Failed to find the database information table.  Please correct by pressing the change button", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Try
        Finally
            ObjConn.Close()
            ObjConn = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads DBVersion and PatchLevel from Syrotor_Config into the two database labels. Each value
    ''' goes through its string form into a Single by implicit conversion, so a PatchLevel of 6
    ''' shows as 6. With several rows the last row read wins, because the labels are overwritten on
    ''' each pass. An empty table leaves the labels unchanged and still returns True; a failed query
    ''' or a value that won't convert returns False.
    ''' </summary>
    Private Function GetDBVersionNumber() As Boolean
        Dim ObjConn As New SqlClient.SqlConnection
        Dim JobReader As SqlClient.SqlDataReader
        Dim cmdCreateDBTables As SqlClient.SqlCommand
        Dim tmpDBNumber As Single
        Dim tmpDBPatchNumber As Single
        Try
            With ObjConn
                .ConnectionString = "server=" & txtServerName.Text & ";database=" & txtDatabaseName.Text & ";user=" & txtUserID.Text & ";password=" & txtDatabasePassword.Text
            End With
            ObjConn.Open()
            cmdCreateDBTables = New SqlClient.SqlCommand("Select * from Syrotor_Config", ObjConn)
            JobReader = cmdCreateDBTables.ExecuteReader()
            If JobReader.HasRows = True Then
                Do While JobReader.Read
                    tmpDBNumber = JobReader.Item("DBVersion").ToString
                    tmpDBPatchNumber = JobReader.Item("PatchLevel").ToString
                    lblDatabaseLevel.Text = tmpDBNumber.ToString
                    lblDatabasePatchLevel.Text = tmpDBPatchNumber.ToString
                Loop
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            ObjConn.Close()
            ObjConn = Nothing
        End Try
    End Function

#End Region


#End Region

#Region "Helper Routines"
    'Takes the server created and sets up the new database

    Private Function CreateNewDatabase() As Boolean
        ' Asks before creating anything; answering No skips the creation, and the function ends
        ' with its default False.
        Dim msgResult As String
        msgResult = MessageBox.Show("The database entered was not found. Do you wish to create it?", "Error", MessageBoxButtons.YesNo)
        If msgResult = vbYes Then
            '------------------------------
            ' create database 
            '------------------------------ 
            Dim cmdCreateTheDB As SqlClient.SqlCommand
            Dim connCreateTheDB As SqlClient.SqlConnection = Nothing
            Dim transCreateTheDB As SqlClient.SqlTransaction = Nothing
            Try
                ' Connects without a database name, since the target database doesn't exist yet.
                connCreateTheDB = New SqlClient.SqlConnection("server=" & txtServerName.Text & ";user=" & txtUserID.Text & ";password=" & txtDatabasePassword.Text)
                ' Closing brackets in the name are doubled so the whole name stays inside the
                ' bracketed identifier; for example, a]b becomes [a]]b].
                cmdCreateTheDB = New SqlClient.SqlCommand("create database [" & txtDatabaseName.Text.Replace("]", "]]") & "]", connCreateTheDB)
                cmdCreateTheDB.CommandType = CommandType.Text
                connCreateTheDB.Open()
                cmdCreateTheDB.ExecuteNonQuery()
                connCreateTheDB.Close()
                ' Clears all connection pools after the create, so later connections to the new
                ' database are opened fresh rather than taken from a pool.
                SqlClient.SqlConnection.ClearAllPools()
                Return True
            Catch ex As Exception
                MessageBox.Show("Error creating database: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Closes only if the connection object was built; an exception from the
                ' constructor leaves it Nothing.
                If connCreateTheDB IsNot Nothing Then connCreateTheDB.Close()
                Return False
            End Try
        Else

        End If
    End Function

#End Region

#End Region

End Class
