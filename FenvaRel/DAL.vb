' Keeps user records in the SQL Server table Syrotor_Config_Users and licensing state in the table
' Syrotor_Config, and also uses two local files: an encrypted private file under the common
' program files folder and a plain "name = value" user settings file under the roaming application
' data folder. All database work goes through one shared connection and one shared command object,
' so each call overwrites the command text and clears the parameter list before and after use.
' Data moves through the public fields clsCurrentSoftwareState and clsCurrentSoftwareSettings: the
' loaders fill them from a file or the database, and the Create and Put methods turn them back
' into records. Private records are pipe-separated lines that start with a random salt and are
' encrypted before storage. Exceptions are caught within the methods and reported through
' LogEvent, ErrorHasHappened or both, and the method returns False, Nothing or an empty string
' instead.
Imports System.Data.SqlClient

Imports System.IO

Partial Public Class DAL

    ''' <summary>
    ''' Raised from the catch blocks with a message that ends in the method's CallID, the exception
    ''' message, its stack trace and False.
    ''' </summary>
    Public Event ErrorHasHappened As ErrorHasHappenedEventHandler

    ''' <summary>
    ''' The connection and command are shared by every method. Connect opens the connection, so
    ''' it must have run before the database methods run.
    ''' </summary>
    Private clsSQLConn1 As New SqlConnection
    Private clsSQLCommand1 As SqlCommand

    ''' <summary>
    ''' Key given to EncryptData and DecryptData for the user records and for the private chunks.
    ''' CreatePrivateInfo encrypts with a fixed literal key instead, so the loaders can read what it
    ''' writes only when this field holds that same key.
    ''' </summary>
    Public clsPrivatePassWD As String
    ''' <summary>
    ''' Filled by LoadPrivateSettings, TransferPrivateData and LoadUserSettitngs.
    ''' CreatePrivateDataChunk1 to 3 and PutUserData serialize it back out, so changes made here
    ''' persist only after one of the Put methods runs.
    ''' </summary>
    Public clsCurrentSoftwareState As SDL.SoftwareState2
    ''' <summary>
    ''' DebugLevel, when it is at least Medium, turns on the entering and exiting log lines.
    ''' ShowWelcome and SplashScreenAddress are also read and written through this object.
    ''' </summary>
    Public clsCurrentSoftwareSettings As SDL.SoftwareSettings2

    ''' <summary>
    ''' Returns a new DataSet holding all user rows, or Nothing after a failure. The caller receives
    ''' the DataSet and is responsible for it.
    ''' </summary>
    Public Function GetListOfUsers() As DataSet

        ' CallID is this method's number in log lines and error messages, so a log entry can be
        ' traced back to the method that wrote it.
        Dim CallID As Int16 = 1040

        Dim clsSQLAdapter1 As SqlDataAdapter = Nothing
        Dim clsSQLDataSet As DataSet = Nothing

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
            LogEvent(0, "DAL", CallID, "Entering proceedure", "")
        End If

        Try

            ' Rows come back ordered by UserIDNum into a table named "Syrotor_Config_Users".
            clsSQLAdapter1 = New SqlDataAdapter("Select * from Syrotor_Config_Users order by UserIDNum", clsSQLConn1)
            clsSQLDataSet = New DataSet()
            ' The table name passed to Fill is the name callers use to find the rows inside the
            ' returned DataSet.
            clsSQLAdapter1.Fill(clsSQLDataSet, "Syrotor_Config_Users")

            Return clsSQLDataSet

        Catch ex As Exception

            clsSQLAdapter1.Dispose()
            clsSQLDataSet.Dispose()
            LogEvent(0, "DAL", CallID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving all users:" & CallID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing

        Finally

            ' Finally runs after the Return in both the Try and the Catch path, so the exit line
            ' is logged on success and on failure.
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
                LogEvent(0, "DAL", CallID, "Exiting proceedure", "")
            End If

        End Try

    End Function


    ''' <summary>
    ''' Rewrites one user's four encrypted fields. Each decrypts to a colon-separated triple. The
    ''' first part of every triple is replaced with a fresh GenerateSalt(6) value, and the third
    ''' part is kept. Data1 also keeps its middle part. Data2 takes CompName as its middle part when
    ''' one is given. Data3 takes the numeric NewType. Data4 takes "0" when locked and "1" when
    ''' unlocked. For example, Data4 decrypting to "abcdef:1:x" with Locked = True becomes "&lt;new
    ''' salt&gt;:0:x". The method returns True once the update has executed.
    ''' </summary>
    Public Function ChangeClientType(ByVal ClientIdNum As Int16, ByVal NewType As SDL.ClientLevels, ByVal Locked As Boolean, Optional ByVal CompName As String = "") As Boolean

        Dim CallID As Int16 = 1050
        Dim clsSQLReader1 As SqlDataReader = Nothing
        Dim Data1Array() As String
        Dim Data2Array() As String
        Dim Data3Array() As String
        Dim Data4Array() As String
        Dim NewData1 As String
        Dim NewData2 As String
        Dim NewData3 As String
        Dim NewData4 As String
        Dim ClientUID As String
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
            LogEvent(0, "DAL", CallID, "Entering proceedure", "")
        End If

        Try

            clsSQLCommand1.CommandText = "Select * from Syrotor_Config_Users where UserIDNum =" & ClientIdNum.ToString
            clsSQLReader1 = clsSQLCommand1.ExecuteReader()
            ' The result of Read is not checked. If no row matches, the column access below
            ' throws, and the method ends in the catch and returns False.
            clsSQLReader1.Read()

            ClientUID = clsSQLReader1("UserIDNum").ToString

            ' The split results must have at least three parts, because indexes 1 and 2 are read
            ' below. A field with fewer colons throws and ends in the catch.
            Data1Array = DecryptData(clsSQLReader1("Data1").ToString, clsPrivatePassWD).Split(CType(":", Char))
            Data2Array = DecryptData(clsSQLReader1("Data2").ToString, clsPrivatePassWD).Split(CType(":", Char))
            Data3Array = DecryptData(clsSQLReader1("Data3").ToString, clsPrivatePassWD).Split(CType(":", Char))
            Data4Array = DecryptData(clsSQLReader1("Data4").ToString, clsPrivatePassWD).Split(CType(":", Char))

            ' The reader must be closed before the shared command runs the update, because the
            ' connection cannot execute another command while a reader is open on it.
            clsSQLReader1.Close()
            Data1Array(0) = GenerateSalt(6)
            Data2Array(0) = GenerateSalt(6)
            Data3Array(0) = GenerateSalt(6)
            Data4Array(0) = GenerateSalt(6)

            NewData1 = EncryptData(Data1Array(0) & ":" & Data1Array(1) & ":" & Data1Array(2), clsPrivatePassWD)
            NewData2 = Nothing
            If CompName = "" Then
                NewData2 = EncryptData(Data2Array(0) & ":" & Data2Array(1) & ":" & Data2Array(2), clsPrivatePassWD)
            Else
                NewData2 = EncryptData(Data2Array(0) & ":" & CompName & ":" & Data2Array(2), clsPrivatePassWD)
            End If
            ' CInt writes the enum's integer value rather than its name, so readers of Data3 must
            ' parse a number.
            NewData3 = EncryptData(Data3Array(0) & ":" & CInt(NewType).ToString.Trim & ":" & Data3Array(2), clsPrivatePassWD)
            If Locked = True Then
                NewData4 = EncryptData(Data4Array(0) & ":0:" & Data4Array(2), clsPrivatePassWD)
            Else
                NewData4 = EncryptData(Data4Array(0) & ":1:" & Data4Array(2), clsPrivatePassWD)
            End If

            clsSQLCommand1.CommandText = "Update Syrotor_Config_Users set Data1 =@Data1, Data2 =@Data2,Data3 =@Data3, Data4 =@Data4 Where UserIdNum =" & ClientIdNum.ToString
            ' The shared command may still hold parameters from an earlier call, so they are
            ' cleared before the four new ones are added.
            clsSQLCommand1.Parameters.Clear()
            ' A parameter whose value is Nothing is not sent to the server and the statement would
            ' fail, so a Nothing result from EncryptData is stored as an empty string.
            clsSQLCommand1.Parameters.AddWithValue("@Data1", If(NewData1, ""))
            clsSQLCommand1.Parameters.AddWithValue("@Data2", If(NewData2, ""))
            clsSQLCommand1.Parameters.AddWithValue("@Data3", If(NewData3, ""))
            clsSQLCommand1.Parameters.AddWithValue("@Data4", If(NewData4, ""))
            clsSQLCommand1.ExecuteNonQuery()
            ' Clearing again leaves the shared command without stale parameters for the next
            ' method that uses it.
            clsSQLCommand1.Parameters.Clear()

            Return True

        Catch ex As Exception

            ' Closing a reader left open here keeps the shared connection usable for later
            ' commands.
            If clsSQLReader1 IsNot Nothing Then
                If clsSQLReader1.IsClosed = False Then
                    clsSQLReader1.Close()
                End If
            End If

            LogEvent(0, "DAL", CallID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error updating client record ID:" & CallID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Removes the user row with the given number. It returns True even when no row matched,
    ''' because the affected-row count from ExecuteNonQuery is ignored.
    ''' </summary>
    Public Function DeleteUser(ByVal ClientIdNum As Int16) As Boolean

        Dim CallID As Int16 = 1060

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
            LogEvent(0, "DAL", CallID, "Entering proceedure", "")
        End If

        Try
            clsSQLCommand1.CommandText = "Delete from Syrotor_Config_Users where UserIDNum =" & ClientIdNum.ToString
            clsSQLCommand1.ExecuteNonQuery()
            Return True
        Catch ex As Exception

            LogEvent(0, "DAL", CallID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error deleting client record ID:" & CallID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' This checks to see if there is private information to be loaded
    ''' </summary>
    Public Function HasPrivateInfo() As Boolean

        ' Looks only for the file under the COMMONPROGRAMFILES folder. The file's content is not
        ' checked, so a damaged file still counts as present.
        Dim CallID As Int16 = 1200
        Dim SETPath As String
        Dim PrivateFileDir As String
        Dim PrivateFile As String
        Try
            SETPath = "\IXRORIO Programming\Settings\"
            PrivateFileDir = System.Environment.GetEnvironmentVariable("COMMONPROGRAMFILES") & SETPath
            PrivateFile = PrivateFileDir & "\Syrotor_RM_Access.std"
            ' File.Exists returns False rather than throwing for a missing folder or a path that
            ' cannot be accessed.
            If File.Exists(PrivateFile) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception

            RaiseEvent ErrorHasHappened("Error loading system information ID:" & CallID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' This loads all of the private settings
    ''' </summary>
    Public Function LoadPrivateSettings() As Boolean

        ' Reads the private file and fills the licensing state from its fields: index 1 is the
        ' computer name, 2 the installation code, 3 "auth" or something else, 4 the trial date and
        ' 5 an optional last authorization code. This is the layout that CreatePrivateDataChunk1
        ' and CreatePrivateInfo write. It returns False, and raises no event, when reading,
        ' decrypting or parsing fails.
        Dim CallID As Int16 = 1205

        Dim SR1 As System.IO.StreamReader

        Dim TempString As String
        Dim SETPath As String
        Dim PrivateFileDir As String
        Dim PrivateFile As String
        Dim TempLines As String()
        Dim FS1 As FileStream
        Try
            SETPath = "\IXRORIO Programming\Settings\"
            TempString = Nothing
            PrivateFileDir = Nothing
            FS1 = Nothing
            SR1 = Nothing

            PrivateFileDir = System.Environment.GetEnvironmentVariable("COMMONPROGRAMFILES") & SETPath
            PrivateFile = PrivateFileDir & "\Syrotor_RM_Access.std"

            FS1 = New FileStream(PrivateFile, FileMode.Open, FileAccess.Read)
            SR1 = New System.IO.StreamReader(FS1)
            SR1.BaseStream.Seek(0, SeekOrigin.Begin)
            TempLines = Nothing

            ' Every line is decrypted, but TempLines is overwritten on each pass, so only the last
            ' line's fields are used. An empty file leaves TempLines as Nothing, and the index
            ' access below throws.
            While SR1.Peek() > -1
                TempString = SR1.ReadLine()
                TempLines = DecryptData(TempString, clsPrivatePassWD).Split(CType("|", Char))
            End While
            ' Closing the reader also closes the underlying FileStream.
            SR1.Close()
            clsCurrentSoftwareState.ResteredComputerName = TempLines(1)
            clsCurrentSoftwareState.InstallationCode = TempLines(2)
            ' The comparison ignores case, so both "AUTH" from CreatePrivateDataChunk1 and "auth"
            ' typed in any case count as authorized. "TRIAL" and "trial" fall to the Else branch.
            If TempLines(3).ToLower = "auth" Then
                clsCurrentSoftwareState.Authorized = True
                ' The date is parsed with the current culture. It must therefore match the
                ' ToShortDateString or default Date text that the writers produced on the same
                ' machine.
                clsCurrentSoftwareState.TrialDate = CType(TempLines(4), Date)
            Else
                clsCurrentSoftwareState.Authorized = False
                clsCurrentSoftwareState.TrialDate = CType(TempLines(4), Date)
                ' In trial mode, the mass, encryption, service and bulk trial dates all take the
                ' single date from field 4.
                clsCurrentSoftwareState.HasMassTrialDate = CType(TempLines(4), Date)
                clsCurrentSoftwareState.HasEncryptionTrialDate = CType(TempLines(4), Date)
                clsCurrentSoftwareState.HasServiceTrialDate = CType(TempLines(4), Date)
                clsCurrentSoftwareState.HasBulkTrialDate = CType(TempLines(4), Date)
            End If
            ' The record CreatePrivateInfo writes without OverWright has five fields. For that
            ' record this test is false, and LastAuthCode keeps whatever value it already had.
            If TempLines.Count > 5 Then
                clsCurrentSoftwareState.LastAuthCode = CType(TempLines(5), String)
            End If

            Return True

        Catch ex As Exception

            LogEvent(0, "DAL", CallID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return False

        Finally

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
                LogEvent(0, "DAL", CallID, "Exiting proceedure", "")
            End If

        End Try

    End Function

    ''' <summary>
    ''' Builds the record that LoadPrivateSettings and TransferPrivateData parse: salt|computer
    ''' name|installation code|AUTH or TRIAL|trial date|last authorization code. A fresh 15-length
    ''' salt makes the encrypted output differ between calls even when the state has not changed.
    ''' </summary>
    Private Function CreatePrivateDataChunk1(ByVal EncryptOutput As Boolean) As String

        Dim CallID As Int16 = 1210

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
            LogEvent(0, "DAL", CallID, "Entering proceedure", "")
        End If
        Dim outString As String = Nothing
        Dim AuthStatus As String = Nothing
        Try

            If clsCurrentSoftwareState.Authorized = True Then
                AuthStatus = "AUTH"
            Else
                AuthStatus = "TRIAL"
            End If

            outString = GenerateSalt(15) & "|" & clsCurrentSoftwareState.ResteredComputerName & "|" & clsCurrentSoftwareState.InstallationCode & "|" & AuthStatus & "|" & clsCurrentSoftwareState.TrialDate & "|" & clsCurrentSoftwareState.LastAuthCode
            If EncryptOutput = True Then
                outString = EncryptData(outString, clsPrivatePassWD)
            End If
            Return outString

        Catch ex As Exception

            LogEvent(0, "DAL", CallID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            ' An empty string returned here still reaches the callers, which store it as the
            ' record's value.
            Return ""

        Finally

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
                LogEvent(0, "DAL", CallID, "Exiting proceedure", "")
            End If

        End Try

    End Function

    ''' <summary>
    ''' salt|installation code|serial|maintenance date|customer|e-mail tag|clients|viewers|service
    ''' slaves|splash screen, in the order LoadGlobalSettings and ImportAuthorizationFile read it back.
    ''' </summary>
    Private Function CreatePrivateDataChunk2(ByVal EncryptOutput As Boolean) As String

        Dim CallID As Int16 = 1211

        Dim outString As String = Nothing
        Try
            With clsCurrentSoftwareState
                ' The ten fields listed in the summary plus the six trailing pipes give 16 fields
                ' in total. That matches the 16 fields (salt, installation code and 14 empty
                ' fields) that CreatePrivateInfo writes into Data2.
                outString = GenerateSalt(15) & "|" & .InstallationCode & "|" & .SerialNumber & "|" & .MaintenanceDate.ToShortDateString & "|" & .CustomerName & "|" & .EmailTag & "|" & .AllowedClients & "|" & .AllowedVeiwers & "|" & .AllowedServiceSlaves & "|" & clsCurrentSoftwareSettings.SplashScreenAddress & "||||||"
            End With
            If EncryptOutput = True Then
                outString = EncryptData(outString, clsPrivatePassWD)
            End If
            Return outString
        Catch ex As Exception
            LogEvent(0, "DAL", CallID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' salt|installation code|advanced|enterprise|mass|bulk|encryption|viewer only, each "A" when
    ''' activated on an authorized installation, else "T:trial end date:counter".
    ''' </summary>
    Private Function CreatePrivateDataChunk3(ByVal EncryptOutput As Boolean) As String

        Dim CallID As Int16 = 1212

        Dim outString As String = Nothing
        Try
            With clsCurrentSoftwareState
                ' The first flag counts as enabled for the Advanced or the Enterprise level and
                ' uses the base TrialDate with a fixed counter of 0. The second flag counts as
                ' enabled only for Enterprise and carries the service trial date and counter. The
                ' record has eight fields in all.
                outString = GenerateSalt(15) & "|" & .InstallationCode & "|" & _
                    ModuleFlag(.Level = SDL.SoftwareLevels.Advanced Or .Level = SDL.SoftwareLevels.Enterprise, .TrialDate, 0) & "|" & _
                    ModuleFlag(.Level = SDL.SoftwareLevels.Enterprise, .HasServiceTrialDate, .HasServiceTrialCounter) & "|" & _
                    ModuleFlag(.HasMassEnabled, .HasMassTrialDate, .HasMassTrialCounter) & "|" & _
                    ModuleFlag(.HasBulkEnabled, .HasBulkTrialDate, .HasBulkTrialCounter) & "|" & _
                    ModuleFlag(.HasEncryptionEnabled, .HasEncryptionTrialDate, .HasEncryptionTrialCounter) & "|" & _
                    ModuleFlag(.HasViewerOnlyMode, .HasViewerTrialDate, .HasViewerTrialCounter)
            End With
            If EncryptOutput = True Then
                outString = EncryptData(outString, clsPrivatePassWD)
            End If
            Return outString
        Catch ex As Exception
            LogEvent(0, "DAL", CallID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' A module counts as activated only on an authorized installation; a trial keeps its date.
    ''' </summary>
    Private Function ModuleFlag(ByVal Enabled As Boolean, ByVal TrialDate As Date, ByVal Counter As Short) As String
        ' For example, with Enabled True and Authorized False, or with Enabled False and a counter
        ' of 2, the result has the form "T:<short date>:2". Only the combination of Enabled and
        ' Authorized gives "A".
        If Enabled AndAlso clsCurrentSoftwareState.Authorized Then Return "A"
        Return "T:" & TrialDate.ToShortDateString & ":" & Counter
    End Function

    ''' <summary>
    ''' Depreciated, use db store system only. Creates required programming info
    ''' </summary>
    Public Function CreatePrivateInfo(ByVal OverWright As Boolean, Optional ByVal Days As Int16 = 31) As Boolean

        ' Writes a starting trial record to the private file and, when the connection is open,
        ' seeds Data1, Data2 and Data3 of Syrotor_Config. The trial end date is Days days from
        ' now.
        Dim SW1 As System.IO.StreamWriter = Nothing
        Dim CallID As Int16 = 1215
        Dim InstallFileName As String
        Dim TrialEndDate As Date
        Dim Created As String
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
            LogEvent(0, "DAL", CallID, "Entering proceedure", "")
        End If

        Try
            Dim SETPath As String
            Dim PrivateFileDir As String
            Dim PrivateFile As String
            SETPath = "\IXRORIO Programming\Settings\"

            PrivateFileDir = System.Environment.GetEnvironmentVariable("COMMONPROGRAMFILES") & SETPath
            PrivateFile = PrivateFileDir & "\Syrotor_RM_Access.std"

            Dim TempString As String = Nothing

            ' For an Int16, comparing with Nothing is the same as comparing with 0. Days = 0
            ' therefore selects the fixed date literal instead of today's date.
            If Days = Nothing Then
                TrialEndDate = #4/1/1989#
            Else
                TrialEndDate = Now().AddDays(Days)
            End If

            ' An existing installation code is reused. Otherwise a new GenerateSalt(30) value
            ' becomes the code stored in all three records.
            If clsCurrentSoftwareState.InstallationCode = "" Then
                InstallFileName = GenerateSalt(30)
            Else
                InstallFileName = clsCurrentSoftwareState.InstallationCode
            End If

            If Not Directory.Exists(PrivateFileDir) Then
                Directory.CreateDirectory(PrivateFileDir)
            End If

            ' With OverWright, the file is replaced by a six-field record whose last field is a
            ' new 30-length salt, which LoadPrivateSettings reads as LastAuthCode. Without
            ' OverWright, a five-field record is written only when no file exists.
            If OverWright = True Then

                If System.IO.File.Exists(PrivateFile) Then
                    System.IO.File.Delete(PrivateFile)
                End If

                SW1 = New StreamWriter(PrivateFile)
                TempString = EncryptData(GenerateSalt(15) & "|" & My.Computer.Name.ToLower & "|" & InstallFileName & "|trial|" & TrialEndDate.ToShortDateString & "|" & GenerateSalt(30), "ENCRYPTION_KEY_PLACEHOLDER")
                SW1.WriteLine(TempString)
                SW1.Close()
            Else
                If Not System.IO.File.Exists(PrivateFile) Then

                    SW1 = New StreamWriter(PrivateFile)
                    TempString = EncryptData(GenerateSalt(15) & "|" & My.Computer.Name.ToLower & "|" & InstallFileName & "|trial|" & TrialEndDate.ToShortDateString, "ENCRYPTION_KEY_PLACEHOLDER")
                    SW1.WriteLine(TempString)
                    SW1.Close()

                End If
            End If

            ' The database copy is written only when Connect has already opened the connection.
            If clsSQLConn1.State = ConnectionState.Open Then

                ' These updates have no WHERE clause, so every row of Syrotor_Config is set.
                clsSQLCommand1.CommandText = "Update Syrotor_Config Set Data1 =@Data1"
                clsSQLCommand1.Parameters.Clear()
                ' When the file already existed and OverWright was False, TempString is still
                ' Nothing here, so Data1 is set to an empty string.
                clsSQLCommand1.Parameters.AddWithValue("@Data1", If(TempString, ""))
                clsSQLCommand1.ExecuteNonQuery()
                clsSQLCommand1.Parameters.Clear()
                'To compensate for the db not being able to corectly store
                'more than one log in for the software.
                TempString = EncryptData(GenerateSalt(15) & "|" & InstallFileName & "||||||||||||||", "ENCRYPTION_KEY_PLACEHOLDER")
                clsSQLCommand1.CommandText = "Update Syrotor_Config Set Data2 =@Data2"
                clsSQLCommand1.Parameters.Clear()
                clsSQLCommand1.Parameters.AddWithValue("@Data2", If(TempString, ""))
                clsSQLCommand1.ExecuteNonQuery()
                clsSQLCommand1.Parameters.Clear()
                ' Produces salt|installation code followed by 14 entries of the form "T:<trial end
                ' date>:0", 16 fields in all, so every trial starts at the same end date with a
                ' counter of 0.
                Created = GenerateSalt(15) & "|" & InstallFileName & "|" & _
                    "T:" & TrialEndDate.ToShortDateString & ":0|" & _
                    "T:" & TrialEndDate.ToShortDateString & ":0|" & _
                    "T:" & TrialEndDate.ToShortDateString & ":0|" & _
                    "T:" & TrialEndDate.ToShortDateString & ":0|" & _
                    "T:" & TrialEndDate.ToShortDateString & ":0|" & _
                    "T:" & TrialEndDate.ToShortDateString & ":0|" & _
                    "T:" & TrialEndDate.ToShortDateString & ":0|" & _
                    "T:" & TrialEndDate.ToShortDateString & ":0|" & _
                    "T:" & TrialEndDate.ToShortDateString & ":0|" & _
                    "T:" & TrialEndDate.ToShortDateString & ":0|" & _
                    "T:" & TrialEndDate.ToShortDateString & ":0|" & _
                    "T:" & TrialEndDate.ToShortDateString & ":0|" & _
                    "T:" & TrialEndDate.ToShortDateString & ":0|" & _
                    "T:" & TrialEndDate.ToShortDateString & ":0"
                TempString = EncryptData(Created, "ENCRYPTION_KEY_PLACEHOLDER")
                clsSQLCommand1.CommandText = "Update Syrotor_Config Set Data3 =@Data3"
                clsSQLCommand1.Parameters.Clear()
                clsSQLCommand1.Parameters.AddWithValue("@Data3", If(TempString, ""))
                clsSQLCommand1.ExecuteNonQuery()
                clsSQLCommand1.Parameters.Clear()

            End If

            Return True

        Catch ex As Exception

            LogEvent(0, "DAL", CallID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error loading system information ID:" & CallID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False

        Finally

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
                LogEvent(0, "DAL", CallID, "Exiting proceedure", "")
            End If

        End Try

    End Function

    ''' <summary>
    '''  Storage Settings V2 Database Storage System Required
    ''' </summary>
    ''' <param name="ToDataBase">True to store in the database, False to store in the local file</param>
    Public Function PutPrivateData(ByVal ToDataBase As Boolean) As Boolean

        ' The file branch writes only chunk 1. The database branch writes chunks 1, 2 and 3. A
        ' chunk that fails becomes an empty string and is still written, and the method still
        ' returns True.
        Dim CallID As Int16 = 1220

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
            LogEvent(0, "DAL", CallID, "Entering proceedure", "")
        End If

        Try
            If ToDataBase = False Then

                Dim SETPath As String
                Dim PrivateFileDir As String
                Dim PrivateFile As String
                SETPath = "\IXRORIO Programming\Settings\"

                PrivateFileDir = System.Environment.GetEnvironmentVariable("COMMONPROGRAMFILES") & SETPath
                PrivateFile = PrivateFileDir & "\Syrotor_RM_Access.std"

                ' The folder is created first because StreamWriter does not create missing
                ' directories.
                If Not Directory.Exists(PrivateFileDir) Then
                    Directory.CreateDirectory(PrivateFileDir)
                End If

                If System.IO.File.Exists(PrivateFileDir & "\Syrotor_RM_Access.std") Then
                    System.IO.File.Delete(PrivateFileDir & "\Syrotor_RM_Access.std")
                End If

                Dim SW1 As System.IO.StreamWriter = Nothing

                SW1 = New StreamWriter(PrivateFileDir & "\Syrotor_RM_Access.std")
                SW1.WriteLine(CreatePrivateDataChunk1(True))
                SW1.Close()

            Else
                ' The update has no WHERE clause, so every row of Syrotor_Config gets the same three
                ' chunks.
                clsSQLCommand1.CommandText = "Update Syrotor_Config set Data1 =@Data1, Data2 =@Data2, Data3 =@Data3  "
                clsSQLCommand1.Parameters.Clear()
                clsSQLCommand1.Parameters.AddWithValue("@Data1", If(CreatePrivateDataChunk1(True), ""))
                clsSQLCommand1.Parameters.AddWithValue("@Data2", If(CreatePrivateDataChunk2(True), ""))
                clsSQLCommand1.Parameters.AddWithValue("@Data3", If(CreatePrivateDataChunk3(True), ""))
                clsSQLCommand1.ExecuteNonQuery()
                clsSQLCommand1.Parameters.Clear()
            End If

            Return True

        Catch ex As Exception

            LogEvent(0, "DAL", CallID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return False

        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
                LogEvent(0, "DAL", CallID, "Exiting proceedure", "")
            End If
        End Try

    End Function

    ''' <summary>
    ''' Unlike the one in messageing, this DAL version does not call LoadPrivateSettings, 
    ''' which sets the State so that the newer version re-stores the older version
    ''' </summary>
    Public Function TransferPrivateData() As Boolean

        ' Reads Data1 from whichever Syrotor_Config row the server returns first, since the query
        ' has no ORDER BY. It copies the fields into the state under the current machine name and
        ' then rewrites the local private file through PutPrivateData(False).
        Dim CallID As Int16 = 1225
        Dim clsSQLReader1 As SqlDataReader = Nothing
        Dim TempLines As String()
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
            LogEvent(0, "DAL", CallID, "Entering proceedure", "")
        End If
        Try

            clsSQLCommand1.CommandText = "Select Data1 from Syrotor_Config"
            clsSQLReader1 = clsSQLCommand1.ExecuteReader()
            clsSQLReader1.Read()
            ' CType throws when Data1 is NULL, and TempLines(5) below requires a sixth field.
            ' Either case ends in the catch with a return value of False.
            TempLines = DecryptData(CType(clsSQLReader1("Data1"), String), clsPrivatePassWD).Split(CType("|", Char))

            clsCurrentSoftwareState.ResteredComputerName = My.Computer.Name
            clsCurrentSoftwareState.InstallationCode = TempLines(2)
            If TempLines(3).ToLower = "auth" Then
                clsCurrentSoftwareState.Authorized = True
            Else
                clsCurrentSoftwareState.Authorized = False
            End If
            clsCurrentSoftwareState.TrialDate = CType(TempLines(4), Date)
            clsCurrentSoftwareState.LastAuthCode = TempLines(5)
            ' The result of PutPrivateData is ignored, so this method returns True even when the
            ' file write failed. PutPrivateData runs while the reader is still open, which works
            ' because its file branch issues no database command.
            PutPrivateData(False)
            Return True

        Catch ex As Exception

            LogEvent(0, "DAL", CallID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return False

        Finally

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
                LogEvent(0, "DAL", CallID, "Exiting proceedure", "")
            End If
            ' The reader is closed in Finally so that the shared connection is released on both
            ' the success path and the error path.
            If clsSQLReader1 IsNot Nothing Then
                clsSQLReader1.Close()
            End If

        End Try

    End Function

    ''' <summary>
    ''' Checks to see if the User Setting exsits
    ''' </summary>
    Public Function HasUserInfo() As Boolean

        ' Looks for the per-user settings file under the APPDATA folder, which is separate from
        ' the machine-wide private file.
        Dim CallID As Int16 = 1230

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
            LogEvent(0, "DAL", CallID, "Entering proceedure", "")
        End If

        Try
            Dim SETPath As String
            Dim PrivateFileDir As String
            Dim PrivateFile As String
            SETPath = "\IXRORIO Programming\Settings\"
            PrivateFileDir = System.Environment.GetEnvironmentVariable("APPDATA") & SETPath
            PrivateFile = PrivateFileDir & "\Syrotor_RMv6.ini"
            If File.Exists(PrivateFile) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception

            LogEvent(0, "DAL", CallID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error loading system information ID:" & CallID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False

        Finally

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
                LogEvent(0, "DAL", CallID, "Exiting proceedure", "")
            End If
        End Try

    End Function

    ''' <summary>
    ''' Loads the users user settings
    ''' </summary>
    Public Function LoadUserSettitngs() As Boolean

        ' Reads "name = value" lines and sets ClientMode and ShowWelcome. Names are matched
        ' without regard to case, and unknown names are ignored.
        Dim SETPath As String = "\IXRORIO Programming\Settings\"

        Dim PrivateFile As String = Nothing
        Dim ReadString As String = Nothing
        Dim VarName As String = Nothing
        Dim VarData As String = Nothing
        Dim tempInt16 As Int16 = 0
        Dim FS1 As FileStream = Nothing
        Dim SR1 As StreamReader = Nothing
        Dim CallID As Int16 = 1235

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
            LogEvent(0, "DAL", CallID, "Entering proceedure", "")
        End If

        Try

            PrivateFile = System.Environment.GetEnvironmentVariable("APPDATA") & SETPath & "\Syrotor_RMv6.ini"

            FS1 = New FileStream(PrivateFile, FileMode.Open, FileAccess.Read)
            SR1 = New System.IO.StreamReader(FS1)
            SR1.BaseStream.Seek(0, SeekOrigin.Begin)

            While SR1.Peek() > -1

                ReadString = SR1.ReadLine()

                ' InStr returns the 1-based position of "=". For "ClientMode = 0" it returns 12.
                ' Substring(0, 11) trims to "clientmode", and Substring(13) yields "0". The value
                ' therefore starts two characters after "=", which matches the single space that
                ' the writers put there. A line without "=" gives 0, and Substring(0, -1) throws,
                ' so the load fails.
                tempInt16 = CShort(InStr(ReadString, "="))
                VarName = ReadString.Substring(0, tempInt16 - 1).Trim.ToLower
                VarData = ReadString.Substring(tempInt16 + 1).Trim

                Select Case VarName
                    Case "clientmode"
                        ' The strings "0" and "1" that the writers produce convert to False and
                        ' True.
                        clsCurrentSoftwareState.ClientMode = CType(VarData, Boolean)
                    Case "showwelcome"
                        clsCurrentSoftwareSettings.ShowWelcome = CType(VarData, Boolean)

                End Select

            End While

            SR1.Close()

            Return True

        Catch ex As Exception

            ' Closing the reader also closes the stream. The FileStream is closed directly only
            ' when the reader was never created.
            If SR1 IsNot Nothing Then
                SR1.Close()
            ElseIf FS1 IsNot Nothing Then
                FS1.Close()
            End If
            LogEvent(0, "DAL", CallID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error loading system information ID:" & CallID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False

        Finally

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
                LogEvent(0, "DAL", CallID, "Exiting proceedure", "")
            End If

        End Try

    End Function

    ''' <summary>
    ''' Creates the user programing info
    ''' </summary>
    Public Function CreateUserInfo(ByVal OverWright As Boolean) As Boolean

        ' Writes the default user settings file. With OverWright, any existing file is deleted and
        ' replaced. Without it, an existing file is left untouched and the method returns True.
        Dim SW1 As System.IO.StreamWriter = Nothing
        Dim CallID As Int16 = 1240
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
            LogEvent(0, "DAL", CallID, "Entering proceedure", "")
        End If

        Try
            Dim SETPath As String
            Dim PrivateFileDir As String
            Dim PrivateFile As String
            SETPath = "\IXRORIO Programming\Settings\"

            PrivateFileDir = System.Environment.GetEnvironmentVariable("APPDATA") & SETPath
            PrivateFile = PrivateFileDir & "\Syrotor_RMv6.ini"

            If Not Directory.Exists(PrivateFileDir) Then
                Directory.CreateDirectory(PrivateFileDir)
            End If

            If OverWright = True Then

                If System.IO.File.Exists(PrivateFile) Then
                    System.IO.File.Delete(PrivateFile)
                End If


            ElseIf System.IO.File.Exists(PrivateFile) Then
                Return True
            End If

            ' Without OverWright an existing file is kept. ClientMode starts off and ShowWelcome
            ' starts on.
            SW1 = New StreamWriter(PrivateFile)
            SW1.WriteLine("ClientMode = 0")
            SW1.WriteLine("ShowWelcome = 1")
            SW1.Close()

            Return True

        Catch ex As Exception

            LogEvent(0, "DAL", CallID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error loading system information ID:" & CallID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False

        Finally

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
                LogEvent(0, "DAL", CallID, "Exiting proceedure", "")
            End If

        End Try

    End Function

    ''' <summary>
    ''' Puts the user settings to disk
    ''' </summary>
    Public Function PutUserData() As Boolean

        ' Rewrites the whole user settings file from the current state. Booleans are written as 1
        ' or 0 with spaces around "=", the exact format that LoadUserSettitngs parses.
        Dim CallID As Int16 = 1245
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
            LogEvent(0, "DAL", CallID, "Entering proceedure", "")
        End If

        Try

            Dim SETPath As String
            Dim PrivateFileDir As String
            Dim PrivateFile As String
            SETPath = "\IXRORIO Programming\Settings\"

            PrivateFileDir = System.Environment.GetEnvironmentVariable("APPDATA") & SETPath
            PrivateFile = PrivateFileDir & "\Syrotor_RMv6.ini"

            If Not Directory.Exists(PrivateFileDir) Then
                Directory.CreateDirectory(PrivateFileDir)
            End If

            ' Deleting first removes the old content completely, so no line from an earlier
            ' version of the file survives the rewrite.
            If System.IO.File.Exists(PrivateFile) Then
                System.IO.File.Delete(PrivateFile)
            End If

            Dim SW1 As System.IO.StreamWriter = Nothing

            SW1 = New StreamWriter(PrivateFile)
            If clsCurrentSoftwareState.ClientMode = True Then
                SW1.WriteLine("ClientMode = 1")
            Else
                SW1.WriteLine("ClientMode = 0")
            End If

            If clsCurrentSoftwareSettings.ShowWelcome = True Then
                SW1.WriteLine("ShowWelcome = 1")
            Else
                SW1.WriteLine("ShowWelcome = 0")
            End If

            SW1.Close()

            Return True

        Catch ex As Exception

            LogEvent(0, "DAL", CallID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return False

        Finally

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then
                LogEvent(0, "DAL", CallID, "Exiting proceedure", "")
            End If

        End Try

    End Function

End Class
