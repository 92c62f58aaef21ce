Imports System.IO
Imports ChilkatDotNet2

Partial Public Class DAL
    ''' <summary>
    ''' Keeps the program's settings in two places: a local key=value file under the all-users
    ''' profile holding database connection details, and the Syrotor_Config table holding the log
    ''' level, global key and encrypted licence data. LoadPublicSettings and PutPublicData read and
    ''' write that file; LoadGlobalSettings and PutGlobalSettings read and write the table.
    ''' GenerateAuthorizationText and ImportAuthorizationFile exchange encrypted "~"-separated
    ''' licence text, and the imported sections are what LoadGlobalSettings later decrypts. All of
    ''' them share clsCurrentSoftwareSettings, clsCurrentSoftwareState, the shared command
    ''' clsSQLCommand1 and clsPrivatePassWD. clsConnected is read in this file only by
    ''' PutGlobalSettings, which refuses to write while it is False.
    ''' </summary>
    Public clsConnected As Boolean

    ''' <summary>
    ''' Builds the same settings path that LoadPublicSettings, CreatePublicInfo and PutPublicData
    ''' use and reports whether the file exists. Any exception is logged and returned as False, so a
    ''' caller cannot tell a missing file from a failed check.
    ''' </summary>
    Public Function HasPublicInfo() As Boolean
        Const constThisPartName As Short = 1250
        Dim constDirectory As String
        Dim FileNameWithPath As String
        Dim PubInfo As String
        ' Entry and exit tracing happen only when DebugLevel is High or above. The exit line sits
        ' in Finally, so it is written on every return path.
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", constThisPartName, "Entering proceedure", "")
        Try
            constDirectory = "\Example Software\Settings\"
            ' If ALLUSERSPROFILE is unset, GetEnvironmentVariable returns Nothing and VB
            ' concatenation treats it as empty, so the path starts at "\Example
            ' Software\Settings\".
            PubInfo = System.Environment.GetEnvironmentVariable("ALLUSERSPROFILE") & constDirectory
            FileNameWithPath = PubInfo & "\Syrotor_RMv6.ini"
            If System.IO.File.Exists(FileNameWithPath) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogEvent(0, "DAL", constThisPartName, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return False
        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", constThisPartName, "Exiting proceedure", "")
        End Try
    End Function

    ''' <summary>
    ''' Applies defaults, then overwrites them with any recognised key=value lines from the settings
    ''' file, then decrypts the stored password with the file's own LocalCypherKey. It returns False
    ''' on any failure, but the defaults and any values read before the failure stay applied.
    ''' </summary>
    Public Function LoadPublicSettings() As Boolean
        Const constThisPartName As Short = 1255
        Const constDirectory As String = "\Example Software\Settings\"
        Dim FileNameWithPath As String = Nothing
        Dim SettingLine As String = Nothing
        Dim SettingName As String = Nothing
        Dim SettingValue As String = Nothing
        Dim Loc As Short = Nothing
        Dim PubInfo As FileStream = Nothing
        Dim InFile As StreamReader = Nothing
        Try
            ' Defaults are set before the file is opened, so keys missing from the file keep these
            ' values. If the file is absent, the FileStream constructor throws and the caller gets
            ' False with only these defaults in place.
            clsCurrentSoftwareSettings.ServerHangTime = 60
            clsCurrentSoftwareSettings.QueueDepth = 1
            clsCurrentSoftwareSettings.ServerStartUpMode = SDL.ServiceStart.Normal
            clsCurrentSoftwareSettings.ArchiveLocation = " "
            clsCurrentSoftwareSettings.TimeFrom = SDL.TimeAs.Database
            FileNameWithPath = System.Environment.GetEnvironmentVariable("ALLUSERSPROFILE") & constDirectory & "\Syrotor_RMv6.ini"
            PubInfo = New FileStream(FileNameWithPath, FileMode.Open, FileAccess.Read)
            InFile = New StreamReader(PubInfo)
            InFile.BaseStream.Seek(0, SeekOrigin.Begin)
            ' Peek returns -1 only at end of stream, so every line is read, including a last line
            ' without a line ending.
            Do While InFile.Peek() > -1
                SettingLine = InFile.ReadLine()
                ' InStr is 1-based. For "QueueDepth = 1", "=" is at position 12. Substring(0, 11)
                ' gives "QueueDepth " and then "queuedepth"; Substring(12) gives " 1" and then
                ' "1".
                Loc = InStr(SettingLine, "=")
                ' Lines without "=" are skipped, including blank lines. Only the first "=" splits
                ' a line, so a value may itself contain "=".
                If Loc = 0 Then Continue Do
                ' Names are matched after trimming and lower-casing, so "DBUserID" and "dbuserid"
                ' are the same key. Unknown names are ignored, and a repeated key keeps its last
                ' value.
                SettingName = SettingLine.Substring(0, Loc - 1).Trim.ToLower
                SettingValue = SettingLine.Substring(Loc).Trim
                Select Case SettingName
                    Case "dbuserid"
                        clsCurrentSoftwareSettings.DBUserId = SettingValue
                    Case "dbname"
                        clsCurrentSoftwareSettings.DBName = SettingValue
                    Case "dbpassword"
                        clsCurrentSoftwareSettings.DBPassword = SettingValue
                    Case "dbservername"
                        clsCurrentSoftwareSettings.DBServerName = SettingValue
                    Case "localcypherkey"
                        clsCurrentSoftwareSettings.LocalCypherKey = SettingValue
                    Case "queuedepth"
                        ' CShort and CInt throw on non-numeric or out-of-range text. That aborts
                        ' the whole load through Catch, leaves later lines unread and leaves
                        ' DBPassword still encrypted.
                        clsCurrentSoftwareSettings.QueueDepth = CShort(SettingValue)
                    Case "servicestartmode"
                        ' ServiceStartMode and TimeFromSource are stored as the integer values of
                        ' their enums, which is the form PutPublicData writes.
                        clsCurrentSoftwareSettings.ServerStartUpMode = CInt(SettingValue)
                    Case "servicehangtime"
                        clsCurrentSoftwareSettings.ServerHangTime = CShort(SettingValue)
                    Case "archivelocation"
                        clsCurrentSoftwareSettings.ArchiveLocation = SettingValue
                    Case "timefromsource"
                        clsCurrentSoftwareSettings.TimeFrom = CInt(SettingValue)
                End Select
            Loop
            InFile.Close()
            ' Decryption runs after the loop because LocalCypherKey may come after DBPassword in
            ' the file. A file made by CreatePublicInfo has a blank DBPassword, so an empty string
            ' is decrypted.
            clsCurrentSoftwareSettings.DBPassword = DecryptData(clsCurrentSoftwareSettings.DBPassword, clsCurrentSoftwareSettings.LocalCypherKey)
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", constThisPartName, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return False
        Finally
            If InFile IsNot Nothing Then InFile.Close()
            If PubInfo IsNot Nothing Then PubInfo.Close()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", constThisPartName, "Exiting proceedure", "")
        End Try
    End Function

    ''' <summary>
    ''' Writes a settings file of default values that LoadPublicSettings can parse. With OverWright
    ''' False, an existing file is kept and True is returned without writing. With OverWright True,
    ''' the file is deleted and rewritten. The directory is created if it is missing.
    ''' </summary>
    Public Function CreatePublicInfo(ByVal OverWright As Boolean) As Boolean
        Const constThisPartName As Short = 1260
        Dim constDirectory As String
        Dim FileNameWithPath As String
        Dim PubInfo As String
        Dim myWriter As StreamWriter = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", constThisPartName, "Entering proceedure", "")
        Try
            constDirectory = "\Example Software\Settings\"
            PubInfo = System.Environment.GetEnvironmentVariable("ALLUSERSPROFILE") & constDirectory
            FileNameWithPath = PubInfo & "\Syrotor_RMv6.ini"
            If Not (System.IO.Directory.Exists(PubInfo)) Then
                System.IO.Directory.CreateDirectory(PubInfo)
            End If
            ' Example: OverWright False with the file present returns True at once. OverWright
            ' False with no file falls through and writes defaults, exactly as OverWright True
            ' does.
            If OverWright Then
                If System.IO.File.Exists(FileNameWithPath) Then
                    System.IO.File.Delete(FileNameWithPath)
                End If
            ElseIf System.IO.File.Exists(FileNameWithPath) Then
                Return True
            End If
            myWriter = New StreamWriter(FileNameWithPath)
            myWriter.WriteLine("DBUserID = SA")
            myWriter.WriteLine("DBName = SyrotorRMv6")
            ' The password starts blank; PutPublicData later writes it encrypted with the
            ' LocalCypherKey below.
            myWriter.WriteLine("DBPassword = ")
            myWriter.WriteLine("DBServerName = (Local) ")
            ' A fresh 10-character random key is written on each rewrite. A password encrypted
            ' under an earlier key no longer decrypts after OverWright True replaces the file.
            myWriter.WriteLine("LocalCypherKey = " & GenerateSalt(10))
            myWriter.WriteLine("QueueDepth = 1")
            myWriter.WriteLine("ServiceStartMode = 0")
            myWriter.WriteLine("ServiceHangTime = 60")
            ' The trailing spaces are trimmed on load, so a fresh file sets ArchiveLocation to an
            ' empty string rather than the " " default that LoadPublicSettings applies first.
            myWriter.WriteLine("ArchiveLocation =   ")
            myWriter.WriteLine("TimeFromSource = 0")
            myWriter.Close()
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", constThisPartName, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            ' Unlike the other file methods, this one also raises ErrorHasHappened, so event
            ' listeners hear of the failure as well as the log.
            RaiseEvent ErrorHasHappened("Error loading system information ID:" & constThisPartName.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", constThisPartName, "Exiting proceedure", "")
        End Try
    End Function

    ''' <summary>
    ''' Writes the current settings to a ".tmp" file beside the real one, then swaps it in. A
    ''' failure while writing leaves the old file untouched. The password is encrypted with
    ''' LocalCypherKey, and that key is written in the same file so LoadPublicSettings can reverse
    ''' it.
    ''' </summary>
    Public Function PutPublicData() As Boolean
        Const constThisPartName As Short = 1265
        Dim constDirectory As String
        Dim FileNameWithPath As String
        Dim PubInfo As String
        Dim myWriter As StreamWriter = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", constThisPartName, "Entering proceedure", "")
        Try
            constDirectory = "\Example Software\Settings\"
            PubInfo = System.Environment.GetEnvironmentVariable("ALLUSERSPROFILE") & constDirectory
            FileNameWithPath = PubInfo & "\Syrotor_RMv6.ini"
            If Not (System.IO.Directory.Exists(PubInfo)) Then
                System.IO.Directory.CreateDirectory(PubInfo)
            End If
            myWriter = New StreamWriter(FileNameWithPath & ".tmp")
            ' Trim on a string field that is Nothing throws. Catch then returns False before the
            ' real file is touched, leaving only the .tmp file behind.
            myWriter.WriteLine("DBUserID = " & clsCurrentSoftwareSettings.DBUserId.Trim)
            myWriter.WriteLine("DBName = " & clsCurrentSoftwareSettings.DBName.Trim)
            myWriter.WriteLine("DBPassword = " & EncryptData(clsCurrentSoftwareSettings.DBPassword.Trim, clsCurrentSoftwareSettings.LocalCypherKey))
            myWriter.WriteLine("DBServerName = " & clsCurrentSoftwareSettings.DBServerName.Trim)
            myWriter.WriteLine("LocalCypherKey = " & clsCurrentSoftwareSettings.LocalCypherKey.Trim)
            myWriter.WriteLine("QueueDepth = " & clsCurrentSoftwareSettings.QueueDepth.ToString)
            ' Enums are written as integers so that the CInt calls in LoadPublicSettings can read
            ' them back.
            myWriter.WriteLine("ServiceStartMode = " & CInt(clsCurrentSoftwareSettings.ServerStartUpMode).ToString)
            myWriter.WriteLine("ServiceHangTime = " & clsCurrentSoftwareSettings.ServerHangTime.ToString)
            myWriter.WriteLine("ArchiveLocation = " & clsCurrentSoftwareSettings.ArchiveLocation)
            myWriter.WriteLine("TimeFromSource = " & CInt(clsCurrentSoftwareSettings.TimeFrom).ToString)
            myWriter.Close()
            ' File.Move will not overwrite an existing target, so the old file is deleted first.
            ' Between the delete and the move, HasPublicInfo would report False.
            If System.IO.File.Exists(FileNameWithPath) Then
                System.IO.File.Delete(FileNameWithPath)
            End If
            System.IO.File.Move(FileNameWithPath & ".tmp", FileNameWithPath)
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", constThisPartName, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return False
        Finally
            If myWriter IsNot Nothing Then myWriter.Close()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", constThisPartName, "Exiting proceedure", "")
        End Try
    End Function

#Region "Data Access"


    ''' <summary>
    ''' Reads the first row of Syrotor_Config. It sets the log level and global key, keeps Data1
    ''' raw, decodes Data2 into licence holder details and, depending on Authorized, either decodes
    ''' Data3 into the product level and feature flags or recomputes the feature flags from trial
    ''' dates already in state.
    ''' </summary>
    Public Function LoadGlobalSettings() As Boolean
        Const constThisPartName As Short = 1270
        Dim clsSQLDataReader1 As SqlClient.SqlDataReader = Nothing
        Dim L1Tic As String
        Dim L1Fields() As String
        Dim L3Tic As String
        Dim L3Fields() As String
        Dim L3SubField() As String
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", constThisPartName, "Entering proceedure", "")
        Try
            clsSQLCommand1.CommandText = "Select SystemLogLevel, GlobalEncryptionKey, Data1, Data2, Data3 From Syrotor_Config"
            clsSQLDataReader1 = clsSQLCommand1.ExecuteReader()
            ' The result of Read is not checked. With an empty table, the next column access
            ' throws and the method returns False with nothing changed.
            clsSQLDataReader1.Read()
            If Not IsDBNull(clsSQLDataReader1("SystemLogLevel")) Then
                ' DebugLevel changes here, so the exit trace in Finally follows the new level, not
                ' the one that was in force on entry.
                clsCurrentSoftwareSettings.DebugLevel = CInt(clsSQLDataReader1("SystemLogLevel"))
            Else
                clsCurrentSoftwareSettings.DebugLevel = SDL.SystemLogLevel.Low
            End If
            If Not IsDBNull(clsSQLDataReader1("GlobalEncryptionKey")) Then
                clsCurrentSoftwareSettings.GlobalCypherKey = CStr(clsSQLDataReader1("GlobalEncryptionKey"))
            Else
                clsCurrentSoftwareSettings.GlobalCypherKey = ""
            End If
            If Not IsDBNull(clsSQLDataReader1("Data1")) Then
                clsCurrentSoftwareState.DataChunks1 = CStr(clsSQLDataReader1("Data1"))
            Else
                clsCurrentSoftwareState.DataChunks1 = ""
            End If
            If Not IsDBNull(clsSQLDataReader1("Data2")) Then
                clsCurrentSoftwareState.DataChunks2 = CStr(clsSQLDataReader1("Data2"))
                ' Data2 decrypts to "|"-separated fields. Field 0 is never read; field 1 must
                ' equal InstallationCode; fields 2 to 9 are serial number, maintenance date,
                ' customer name, email tag, three counts and splash address. Fewer than ten fields
                ' throws IndexOutOfRange, returns False and skips Data3 entirely.
                L1Tic = DecryptData(CStr(clsSQLDataReader1("Data2")), clsPrivatePassWD)
                L1Fields = L1Tic.Split("|")
                ' If the installation code does not match, the earlier licence values in state are
                ' left as they were, though DataChunks2 still holds the new raw text.
                If clsCurrentSoftwareState.InstallationCode = L1Fields(1) Then
                    clsCurrentSoftwareState.SerialNumber = L1Fields(2)
                    ' An empty maintenance date leaves MaintenanceDate unchanged. CDate parses
                    ' with the current culture, so the text must match it.
                    If L1Fields(3) <> "" Then clsCurrentSoftwareState.MaintenanceDate = CDate(L1Fields(3))
                    clsCurrentSoftwareState.CustomerName = L1Fields(4)
                    clsCurrentSoftwareState.EmailTag = L1Fields(5)
                    ' An empty count means 0. Non-empty text must fit in a Short, or CShort
                    ' throws.
                    If L1Fields(6) = "" Then
                        clsCurrentSoftwareState.AllowedClients = 0
                    Else
                        clsCurrentSoftwareState.AllowedClients = CShort(L1Fields(6))
                    End If
                    If L1Fields(7) = "" Then
                        clsCurrentSoftwareState.AllowedVeiwers = 0
                    Else
                        clsCurrentSoftwareState.AllowedVeiwers = CShort(L1Fields(7))
                    End If
                    If L1Fields(8) = "" Then
                        clsCurrentSoftwareState.AllowedServiceSlaves = 0
                    Else
                        clsCurrentSoftwareState.AllowedServiceSlaves = CShort(L1Fields(8))
                    End If
                    If L1Fields(9) = "" Then
                        clsCurrentSoftwareSettings.SplashScreenAddress = ""
                    Else
                        clsCurrentSoftwareSettings.SplashScreenAddress = L1Fields(9)
                    End If
                End If
            Else
                clsCurrentSoftwareState.DataChunks2 = ""
            End If
            If Not IsDBNull(clsSQLDataReader1("Data3")) Then
                ' Only an authorized state reads licence terms from Data3. An unauthorized state
                ' stores Data3 unread and relies on the trial dates below.
                If clsCurrentSoftwareState.Authorized Then
                    clsCurrentSoftwareState.Datachunks3 = CStr(clsSQLDataReader1("Data3"))
                    L3Tic = DecryptData(CStr(clsSQLDataReader1("Data3")), clsPrivatePassWD)
                    L3Fields = L3Tic.Split("|")
                    If clsCurrentSoftwareState.InstallationCode = L3Fields(1) Then
                        ' Level is refined field by field, and later fields win. Field 2 "A" gives
                        ' Advanced, field 3 "A" gives Enterprise and field 7 "A" gives ViewerOnly.
                        ' For example, fields 2 and 3 both "A" with field 7 empty end at
                        ' Enterprise.
                        clsCurrentSoftwareState.Level = SDL.SoftwareLevels.Basic
                        L3SubField = L3Fields(2).Split(":")
                        If L3SubField(0) = "A" Then
                            clsCurrentSoftwareState.Level = SDL.SoftwareLevels.Advanced
                        Else
                            clsCurrentSoftwareState.Level = SDL.SoftwareLevels.Basic
                        End If
                        L3SubField = L3Fields(3).Split(":")
                        If L3SubField(0) = "A" Then
                            clsCurrentSoftwareState.Level = SDL.SoftwareLevels.Enterprise
                        Else
                            ' A field not starting with "A" must have the form "code:date".
                            ' Without a colon, index 1 throws. Note that the non-"A" branches only
                            ' set trial dates and leave the matching Enabled flags as they were.
                            clsCurrentSoftwareState.HasServiceTrialDate = CDate(L3SubField(1))
                        End If
                        L3SubField = L3Fields(4).Split(":")
                        If L3SubField(0) = "A" Then
                            clsCurrentSoftwareState.HasMassEnabled = True
                        Else
                            clsCurrentSoftwareState.HasMassTrialDate = CDate(L3SubField(1))
                        End If
                        L3SubField = L3Fields(5).Split(":")
                        If L3SubField(0) = "A" Then
                            clsCurrentSoftwareState.HasBulkEnabled = True
                        Else
                            clsCurrentSoftwareState.HasBulkTrialDate = CDate(L3SubField(1))
                        End If
                        L3SubField = L3Fields(6).Split(":")
                        If L3SubField(0) = "A" Then
                            clsCurrentSoftwareState.HasEncryptionEnabled = True
                        Else
                            clsCurrentSoftwareState.HasEncryptionTrialDate = CDate(L3SubField(1))
                        End If
                        ' Field 7 may be empty, which turns viewer-only mode off. The other fields
                        ' must always be present.
                        If Not L3Fields(7) = "" Then
                            L3SubField = L3Fields(7).Split(":")
                            If L3SubField(0) = "A" Then
                                clsCurrentSoftwareState.HasViewerOnlyMode = True
                                clsCurrentSoftwareState.Level = SDL.SoftwareLevels.ViewerOnly
                            Else
                                clsCurrentSoftwareState.HasViewerTrialDate = CDate(L3SubField(1))
                            End If
                        Else
                            clsCurrentSoftwareState.HasViewerOnlyMode = False
                        End If
                    End If
                Else
                    clsCurrentSoftwareState.Datachunks3 = CStr(clsSQLDataReader1("Data3"))
                    'Frist check the trial label and set it to enabled
                    If DateDiff(DateInterval.Day, Now, clsCurrentSoftwareState.HasBulkTrialDate) > 0 Then
                        clsCurrentSoftwareState.HasBulkEnabled = True
                    Else
                        clsCurrentSoftwareState.HasBulkEnabled = False
                    End If
                    If DateDiff(DateInterval.Day, Now, clsCurrentSoftwareState.HasMassTrialDate) > 0 Then
                        clsCurrentSoftwareState.HasMassEnabled = True
                    Else
                        clsCurrentSoftwareState.HasMassEnabled = False
                    End If
                    If DateDiff(DateInterval.Day, Now, clsCurrentSoftwareState.HasEncryptionTrialDate) > 0 Then
                        clsCurrentSoftwareState.HasEncryptionEnabled = True
                    Else
                        clsCurrentSoftwareState.HasEncryptionEnabled = False
                    End If
                End If
            Else
                clsCurrentSoftwareState.Datachunks3 = ""
            End If
            ' The reader is closed on both success and failure because clsSQLCommand1 is shared.
            ' Its connection cannot run further commands while a reader on it is still open.
            clsSQLDataReader1.Close()
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", constThisPartName, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            If clsSQLDataReader1 IsNot Nothing AndAlso clsSQLDataReader1.IsClosed = False Then
                clsSQLDataReader1.Close()
            End If
            Return False
        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", constThisPartName, "Exiting proceedure", "")
        End Try
    End Function

    ''' <summary>
    ''' Writes the log level and global key to Syrotor_Config. It returns False without touching the
    ''' database while clsConnected is False. The statement has no WHERE clause, so every row of the
    ''' table is updated.
    ''' </summary>
    Public Function PutGlobalSettings() As Boolean
        Const constThisPartName As Short = 1275
        Dim salt As String
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", constThisPartName, "Entering proceedure", "")
        Try
            If clsConnected = False Then
                Return False
            End If
            salt = GenerateSalt(15) & "|"
            ' The log level is inlined as an integer, while the key goes in as a parameter. A
            ' Nothing key is stored as an empty string.
            clsSQLCommand1.CommandText = "Update Syrotor_Config set " & _
                                         "SystemLogLevel = " & CInt(clsCurrentSoftwareSettings.DebugLevel).ToString & _
                                         " ,GlobalEncryptionKey = @GlobalEncryptionKey"
            ' Parameters are cleared before and after because the shared command carries
            ' parameters between methods, and a leftover @GlobalEncryptionKey or @Data would
            ' clash.
            clsSQLCommand1.Parameters.Clear()
            clsSQLCommand1.Parameters.AddWithValue("@GlobalEncryptionKey", If(clsCurrentSoftwareSettings.GlobalCypherKey, ""))
            clsSQLCommand1.ExecuteNonQuery()
            clsSQLCommand1.Parameters.Clear()
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", constThisPartName, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return False
        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", constThisPartName, "Exiting proceedure", "")
        End Try
    End Function

    ''' <summary>
    ''' Builds the encrypted request text: 30 random characters, then the date format, then the
    ''' three private data chunks, joined with "~" and encrypted with clsPrivatePassWD. It returns
    ''' Nothing on failure, after raising ErrorHasHappened.
    ''' </summary>
    Public Function GenerateAuthorizationText() As String
        Const constThisPartName As Short = 1280
        Dim salt As String
        Dim ComputerName As String
        Dim DateFormat As String
        Dim PrivateData1 As String
        Dim PrivateData2 As String
        Dim PrivateData3 As String
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", constThisPartName, "Entering proceedure", "")
        Try
            ' A new LastAuthCode is made and passed to PutPrivateData before the chunks are built.
            ' ImportAuthorizationFile accepts a full activation only when field 5 of section 2
            ' equals this code.
            clsCurrentSoftwareState.LastAuthCode = GenerateSalt(30)
            PutPrivateData(False)
            If clsCurrentSoftwareState.Authorized Then
                ComputerName = "auth"
            Else
                ComputerName = "trial"
            End If
            salt = GenerateSalt(30) & "~"
            DateFormat = clsCurrentSoftwareState.CurrentDateFormat & "~"
            PrivateData1 = CreatePrivateDataChunk1(False) & "~"
            PrivateData2 = CreatePrivateDataChunk2(False) & "~"
            PrivateData3 = CreatePrivateDataChunk3(False)
            ' The section order matters. Section 0 is the random prefix, section 1 the date
            ' format, and sections 2 to 4 the three chunks, which is the layout
            ' ImportAuthorizationFile indexes.
            salt = salt & DateFormat & PrivateData1 & PrivateData2 & PrivateData3
            salt = EncryptData(salt, clsPrivatePassWD)
            Return salt
        Catch ex As Exception
            RaiseEvent ErrorHasHappened("Error loading system information ID:" & constThisPartName.ToString, ex.Message, ex.StackTrace.ToString, False)
            LogEvent(0, "DAL", constThisPartName, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return Nothing
        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", constThisPartName, "Exiting proceedure", "")
        End Try
    End Function

    ''' <summary>
    ''' Decrypts the file and splits it on "~". Section 2 is split on "|" into Tick1 and section 3
    ''' into Tick3, and field 5 of Tick1 chooses the action. Any text with too few sections or
    ''' fields throws, is logged and reported through ErrorHasHappened, and returns False.
    ''' </summary>
    Public Function ImportAuthorizationFile(ByVal FileData As String) As Boolean
        Const constThisPartName As Short = 1285
        Dim Tick() As String
        Dim Tick1() As String
        Dim Tick3() As String
        Dim DecryptedData As String
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", constThisPartName, "Entering proceedure", "")
        Try
            DecryptedData = DecryptData(FileData, clsPrivatePassWD)
            Tick = DecryptedData.Split("~")
            Tick1 = Tick(2).Split("|")
            Tick3 = Tick(3).Split("|")
            ' In a match with the pending code, the code is rotated at once, so the same file
            ' cannot pass this branch a second time.
            If clsCurrentSoftwareState.LastAuthCode = Tick1(5) Then
                clsCurrentSoftwareState.LastAuthCode = GenerateSalt(30)
                clsCurrentSoftwareState.ResteredComputerName = Tick1(1)
                clsCurrentSoftwareState.InstallationCode = Tick1(2)
                ' Only the exact text "auth" authorizes; any other value, such as "trial", sets
                ' Authorized to False.
                If Tick1(3) = "auth" Then
                    clsCurrentSoftwareState.Authorized = True
                Else
                    clsCurrentSoftwareState.Authorized = False
                End If
                clsCurrentSoftwareState.TrialDate = CDate(Tick1(4))
                PutPrivateData(False)
                ' Sections 3 and 4 are re-encrypted and stored as data2 and data3, the columns
                ' LoadGlobalSettings decrypts and splits on "|". Both updates have no WHERE
                ' clause, so every row is updated.
                clsSQLCommand1.CommandText = "Update Syrotor_config set data2 = @Data"
                clsSQLCommand1.Parameters.Clear()
                ' If EncryptData returns Nothing, an empty string is stored in its place.
                clsSQLCommand1.Parameters.AddWithValue("@Data", If(EncryptData(Tick(3), clsPrivatePassWD), ""))
                clsSQLCommand1.ExecuteNonQuery()
                clsSQLCommand1.Parameters.Clear()
                clsSQLCommand1.CommandText = "Update Syrotor_config set data3 = @Data"
                ' The Clear on the line above removed the first @Data, so this command carries
                ' exactly one parameter of that name.
                clsSQLCommand1.Parameters.AddWithValue("@Data", If(EncryptData(Tick(4), clsPrivatePassWD), ""))
                clsSQLCommand1.ExecuteNonQuery()
                clsSQLCommand1.Parameters.Clear()
            ElseIf Tick1(5) = clsPrivatePassWD Then
                clsCurrentSoftwareState.Authorized = True

                clsCurrentSoftwareState.LastAuthCode = GenerateSalt(30)
                clsCurrentSoftwareState.InstallationCode = Tick1(2)
                PutPrivateData(False)
                clsSQLCommand1.CommandText = "Update Syrotor_config set data2 = @Data"
                clsSQLCommand1.Parameters.Clear()
                clsSQLCommand1.Parameters.AddWithValue("@Data", If(EncryptData(Tick(3), clsPrivatePassWD), ""))
                clsSQLCommand1.ExecuteNonQuery()
                clsSQLCommand1.Parameters.Clear()
                clsSQLCommand1.CommandText = "Update Syrotor_config set data3 = @Data"
                clsSQLCommand1.Parameters.AddWithValue("@Data", If(EncryptData(Tick(4), clsPrivatePassWD), ""))
                clsSQLCommand1.ExecuteNonQuery()
                clsSQLCommand1.Parameters.Clear()
            ElseIf Tick1(5) = "MAINTENANCE_AUTH_CODE_PLACEHOLDER" Then
                If clsCurrentSoftwareState.SerialNumber = Tick3(2) Then
                    clsCurrentSoftwareState.MaintenanceDate = CDate(Tick3(3))
                    PutPrivateData(True)
                Else
                    Return False
                End If
            Else
                Return False
            End If
            Return True
        Catch ex As Exception
            RaiseEvent ErrorHasHappened("Error loading system information ID:" & constThisPartName.ToString, ex.Message, ex.StackTrace.ToString, False)
            LogEvent(0, "DAL", constThisPartName, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return False
        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", constThisPartName, "Exiting proceedure", "")
        End Try
    End Function

    Public Function xLoadDatabaseConfig() As Boolean

    End Function

#End Region

    ''' <summary>
    ''' Returns the private password field as it is held in this class.
    ''' </summary>
    Public Function PivatePassWD() As String
        Return clsPrivatePassWD
    End Function

    ''' <summary>
    ''' Builds a random alphanumeric string. It draws one cryptographic random byte at a time and
    ''' keeps it only if it is the ASCII code of 0-9, a-z or A-Z, which is 62 of the 256 values.
    ''' That means about four draws per kept character, so Size 30 needs roughly 124 bytes on
    ''' average.
    ''' </summary>
    Public Function GenerateSalt(ByVal Size As Single) As String
        Dim Saltpile As String = ""
        Dim Tic As Integer
        Dim objRand As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
        Dim RandomByte(0) As Byte
        ' Every call pauses for 457 ms before drawing. GenerateAuthorizationText calls this twice,
        ' adding about 0.9 s.
        System.Threading.Thread.Sleep(457)
        Do
            objRand.GetBytes(RandomByte)
            Tic = RandomByte(0)
            If Tic >= Asc("0") And Tic <= Asc("9") Then
                Saltpile = Saltpile & Convert.ToChar(Tic)
            ElseIf Tic >= Asc("a") And Tic <= Asc("z") Then
                Saltpile = Saltpile & Convert.ToChar(Tic)
            ElseIf Tic >= Asc("A") And Tic <= Asc("Z") Then
                Saltpile = Saltpile & Convert.ToChar(Tic)
            Else
            End If
        Loop Until Saltpile.Length = Size
        Return Saltpile
    End Function

End Class
