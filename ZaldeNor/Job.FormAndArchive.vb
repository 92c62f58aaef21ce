Imports System.Data.Odbc
Imports FenvaRel
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class Job
    Inherits System.Windows.Forms.Form

    Public Function TextBoxCursorPos(ByVal txt As TextBox, ByVal X As Single, ByVal Y As Single) As Long
        Dim screenPoint As Point = New Point(CInt(X), CInt(Y))
        Dim clientPoint As Point = txt.PointToClient(screenPoint)
        ' The text box answers EM_CHARFROMPOS itself: user32's SendMessageA exists only on Windows.
        TextBoxCursorPos = txt.GetCharIndexFromPosition(clientPoint)
    End Function

#Region "Events"
#End Region


#Region "Class Construction"
    Public Sub New(ByVal SyrotorDAL As FenvaRel.DAL, ByVal GrpIDNum As Int16, ByVal IDNum As Int16)
        InitializeComponent()
        SyrotorDataAccess = SyrotorDAL 'Save a copy of the DataAccess in this class
        ' The tab pages are kept by position, so indexes 1, 2 and 3 must match the designer's tab
        ' order. They are taken before anything else touches the tabs.
        TabStorageExport = Me.tabJob.TabPages(2)    'Save a copy of the Tab
        TabStorageReports = Me.tabJob.TabPages(3)
        TabStorageMassDist = Me.tabJob.TabPages(1)
        ProGrpIDNum = GrpIDNum  'save the current ProGrpIDNum in this class
        JobIDNum = IDNum 'save the current ProIDNum in this class
        Me.txtGrpIDNum.Text = ProGrpIDNum


        'Coming from JOB_TYPE
        'Enable the Bulk Distribution, Mass Distribution and Encryption if Licensed
        If SyrotorDataAccess.clsCurrentSoftwareState.HasBulkEnabled = True Then
            Me.optTypeBulk.Enabled = True
        ElseIf DateDiff(DateInterval.Day, Date.Now, SyrotorDataAccess.clsCurrentSoftwareState.HasBulkTrialDate) > 0 Then
            Me.optTypeBulk.Text = "Bulk Distribution ( Trial )"
            Me.optTypeBulk.Enabled = True
        End If
        If SyrotorDataAccess.clsCurrentSoftwareState.HasMassEnabled = True Then
            Me.optTypeMass.Enabled = True
        ElseIf DateDiff(DateInterval.Day, Date.Now, SyrotorDataAccess.clsCurrentSoftwareState.HasMassTrialDate) > 0 Then
            Me.optTypeMass.Text = "Mass Distribution ( Trial )"
            Me.optTypeMass.Enabled = True
        End If
        If (SyrotorDataAccess.clsCurrentSoftwareState.HasEncryptionEnabled = True) Then
            Me.chkEnableEncryption.Enabled = True
            grpEncryption.Enabled = True
        ElseIf DateDiff(DateInterval.Day, Date.Now, SyrotorDataAccess.clsCurrentSoftwareState.HasEncryptionTrialDate) > 0 Then
            Me.chkEnableEncryption.Enabled = True
            grpEncryption.Enabled = True
        End If


        'Coming from JOB_FILES
        'Load up the Printers
        Dim PrinterName As String
        For Each PrinterName In PrinterSettings.InstalledPrinters
            cmbPrinters.Items.Add(PrinterName)
        Next PrinterName
        ' With no printers installed the list is empty, so no index is set.
        If cmbPrinters.Items.Count > 0 Then cmbPrinters.SelectedIndex = 0

        'The the Email Accounts
        With Me.cmbEmailAccount
            .DataSource = SyrotorDataAccess.GetAllEmailAccounts.Tables("Syrotor_Config_EmailAccounts")
            .DisplayMember = "Description"
            .ValueMember = "ID No"
            If .Items.Count > 0 Then .SelectedIndex = 0
            Dim DefaultEmailAccount As FenvaRel.SDL.DBConfig = SyrotorDataAccess.GetDBConfig()
            'Find the Default Email Account
            Dim intAcct As Integer
            ' Each index is selected in turn because SelectedValue can only be read for the
            ' current item.
            For intAcct = 0 To cmbEmailAccount.Items.Count - 1
                Me.cmbEmailAccount.SelectedIndex = intAcct
                If cmbEmailAccount.SelectedValue = DefaultEmailAccount.DefaultEmailAccount Then
                    Me.cmbEmailAccount.SelectedIndex = intAcct
                    Exit For
                End If
            Next
            ' If no account matches, the loop ends with intAcct equal to Count and the selection
            ' is cleared. An empty list also ends up here, since 0 >= 0.
            If intAcct >= Me.cmbEmailAccount.Items.Count Then Me.cmbEmailAccount.SelectedIndex = -1
        End With

        'Now setup the FTP Servers
        With Me.cmbFTP
            .DataSource = SyrotorDataAccess.GetAllFTPServers.Tables("Syrotor_Config_FTP")
            .DisplayMember = "Description"
            .ValueMember = "ID No"
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With

        'Load a list of Odbc Data Source Names(DSN)
        GetAllDSN()

    End Sub

    Private Sub Job_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' These run before any job data is loaded, so the controls start in the state for the
        ' default job type and export method.
        JobTypeChanged()
        ExportVia()

        Dim JobDetail As New SDL.JobDetail
        'check if we are adding or editing an existing Job
        If (JobIDNum = 0) Then
            ' Marks the job as new so FormClosing asks whether to keep it. The next number is
            ' written at once as a bare record, holding that ID while the form is open.
            chkNewRecord.Checked = True
            'Since we are adding a new Job, get get the next available number
            JobIDNum = SyrotorDataAccess.GetNextJobNumber
            Me.txtJobIDNum.Text = JobIDNum
            JobDetail.IDNum = JobIDNum
            JobDetail.ProGrpIDNum = ProGrpIDNum
            SyrotorDataAccess.PutJobObject(JobDetail)
        Else
            'Form load this form with current JobIDNum data
            Me.txtJobIDNum.Text = JobIDNum
            LoadJobDetail()
            RefreshItemGrid()
            If SyrotorDataAccess.clsCurrentSoftwareSettings.ArchiveLocation IsNot Nothing Then
                If IO.Directory.Exists(SyrotorDataAccess.clsCurrentSoftwareSettings.ArchiveLocation) Then
                    LoadArchive()
                    chkArchiveJob.Enabled = True
                Else
                    ' A missing archive folder is handled the same way as having no archive
                    ' location set.
                    chkArchiveJob.Enabled = False
                    grdArchivedReports.Visible = False
                    lblStoredExports.Visible = False
                    lblBottomStuff.Visible = False
                End If
            Else
                chkArchiveJob.Enabled = False
                grdArchivedReports.Visible = False
                lblStoredExports.Visible = False
                lblBottomStuff.Visible = False
            End If


            RefreshAdditionalFiles()

        End If
    End Sub

    Private Sub Job_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.chkNewRecord.Checked = True Then
            Dim Answer As DialogResult = MessageBox.Show("Do you want to save this Job?", "Save", MessageBoxButtons.YesNoCancel)
            If Answer = Windows.Forms.DialogResult.Yes Then
                ' The outcome depends on cmdSave's handler. A No answer below deletes the bare
                ' record written in Job_Shown.
                Me.cmdSave.PerformClick()
            ElseIf Answer = Windows.Forms.DialogResult.No Then
                SyrotorDataAccess.DeleteJobDetail(JobIDNum)
            ElseIf Answer = Windows.Forms.DialogResult.Cancel Then
                ' Cancel keeps the form open. Closing the dialog with its close box also returns
                ' Cancel.
                e.Cancel = True
            End If
        End If
    End Sub
