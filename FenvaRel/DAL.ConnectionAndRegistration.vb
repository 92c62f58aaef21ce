Imports System.Data.SqlClient

Partial Public Class DAL

#Region "Connection"

    ''' <summary>
    ''' Readies the registration data: the private file and the Data columns are read with the
    ''' DAL's own key, the one CreatePrivateInfo writes them with. Answers whether the private
    ''' settings loaded; False when the file is missing or can't be read.
    ''' </summary>
    Public Function Unlock(ByVal Key As String) As Boolean

        Dim CallID As Int16 = 1010

        clsPrivatePassWD = "ENCRYPTION_KEY_PLACEHOLDER"
        If HasPrivateInfo() = False Then
            RaiseEvent ErrorHasHappened("Error loading system information ID:" & CallID.ToString, "The registration file is missing.", "", False)
            Return False
        End If
        Return LoadPrivateSettings()

    End Function

    ''' <summary>
    ''' Opens the shared connection from the public settings file and makes both shared commands.
    ''' With LoadLocalUserSettings the user's own settings file is read too. Failures are raised
    ''' with ID 521 (settings file), 520 (server) or 522 (global settings) and return False.
    ''' </summary>
    Public Function Connect(ByVal LoadLocalUserSettings As Boolean) As Boolean

        If LoadPublicSettings() = False Then
            RaiseEvent ErrorHasHappened("Error loading the database settings ID:521", "The public settings file could not be read.", "", False)
            Return False
        End If
        Try
            With clsCurrentSoftwareSettings
                clsSQLConn1 = New SqlConnection("server=" & .DBServerName & ";database=" & .DBName & ";user=" & .DBUserId & ";password=" & .DBPassword)
            End With
            clsSQLConn1.Open()
            clsSQLCommand1 = New SqlCommand("", clsSQLConn1)
            clsSQLCommand2 = New SqlCommand("", clsSQLConn1)
            clsConnected = True
        Catch ex As Exception
            clsConnected = False
            RaiseEvent ErrorHasHappened("Error connecting to the database ID:520", ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
        If LoadGlobalSettings() = False Then
            RaiseEvent ErrorHasHappened("Error loading the global settings ID:522", "Syrotor_Config could not be read.", "", False)
            Return False
        End If
        If LoadLocalUserSettings = True Then LoadUserSettitngs()
        Return True

    End Function

    Public Sub Close()
        If clsSQLConn1 IsNot Nothing Then clsSQLConn1.Close()
        clsConnected = False
    End Sub

#End Region

#Region "Client registration"

    ''' <summary>
    ''' Finds this computer's row in Syrotor_Config_Users (a service row for the service, any
    ''' other row for the programs). ClientLevel is then the stored level, Locked for a locked
    ''' row, NotFound when there is no row, HadError when the table can't be read.
    ''' </summary>
    Public Function StartClient(ByVal Level As SDL.ClientLevels) As Boolean

        Dim CallID As Int16 = 1025
        Dim clsSQLReader1 As SqlDataReader = Nothing
        Dim RowLevel As SDL.ClientLevels

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then LogEvent(0, "DAL", CallID, "Entering proceedure")
        Try
            clsCurrentSoftwareState.ClientLevel = SDL.ClientLevels.NotFound
            clsCurrentSoftwareState.ClientIDNum = 0
            clsSQLCommand1.Parameters.Clear()
            clsSQLCommand1.CommandText = "Select UserIDNum, Data2, Data3, Data4 from Syrotor_Config_Users order by UserIDNum"
            clsSQLReader1 = clsSQLCommand1.ExecuteReader()
            While clsSQLReader1.Read()
                RowLevel = CInt(DecryptData(clsSQLReader1("Data3").ToString, clsPrivatePassWD).Split(":")(1))
                If DecryptData(clsSQLReader1("Data2").ToString, clsPrivatePassWD).Split(":")(1).ToLower = My.Computer.Name.ToLower _
                    AndAlso (RowLevel = SDL.ClientLevels.Service) = (Level = SDL.ClientLevels.Service) Then
                    clsCurrentSoftwareState.ClientIDNum = CShort(clsSQLReader1("UserIDNum"))
                    ' Data4 holds "0" for a locked row and "1" for an unlocked one.
                    If DecryptData(clsSQLReader1("Data4").ToString, clsPrivatePassWD).Split(":")(1) = "0" Then
                        clsCurrentSoftwareState.ClientLevel = SDL.ClientLevels.Locked
                    Else
                        clsCurrentSoftwareState.ClientLevel = RowLevel
                    End If
                    Exit While
                End If
            End While
            clsSQLReader1.Close()
            Return True
        Catch ex As Exception
            If clsSQLReader1 IsNot Nothing AndAlso clsSQLReader1.IsClosed = False Then clsSQLReader1.Close()
            clsCurrentSoftwareState.ClientLevel = SDL.ClientLevels.HadError
            LogEvent(0, "DAL", CallID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error starting client ID:" & CallID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds an unlocked row for this computer and user at Level, each column "salt:value:"
    ''' encrypted with the registration key, as ChangeClientType reads them.
    ''' </summary>
    Public Function AddNewRegistration(ByVal Level As SDL.ClientLevels) As Boolean

        Dim CallID As Int16 = 1030

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.Medium Then LogEvent(0, "DAL", CallID, "Entering proceedure")
        Try
            clsSQLCommand1.CommandText = "Insert into Syrotor_Config_Users (Data1, Data2, Data3, Data4) values (@Data1, @Data2, @Data3, @Data4)"
            clsSQLCommand1.Parameters.Clear()
            clsSQLCommand1.Parameters.AddWithValue("@Data1", EncryptData(GenerateSalt(6) & ":" & Environment.UserName & ":", clsPrivatePassWD))
            clsSQLCommand1.Parameters.AddWithValue("@Data2", EncryptData(GenerateSalt(6) & ":" & My.Computer.Name & ":", clsPrivatePassWD))
            clsSQLCommand1.Parameters.AddWithValue("@Data3", EncryptData(GenerateSalt(6) & ":" & CInt(Level).ToString & ":", clsPrivatePassWD))
            clsSQLCommand1.Parameters.AddWithValue("@Data4", EncryptData(GenerateSalt(6) & ":1:", clsPrivatePassWD))
            clsSQLCommand1.ExecuteNonQuery()
            clsSQLCommand1.Parameters.Clear()
            Return True
        Catch ex As Exception
            clsSQLCommand1.Parameters.Clear()
            LogEvent(0, "DAL", CallID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error registering client ID:" & CallID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Starts the client that AddNewRegistration added; True when it now runs at Level.
    ''' </summary>
    Public Function ClientRegistration(ByVal Level As SDL.ClientLevels) As Boolean
        Return StartClient(Level) AndAlso clsCurrentSoftwareState.ClientLevel = Level
    End Function

#End Region

End Class
