' Stand-in for Chilkat's Ftp2 (the real library can't be had here): one FTP session through FluentFTP.
' Only the members the project calls. AuthTls and AuthSsl both ask for TLS after connecting (explicit FTPS), as the
' real ones do (they send AUTH TLS / AUTH SSL; here both send AUTH TLS); as the real one by default, the server's
' certificate is not checked.
' UnlockComponent passes no purchase check: it answers False unless a test's own call set UnlockAnswer.
Imports FluentFTP

Namespace Chilkat
    Public Class Ftp2
        ''' <summary>What UnlockComponent answers; only a test's own call sets it.</summary>
        Public Shared UnlockAnswer As Boolean = False

        Public Hostname As String
        Public Username As String
        Public Password As String
        Public Port As Integer = 21
        Public Passive As Boolean = True
        Public AuthTls As Boolean = False
        Public AuthSsl As Boolean = False
        Public LastErrorText As String = ""
        Private Client As FtpClient

        Public Function UnlockComponent(ByVal Code As String) As Boolean
            Return UnlockAnswer
        End Function

        ''' <summary>Connects and logs in.</summary>
        Public Function Connect() As Boolean
            LastErrorText = ""
            Try
                Client = New FtpClient(Hostname, Username, Password, Port)
                Client.Config.DataConnectionType = If(Passive, FtpDataConnectionType.AutoPassive, FtpDataConnectionType.AutoActive)
                If AuthTls Or AuthSsl Then
                    Client.Config.EncryptionMode = FtpEncryptionMode.Explicit
                    Client.Config.ValidateAnyCertificate = True
                End If
                Client.Connect()
                Return True
            Catch ex As Exception
                LastErrorText = ex.ToString()
                Return False
            End Try
        End Function

        Public ReadOnly Property IsConnected As Boolean
            Get
                Return Client IsNot Nothing AndAlso Client.IsConnected
            End Get
        End Property

        Public Function ChangeRemoteDir(ByVal RemoteDir As String) As Boolean
            Try
                Client.SetWorkingDirectory(RemoteDir)
                Return True
            Catch ex As Exception
                LastErrorText = ex.ToString()
                Return False
            End Try
        End Function

        ''' <summary>Uploads a local file under the given name into the current remote folder.</summary>
        Public Function PutFile(ByVal LocalPath As String, ByVal RemotePath As String) As Boolean
            Try
                Return Client.UploadFile(LocalPath, RemotePath, FtpRemoteExists.Overwrite) = FtpStatus.Success
            Catch ex As Exception
                LastErrorText = ex.ToString()
                Return False
            End Try
        End Function

        Public Function Disconnect() As Boolean
            Try
                If Client IsNot Nothing Then Client.Dispose()
                Client = Nothing
                Return True
            Catch ex As Exception
                LastErrorText = ex.ToString()
                Return False
            End Try
        End Function
    End Class
End Namespace
