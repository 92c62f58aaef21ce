' Event handlers for the main window. They set up its controls from the licence and settings state
' held in SyrotorDataAccess, keep the saved window state in step with the user, and guard closing.
' Load runs first and fills the labels, the status-bar text, the history list and the service
' groups. Shown then lays out the splash panel, binds the email combos through LoadEmailDropDowns,
' enables the navigation buttons for the software and client level, loads the service options and
' starts the activity worker. The clsScreenShown flag, set in Shown, is the state shared with
' Resize, which saves the window state only after startup; FormClosing refuses to close while
' another form is open.
Imports DevComponents.DotNetBar
Imports System.Threading
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles
Imports System.IO

Partial Public Class UserInterface
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads clsCurrentSoftwareState, clsCurrentSoftwareSettings and My.Settings, so that state
    ''' must already be loaded when the form loads. Each block below writes only its own controls
    ''' and none depends on another block's result, so the blocks can be reordered.
    ''' </summary>
    Private Sub UserInterface_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        StartupFade.Enabled = True

        ' The service status and settings groups are enabled only for an authenticated user in the
        ' Windows Administrators role. Any other user sees lblServiceAdmin in their place.
        If My.User.IsAuthenticated = True Then
            If My.User.IsInRole("Administrators") = True Then
                grpServiceCurrStatus.Enabled = True
                lblServiceAdmin.Visible = False
                grpServiceSettings.Enabled = True
            Else
                grpServiceCurrStatus.Enabled = False
                lblServiceAdmin.Visible = True
                grpServiceSettings.Enabled = False
            End If
        Else
            grpServiceCurrStatus.Enabled = False
            lblServiceAdmin.Visible = True
        End If

        ' A stored ScreenState of 1 reopens the window maximized; 0 or any other value opens it
        ' Normal. UserInterface_Resize writes this value back once the form has been shown.
        If My.Settings.ScreenState = 1 Then                     'Maximized  
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If

        '----------------------------------------------------------------------------
        ' Put together what is new data.
        '----------------------------------------------------------------------------

        lstVersionHistory.Items.Add("   Date           Version          Description")
        ' History rows are preformatted text lined up with spaces. A row starting with spaces
        ' continues the entry above it, and entries run newest first, so a new entry goes directly
        ' under this separator row.
        lstVersionHistory.Items.Add("------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------")
        lstVersionHistory.Items.Add("6-3-2016        6.4.5              Updated FTP processing.")
        lstVersionHistory.Items.Add("5-27-2014      6.4.4              (Beta Release) Corrected SFTP connection.")
        lstVersionHistory.Items.Add("1-7-2014        6.4.3              Correct schedule recalc when running multiple times a day.")
        lstVersionHistory.Items.Add("                                            Added options for importing V5 data.")
        lstVersionHistory.Items.Add("7-30-2013      6.4.2              Correct mass distribution and parameters issue.")
        lstVersionHistory.Items.Add("                                            Removed opening fade in and out to improve VPN / RDP connections.")
        lstVersionHistory.Items.Add("                                            Corrected error upgrading from patch 3 to patch 4 using the database utility.")
        lstVersionHistory.Items.Add("12-10-2012    6.4.1              Added custom periods.")
        lstVersionHistory.Items.Add("                                            Added Job sequence number.")
        lstVersionHistory.Items.Add("                                            Added stored procedures to ODBC parameter import.")
        lstVersionHistory.Items.Add("                                            Added export option of secure PDF to the High Encryption module.")
        lstVersionHistory.Items.Add("10-22-2012    6.3.3              Corrected reading parameters with single quote in name.")
        lstVersionHistory.Items.Add("8-28-2012      6.3.2              Corrected mass distribution reading connections schema.")
        lstVersionHistory.Items.Add("7-16-2012      6.3.1              Updated to database patch level 3.")
        lstVersionHistory.Items.Add("                                            Corrected loading Mass Distribution filters.")
        lstVersionHistory.Items.Add("                                            Adjusted service module error recovery.")
        lstVersionHistory.Items.Add("                                            Corrected Client / Viewer mode grid views and report loading.")
        lstVersionHistory.Items.Add("                                            Added support for viewer client.")
        lstVersionHistory.Items.Add("                                            Corrected run now update of schedule status.")
        lstVersionHistory.Items.Add("4-10-2012      6.2.31            Added Advanced Connection Properties test/beta to report object screen.")
        lstVersionHistory.Items.Add("                                            Added 'User' tab to database utility.")
        lstVersionHistory.Items.Add("3-21-2012      6.2.30            Adjusted report data source login for changing location.")
        lstVersionHistory.Items.Add("3-16-2012      6.2.29            Corrected multiple email address in emmbedded email.")
        lstVersionHistory.Items.Add("3-9-2012        6.2.28            Corrected dynamic mass distribution variables when no data is present.")
        lstVersionHistory.Items.Add("2-26-2012      6.2.27            Corrected multiple email address in dynamic variables.")
        lstVersionHistory.Items.Add("                                            Corrected email notice 'No attachment'.")
        lstVersionHistory.Items.Add("                                            Corrected mass failure notice on destination.")
        lstVersionHistory.Items.Add("2-16-2012      6.2.26            Corrected Encryption module activation.")
        lstVersionHistory.Items.Add("                                            Corrected Mass manual logging.")
        lstVersionHistory.Items.Add("                                            Corrected Mass variable linking.")
        lstVersionHistory.Items.Add("                                            Corrected client login.")
        lstVersionHistory.Items.Add("1-18-2012      6.2.25            Corrected FTP transfer error logging issue.")
        lstVersionHistory.Items.Add("1-16-2012      6.2.24            Added days of the week dynamic variables.")
        lstVersionHistory.Items.Add("                                            Updated ChilKat dll to version: 9.2.1.")
        lstVersionHistory.Items.Add("1-13-2012      6.2.23            Corrected error in version 5 import utility dynamic variables and export path.")
        lstVersionHistory.Items.Add("1-4-2012        6.2.22            Corrected error in userinterface when save report oject with no passwords entered.")
        lstVersionHistory.Items.Add("12-27-2011    6.2.21            Corrected FTP file transfer.")
        lstVersionHistory.Items.Add("                                            Correct database utility errors during new installtion.")
        lstVersionHistory.Items.Add("12-21-2011    6.2.20            Corrected 'IsNull' dynamic variable.")
        lstVersionHistory.Items.Add("                                            Added 'Run Now' via service to the pop up menu for the process group.")
        lstVersionHistory.Items.Add("                                            Correct error in processing destination.")
        lstVersionHistory.Items.Add("12-15-2011    6.2.19            Added 'Run Now' via service command line tool (AutoRMv6.exe).")
        lstVersionHistory.Items.Add("12-6-2011      6.2.18            Corrected issue with embedded HTML due to new temp file structure.")
        lstVersionHistory.Items.Add("12-1-2011      6.2.17            Corrected calculating schedule when using local time setting.")
        lstVersionHistory.Items.Add("                                            Corrected Email/File transfer issue due to new temp file layout.")
        lstVersionHistory.Items.Add("11-27-2011    6.2.16            Added option to use time from SQL database or from local system.")
        lstVersionHistory.Items.Add("                                            Corrected client mode logon.")
        lstVersionHistory.Items.Add("11-18-2011    6.2.15            Added standard edition option.")
        lstVersionHistory.Items.Add("                                            Corrected parameter storage when sub reports are used.")
        lstVersionHistory.Items.Add("                                            Corrected Mass Distribution module when multiple jobs are used in a single process group.")
        lstVersionHistory.Items.Add("                                            Corrected Mass Distribution module logging field value not name.")
        lstVersionHistory.Items.Add("                                            Corrected saving process group when on hold.")
        lstVersionHistory.Items.Add("                                            Corrected locking service client when in trial mode.")
        lstVersionHistory.Items.Add("                                            Corrected archive tab issues.")
        lstVersionHistory.Items.Add("10-14-2011    6.2.14            Adjusted HTML export options.")
        lstVersionHistory.Items.Add("                                            Adjusted Mass Distribution loading to correct error")
        lstVersionHistory.Items.Add("                                            Added auto switch to bulk module when adding more than one report item.")
        lstVersionHistory.Items.Add("                                            Corrected logging check box in mass distribution load.")
        lstVersionHistory.Items.Add("9-25-2011      6.2.13            Added additional files to copy.")
        lstVersionHistory.Items.Add("                                            Added move and copy features to jobs and items menus in process groups.")
        lstVersionHistory.Items.Add("                                            Corrected parameter bug in import utility.")
        lstVersionHistory.Items.Add("9-12-2011      6.2.12            Added Clone Feature to process groups for jobs.")
        lstVersionHistory.Items.Add("                                            Corrected issue tracking logins for sub reports.")
        lstVersionHistory.Items.Add("9-5-2011        6.2.11            Corrected bug when export type is printing.")
        lstVersionHistory.Items.Add("8-29-2011      6.2.10            Added ability to cancel run now.")
        lstVersionHistory.Items.Add("                                            Corrected error saving report object when more than one sub report is present.")
        lstVersionHistory.Items.Add("8-18-2011      6.2.9              Correct error save mass distribution object.")
        lstVersionHistory.Items.Add("                                            Corrected error when no records are returned forcing job to fail.")
        lstVersionHistory.Items.Add("8-14-2011      6.2.8              Added prompt when deleting a report that has report items attached.")
        lstVersionHistory.Items.Add("                                            Increased SMTP timeout to 10 seconds")
        lstVersionHistory.Items.Add("8-9-2011        6.2.7              Added Pos at X dynamic variables to jobs object.")
        lstVersionHistory.Items.Add("                                            Corrected service module issue when loading in local system account.")
        lstVersionHistory.Items.Add("                                            Correct previewing report items from Process Group and Job windows.")
        lstVersionHistory.Items.Add("7-29-2011      6.2.6              Correct service starting under local system account.")
        lstVersionHistory.Items.Add("7-28-2011      6.2.5              Correct internal database update.")
        lstVersionHistory.Items.Add("7-28-2011      6.2.4              Correct FTP or File transfer error.")
        lstVersionHistory.Items.Add("7-25-2011      6.2.3              Updated DevComponents dll.")
        lstVersionHistory.Items.Add("7-23-2011      6.2.2              Corrected error in saving new email account (ID:2054)")
        lstVersionHistory.Items.Add("6-27-2011      6.2.1              Initial release of patch 2")

        'Set the splash screen as the startup screen

        cmdHome.RaiseClick()

        ' While not authorized, the level is labelled as a trial with TrialDate in short-date
        ' form: Enterprise shows "Trial (ENTERPRISE) Expires:" followed by the date. Once
        ' authorized, only the level name appears. A level outside the four cases leaves the
        ' status text unchanged.
        If SyrotorDataAccess.clsCurrentSoftwareState.Authorized = False Then
            Select Case SyrotorDataAccess.clsCurrentSoftwareState.Level
                Case FenvaRel.SDL.SoftwareLevels.Basic
                    tssSoftwareLevel.Text = "  Software Level: Trial (BASIC) Expires: " & SyrotorDataAccess.clsCurrentSoftwareState.TrialDate.ToShortDateString & "  "
                Case FenvaRel.SDL.SoftwareLevels.Advanced
                    tssSoftwareLevel.Text = "  Software Level: Trial (ADVANCED) Expires: " & SyrotorDataAccess.clsCurrentSoftwareState.TrialDate.ToShortDateString & "  "
                Case FenvaRel.SDL.SoftwareLevels.Enterprise
                    tssSoftwareLevel.Text = "  Software Level: Trial (ENTERPRISE) Expires: " & SyrotorDataAccess.clsCurrentSoftwareState.TrialDate.ToShortDateString & "  "
                Case FenvaRel.SDL.SoftwareLevels.ViewerOnly
                    tssSoftwareLevel.Text = "  Software Level: Trial (Viewer Only) Expires: " & SyrotorDataAccess.clsCurrentSoftwareState.TrialDate.ToShortDateString & "  "
            End Select
        Else
            Select Case SyrotorDataAccess.clsCurrentSoftwareState.Level
                Case FenvaRel.SDL.SoftwareLevels.Basic
                    tssSoftwareLevel.Text = "  Software Level: BASIC  "
                Case FenvaRel.SDL.SoftwareLevels.Advanced
                    tssSoftwareLevel.Text = "  Software Level: ADVANCED  "
                Case FenvaRel.SDL.SoftwareLevels.Enterprise
                    tssSoftwareLevel.Text = "  Software Level: ENTERPRISE  "
                Case FenvaRel.SDL.SoftwareLevels.ViewerOnly
                    tssSoftwareLevel.Text = "  Software Level: VIEWER ONLY  "
            End Select
        End If


        ' Maps the assembly version parts to the wording users see: version 1.2.3 renders as
        ' "Version: 1  Patch: 2  Build: 3". The Revision part is not shown.
        tssVersion.Text = "  Version: " & My.Application.Info.Version.Major.ToString & "  Patch: " & My.Application.Info.Version.Minor.ToString & "  Build: " & My.Application.Info.Version.Build.ToString & "  "
        ' ToString on the enum gives the member's name, so a Master client reads "Client Type:
        ' Master".
        tssClientType.Text = "  Client Type: " & SyrotorDataAccess.clsCurrentSoftwareState.ClientLevel.ToString & "  "
        tssCopyright.Text = "  " & My.Application.Info.Copyright & "  "
        ' A TimeFrom of 0 means times come from the database; every other value is reported as the
        ' local system clock.
        If SyrotorDataAccess.clsCurrentSoftwareSettings.TimeFrom = 0 Then
            tssTimeFrom.Text = "Time Source: Database"
        Else
            tssTimeFrom.Text = "Time Source: Local System"
        End If


        'On the form load
        If SyrotorDataAccess.clsCurrentSoftwareState.Authorized = False Then
            ' The serial number, maintenance date and customer fields are filled only when
            ' authorized; a trial leaves them untouched. CStr formats MaintenanceDate with the
            ' current culture.
            lblSoftwareAuthStatus.Text = "Trial Version"
        Else
            lblSoftwareAuthStatus.Text = "Authorized"
            txtSerialNumber.Text = SyrotorDataAccess.clsCurrentSoftwareState.SerialNumber
            txtMaintenanceDate.Text = CStr(SyrotorDataAccess.clsCurrentSoftwareState.MaintenanceDate)
            txtCustomerName.Text = SyrotorDataAccess.clsCurrentSoftwareState.CustomerName
        End If

        'Load Current Software Level
        Select Case SyrotorDataAccess.clsCurrentSoftwareState.Level
            ' The service module is reported Enabled for the Enterprise level alone; every other
            ' level shows Disabled.
            Case FenvaRel.SDL.SoftwareLevels.Basic
                lblProgramLevel.Text = "BASIC"
                lblHasServiceModule.Text = "Disabled"
            Case FenvaRel.SDL.SoftwareLevels.Advanced
                lblProgramLevel.Text = "ADVANCED"
                lblHasServiceModule.Text = "Disabled"
            Case FenvaRel.SDL.SoftwareLevels.Enterprise
                lblProgramLevel.Text = "ENTERPRISE"
                lblHasServiceModule.Text = "Enabled"
            Case FenvaRel.SDL.SoftwareLevels.ViewerOnly
                lblProgramLevel.Text = "VIEWER ONLY"
                lblHasServiceModule.Text = "Disabled"
        End Select

        'Bulk Distribution
        If SyrotorDataAccess.clsCurrentSoftwareState.Level = FenvaRel.SDL.SoftwareLevels.ViewerOnly Then
            ' The viewer-only level forces all three add-on labels to Disabled, whatever the
            ' authorization or trial dates.
            lblHasBulkDist.Text = "Disabled"
            lblHasEncryption.Text = "Disabled"
            lblHasMassDist.Text = "Disabled"
        Else

            ' An authorized install may run a feature on trial. DateDiff counts days from now to
            ' HasBulkTrialDate, and only a positive count shows "Trial" with that date. A trial
            ' date three days ahead gives 3 and shows the trial; a date today or in the past gives
            ' 0 or less and shows Disabled.
            If SyrotorDataAccess.clsCurrentSoftwareState.Authorized = True Then
                If SyrotorDataAccess.clsCurrentSoftwareState.HasBulkEnabled = True Then
                    lblHasBulkDist.Text = "Enabled"
                Else
                    If DateDiff(DateInterval.Day, Now, SyrotorDataAccess.clsCurrentSoftwareState.HasBulkTrialDate) > 0 Then
                        lblHasBulkDist.Text = "Trial ( " & CStr(SyrotorDataAccess.clsCurrentSoftwareState.HasBulkTrialDate) & " )"
                    Else
                        lblHasBulkDist.Text = "Disabled"
                    End If
                End If
            Else
                ' An install that is not authorized ignores the per-feature trial date and uses
                ' the enabled flag alone.
                If SyrotorDataAccess.clsCurrentSoftwareState.HasBulkEnabled = True Then
                    lblHasBulkDist.Text = "Enabled"
                Else
                    lblHasBulkDist.Text = "Disabled"
                End If
            End If


            'Encryption
            If SyrotorDataAccess.clsCurrentSoftwareState.Authorized = True Then
                ' Encryption follows the same three-way rule as bulk distribution, using
                ' HasEncryptionEnabled and HasEncryptionTrialDate.
                If SyrotorDataAccess.clsCurrentSoftwareState.HasEncryptionEnabled = True Then
                    lblHasEncryption.Text = "Enabled"
                Else
                    If DateDiff(DateInterval.Day, Now, SyrotorDataAccess.clsCurrentSoftwareState.HasEncryptionTrialDate) > 0 Then
                        lblHasEncryption.Text = "Trial ( " & CStr(SyrotorDataAccess.clsCurrentSoftwareState.HasEncryptionTrialDate) & " )"
                    Else
                        lblHasEncryption.Text = "Disabled"
                    End If
                End If
            Else
                If SyrotorDataAccess.clsCurrentSoftwareState.HasEncryptionEnabled = True Then
                    lblHasEncryption.Text = "Enabled"
                Else
                    lblHasEncryption.Text = "Disabled"
                End If
            End If

            'Mass Dist
            If SyrotorDataAccess.clsCurrentSoftwareState.Authorized = True Then
                ' Mass distribution repeats the same rule with HasMassEnabled and
                ' HasMassTrialDate.
                If SyrotorDataAccess.clsCurrentSoftwareState.HasMassEnabled = True Then
                    lblHasMassDist.Text = "Enabled"
                Else
                    If DateDiff(DateInterval.Day, Now, SyrotorDataAccess.clsCurrentSoftwareState.HasMassTrialDate) > 0 Then
                        lblHasMassDist.Text = "Trial ( " & CStr(SyrotorDataAccess.clsCurrentSoftwareState.HasMassTrialDate) & " )"
                    Else
                        lblHasMassDist.Text = "Disabled"
                    End If
                End If
            Else
                If SyrotorDataAccess.clsCurrentSoftwareState.HasMassEnabled = True Then
                    lblHasMassDist.Text = "Enabled"
                Else
                    lblHasMassDist.Text = "Disabled"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs after Load, the first time the form is displayed. It decides the splash content, the
    ''' button availability and the service options, then starts the background activity worker
    ''' last.
    ''' </summary>
    Private Sub UserInterface_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim blnInternetAccess As Boolean

        ' Set before any layout work, so from here on UserInterface_Resize writes the window state
        ' to My.Settings.
        clsScreenShown = True


        ' Both splash views start hidden and pnlBackground sits to the right of the 160-pixel left
        ' column. A 1024×768 form gives a panel 854 wide and 698 high at x 160.
        WebBrowser1.Visible = False
        PictureBox1.Visible = False
        pnlBackground.Location = New Point(160, 0)
        pnlBackground.Width = Me.Width - 170
        pnlBackground.Height = Me.Height - 70
        Try
            ' With no configured address, the default page is used only if a ping to its host
            ' succeeds; otherwise the static picture is shown. A ping that throws, or a configured
            ' address the Uri constructor rejects as malformed, falls into the Catch, which uses
            ' the same picture fallback.
            If SyrotorDataAccess.clsCurrentSoftwareSettings.SplashScreenAddress = "" Then
                'No splash address found use the default
                blnInternetAccess = My.Computer.Network.Ping("www.splashhost.example")

                If blnInternetAccess = True Then

                    'Handle Version 4 to all mode
                    PictureBox1.Visible = False
                    WebBrowser1.Visible = True
                    WebBrowser1.Navigate(New Uri("http://splashhost.example/v6mainsplash.htm"))
                    WebBrowser1.Location = New Point(0, 0)
                    ' The browser is 180 pixels narrower than the form and 70 pixels shorter, so a
                    ' 1024×768 form gives 844×698.
                    WebBrowser1.Width = Me.Width - 10 - 170
                    WebBrowser1.Height = Me.Height - 70

                Else
                    'Handle old mode
                    WebBrowser1.Visible = False
                    PictureBox1.Visible = True
                    PictureBox1.Location = New Point(0, 0)
                    PictureBox1.Width = pnlBackground.Width - 8
                    ' Height keeps a 0.53 ratio to width. With an 854-wide panel the picture is
                    ' 846 wide and about 448 high, once the product is converted to the Integer
                    ' property. Resize repeats this so the ratio holds as the window changes.
                    PictureBox1.Height = PictureBox1.Width * 0.53
                End If
            Else
                ' A configured address is used without a reachability check. Navigate returns
                ' before the page loads, so a page that fails later does not reach the Catch; only
                ' exceptions thrown while navigating or sizing do.
                WebBrowser1.Navigate(New Uri(SyrotorDataAccess.clsCurrentSoftwareSettings.SplashScreenAddress))
                PictureBox1.Visible = False
                WebBrowser1.Visible = True
                WebBrowser1.Location = New Point(0, 0)
                WebBrowser1.Width = Me.Width - 10 - 170
                WebBrowser1.Height = Me.Height - 70
            End If

        Catch ex As Exception
            'Handle general error
            WebBrowser1.Visible = False
            ' Same layout as the offline branch, so any error above still leaves a sized picture
            ' in the panel.
            PictureBox1.Visible = True
            PictureBox1.Location = New Point(0, 0)
            PictureBox1.Width = pnlBackground.Width - 8
            PictureBox1.Height = PictureBox1.Width * 0.53

        End Try

        ' The panel is shown only after its child has been chosen and sized.
        pnlBackground.Visible = True

        'Load up the email address dropdowns on the options screen
        LoadEmailDropDowns()

        'Build Client Level
        If SyrotorDataAccess.clsCurrentSoftwareState.Level = FenvaRel.SDL.SoftwareLevels.ViewerOnly Then
            ' At the viewer-only level, storage, options and user stay available, while the timer,
            ' schedule and the service, email and FTP option buttons are off. The client level is
            ' not consulted on this path.
            cmdStartMainTimer.Enabled = False
            cmdSchedule.Enabled = False
            cmdStorage.Enabled = True
            cmdOptions.Enabled = True
            cmdUser.Enabled = True
            cmdOptionsService.Enabled = False
            cmdOptionsEmail.Enabled = False
            cmdOptionsFTP.Enabled = False
        Else
            If SyrotorDataAccess.clsCurrentSoftwareState.Level = FenvaRel.SDL.SoftwareLevels.Basic Then
                ' The Basic level is refused outright. After the message, End terminates the
                ' process at once without raising the form's closing events, so nothing after this
                ' line runs.
                MessageBox.Show("Sorry, this Software level is currently not supported!  I must close.")
                End
            Else
                ' For the remaining levels the client level decides. Master and MasterClient get
                ' all five buttons, Client gets only schedule and storage, and Viewer or any
                ' unlisted level gets none. The service, email and FTP option buttons are not set
                ' on this path.
                If SyrotorDataAccess.clsCurrentSoftwareState.ClientLevel = FenvaRel.SDL.ClientLevels.Master Then
                    cmdStartMainTimer.Enabled = True
                    cmdSchedule.Enabled = True
                    cmdStorage.Enabled = True
                    cmdOptions.Enabled = True
                    cmdUser.Enabled = True
                Else
                    If SyrotorDataAccess.clsCurrentSoftwareState.ClientLevel = FenvaRel.SDL.ClientLevels.MasterClient Then
                        cmdStartMainTimer.Enabled = True
                        cmdSchedule.Enabled = True
                        cmdStorage.Enabled = True
                        cmdOptions.Enabled = True
                        cmdUser.Enabled = True
                    Else
                        If SyrotorDataAccess.clsCurrentSoftwareState.ClientLevel = FenvaRel.SDL.ClientLevels.Client Then
                            cmdStartMainTimer.Enabled = False
                            cmdSchedule.Enabled = True
                            cmdStorage.Enabled = True
                            cmdOptions.Enabled = False
                            cmdUser.Enabled = False
                        Else
                            If SyrotorDataAccess.clsCurrentSoftwareState.ClientLevel = FenvaRel.SDL.ClientLevels.Viewer Then
                                cmdStartMainTimer.Enabled = False
                                cmdSchedule.Enabled = False
                                cmdStorage.Enabled = False
                                cmdOptions.Enabled = False
                                cmdUser.Enabled = False
                            Else
                                cmdStartMainTimer.Enabled = False
                                cmdSchedule.Enabled = False
                                cmdStorage.Enabled = False
                                cmdOptions.Enabled = False
                                cmdUser.Enabled = False
                            End If
                        End If
                    End If
                End If
            End If
        End If


        'Set the program so that when the computer boots system it starts correctly
        If SyrotorDataAccess.clsCurrentSoftwareSettings.ServerStartUpMode = FenvaRel.SDL.ServiceStart.Normal Then
            ' Each of the three ServerStartUpMode values checks its matching option; any other
            ' value leaves all three options as they were.
            optNothing.Checked = True
        Else
            If SyrotorDataAccess.clsCurrentSoftwareSettings.ServerStartUpMode = FenvaRel.SDL.ServiceStart.Reschedule Then
                optReschedule.Checked = True
            Else
                If SyrotorDataAccess.clsCurrentSoftwareSettings.ServerStartUpMode = FenvaRel.SDL.ServiceStart.RunReschedule Then
                    optRunReschedule.Checked = True
                End If
            End If
        End If

        'Load the Queue depth
        numQueueDepth.Value = SyrotorDataAccess.clsCurrentSoftwareSettings.QueueDepth
        ' NumericUpDown.Value throws ArgumentOutOfRangeException for a value outside Minimum and
        ' Maximum. QueueDepth and ServerHangTime must therefore lie within the ranges set on these
        ' controls, as nothing here catches the error.
        numHangAmount.Value = SyrotorDataAccess.clsCurrentSoftwareSettings.ServerHangTime

        'Set the Core Memory buffer
        txtTempfileLocation.Text = System.IO.Path.GetTempPath & "IXRORIO Programming\"


        'Prep the Activity drop downs
        SyrotorDataAccess.UpdateDBActivity("")

        ' Both flags are set before RunWorkerAsync, so the worker may report progress and be
        ' cancelled. RunWorkerAsync throws if the worker is already busy, but Shown is raised only
        ' on the first display, so it starts once. UpdateDBActivity("") completes on the UI thread
        ' before the worker starts.
        wrkActivity.WorkerReportsProgress = True
        wrkActivity.WorkerSupportsCancellation = True
        wrkActivity.RunWorkerAsync()

    End Sub


    ''' <summary>
    ''' Once the form has been shown, any resize stores 1 for maximized and 0 for normal or
    ''' minimized, the value Load reads back. Resizes during startup are ignored, so layout before
    ''' Shown cannot overwrite the saved state.
    ''' </summary>
    Private Sub UserInterface_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        If clsScreenShown = True Then
            If WindowState = FormWindowState.Maximized Then
                My.Settings.ScreenState = 1
            Else
                My.Settings.ScreenState = 0
            End If
        End If

        ' Keeps the fallback picture 8 pixels narrower than the panel, with a height of 0.53 of
        ' its width, whether or not it is visible. A 1008-wide panel gives 1000×530.
        PictureBox1.Width = pnlBackground.Width - 8
        PictureBox1.Height = PictureBox1.Width * 0.53

    End Sub

    ''' <summary>
    ''' Closing is refused while any open form other than this one exists. Forms are told apart only
    ''' by their Name, so a form named "UserInterface" never blocks. The first other form found
    ''' triggers a single message, sets e.Cancel and ends the handler.
    ''' </summary>
    Private Sub UserInterface_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Verify All windows are closed except for this one
        For Each objForms As Form In My.Application.OpenForms
            If objForms.Name <> "UserInterface" Then
                MessageBox.Show("You must close all open windows before closing Belrotro Report Manager!", "Closing", MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' Used to load the default email drop downs on the user interface window.
    ''' </summary>
    ''' <remarks>This information is stored in the database.  If this
    ''' process changes this procedure will need to change</remarks>
    Private Sub LoadEmailDropDowns()

        'Populate the email dropdown
        Try
            ' Both combos bind to the "Syrotor_Config_EmailAccounts" table, each from its own
            ' GetAllEmailAccounts call. They display Description and carry "ID No" as the value
            ' matched against the stored defaults below. Any exception in binding or matching ends
            ' the method silently, leaving the combos as far as they got, and Shown carries on.
            With cmbEmailAccounts
                .DataSource = SyrotorDataAccess.GetAllEmailAccounts.Tables("Syrotor_Config_EmailAccounts")
                .DisplayMember = "Description"
                .ValueMember = "ID No"
            End With

            With cmbEmailError
                .DataSource = SyrotorDataAccess.GetAllEmailAccounts.Tables("Syrotor_Config_EmailAccounts")
                .DisplayMember = "Description"
                .ValueMember = "ID No"
            End With

            Dim objUserDefaults As FenvaRel.SDL.DBConfig
            ' GetDBConfig supplies the stored default account ID and the error-notice account ID
            ' that the two loops look for.
            objUserDefaults = SyrotorDataAccess.GetDBConfig()

            With cmbEmailAccounts
                Dim intCounter As Integer

                ' Walks the items by setting SelectedIndex and comparing SelectedValue with the
                ' default; on a match, Exit For leaves intCounter at that index. Without a match
                ' the loop ends with intCounter equal to Items.Count, for example 3 for three
                ' accounts, and the check below clears the selection to -1. An empty list gives 0
                ' >= 0 and also -1.
                For intCounter = 0 To .Items.Count - 1
                    .SelectedIndex = intCounter
                    ' SelectedValue is an Object, so = compares it with the stored ID at run time
                    ' rather than by reference.
                    If .SelectedValue = objUserDefaults.DefaultEmailAccount Then
                        .SelectedIndex = intCounter
                        Exit For
                    End If
                Next
                If intCounter >= .Items.Count Then
                    .SelectedIndex = -1
                End If
            End With

            With cmbEmailError
                Dim intCounter As Integer

                ' Same search for the error-notice account against EmailOnError, leaving no
                ' selection when no item's ID matches or the list is empty.
                For intCounter = 0 To .Items.Count - 1
                    .SelectedIndex = intCounter
                    If .SelectedValue = objUserDefaults.EmailOnError Then
                        .SelectedIndex = intCounter
                        Exit For
                    End If
                Next

                If intCounter >= .Items.Count Then
                    .SelectedIndex = -1
                End If
            End With
        Catch ex As Exception
            'Load failed. Is there an Email Address there? Can't load system times until this happens.
            'leave method!
        End Try

    End Sub

End Class
