' Stand-in for Chilkat's MailMan (the real library can't be had here): sends an Email by SMTP through
' System.Net.Mail.SmtpClient. Only the members the project calls.
' UnlockComponent passes no purchase check: it answers False unless a test's own call set UnlockAnswer.
' As the callers ignore its answer, sending does not wait on it.
Imports System.Net
Imports System.Net.Mail

Namespace Chilkat
    Public Class MailMan
        ''' <summary>What UnlockComponent answers; only a test's own call sets it.</summary>
        Public Shared UnlockAnswer As Boolean = False

        Public SmtpHost As String
        Public SmtpPort As Integer = 25
        ''' <summary>Seconds.</summary>
        Public ConnectTimeout As Integer = 30
        Public SmtpUsername As String
        Public SmtpPassword As String
        Public StartTLS As Boolean = False
        Public LastErrorText As String = ""

        Public Function UnlockComponent(ByVal Code As String) As Boolean
            Return UnlockAnswer
        End Function

        Public Function SendEmail(ByVal Mail As Email) As Boolean
            LastErrorText = ""
            Try
                Using Client As New SmtpClient(SmtpHost, SmtpPort), Message As MailMessage = Mail.ToMailMessage()
                    Client.Timeout = ConnectTimeout * 1000
                    Client.EnableSsl = StartTLS
                    If Not String.IsNullOrEmpty(SmtpUsername) Then Client.Credentials = New NetworkCredential(SmtpUsername, SmtpPassword)
                    Client.Send(Message)
                End Using
                Return True
            Catch ex As Exception
                LastErrorText = ex.ToString()
                Return False
            End Try
        End Function
    End Class
End Namespace
