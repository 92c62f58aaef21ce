' Sends a job's exported report output to its destination: a directory, a printer through the
' Crystal Reports engine, or an FTP, FTPS or SFTP server through Chilkat. The directory and FTP
' paths both walk the subfolders under CLS_MasterExportPath rather than the files directly in it.
' Each delivered file is appended to the pipe-separated CLS_ProcessInfo.FileNames and ExportsLoc
' lists. SendToFTP reads the server record and passes plain and TLS/SSL sessions to
' ProcessNormalFTP, which uploads each file through PutFtpFile, and SSH sessions to ProcessSecFTP.
' Each method returns True at once when CLS_UserStopped is set, gates progress logging on
' CLS_SystemLogLevel, and on a general exception logs it, raises ErrorHasHappened and returns
' False.
Imports FenvaRel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Partial Public Class TallaBexClass

#Region "Send functions"

#Region "Send to Dir"
    ''' <summary>
    ''' Walks the export tree three levels below CLS_MasterExportPath and copies files into the
    ''' folder that ReplaceWithDynamic builds from JobInfo.FileLocation. Files in first- and
    ''' second-level folders land flat in the destination, while each third-level folder gets a
    ''' matching subfolder. Example: Export\A\x.pdf and Export\A\B\y.pdf become Dest\x.pdf and
    ''' Dest\y.pdf, but Export\A\B\C\z.pdf becomes Dest\C\z.pdf. Files lying directly in
    ''' CLS_MasterExportPath and folders below the third level are not visited.
    ''' </summary>
    Private Function SentToDir(ByVal JobInfo As SDL.JobDetail) As Boolean
        ' ErrorID is a fixed tag for this method; it goes into every log entry and into the title
        ' of the ErrorHasHappened event, and each send method in this class uses its own value.
        Dim ErrorID As Short = 3360
        ' A user stop returns True, the same result as a finished send, so callers cannot tell the
        ' two apart from the Boolean alone.
        If CLS_UserStopped = True Then Return True
        ' OMG-level entries are logged under JobInfo.IDNum and Low-level entries under
        ' CLS_ProcessInfo.JobID, so the two may file under different ids.
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", ErrorID, "Entering proceedure", "")
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.Low Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Sending to directory", "")
        Try
            ' The expanded location is the base of every destination path below, joined to folder
            ' and file names with a single backslash.
            Dim LogicDeviceDirString As String = ReplaceWithDynamic(JobInfo.FileLocation)
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", ErrorID, "Set destination dir to:" & LogicDeviceDirString, "")

            'create directory object in current working dir
            Dim CurrentDirectory As New IO.DirectoryInfo(CLS_MasterExportPath)
            'place sub directories into an array of directory object
            For Each CurrDir In CurrentDirectory.GetDirectories
                If CLS_SystemLogLevel >= SDL.SystemLogLevel.Low Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Found directory :" & CurrDir.Name, "")
                ' MoveFilesInDir's Boolean is not checked, so a failed copy in one folder is
                ' reported only through that method's own log entry and ErrorHasHappened event
                ' while the walk carries on with the next folder.
                MoveFilesInDir(JobInfo, CurrDir, LogicDeviceDirString)
                For Each SubDir In CurrDir.GetDirectories
                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.Low Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Found directory :" & SubDir.Name, "")
                    MoveFilesInDir(JobInfo, SubDir, LogicDeviceDirString)
                    For Each GrandSubDir In SubDir.GetDirectories
                        ' The subfolder is created here, outside MoveFilesInDir, so it exists even
                        ' when GrandSubDir holds no files; MoveFilesInDir only creates its
                        ' destination once it finds a file.
                        If System.IO.Directory.Exists(LogicDeviceDirString & "\" & GrandSubDir.Name) = False Then
                            System.IO.Directory.CreateDirectory(LogicDeviceDirString & "\" & GrandSubDir.Name)
                        End If
                        ' Third-level folders with the same name under different parents share one
                        ' destination subfolder, so their files mix and any same-named files meet
                        ' the Overwrite rule in MoveFilesInDir.
                        MoveFilesInDir(JobInfo, GrandSubDir, LogicDeviceDirString & "\" & GrandSubDir.Name)
                    Next
                Next
            Next
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", ErrorID, "Exiting proceedure", "")
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.Low Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Sending to directory completed", "")
            CurrentDirectory = Nothing
            Return True
        Catch ex As IO.DirectoryNotFoundException
            ' A DirectoryNotFoundException, such as GetDirectories raises when
            ' CLS_MasterExportPath does not exist, is treated as nothing to send and returns True;
            ' this entry is filed under JobInfo.IDNum even at Low level.
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.Low Then SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", ErrorID, "No directories found", "")
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", ErrorID, "Exiting proceedure", "")
            Return True
        Catch ex As Exception
            ' Unlike the progress entries, the error entry is written whatever CLS_SystemLogLevel
            ' is.
            SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", ErrorID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrorID.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        End Try
    End Function
#End Region

#Region "Move files around"
    ''' <summary>
    ''' Copies the files lying directly inside CurrDir, without descending, to DestFileLocation
    ''' under their own names and records each one in CLS_ProcessInfo. The first failure, such as a
    ''' copy refused because the target exists, ends the loop through the Catch and returns False;
    ''' files copied before that stay copied and stay recorded.
    ''' </summary>
    Private Function MoveFilesInDir(ByVal JobInfo As SDL.JobDetail, ByVal CurrDir As IO.DirectoryInfo, ByVal DestFileLocation As String) As Boolean
        Dim ErrorID As Short = 3365
        If CLS_UserStopped = True Then Return True
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", ErrorID, "Entering proceedure", "")
        Try
            Dim FinalFiles() As IO.FileInfo
            Dim File As IO.FileInfo
            ' GetFiles is taken once as an array, so files added to CurrDir while the loop runs
            ' are not picked up.
            FinalFiles = CurrDir.GetFiles
            For Each File In FinalFiles
                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", ErrorID, "Found file:" & File.Name, "")
                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", ErrorID, "Creating export location.", "")
                ' Creating the destination inside the loop means an empty source folder leaves no
                ' empty folder behind at DestFileLocation.
                If System.IO.Directory.Exists(DestFileLocation) = False Then
                    System.IO.Directory.CreateDirectory(DestFileLocation)
                End If

                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", ErrorID, "Moving file", "")
                ' Overwrite 0 passes False to CopyTo, so an existing target raises an IOException
                ' that lands in the Catch and stops this folder; 1 replaces the target. Any other
                ' value copies nothing but still falls through to the recording step below.
                If JobInfo.Overwrite = 0 Then
                    File.CopyTo(DestFileLocation & "\" & File.Name, False)
                ElseIf JobInfo.Overwrite = 1 Then
                    File.CopyTo(DestFileLocation & "\" & File.Name, True)
                End If
                ' FileNames and ExportsLoc are parallel pipe-separated lists shared by all the
                ' send methods, and this code only appends to them. Example: after a.pdf and b.pdf
                ' go to D:\Out, FileNames is "a.pdf|b.pdf" and ExportsLoc is
                ' "D:\Out\a.pdf|D:\Out\b.pdf", so the nth name matches the nth location.
                If CLS_ProcessInfo.FileNames = vbNullString Then
                    CLS_ProcessInfo.FileNames = File.Name
                    CLS_ProcessInfo.ExportsLoc = DestFileLocation & "\" & File.Name
                Else
                    CLS_ProcessInfo.FileNames = CLS_ProcessInfo.FileNames & "|" & File.Name
                    CLS_ProcessInfo.ExportsLoc = CLS_ProcessInfo.ExportsLoc & "|" & DestFileLocation & "\" & File.Name
                End If
                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", ErrorID, "File moved", "")
            Next
            FinalFiles = Nothing
            File = Nothing
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", ErrorID, "Exiting proceedure", "")
            Return True
        Catch ex As Exception
            SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", ErrorID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrorID.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        Finally
        End Try
    End Function
#End Region

#Region "Send to Printer"
    ''' <summary>
    ''' Prints the report already held in CLS_CrystalReport, so that report must be loaded before
    ''' this is called; nothing is exported and nothing is added to FileNames or ExportsLoc.
    ''' </summary>
    Private Function SendToPrinter(ByVal JobDetail As SDL.JobDetail) As Boolean
        Dim ErrorID As Short = 3370
        If CLS_UserStopped = True Then Return True
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(JobDetail.IDNum, "CR12", ErrorID, "Entering proceedure", "")
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.Low Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Sending to printer", "")

        Try
            CLS_CrystalReport.PrintOptions.PrinterName = JobDetail.PrinterName 'Have to do this is CR employs Windows Default Print machanism
            ' PrintToPrinter takes the copy count, collation and a start and end page; False
            ' leaves the copies uncollated and 0 for both pages prints the whole report.
            CLS_CrystalReport.PrintToPrinter(JobDetail.PrinterCopies, False, 0, 0)
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(JobDetail.IDNum, "CR12", ErrorID, "Exiting proceedure", "")
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.Low Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Sending to printer completed", "")
            Return True
        Catch ex As Exception
            SyrotorDataAccess.LogEvent(JobDetail.IDNum, "CR12", ErrorID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrorID.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        End Try
    End Function
#End Region

#Region "Send to FTP"

#Region "FTP Send"
    ''' <summary>
    ''' Looks up the server record for JobDetail.FTPIDNum, sets the data-connection mode, then picks
    ''' the upload path by SecurityMode. Plain FTP needs nothing further, while the explicit TLS,
    ''' implicit SSL and SFTP modes each need HasEncryptionEnabled and otherwise log and return
    ''' False without connecting. The Finally block writes the exit entry on every return path.
    ''' </summary>
    Private Function SendToFTP(ByVal JobDetail As SDL.JobDetail) As Boolean
        Dim ErrorID As Short = 3380
        If CLS_UserStopped = True Then Return True
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Entering proceedure", "")
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.Low Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Sending to FTP Server", "")
        Try
            Dim FTPDetails As SDL.FTPServer = SyrotorDataAccess.GetFTPServerDetails(JobDetail.FTPIDNum)

            '===================================================================================
            ' The incoming paths must be UNIX Style with / and the outgoing paths must be windows
            ' \ type paths.
            '==================================================================================

            Dim FTP As New Chilkat.Ftp2

            ' A TransferMode other than Passive or Active leaves the Ftp2 object's own Passive
            ' default untouched.
            If FTPDetails.TransferMode = SDL.TransferType.Passive Then
                FTP.Passive = True
            ElseIf FTPDetails.TransferMode = SDL.TransferType.Active Then
                FTP.Passive = False
            End If

            If FTPDetails.SecurityMode = SDL.ServerSecurity.None Then
                Dim result2 As Boolean = ProcessNormalFTP(FTP, JobDetail, FTPDetails)
                If result2 = True Then
                    Return True
                Else
                    Return False
                End If

            ElseIf FTPDetails.SecurityMode = SDL.ServerSecurity.AuthSSLTSL Then
                If SyrotorDataAccess.clsCurrentSoftwareState.HasEncryptionEnabled = True Then
                    ' AuthTls requests explicit TLS on the normal connection, while the
                    ' ImplicitSSL branch below sets AuthSsl instead; both then share
                    ' ProcessNormalFTP.
                    FTP.AuthTls = True
                    Dim result2 As Boolean = ProcessNormalFTP(FTP, JobDetail, FTPDetails)
                    If result2 = True Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Encryption module is required.", "")
                    Return False
                End If
            ElseIf FTPDetails.SecurityMode = SDL.ServerSecurity.ImplicitSSL Then

                If SyrotorDataAccess.clsCurrentSoftwareState.HasEncryptionEnabled = True Then
                    FTP.AuthSsl = True
                    Dim result2 As Boolean = ProcessNormalFTP(FTP, JobDetail, FTPDetails)
                    If result2 = True Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Encryption module is required.", "")
                    Return False
                End If

            ElseIf FTPDetails.SecurityMode = SDL.ServerSecurity.SFTP Then
                If SyrotorDataAccess.clsCurrentSoftwareState.HasEncryptionEnabled = True Then
                    ' SFTP runs over SSH with its own Chilkat.SFtp object, so the Ftp2 object and
                    ' its Passive setting built above play no part in this branch.
                    Dim result2 As Boolean = ProcessSecFTP(JobDetail, FTPDetails)
                    If result2 = True Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Encryption module is required.", "")
                    Return False
                End If
            Else
                ' A SecurityMode outside the four handled values returns False with no entry apart
                ' from the exit entry in Finally.
                Return False
            End If
        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrorID.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        Finally
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Exiting proceedure.", "")
        End Try
    End Function
#End Region

#Region "Process normal FTP"
    ''' <summary>
    ''' Configures the supplied Ftp2 object, unlocks and connects it, changes to the remote folder,
    ''' then uploads the files of the first two folder levels under CLS_MasterExportPath flat into
    ''' that one remote folder. Unlike SentToDir it does not visit third-level folders. Failures of
    ''' unlock, connect or folder change are logged only at OMG level, with Chilkat's LastErrorText,
    ''' and return False.
    ''' </summary>
    Private Function ProcessNormalFTP(ByVal FTP As Chilkat.Ftp2, ByVal JobDetail As SDL.JobDetail, ByVal FTPDetails As SDL.FTPServer) As Boolean
        Dim ErrorID As Short = 3382
        If CLS_UserStopped = True Then Return True
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Entering proceedure", "")
        Try
            FTP.Hostname = FTPDetails.ServerName
            FTP.Username = FTPDetails.UserName
            FTP.Password = FTPDetails.Password
            ' CInt throws if PortNum is not numeric, and the Catch turns that into a False result.
            FTP.Port = CInt(FTPDetails.PortNum)

            ' The unlock has to succeed before any connection is tried; a failed unlock returns
            ' False below.
            If FTP.UnlockComponent("CHILKAT_FTP_UNLOCK_CODE") = True Then
                If (FTP.Connect = True) Then
                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Connection FTP server successful.", "")
                    'Change the remote directory to the incoming directory.
                    Dim Result As Boolean

                    ' The remote folder is the plain join of DefaultPath and FTPAddPath with no
                    ' separator added. Example: "/incoming/" and "sales" give "/incoming/sales",
                    ' while "/incoming" and "sales" give "/incomingsales". When both are empty the
                    ' session stays in the folder it logged in to.
                    If FTPDetails.DefaultPath & JobDetail.FTPAddPath <> "" Then
                        Result = FTP.ChangeRemoteDir(FTPDetails.DefaultPath & JobDetail.FTPAddPath)
                    Else
                        Result = True
                    End If

                    If Result = True Then
                        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Change to remote DIR (" & FTPDetails.DefaultPath & JobDetail.FTPAddPath & ")successful.", "")
                        'create directory object in current working dir
                        Dim CurrentDirectory As New IO.DirectoryInfo(CLS_MasterExportPath)
                        'place sub directories into an array of directory object
                        For Each CurrDir In CurrentDirectory.GetDirectories

                            ' At this level a file whose PutFtpFile call returns False is left
                            ' unrecorded and the loop moves on, whereas the nested loop below
                            ' returns False on the first failed upload.
                            For Each SubFile In CurrDir.GetFiles
                                'Try to put the file into the FTP directory and verify that it did.
                                If PutFtpFile(FTP, SubFile) = True Then
                                    If CLS_ProcessInfo.FileNames = vbNullString Then
                                        CLS_ProcessInfo.FileNames = SubFile.Name
                                        ' The recorded location joins the remote folder and file
                                        ' name with a backslash; for example the folder
                                        ' "/incoming/sales" and a.pdf are recorded as
                                        ' "/incoming/sales\a.pdf".
                                        CLS_ProcessInfo.ExportsLoc = FTPDetails.DefaultPath & JobDetail.FTPAddPath & "\" & SubFile.Name
                                    Else
                                        CLS_ProcessInfo.FileNames = CLS_ProcessInfo.FileNames & "|" & SubFile.Name
                                        CLS_ProcessInfo.ExportsLoc = CLS_ProcessInfo.ExportsLoc & "|" & FTPDetails.DefaultPath & JobDetail.FTPAddPath & "\" & SubFile.Name
                                    End If
                                End If
                            Next
                            For Each SubDir In CurrDir.GetDirectories

                                For Each SubFile In SubDir.GetFiles
                                    'Try to put the file into the FTP directory and verify that it did.
                                    If PutFtpFile(FTP, SubFile) = True Then
                                        If CLS_ProcessInfo.FileNames = vbNullString Then
                                            CLS_ProcessInfo.FileNames = SubFile.Name
                                            CLS_ProcessInfo.ExportsLoc = FTPDetails.DefaultPath & JobDetail.FTPAddPath & "\" & SubFile.Name
                                        Else
                                            CLS_ProcessInfo.FileNames = CLS_ProcessInfo.FileNames & "|" & SubFile.Name
                                            CLS_ProcessInfo.ExportsLoc = CLS_ProcessInfo.ExportsLoc & "|" & FTPDetails.DefaultPath & JobDetail.FTPAddPath & "\" & SubFile.Name
                                        End If
                                    Else
                                        ' Files already uploaded and recorded before this point
                                        ' stay as they are, and the Finally still disconnects.
                                        Return False
                                    End If
                                Next
                            Next
                        Next
                    Else
                        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Error changing to remote DIR.", FTP.LastErrorText)
                        Return False
                    End If
                Else
                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Error connecting to server.", FTP.LastErrorText)
                    Return False
                End If
            Else
                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Error unlocking FTP.", FTP.LastErrorText)
                Return False
            End If
            ' LastErrorText holds Chilkat's session log, so it is written at OMG level even after
            ' a successful run.
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "FTP log info", FTP.LastErrorText)
            Return True
        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrorID.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        Finally
            ' Disconnect runs on every exit, including a failed unlock or connect.
            FTP.Disconnect()
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Exiting proceedure.", "")
        End Try
    End Function
#End Region

#Region "Process Secure FTP"
    ''' <summary>
    ''' Connects over SSH with a fresh Chilkat.SFtp object in the order unlock, Connect,
    ''' AuthenticatePw, InitializeSftp. Each step runs only when the previous one succeeded, and
    ''' each failure is logged whatever the log level and returns False. It walks the same two
    ''' folder levels as ProcessNormalFTP, and DefaultPath and FTPAddPath appear here only in the
    ''' recorded ExportsLoc text.
    ''' </summary>
    Private Function ProcessSecFTP(ByVal JobDetail As SDL.JobDetail, ByVal FTPDetails As SDL.FTPServer) As Boolean
        Dim ErrorID As Short = 3384
        If CLS_UserStopped = True Then Return True
        ' Created before the Try so the Finally can disconnect it whichever way the method leaves.
        Dim SFTP As New Chilkat.SFtp
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Entering proceedure", "")
        Try

            If SFTP.UnlockComponent("CHILKAT_SSH_UNLOCK_CODE") = True Then
                'Connect to the FTP server.
                If SFTP.Connect(FTPDetails.ServerName, CInt(FTPDetails.PortNum)) = True Then
                    'Authenticate with the SSH server.
                    If SFTP.AuthenticatePw(FTPDetails.UserName, FTPDetails.Password) = True Then
                        'Request to open a new Sftp channel.
                        If SFTP.InitializeSftp = True Then
                            'create directory object in current working dir
                            Dim CurrentDirectory As New IO.DirectoryInfo(CLS_MasterExportPath)


                            'place sub directories into an array of directory object
                            For Each CurrDir In CurrentDirectory.GetDirectories
                                ' As in ProcessNormalFTP, a failed upload at the first level is
                                ' skipped and not recorded, while one at the second level below
                                ' ends the method with False.
                                For Each SubFile In CurrDir.GetFiles
                                    'Try to put the file.
                                    If PutSFtpFile(SFTP, SubFile) = True Then
                                        If CLS_ProcessInfo.FileNames = vbNullString Then
                                            CLS_ProcessInfo.FileNames = SubFile.Name
                                            CLS_ProcessInfo.ExportsLoc = FTPDetails.DefaultPath & JobDetail.FTPAddPath & "\" & SubFile.Name
                                        Else
                                            CLS_ProcessInfo.FileNames = CLS_ProcessInfo.FileNames & "|" & SubFile.Name
                                            CLS_ProcessInfo.ExportsLoc = CLS_ProcessInfo.ExportsLoc & "|" & FTPDetails.DefaultPath & JobDetail.FTPAddPath & "\" & SubFile.Name
                                        End If
                                    End If
                                Next
                                For Each SubDir In CurrDir.GetDirectories
                                    For Each SubFile In SubDir.GetFiles
                                        'Try to put the file.
                                        If PutSFtpFile(SFTP, SubFile) = True Then
                                            If CLS_ProcessInfo.FileNames = vbNullString Then
                                                CLS_ProcessInfo.FileNames = SubFile.Name
                                                CLS_ProcessInfo.ExportsLoc = FTPDetails.DefaultPath & JobDetail.FTPAddPath & "\" & SubFile.Name
                                            Else
                                                CLS_ProcessInfo.FileNames = CLS_ProcessInfo.FileNames & "|" & SubFile.Name
                                                CLS_ProcessInfo.ExportsLoc = CLS_ProcessInfo.ExportsLoc & "|" & FTPDetails.DefaultPath & JobDetail.FTPAddPath & "\" & SubFile.Name
                                            End If
                                        Else
                                            Return False
                                        End If
                                    Next
                                Next
                            Next
                        Else
                            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Error Initializing channel", SFTP.LastErrorText)
                            Return False
                        End If
                    Else
                        SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Error authenticating password", SFTP.LastErrorText)
                        Return False
                    End If
                Else
                    SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Error connecting to FTP server", SFTP.LastErrorText)
                    Return False
                End If
            Else
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Error unlocking", SFTP.LastErrorText)
                Return False
            End If
            ' Reached only when InitializeSftp succeeded and no second-level upload failed.
            Return True
        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrorID.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        Finally
            SFTP.Disconnect()
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Exiting proceedure.", "")
        End Try
    End Function
#End Region

#Region "FTP Put file"
    ''' <summary>
    ''' Uploads one file under its own name into the session's current remote directory. It returns
    ''' False when the session is not connected, and the only log entry in that case is the
    ''' connection state written at OMG level.
    ''' </summary>
    Private Function PutFtpFile(ByRef FTP As Chilkat.Ftp2, ByVal FileName As IO.FileInfo) As Boolean
        Dim ErrorID As Short = 3385
        If CLS_UserStopped = True Then Return True
        Try
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Entering proceedure", "")

            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Found file:" & FileName.FullName & " - " & FileName.Name, "")
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "FTP Connection state:" & FTP.IsConnected.ToString, "")

            ' The connection is checked per file because one session serves the whole walk in
            ' ProcessNormalFTP; no reconnect is tried, so a session dropped midway makes each
            ' later file fail here. PutFile sends the local full path to a bare remote name, so
            ' the file lands in the remote folder ProcessNormalFTP changed to.
            If FTP.IsConnected = True Then
                'Put the file into the default directory

                If FTP.PutFile(FileName.FullName, FileName.Name) = True Then
                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "File Transfered", "")
                    Return True
                Else
                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Error transfering file", FTP.LastErrorText)
                    Return False
                End If
            End If
            Return False
        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrorID.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        Finally
            ' The Finally writes Chilkat's LastErrorText on every call at OMG level, so a detailed
            ' session log follows each file whether it was sent or not.
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "FTP Log: " & FTP.LastErrorText, "")
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorID, "Exiting proceedure.", "")
        End Try
    End Function
#End Region

#End Region

#End Region

End Class
