' Runs program startup behind a splash form. A single timer tick creates the data-access object,
' unlocks it, connects, compares the database patch level with the program's minor version and
' registers this client, advancing the progress bar after each step. Any failure shows a message
' and ends the process. Licensed installs go straight to UserInterface. Trial installs stay on the
' form until the start button copies the chosen options into the shared software state and opens
' UserInterface with the same data-access object. Until that handoff, errors the object raises
' arrive through ErrorEvent.
Imports System.Reflection

Public Class frmStartup

    ''' <summary>
    ''' Declared WithEvents so the Handles clause on ErrorEvent is wired to whichever instance is
    ''' assigned here, including the one created in MainStartupProc.
    ''' </summary>
    Private WithEvents SyrotorDataAccess As FenvaRel.DAL
    ''' <summary>
    ''' Compared with the maintenance date on the licensed path; a maintenance date earlier than
    ''' this value stops startup.
    ''' </summary>
    Dim ExeDate As Date

    ''' <summary>
    ''' Looks for 520, 521 or 522 in the first message and shows a connection hint first; a code
    ''' found at position 0 does not count, because the test is greater than zero. The full details
    ''' box follows in every case.
    ''' </summary>
    Private Sub ErrorEvent(ByVal MSG1 As String, ByVal MSG2 As String, ByVal stack As String, ByVal close As Boolean) Handles SyrotorDataAccess.ErrorHasHappened
        If MSG1.IndexOf("520") > 0 Then
            MessageBox.Show("Unable to connect to the database. Please run the Belrotro Database utility to check the connection to your SQL Server.", "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf MSG1.IndexOf("521") > 0 Then
            MessageBox.Show("Unable to connect to the database. Please run the Belrotro Database Utility to check the connection to your SQL Server.", "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf MSG1.IndexOf("522") > 0 Then
            MessageBox.Show("Unable to connect to the database. Please run the Belrotro Database utility to check the connection to your SQL Server.", "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' Shown whether or not a connection hint appeared, so the user may see two boxes for one
        ' error.
        MessageBox.Show(MSG1 & vbLf & MSG2 & vbLf & " Stack:" + stack)
        ' End stops the whole process at once, so no later startup step runs when the data layer
        ' asks to close.
        If close = True Then End
    End Sub


    ''' <summary>
    ''' Shows one box per argument; GetCommandLineArgs puts the executable path first, so at least
    ''' one box always appears. There is no Return, so the result is the default False.
    ''' </summary>
    Private Function LoadSwitches() As Boolean
        ' Get the command line arguments.
        Dim args() As String = System.Environment.GetCommandLineArgs()
        Dim SwitchStr As String
        For Each SwitchStr In args
            MessageBox.Show("Switch:" & SwitchStr)
        Next
    End Function

    ''' <summary>
    ''' Major, Minor and Build are shown as Version, Patch and Build. Minor as the patch number is
    ''' the same value MainStartupProc checks against the database patch level.
    ''' </summary>
    Private Sub FrmWelcome_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblCopyright.Text = "  " & My.Application.Info.Copyright & "  "
        lblVersionInfo.Text = "  Version: " & My.Application.Info.Version.Major.ToString & "  Patch: " & My.Application.Info.Version.Minor.ToString & "  Build: " & My.Application.Info.Version.Build.ToString & "  "
    End Sub

    ''' <summary>
    ''' The timer is switched off first so this long sequence runs once; otherwise the next Tick
    ''' would start it again. The work runs on the UI thread, which is why each progress step is
    ''' followed by Refresh to repaint before the next blocking call.
    ''' </summary>
    Private Sub MainStartupProc(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStartup.Tick
        'Turn off timer and start loading..
        tmrStartup.Enabled = False

        Dim ClientMode As FenvaRel.SDL.ClientLevels
        barLoadStatus.Value = 2
        Me.Refresh()
        ' Assigning the WithEvents field here connects ErrorEvent before Unlock or Connect can
        ' raise errors.
        SyrotorDataAccess = New FenvaRel.DAL
        barLoadStatus.Value = 3
        Me.Refresh()
        If SyrotorDataAccess.Unlock("YOUR-UNLOCK-CODE") = True Then
            barLoadStatus.Value = 4
            Me.Refresh()
            If SyrotorDataAccess.Connect(True) = True Then
                barLoadStatus.Value = 5
                Me.Refresh()
                'Check Version information in database.
                Dim dbconfig As FenvaRel.SDL.DBConfig = SyrotorDataAccess.GetDBConfig
                ' Equal patch levels fall through with nothing to do; only a mismatch enters the
                ' Else. For example, a program version of 3.7 needs database patch level 7.
                If dbconfig.PatchLevel = My.Application.Info.Version.Minor Then
                Else
                    MessageBox.Show("A database upgraded is required because of a mismatch in patch levels." & _
                    vbLf & "    Current software patch level: " & My.Application.Info.Version.Minor.ToString & vbLf & _
                    "    Current database patch level: " & dbconfig.PatchLevel.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' The utility is started from the folder holding the running assembly,
                    ' minimized with focus, and then this program ends so the upgrade can run.
                    Shell(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location), "Database Utility.exe"), AppWinStyle.MinimizedFocus)
                    End
                End If
                barLoadStatus.Value = 6
                Me.Refresh()
            Else
                MessageBox.Show("Error connecting to database.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End If
        Else
            MessageBox.Show("Error unlocking DAL module.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If
        ' A False ClientMode flag means the program tries to start as Master; True means it tries
        ' MasterClient.
        If SyrotorDataAccess.clsCurrentSoftwareState.ClientMode = False Then
            ClientMode = FenvaRel.SDL.ClientLevels.Master
        Else
            ClientMode = FenvaRel.SDL.ClientLevels.MasterClient
        End If
        barLoadStatus.Value = 7
        Me.Refresh()
        ' A False result ends the program right after the message; the colon puts both statements
        ' on the If line.
        If SyrotorDataAccess.StartClient(ClientMode) = False Then MessageBox.Show("Error registering or connecting user into database.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) : End
        barLoadStatus.Value = 8
        Me.Refresh()
        ' Branches on the level StartClient left in the software state. Statuses with no
        ' statements, such as SystemMaster, go on to the license check unchanged.
        Select Case SyrotorDataAccess.clsCurrentSoftwareState.ClientLevel
            Case FenvaRel.SDL.ClientStatus.Locked
                ' A lock when acting as Master gives one retry as MasterClient. The retry counts
                ' only if the stored level then equals MasterClient; declining, or a lock in any
                ' other mode, ends the program.
                If ClientMode = FenvaRel.SDL.ClientLevels.Master Then
                    If MessageBox.Show("An error occured while trying to connect as the system master.  Do you want to try to connect as a Remote Admin?", "Connection Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                        ClientMode = FenvaRel.SDL.ClientLevels.MasterClient
                        If SyrotorDataAccess.StartClient(ClientMode) = True Then
                            If SyrotorDataAccess.clsCurrentSoftwareState.ClientLevel = FenvaRel.SDL.ClientLevels.MasterClient Then
                            Else
                                MessageBox.Show("Error registering or connecting user into database.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End
                            End If
                        Else
                            MessageBox.Show("Error registering or connecting user into database.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End
                        End If
                    Else
                        End
                    End If
                Else
                    MessageBox.Show("Error registering or connecting user into database.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) : End
                End If
            Case FenvaRel.SDL.ClientStatus.IDLocked
                MessageBox.Show("This client ID is locked." & vbLf & "Please see your system administrator.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            ' StartClient is called again for a new client, and the welcome appears only if the
            ' resulting level equals the requested mode.
            Case FenvaRel.SDL.ClientStatus.NewClient
                SyrotorDataAccess.StartClient(ClientMode)
                If SyrotorDataAccess.clsCurrentSoftwareState.ClientLevel = ClientMode Then
                    MessageBox.Show("Welcome new user to Belrotro Report Manager!", "New User", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            ' Declining ends the program. If AddNewRegistration returns False, startup continues
            ' without calling ClientRegistration.
            Case FenvaRel.SDL.ClientStatus.NotRegistered
                If MessageBox.Show("Do you wish to connect to Belrotro Report Manager?", "New User", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    If SyrotorDataAccess.AddNewRegistration(ClientMode) = True Then
                        If SyrotorDataAccess.ClientRegistration(ClientMode) = False Then
                            MessageBox.Show("Error registering or connecting user into database.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End
                        End If
                    End If
                Else
                    End
                End If
            ' A promoted admin pushes private data with True, while Connected and
            ' SuspectedCorruption both call TransferPrivateData instead.
            Case FenvaRel.SDL.ClientStatus.AdminPromoted
                SyrotorDataAccess.PutPrivateData(True)
            Case FenvaRel.SDL.ClientStatus.Connected
                SyrotorDataAccess.TransferPrivateData()
            Case FenvaRel.SDL.ClientStatus.SuspectedCorruption
                SyrotorDataAccess.TransferPrivateData()
            Case FenvaRel.SDL.ClientStatus.SuspectedNetworkLatency
            Case FenvaRel.SDL.ClientStatus.SwitchClientAdminToRemote
            Case FenvaRel.SDL.ClientStatus.SwitchClientRemoteToAdmin
            Case FenvaRel.SDL.ClientStatus.SystemMaster
        End Select
        barLoadStatus.Value = 9
        Me.Refresh()
        barLoadStatus.Value = 10
        Me.Refresh()
        lblLoading.Text = "Completed"
        Dim TrialDiff As Short
        If SyrotorDataAccess.clsCurrentSoftwareState.Authorized = False Then
            ' Days from the trial date until now: a trial date 10 days ahead gives -10, and one 3
            ' days past gives 3.
            TrialDiff = CShort(DateDiff(DateInterval.Day, SyrotorDataAccess.clsCurrentSoftwareState.TrialDate, Now))
            ' Only a positive count ends the trial, so on the trial date itself, where the count
            ' is 0, the selection group still shows "0 Days".
            If TrialDiff > 0 Then
                grpSelectTrial.Visible = False
                grpTrialOver.Visible = True

            Else
                ' Math.Abs turns the negative remaining count into the number shown, so -10
                ' appears as 10 days.
                lblExpireIn.Text = "Your trial will expire in :" & Math.Abs(TrialDiff).ToString & " Days (" & SyrotorDataAccess.clsCurrentSoftwareState.TrialDate.ToShortDateString & ")"
                cmdStartClient.Visible = True
                grpSelectTrial.Visible = True
            End If
        Else
            ' The colon places End on the same line as the message, so the program exits as soon
            ' as the box is closed.
            If SyrotorDataAccess.clsCurrentSoftwareState.MaintenanceDate < ExeDate Then
                MessageBox.Show("This application is newer than your maintenance date.  I am sorry but I can not let you continue." & vbLf & "Please contact the sales department to extend your maintenance.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) : End
            End If
            grpLoading.Visible = False
            grpSelectTrial.Visible = False
            PictureBox1.Visible = True
            lblLoading.Text = "Completed"
            Me.Refresh()
            ' The half-second pause keeps the completed splash visible before the main window
            ' replaces it.
            System.Threading.Thread.Sleep(500)
            grpLoading.Visible = False
            ' The same connected data-access object is passed on, so UserInterface uses the client
            ' registration and software state set up here.
            Dim NewUserInterface As New UserInterface(SyrotorDataAccess)
            NewUserInterface.Show()
            Me.Close()
            Me.Dispose()
            ' Detaching the handler means later errors from the shared object no longer reach this
            ' closed form's ErrorEvent.
            RemoveHandler SyrotorDataAccess.ErrorHasHappened, AddressOf ErrorEvent
        End If
    End Sub


    Private Sub cmdStartClient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartClient.Click
        grpLoading.Visible = False
        grpSelectTrial.Visible = False
        PictureBox1.Visible = True
        Me.Refresh()
        '**************************************************
        '* Set Application Licensing
        '**************************************************
        If optBasic.Checked = True Then
            SyrotorDataAccess.clsCurrentSoftwareState.Level = FenvaRel.SDL.SoftwareLevels.Basic
        ElseIf optAdvanced.Checked = True Then
            SyrotorDataAccess.clsCurrentSoftwareState.Level = FenvaRel.SDL.SoftwareLevels.Advanced
        ElseIf optEnterprise.Checked = True Then
            SyrotorDataAccess.clsCurrentSoftwareState.Level = FenvaRel.SDL.SoftwareLevels.Enterprise
        ElseIf optViewerOnly.Checked = True Then
            SyrotorDataAccess.clsCurrentSoftwareState.Level = FenvaRel.SDL.SoftwareLevels.ViewerOnly
        End If
        ' Each check box sets its flag explicitly to True or False, so unchecked features are
        ' turned off rather than left as before.
        If chkEnableBulk.Checked = True Then
            SyrotorDataAccess.clsCurrentSoftwareState.HasBulkEnabled = True
        Else
            SyrotorDataAccess.clsCurrentSoftwareState.HasBulkEnabled = False
        End If
        If chkEnableEncryption.Checked = True Then
            SyrotorDataAccess.clsCurrentSoftwareState.HasEncryptionEnabled = True
        Else
            SyrotorDataAccess.clsCurrentSoftwareState.HasEncryptionEnabled = False
        End If
        If chkEnableMass.Checked = True Then
            SyrotorDataAccess.clsCurrentSoftwareState.HasMassEnabled = True
        Else
            SyrotorDataAccess.clsCurrentSoftwareState.HasMassEnabled = False
        End If
        ' This handoff matches the licensed path: show UserInterface with the shared object, close
        ' and dispose this form, then detach its error handler.
        Dim NewUserInterface As New UserInterface(SyrotorDataAccess)
        NewUserInterface.Show()
        Me.Close()
        Me.Dispose()
        RemoveHandler SyrotorDataAccess.ErrorHasHappened, AddressOf ErrorEvent
    End Sub

    ''' <summary>
    ''' Closing from the splash ends the whole process, not just this form.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        End
    End Sub
End Class