#End Region

#Region "Form Item Properties"
    Private Sub LoadArchive()
        ' Expected layout: ArchiveLocation\ProGrpIDNum\JobIDNum\Item\files. A folder name that is
        ' not a number is passed over. A file name shorter than 11 characters is shown whole.
        ' Any other error ends loading with a message, leaving only the rows added so far.
        Try
            Dim CurrentDir, ProGrpIDNumDir, JobIDNumDir As System.IO.DirectoryInfo
            ' Upper bound 3 gives four slots, one for each grid column.
            Dim ArchivedFiles(3) As String
            Dim DirNum As Integer
            CurrentDir = New IO.DirectoryInfo(SyrotorDataAccess.clsCurrentSoftwareSettings.ArchiveLocation)
            ' Columns are added on every call, so calling this twice would duplicate them. Only
            ' Job_Shown calls it.
            grdArchivedReports.Columns.Add("1", "Report Item")
            grdArchivedReports.Columns.Add("2", "Report Name")
            grdArchivedReports.Columns.Add("3", "Creation Date")
            grdArchivedReports.Columns.Add("4", "Full Path")

            For Each ProGrpIDNumDir In CurrentDir.GetDirectories()
                ' Folder names are compared as numbers, so a folder named "007" matches ID 7.
                If Integer.TryParse(ProGrpIDNumDir.Name, DirNum) AndAlso DirNum = ProGrpIDNum Then
                    For Each JobIDNumDir In ProGrpIDNumDir.GetDirectories()
                        If Integer.TryParse(JobIDNumDir.Name, DirNum) AndAlso DirNum = JobIDNum Then
                            For Each ItemDir As System.IO.DirectoryInfo In JobIDNumDir.GetDirectories()
                                For Each Rept As System.IO.FileInfo In ItemDir.GetFiles
                                    ArchivedFiles(0) = ItemDir.Name     'Item
                                    ' The first 11 characters are dropped. For a file named
                                    ' "12345678901Sales.pdf", this shows "Sales.pdf".
                                    ArchivedFiles(1) = If(Rept.Name.Length >= 11, Rept.Name.Substring(11), Rept.Name)    'Report Name #'s 1-11 are the Exported Time and Exporttype
                                    ArchivedFiles(2) = Rept.LastWriteTime.ToString 'Exported Date
                                    ArchivedFiles(3) = Rept.FullName 'Full Path
                                    grdArchivedReports.Rows.Add(ArchivedFiles)
                                Next
                            Next
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            'Nothing has been done this far
            MessageBox.Show(ex.Message, "Archive", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

#End Region

#Region "Class Declarations"
    Private cls_DatabaseConnection As New OdbcConnection
#End Region
End Class
