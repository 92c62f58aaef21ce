' Stand-in for Chilkat's SFtp (the real library can't be had here): SFTP upload through SSH.NET.
' Only the members the project calls. Connect checks that the server answers; SSH.NET logs in and opens the
' SFTP channel in one step, which here is AuthenticatePw; InitializeSftp then answers whether that channel is open.
' UnlockComponent passes no purchase check: it answers False unless a test's own call set UnlockAnswer.
Imports System.IO
Imports System.Net.Sockets
Imports Renci.SshNet

Namespace Chilkat
    Public Class SFtp
        ''' <summary>What UnlockComponent answers; only a test's own call sets it.</summary>
        Public Shared UnlockAnswer As Boolean = False

        Public ConnectTimeoutMs As Integer = 30000
        Public IdleTimeoutMs As Integer = 0
        Public LastErrorText As String = ""
        Private Host As String
        Private Port As Integer
        Private Client As SftpClient

        Public Function UnlockComponent(ByVal Code As String) As Boolean
            Return UnlockAnswer
        End Function

        Public Function Connect(ByVal Hostname As String, ByVal PortNum As Integer) As Boolean
            LastErrorText = ""
            Try
                Using Probe As New TcpClient()
                    If Not Probe.ConnectAsync(Hostname, PortNum).Wait(ConnectTimeoutMs) Then Throw New TimeoutException("No answer from " & Hostname & ":" & PortNum)
                End Using
                Host = Hostname
                Port = PortNum
                Return True
            Catch ex As Exception
                LastErrorText = ex.ToString()
                Return False
            End Try
        End Function

        Public Function AuthenticatePw(ByVal Login As String, ByVal Password As String) As Boolean
            Try
                Dim Info As New ConnectionInfo(Host, Port, Login, New PasswordAuthenticationMethod(Login, Password))
                Info.Timeout = TimeSpan.FromMilliseconds(ConnectTimeoutMs)
                Client = New SftpClient(Info)
                Client.Connect()
                Return True
            Catch ex As Exception
                LastErrorText = ex.ToString()
                Return False
            End Try
        End Function

        Public Function InitializeSftp() As Boolean
            Return IsConnected
        End Function

        ''' <summary>Closes the SFTP channel and the SSH session, if open.</summary>
        Public Sub Disconnect()
            If Client IsNot Nothing Then Client.Dispose()
            Client = Nothing
        End Sub

        Public ReadOnly Property IsConnected As Boolean
            Get
                Return Client IsNot Nothing AndAlso Client.IsConnected
            End Get
        End Property

        ''' <summary>Uploads a local file to the remote path (relative paths start in the login folder).</summary>
        Public Function UploadFileByName(ByVal RemotePath As String, ByVal LocalPath As String) As Boolean
            Try
                Using Source As FileStream = File.OpenRead(LocalPath)
                    Client.UploadFile(Source, RemotePath, True)
                End Using
                Return True
            Catch ex As Exception
                LastErrorText = ex.ToString()
                Return False
            End Try
        End Function
    End Class
End Namespace
