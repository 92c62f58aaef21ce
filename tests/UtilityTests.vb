' 001 DatabaseUtility's jobs, run through the DBUtility form's own handlers as its buttons join them. The form
' is made in the test (Windows Forms under Mono needs the X server that .ci/test starts); its message boxes and
' folder/file dialogs are answered by Answers (TestDatabase.vb). The settings files are the machine's (.ci/env.sh),
' so these tests share the "Database" collection with the other tests that use them.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Database_Utility

<Collection("Database")>
Public Class UtilityTests

    ''' <summary>
    ''' The shared database fixture that the "Database" collection hands to every test in it; it
    ''' creates the databases, runs the scripts and answers the direct queries the assertions make.
    ''' </summary>
    Private ReadOnly Db As TestDatabase
    ''' <summary>A fresh folder for this test's files.</summary>
    Private ReadOnly Folder As String

    ''' <summary>
    ''' Every test gets its own instance, so each test has its own folder, named by a 32-character
    ''' hex GUID under Db.Folder's "utility" folder. Backups, scripts and request files from
    ''' different tests therefore never meet, and Single() on a folder listing can count on seeing
    ''' only this test's files.
    ''' </summary>
    Public Sub New(ByVal Db As TestDatabase)
        Me.Db = Db
        Folder = Path.Combine(Db.Folder, "utility", Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Folder)
    End Sub

    ''' <summary>A database name no test has used yet.</summary>
    Private Shared Function NewName() As String
        ' "Util" plus the first 10 hex digits of a new GUID gives a 14-character name such as
        ' "Util3f2a9c0b1d". That is short enough for a database name, and collisions between runs
        ' on the shared server are unlikely.
        Return "Util" & Guid.NewGuid.ToString("N").Substring(0, 10)
    End Function

    ''' <summary>
    ''' The start-up as a user does it on a new database of the stand-in: "Change Settings", the server and the
    ''' database typed in, "Save Settings" (which saves them and starts again), and the answers given. Returns what
    ''' the message boxes said.
    ''' </summary>
    Private Function ChangeSettings(ByVal Form As DBUtility, ByVal Server As String, ByVal Database As String, ParamArray ByVal PiecesAndAnswers() As Object) As List(Of String)
        ' The Answers object is made outside the Using, so its Said list can still be returned
        ' after the block has disposed it.
        Dim Answers As New Answers(PiecesAndAnswers)
        Using Answers
            ' The first click only switches the button into its editing state, which the next line
            ' checks by its caption. The fields must be typed after this click and before the
            ' second one, which saves them and runs the start-up again.
            Raise(Form, "cmdChange_Click", Form.cmdChangeConnectionInfo)
            Assert.Equal("Save Settings", Form.cmdChangeConnectionInfo.Text)
            Form.txtServerName.Text = Server
            Form.txtUserID.Text = "sa"
            Form.txtDatabasePassword.Text = TestDatabase.Password
            Form.txtDatabaseName.Text = Database
            Raise(Form, "cmdChange_Click", Form.cmdChangeConnectionInfo)
        End Using
        Return Answers.Said
    End Function

    ''' <summary>
    ''' The program's start on a fresh database made by the script (TestDatabase), as the settings file names it:
    ''' the form is shown, and its Shown handler runs the start-up.
    ''' </summary>
    Private Function FormOn(ByVal Database As String, Optional ByVal Prepare As String = Nothing) As DBUtility
        ' The database is created and prepared before the form exists, because the form's start-up
        ' reads the settings file and connects as soon as it is shown.
        Db.Create(Database)
        ' Prepare names a script in the repository's tests folder that is run over the fresh
        ' database, for example to leave it at an older patch level.
        If Prepare IsNot Nothing Then TestDatabase.RunScript(Database, Path.Combine(Db.Root, "tests", Prepare))
        Dim Form As New DBUtility
        ' This Answers has no scripted replies; here it only records the messages the start-up
        ' shows.
        Dim Answers As New Answers()
        Using Answers
            Form.Show()
            Dim Waited As Integer = 0
            ' The start-up runs from the Shown handler through the message loop, so the test pumps
            ' events in 20 ms steps until the success message appears. The limit is about 20000
            ' ms, roughly 1000 passes; if it is reached, the Contains assertion below fails with
            ' the messages actually said.
            Do Until Answers.Said.Contains("Connected to database successfully!") OrElse Waited > 20000
                Application.DoEvents()
                Threading.Thread.Sleep(20)
                Waited += 20
            Loop
        End Using
        Assert.Contains("Connected to database successfully!", Answers.Said)
        Return Form
    End Function

    ''' <summary>A form started on a new database that its own start created, with the standard tables.</summary>
    Private Shared ReadOnly Server As String = TestDatabase.ServerName & ";Connect Timeout=3"

    ''' <summary>
    ''' The form's settings are loaded by NewForm, then ChangeSettings points it at a database that
    ''' does not exist yet. The two scripted Yes answers let the start-up create the database and
    ''' then its standard tables.
    ''' </summary>
    Private Function StartedForm(ByVal Database As String) As DBUtility
        Dim Form As DBUtility = NewForm()
        ' The server box takes connection keywords too: a short timeout keeps SqlClient from retrying the login to
        ' the missing database for its usual 15 seconds.
        Dim Said As List(Of String) = ChangeSettings(Form, Server, Database, "Do you wish to create it?", DialogResult.Yes, "create all the standard tables", DialogResult.Yes)
        Assert.Contains("Connected to database successfully!", Said)
        Return Form
    End Function

    Private Shared Function Private_(Of T)(ByVal Form As DBUtility, ByVal Name As String) As T
        ' This reflects on DBUtility for a non-public, parameterless instance method and casts its
        ' return value to T. A wrong name makes GetMethod return Nothing, and the Invoke then
        ' throws a NullReferenceException rather than failing an assertion.
        Return CType(GetType(DBUtility).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, Nothing), T)
    End Function

    ''' <summary>Whether the control is set visible on its page (the form itself is not shown in the tests).</summary>
    Private Shared Function Showing(ByVal Control As Control) As Boolean
        ' Control.Visible also depends on the parents being visible, and the form is never shown
        ' here. Reading the private is_visible field instead gives the value that was set on the
        ' control itself.
        Return CBool(GetType(Control).GetField("is_visible", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Control))
    End Function

    Private Shared Function Dal(ByVal Form As DBUtility) As FenvaRel.DAL
        ' This fetches the form's DAL instance held under "BelrotroSettings", so tests can read
        ' the same registration and settings state the form uses.
        Return Part(Of FenvaRel.DAL)(Form, "BelrotroSettings")
    End Function

    Private Shared ReadOnly Property PrivateFile As String
        Get
            ' This is the registration file that the reset-to-trial test compares before and
            ' after. Path.Combine throws if COMMONPROGRAMFILES is not set in the environment.
            Return Path.Combine(Environment.GetEnvironmentVariable("COMMONPROGRAMFILES"), "IXRORIO Programming", "Settings", "Syrotor_RM_Access.std")
        End Get
    End Property

    ''' <summary>A form whose settings were loaded by its own start (LoadAllSettings), with no server reached yet.</summary>
    Private Shared Function NewForm() As DBUtility
        Dim Form As New DBUtility
        ' The Using disposes the Answers even when LoadAllSettings fails. The assertion then
        ' requires the settings load to report success before any server is contacted.
        Using New Answers()
            Assert.True(Private_(Of Boolean)(Form, "LoadAllSettings"))
        End Using
        Return Form
    End Function

    <Fact>
    Public Sub StartUpCreatesTheDatabaseAndItsTablesAndShowsTheLicence()
        Dim Database As String = NewName()
        ' The expected levels below are what a database freshly created by the start-up reports:
        ' database level 6, patch 4, with the software at patch 4. Because the levels match, the
        ' V6 upgrade button stays disabled.
        Dim Form As DBUtility = StartedForm(Database)
        Assert.True(Showing(Form.lblConnConnected) AndAlso Showing(Form.lblDBConnected) AndAlso Showing(Form.lblTablesConnected))
        Assert.Equal("6", Form.lblDatabaseLevel.Text)
        Assert.Equal("4", Form.lblDatabasePatchLevel.Text)
        Assert.Equal("4", Form.lblSoftwarePatchLevel.Text)
        Assert.False(Form.btnUpgradeV6.Enabled)
        ' The script's Syrotor_Config row got a global key; the licence tab shows the DAL's trial.
        Assert.Equal(20, CStr(Db.Scalar(Database, "select GlobalEncryptionKey from Syrotor_Config")).Length)
        Assert.Equal("Trial Mode", Form.txtAuthMod.Text)
        Assert.Equal(CStr(Dal(Form).clsCurrentSoftwareState.TrialDate), Form.txtTrialDate.Text)
        ' The settings file now names the new database.
        Dim Check As New FenvaRel.DAL
        Assert.True(Check.LoadPublicSettings())
        Assert.Equal(Database, Check.clsCurrentSoftwareSettings.DBName)
        ' The saved server string keeps the ";Connect Timeout=3" suffix exactly as it was typed
        ' into the server box.
        Assert.Equal(Server, Check.clsCurrentSoftwareSettings.DBServerName)
    End Sub

    <Fact>
    Public Sub StartUpStopsWhereTheServerOrTheDatabaseIsMissing()
        Dim Form As DBUtility = NewForm()
        Dim Said As List(Of String) = ChangeSettings(Form, "127.0.0.1,1;Connect Timeout=2", NewName())
        Assert.Contains("Connection to the server could not be made.  Please correct by pressing the change button.", Said)
        Assert.True(Showing(Form.lblConnFailed))
        Dim Database As String = NewName()
        ' The same form is reused with a reachable server and a missing database. Answering No to
        ' creating it must leave the failure label shown.
        Said = ChangeSettings(Form, Server, Database, "Do you wish to create it?", DialogResult.No)
        Assert.Contains("Connection to the specified database could not be made.  Please correct by pressing the change button", Said)
        Assert.True(Showing(Form.lblDBFailed))
        ' Because creation was refused, any query against the name must throw, which proves the
        ' start-up created nothing.
        Assert.Throws(Of SqlException)(Sub() Db.Scalar(Database, "select 1"))
    End Sub

    <Fact>
    Public Sub BackUpAndRestoreInPlaceWithReplaceAndWithMove()
        Dim Database As String = NewName()
        Dim Form As DBUtility = FormOn(Database)
        Db.Scalar(Database, "insert into Syrotor_RPT_Group (GRPName) values ('before the backup')")
        ' FolderPath answers the backup folder picker with this test's folder. The three Yes
        ' answers cover each of the restore confirmations, which are asked again on every restore
        ' below.
        Dim Answers As New Answers("Do you wish to restore", DialogResult.Yes, "Are you sure", DialogResult.Yes, "Here we go", DialogResult.Yes) With {.FolderPath = Folder}
        Using Answers
            Raise(Form, "cmdFindBackup_Click", Form.cmdFindBackup)
            Assert.True(Form.cmdBackupDatabase.Enabled)
            Raise(Form, "cmdBackupDatabase_Click", Form.cmdBackupDatabase)
            Assert.Contains("Backup completed successfully!", Answers.Said)
            ' Single() asserts the backup wrote exactly one matching file, relying on the folder
            ' being new for this test.
            Dim Backup As String = Directory.GetFiles(Folder, "SyrotorV6_*.bak").Single
            ' The marker row is deleted after the backup, so finding it again afterwards can only
            ' come from a restore.
            Db.Scalar(Database, "delete from Syrotor_RPT_Group")
            ' In place, over the database itself.
            Answers.FilePath = Backup
            Raise(Form, "cmdFindRestore_Click", Form.cmdFindRestore)
            Assert.Equal(Backup, Form.txtRestoreLocation.Text)
            Raise(Form, "cmdRestoreDatabase_Click", Form.cmdRestoreDatabase)
            Assert.Equal(1, CInt(Db.Scalar(Database, "select count(*) from Syrotor_RPT_Group where GRPName = 'before the backup'")))
            ' The timer that the restore starts runs the start-up again, which reconnects.
            Dim Waited As Integer = 0
            ' Counting exact matches of the success message is the same test as Contains. The
            ' start-up message from FormOn went to a different Answers, so only the reconnect
            ' after the restore can satisfy this.
            Do While Answers.Said.Where(Function(Said) Said = "Connected to database successfully!").Count < 1 AndAlso Waited < 20000
                Application.DoEvents()
                Threading.Thread.Sleep(20)
                Waited += 20
            Loop
            Assert.Contains("Connected to database successfully!", Answers.Said)
            ' With REPLACE, and then with MOVE to the files the dialogs name.
            Db.Scalar(Database, "delete from Syrotor_RPT_Group")
            ' The next restore sets the same form option chkOverwight, and the restore's effect is
            ' again checked by the single row coming back.
            Form.chkOverwight.Checked = True
            Raise(Form, "cmdRestoreDatabase_Click", Form.cmdRestoreDatabase)
            Assert.Equal(1, CInt(Db.Scalar(Database, "select count(*) from Syrotor_RPT_Group")))
            Db.Scalar(Database, "delete from Syrotor_RPT_Group")
            Form.optMoveOrginal.Checked = True
            ' Empty files are written at the two paths before the data- and log-file pickers are
            ' given them.
            File.WriteAllText(Path.Combine(Folder, "moved.mdf"), "")
            File.WriteAllText(Path.Combine(Folder, "moved.ldf"), "")
            Answers.FilePath = Path.Combine(Folder, "moved.mdf")
            Raise(Form, "cmdFindDataFileLoc_Click", Form.cmdFindDataFileLoc)
            Answers.FilePath = Path.Combine(Folder, "moved.ldf")
            Raise(Form, "cmdFindLogFileLoc_Click", Form.cmdFindLogFileLoc)
            Raise(Form, "cmdRestoreDatabase_Click", Form.cmdRestoreDatabase)
            Assert.Equal(1, CInt(Db.Scalar(Database, "select count(*) from Syrotor_RPT_Group")))
        End Using
        ' Three restores were run (in place, with the option set, and with the move option), and
        ' each one must have reported success.
        Assert.Equal(3, Answers.Said.Where(Function(Said) Said.StartsWith("Restore completed successfully!")).Count)
    End Sub

    <Fact>
    Public Sub BackUpAndRestoreReportTheirErrors()
        Dim Database As String = NewName()
        Dim Form As DBUtility = FormOn(Database)
        Dim Answers As New Answers("Do you wish to restore", DialogResult.Yes, "Are you sure", DialogResult.Yes, "Here we go", DialogResult.Yes)
        Using Answers
            ' The backup target is in a folder that does not exist, so the server's backup fails
            ' and the handler reports the error in a message box.
            Form.txtBackupLocation.Text = Path.Combine(Folder, "no such folder", "x.bak")
            Raise(Form, "cmdBackupDatabase_Click", Form.cmdBackupDatabase)
            ' The restore source file was never written, so this restore fails on the server.
            Form.txtRestoreLocation.Text = Path.Combine(Folder, "none.bak")
            Raise(Form, "cmdRestoreDatabase_Click", Form.cmdRestoreDatabase)
            ' With the move option on and no data-file location ever chosen, the third call is
            ' refused by the handler's own check.
            Form.optMoveOrginal.Checked = True
            Raise(Form, "cmdRestoreDatabase_Click", Form.cmdRestoreDatabase)
        End Using
        ' The message indices count every recorded message. The backup error is at 0, and each
        ' restore's three confirmation questions (1–3, then 5–7) come before its result. That
        ' places the first restore's error at 4 and the move check's message at 8.
        Assert.StartsWith("Error executing backup script:", Answers.Said(0))
        Assert.StartsWith("Error executing restore script:", Answers.Said(4))
        Assert.Equal("You must select the location of the SQL data file location that you wish to replace.", Answers.Said(8))
    End Sub

    <Fact>
    Public Sub UtilitiesMakeANewGlobalKeyAndClearTheEventLog()
        Dim Database As String = NewName()
        Dim Form As DBUtility = FormOn(Database)
        Dim OldKey As String = CStr(Db.Scalar(Database, "select GlobalEncryptionKey from Syrotor_Config"))
        ' This puts one event row in the log so that clearing it can be seen going from one row to
        ' none.
        Db.Scalar(Database, "insert into Syrotor_Config_Events (IDNum, Module, Description) values (1, 'TEST', 'an event')")
        Dim Answers As New Answers("create a new global encryption", DialogResult.Yes, "remove all the events", DialogResult.Yes)
        Using Answers
            ' Only the "create a new global encryption" confirmation is scripted for this handler.
            ' The new key is checked after the save, which, per the comment below, keeps it.
            Raise(Form, "cmdPrivateKey_Click", Form.cmdPrivateKey)
            ' The global settings saved afterwards keep the new key.
            Raise(Form, "cmdSaveGlobalSettings_Click", Form.cmdSaveGlobalSettings)
            Raise(Form, "btnClearEvents_Click", Form.btnClearEvents)
        End Using
        Dim NewKey As String = CStr(Db.Scalar(Database, "select GlobalEncryptionKey from Syrotor_Config"))
        Assert.Equal(20, NewKey.Length)
        Assert.NotEqual(OldKey, NewKey)
        Assert.Contains("Removal completed", Answers.Said)
        ' Both results are checked after the Using: the key has been replaced by a different
        ' 20-character value, and the event table is empty.
        Assert.Equal(0, CInt(Db.Scalar(Database, "select count(*) from Syrotor_Config_Events")))
    End Sub

    <Fact>
    Public Sub GlobalSettingsAreSavedToTheDatabase()
        Dim Database As String = NewName()
        Dim Form As DBUtility = FormOn(Database)
        ' The key is read before saving so the test can show that saving the global settings
        ' leaves it unchanged.
        Dim Key As String = CStr(Db.Scalar(Database, "select GlobalEncryptionKey from Syrotor_Config"))
        Form.optHigh.Checked = True
        Dim Answers As New Answers()
        Using Answers
            Raise(Form, "cmdSaveGlobalSettings_Click", Form.cmdSaveGlobalSettings)
        End Using
        ' Comparing the whole array proves the save showed exactly one message and asked no
        ' questions.
        Assert.Equal({"Saved data completed"}, Answers.Said.ToArray)
        ' Selecting optHigh must store the numeric value of SystemLogLevel.High in the config row.
        Assert.Equal(CInt(FenvaRel.SDL.SystemLogLevel.High), CInt(Db.Scalar(Database, "select SystemLogLevel from Syrotor_Config")))
        Assert.Equal(Key, CStr(Db.Scalar(Database, "select GlobalEncryptionKey from Syrotor_Config")))
    End Sub

    <Fact>
    Public Sub SqlScriptRunsWithAndWithoutResultsAndRollsBackOnError()
        Dim Database As String = NewName()
        Dim Form As DBUtility = FormOn(Database)
        Dim Script As String = Path.Combine(Folder, "script.sql")
        ' The script is split on its GO line into two batches, and the results list gets one line
        ' per batch. Batch one inserts 'one' (1 row). Batch two inserts 'two' (1) and then updates
        ' both rows (2), giving the second line's 3 rows.
        File.WriteAllText(Script, "insert into Syrotor_RPT_Group (GRPName) values ('one')" & vbLf & "GO" & vbLf & _
                                  "insert into Syrotor_RPT_Group (GRPName) values ('two')" & vbLf & "update Syrotor_RPT_Group set PublicDisplay = 1" & vbLf)
        Dim Answers As New Answers("Are you sure you want to run this script?", DialogResult.Yes) With {.FilePath = Script}
        Using Answers
            Raise(Form, "cmdLoadSqlScript_Click", Form.cmdLoadSqlScript)
            Raise(Form, "cmdExecuteSqlScript_Click", Form.cmdExecuteSqlScript)
            Assert.Equal({"(1 row(s) affected)", "(3 row(s) affected)"}, Form.lstResults.Items.Cast(Of String).ToArray)
            ' With Show Results checked, the last batch's select is bound to the grid as a
            ' DataTable, which the test reads back through DataSource.
            Form.chkShowResults.Checked = True
            Form.txtSqlText.Text = "update Syrotor_RPT_Group set PublicDisplay = 1" & vbLf & "GO" & vbLf & "select GRPName, PublicDisplay from Syrotor_RPT_Group order by GRPName"
            Raise(Form, "cmdExecuteSqlScript_Click", Form.cmdExecuteSqlScript)
            Dim Shown As DataTable = CType(Form.grdResults.DataSource, DataTable)
            Assert.Equal({"one", "two"}, Shown.Rows.Cast(Of DataRow).Select(Function(Row) CStr(Row("GRPName"))).ToArray)
            ' The first batch deletes both rows, then the second batch fails on a missing table.
            ' The final count of 2 rows with PublicDisplay = 1 shows the delete was rolled back
            ' with the failed script.
            Form.txtSqlText.Text = "delete from Syrotor_RPT_Group" & vbLf & "GO" & vbLf & "select * from NoSuchTable"
            Raise(Form, "cmdExecuteSqlScript_Click", Form.cmdExecuteSqlScript)
        End Using
        Assert.Equal(2, Answers.Said.Where(Function(Said) Said = "The SQL script completed successfully.").Count)
        ' Of the three runs, the two good ones report success, and the failing one's error is the
        ' last message said.
        Assert.StartsWith("Error executing SQL script:", Answers.Said.Last)
        Assert.Equal(2, CInt(Db.Scalar(Database, "select count(*) from Syrotor_RPT_Group where PublicDisplay = 1")))
    End Sub

    <Fact>
    Public Sub UsersAreListedChangedLockedGivenReportsTransferredAndDeleted()
        Dim Database As String = NewName()
        Dim Form As DBUtility = FormOn(Database)
        Dim Registrar As FenvaRel.DAL = Dal(Form)
        ' The registrations are made through the form's own DAL. The lower UserIDNum is taken to
        ' be the master and the higher the client, following the order in which they were added.
        Assert.True(Registrar.AddNewRegistration(FenvaRel.SDL.ClientLevels.Master))
        Assert.True(Registrar.AddNewRegistration(FenvaRel.SDL.ClientLevels.Client))
        Dim Master As Integer = CInt(Db.Scalar(Database, "select min(UserIDNum) from Syrotor_Config_Users"))
        Dim Client As Integer = CInt(Db.Scalar(Database, "select max(UserIDNum) from Syrotor_Config_Users"))
        Db.Scalar(Database, "insert into Syrotor_RPT_Group (GRPName) values ('Sales')")
        Db.Scalar(Database, "insert into Syrotor_RPT (RptIDNum, RPTGrpIDNum, Name) values (1, 1, 'Orders')")
        Db.Scalar(Database, "insert into Syrotor_RPT (RptIDNum, RPTGrpIDNum, Name) values (2, 1, 'Invoices')")
        ' Db.Scalar takes extra arguments as parameter name and value pairs. Here the process
        ' group is given to the client so that it can later be transferred.
        Db.Scalar(Database, "insert into Syrotor_ProGrp (ProGrpIDNum, Name, UserIDNum) values (1, 'Nightly', @Client)", "@Client", Client)
        Dim Answers As New Answers("save changes to this user?", DialogResult.Yes, "transfer all process groups", DialogResult.Yes, "delete the selected user?", DialogResult.Yes)
        Using Answers
            ' Selecting the users tab fills the client tree and the user combo: one node under the
            ' master branch, one under clients, and two combo items.
            Form.TabControl1.SelectedTab = Form.tabUsers
            Assert.Equal(1, Form.trvClientList.Nodes("nodMaster").Nodes.Count)
            Assert.Equal(1, Form.trvClientList.Nodes("nodClients").Nodes.Count)
            Assert.Equal(2, Form.cmbCurrentUsers.Items.Count)
            ' The master's reports: none allowed yet; Select All, then made an administrator and saved.
            Form.trvClientList.SelectedNode = Form.trvClientList.Nodes("nodMaster").Nodes(0)
            Assert.Equal(CStr(Master), Form.txtUserID2.Text)
            Dim Reports As TreeNode = Form.trvReportList.Nodes("Sales")
            Assert.Equal(2, Reports.Nodes.Count)
            Assert.False(Reports.Nodes(0).Checked OrElse Reports.Nodes(1).Checked)
            ' The first press of cmdChangeClientType opens the selected user for editing, and
            ' Button3 then ticks every report node. The second press, after choosing the
            ' administrator option, saves, giving 2 report rows for the master, one per report.
            Raise(Form, "cmdChangeClientType_Click", Form.cmdChangeClientType)
            Raise(Form, "Button3_Click", Form.Button3)
            Assert.True(Reports.Nodes(0).Checked AndAlso Reports.Nodes(1).Checked)
            Form.optClientAdmin.Checked = True
            Raise(Form, "cmdChangeClientType_Click", Form.cmdChangeClientType)
            Assert.Equal(2, CInt(Db.Scalar(Database, "select count(*) from Syrotor_RPT_User where UserIDNum = @Master", "@Master", Master)))
            ' After the save, the master is listed under the administrator branch, which is where
            ' the later steps find it.
            Assert.Equal(1, Form.trvClientList.Nodes("nodAdminClients").Nodes.Count)
            ' The client locked; its process group handed to the administrator.
            Form.trvClientList.SelectedNode = Form.trvClientList.Nodes("nodClients").Nodes(0)
            Raise(Form, "cmdChangeClientType_Click", Form.cmdChangeClientType)
            Form.chkClientLocked.Checked = True
            Raise(Form, "cmdChangeClientType_Click", Form.cmdChangeClientType)
            ' The client is selected again so the form reloads it from the database, and the
            ' locked box must come back ticked.
            Form.trvClientList.SelectedNode = Form.trvClientList.Nodes("nodClients").Nodes(0)
            Assert.True(Form.chkClientLocked.Checked)
            ' Combo items begin with the user ID in brackets, so the master's item is found by its
            ' "(id)" prefix.
            Form.cmbCurrentUsers.Text = Form.cmbCurrentUsers.Items.Cast(Of String).First(Function(Item) Item.StartsWith("(" & Master & ")"))
            Raise(Form, "cmdTransfer_Click", Form.cmdTransfer)
            Assert.Equal(Master, CInt(Db.Scalar(Database, "select UserIDNum from Syrotor_ProGrp where ProGrpIDNum = 1")))
            Form.trvClientList.SelectedNode = Form.trvClientList.Nodes("nodClients").Nodes(0)
            Raise(Form, "cmdChangeClientType_Click", Form.cmdChangeClientType)
            ' The client no longer owns the process group, so its delete succeeds.
            Raise(Form, "btnDeleteUser_Click", Form.btnDeleteUser)
            ' The administrator owns a group now, so the database keeps it.
            Form.trvClientList.SelectedNode = Form.trvClientList.Nodes("nodAdminClients").Nodes(0)
            Raise(Form, "cmdChangeClientType_Click", Form.cmdChangeClientType)
            ' The administrator now owns the transferred group, so this delete is refused.
            Raise(Form, "btnDeleteUser_Click", Form.btnDeleteUser)
        End Using
        ' The filter keeps messages mentioning "delete", drops the first one and every question.
        ' That leaves the two outcomes in order: success for the client, then failure for the
        ' administrator.
        Assert.Equal({"User deleted successfully", "Failed to delete user ID"}, Answers.Said.Where(Function(Said) Said.Contains("delete")).Skip(1).Where(Function(Said) Not Said.Contains("?")).ToArray)
        Assert.Equal(Master, CInt(Db.Scalar(Database, "select UserIDNum from Syrotor_Config_Users")))
        ' Data3 decrypts with the DAL's clsPrivatePassWD to text separated by colons. The second
        ' field must be the numeric MasterClient level, so the administrator change was written
        ' into the user's record.
        Dim Type As String = Registrar.DecryptData(CStr(Db.Scalar(Database, "select Data3 from Syrotor_Config_Users")), Registrar.clsPrivatePassWD).Split(":"c)(1)
        Assert.Equal(CInt(FenvaRel.SDL.ClientLevels.MasterClient).ToString, Type)
    End Sub

    <Fact>
    Public Sub AVersion6DatabaseAtPatch1IsUpgradedToPatch4()
        Dim Database As String = NewName()
        ' The prepared script leaves the database at patch 1, so the start-up shows that level and
        ' enables the V6 upgrade button.
        Dim Form As DBUtility = FormOn(Database, "Version6Patch1.sql")
        Assert.Equal("1", Form.lblDatabasePatchLevel.Text)
        Assert.True(Form.btnUpgradeV6.Enabled)
        ' Two confirmations are scripted, the upgrade question and the question about having made
        ' a backup.
        Dim Answers As New Answers("upgrade the database to patch level 4", DialogResult.Yes, "made a database backup", DialogResult.Yes)
        Using Answers
            Raise(Form, "btnUpgradeV6_Click", Form.btnUpgradeV6)
        End Using
        Assert.Contains("Upgrade complete", Answers.Said)
        Assert.Equal(4, CInt(Db.Scalar(Database, "select PatchLevel from Syrotor_Config")))
        ' The group kept its row through the rebuilds and has the columns the patches add.
        Assert.Equal("Nightly", CStr(Db.Scalar(Database, "select Name from Syrotor_ProGrp where ProGrpIDNum = 7")))
        Assert.Equal(0, CInt(Db.Scalar(Database, "select NumberOfRuns from Syrotor_ProGrp where ProGrpIDNum = 7")))
        Assert.Equal(0, CInt(Db.Scalar(Database, "select count(*) from Syrotor_RPT_User")))
        Assert.Equal(0, CInt(Db.Scalar(Database, "select count(SecPDFEmailIDNum) from Syrotor_ProGrp_Item_Export")))
    End Sub

    <Fact>
    Public Sub AVersion5DatabaseIsUpgradedToPatch15AndItsJobsImported()
        Dim Form As DBUtility = UpgradeAndImport("Version5Patch13.sql")
        ' After the upgrade and import, the Import tab's version box reads "5.0"; Trim allows for
        ' padding around the value.
        Assert.Equal("5.0", Form.txtVersionNum.Text.Trim)
    End Sub

    <Fact>
    Public Sub AVersion4DatabaseIsUpgradedToVersion5Patch15AndItsJobsImported()
        Dim Form As DBUtility = UpgradeAndImport("Version4Level46.sql")
        Assert.Equal("5.0", Form.txtVersionNum.Text.Trim)
    End Sub

    ''' <summary>
    ''' The Import tab on an old database that the test makes from Script: Connect, Find, Start Conversion (which
    ''' offers the upgrade to version 5 patch 15 first), the upgrade, and its OK going on to the import of all jobs.
    ''' </summary>
    Private Function UpgradeAndImport(ByVal Script As String) As DBUtility
        Dim V6 As String = NewName()
        ' The version 6 target gets a master registration before the import runs.
        Dim Form As DBUtility = FormOn(V6)
        Assert.True(Dal(Form).AddNewRegistration(FenvaRel.SDL.ClientLevels.Master))
        Dim V5 As String = NewName()
        ' The old database is created straight on master, not through Db.Create, so that it holds
        ' only the old schema its script makes.
        Db.Scalar("master", "create database [" & V5 & "]")
        TestDatabase.RunScript(V5, Path.Combine(Db.Root, "tests", Script))
        ' The single OK answer covers the prompt that starts the import after the upgrade.
        Dim Answers As New Answers("Click OK to start the import process.", DialogResult.OK)
        Using Answers
            Form.txtImportSQLServer.Text = TestDatabase.ServerName
            Form.txtImportUser.Text = "sa"
            Form.txtImportPassword.Text = TestDatabase.Password
            ' Connecting turns the button's caption to "Disconnect". The database must then be
            ' found before Start Conversion is enabled.
            Raise(Form, "cmdImportConnect_Click", Form.cmdImportConnect)
            Assert.Equal("Disconnect", Form.cmdImportConnect.Text)
            Form.txtImportDatabaseName.Text = V5
            Raise(Form, "cmdFindDB_Click", Form.cmdFindDB)
            Assert.True(Form.cmdStartConversion.Enabled)
            ' Below patch 15 the conversion offers the upgrade first; its OK goes on to the import.
            Raise(Form, "cmdStartConversion_Click", Form.cmdStartConversion)
            ' Below patch 15 the conversion shows the upgrade group instead of importing. The two
            ' upgrade buttons run the upgrade, and its OK goes on to import every job.
            Assert.True(Showing(Form.grpVer5PatchUpgrade))
            Raise(Form, "btnVer5Upgrade_Click", Form.btnVer5Upgrade)
            Raise(Form, "btnVer5UpgradeStart_Click", Form.btnVer5UpgradeStart)
        End Using
        Assert.Contains("Import Completed", Answers.Said)
        ' The old database's DBInfo row records patch 15, and the tab's patch box shows the same
        ' value.
        Assert.Equal(15, CInt(Db.Scalar(V5, "select PatchLevel from DBInfo")))
        Assert.Equal("15", Form.txtPatchNum.Text)
        Assert.Equal({"(1) Daily orders", "(2) Weekly stock"}, Form.lstImportJobsList.Items.Cast(Of String).ToArray)
        ' Version 6 now holds a group per job: a daily PDF to a file with its parameter, a weekly PDF to the FTP server.
        Dim Daily As Integer = CInt(Db.Scalar(V6, "select ProGrpIDNum from Syrotor_ProGrp where Name = 'Daily orders(1)'"))
        Dim Weekly As Integer = CInt(Db.Scalar(V6, "select ProGrpIDNum from Syrotor_ProGrp where Name = 'Weekly stock(2)'"))
        Assert.Equal(CInt(FenvaRel.SDL.ExportType.File), CInt(Db.Scalar(V6, "select ExportType from Syrotor_ProGrp_Job where ProGrpIDNum = @Group", "@Group", Daily)))
        Assert.Equal("C:\Exports\", CStr(Db.Scalar(V6, "select FileLocation from Syrotor_ProGrp_Job where ProGrpIDNum = @Group", "@Group", Daily)).Trim)
        Assert.Equal("North", CStr(Db.Scalar(V6, "select p.DescreteValue from Syrotor_ProGrp_Item_Parameter p, Syrotor_ProGrp_Item i, Syrotor_ProGrp_Job j where p.ItemIDNum = i.ItemIDNum and i.JobIDNum = j.JobIDNum and j.ProGrpIDNum = @Group", "@Group", Daily)).Trim)
        Assert.Equal(CInt(FenvaRel.SDL.ExportType.FTP), CInt(Db.Scalar(V6, "select ExportType from Syrotor_ProGrp_Job where ProGrpIDNum = @Group", "@Group", Weekly)))
        ' The weekly job's FTPIDNum is converted to Short for GetFTPServerDetails, which must
        ' return the server and user set up by the old script.
        Dim Ftp As FenvaRel.SDL.FTPServer = Dal(Form).GetFTPServerDetails(CShort(Db.Scalar(V6, "select FTPIDNum from Syrotor_ProGrp_Job where ProGrpIDNum = @Group", "@Group", Weekly)))
        Assert.Equal("127.0.0.1", Ftp.ServerName)
        Assert.Equal("rmtest", Ftp.UserName)
        ' Both old reports are filed under a report group named "V5 Imported Reports".
        Assert.Equal(2, CInt(Db.Scalar(V6, "select count(*) from Syrotor_RPT where RPTGrpIDNum = (select RPTGrpIDNum from Syrotor_RPT_Group where GRPName = 'V5 Imported Reports')")))
        Return Form
    End Function

    <Fact>
    Public Sub ResetToTrialRewritesTheRegistrationAsExpired()
        Dim Form As DBUtility = NewForm()
        Dim Answers As New Answers("back to the trial version?", DialogResult.Yes)
        Using Answers
            Raise(Form, "cmdResetToTrial_Click", Form.cmdResetToTrial)
        End Using
        Assert.Contains("Installation has been reset to the trial version.", Answers.Said)
        Dim Check As New FenvaRel.DAL
        ' A new DAL must unlock the rewritten registration and find it unauthorized, with the
        ' trial date set to the fixed value asserted below.
        Assert.True(Check.Unlock("YOUR_UNLOCK_KEY"))
        Assert.False(Check.clsCurrentSoftwareState.Authorized)
        Assert.Equal(#4/1/1989#, Check.clsCurrentSoftwareState.TrialDate)
        ' The hidden button gives a 60-day trial again.
        Raise(Form, "Button2_Click", Form.Button2)
        Assert.True(Check.Unlock("YOUR_UNLOCK_KEY"))
        Assert.Equal(Today.AddDays(60), Check.clsCurrentSoftwareState.TrialDate)
    End Sub

    <Fact>
    Public Sub ResetToTrialAnsweredNoKeepsTheRegistration()
        Dim Form As DBUtility = NewForm()
        ' The file's raw text is compared, so answering No must leave the registration byte for
        ' byte as it was.
        Dim Before As String = File.ReadAllText(PrivateFile)
        Using New Answers("back to the trial version?", DialogResult.No)
            Raise(Form, "cmdResetToTrial_Click", Form.cmdResetToTrial)
        End Using
        Assert.Equal(Before, File.ReadAllText(PrivateFile))
    End Sub

    <Fact>
    Public Sub FileUpdateRequestWritesTheC2VFile()
        Dim Form As DBUtility = NewForm()
        Dim C2VFolder As String = Path.Combine(Folder, "c2v")
        Directory.CreateDirectory(C2VFolder)
        ' FolderPath answers the folder picker. The handler writes one UpdateRequest_*.C2V file
        ' there, which Single() checks.
        Dim Answers As New Answers() With {.FolderPath = C2VFolder}
        Using Answers
            Raise(Form, "cmdGenerateFileUpdate_Click", Form.cmdGenerateFileUpdate)
        End Using
        Dim Request As String = Directory.GetFiles(C2VFolder, "UpdateRequest_*.C2V").Single
        Assert.Contains(Answers.Said, Function(Said) Said.Contains("The update request was generated to:"))
        ' The request is the registration, encrypted with the DAL's registration key: trial, this computer.
        Dim Text As String = Dal(Form).DecryptData(File.ReadAllText(Request), Dal(Form).clsPrivatePassWD)
        Assert.Contains("|trial|", Text.ToLower)
        Assert.Contains(My.Computer.Name.ToLower, Text.ToLower)
    End Sub

    <Fact>
    Public Sub AnAuthorizationFileNotMadeForThisInstallationIsRefused()
        Dim Form As DBUtility = NewForm()
        Dim V2C As String = Path.Combine(Folder, "Authorization.V2C")
        ' The file is encrypted with a different key from the installation's, so applying it must
        ' fail and leave the registration unauthorized.
        File.WriteAllText(V2C, Dal(Form).EncryptData("not|an|authorization", "another key"))
        Dim Answers As New Answers() With {.FilePath = V2C}
        Using Answers
            Raise(Form, "cmdImportAuthFile_Click", Form.cmdImportAuthFile)
        End Using
        Assert.Contains("Failed to apply authorization file.", Answers.Said)
        Dim Check As New FenvaRel.DAL
        Assert.True(Check.Unlock("YOUR_UNLOCK_KEY"))
        Assert.False(Check.clsCurrentSoftwareState.Authorized)
    End Sub

    <Fact>
    Public Sub UserAndComputerSettingsAreSavedToTheirFiles()
        Dim Form As DBUtility = NewForm()
        ' Both option buttons are set explicitly, so the saved client mode does not depend on the
        ' order in which the radio group updates.
        Form.optClientOn.Checked = True
        Form.optClientOff.Checked = False
        Dim Answers As New Answers()
        Using Answers
            Raise(Form, "cmdSaveUserSetting_Click", Form.cmdSaveUserSetting)
            ' The computer settings are changed only after the user settings were saved. Each save
            ' must show exactly one "Saved data completed" message.
            Form.optReschedule.Checked = True
            Form.numQueueDepth.Value = 7
            Form.numHangAmount.Value = 120
            Form.txtArchiveFolder.Text = "/tmp/archive"
            Form.optLocalTime.Checked = True
            Raise(Form, "cmdSavePublicSettings_Click", Form.cmdSavePublicSettings)
        End Using
        Assert.Equal({"Saved data completed", "Saved data completed"}, Answers.Said.ToArray)
        ' A new DAL reloads the public and user settings files, so each saved value is checked as
        ' it was stored on disk.
        Dim Check As New FenvaRel.DAL
        Assert.True(Check.LoadPublicSettings())
        Assert.Equal(FenvaRel.SDL.ServiceStart.Reschedule, Check.clsCurrentSoftwareSettings.ServerStartUpMode)
        Assert.Equal(7, CInt(Check.clsCurrentSoftwareSettings.QueueDepth))
        Assert.Equal(120, CInt(Check.clsCurrentSoftwareSettings.ServerHangTime))
        Assert.Equal("/tmp/archive", Check.clsCurrentSoftwareSettings.ArchiveLocation)
        Assert.Equal(FenvaRel.SDL.TimeAs.Local, Check.clsCurrentSoftwareSettings.TimeFrom)
        Assert.True(Check.LoadUserSettitngs())
        Assert.True(Check.clsCurrentSoftwareState.ClientMode)
    End Sub

End Class
