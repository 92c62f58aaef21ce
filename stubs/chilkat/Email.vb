' Stand-in for Chilkat's Email (the real library can't be had here): a message that MailMan hands on as a
' System.Net.Mail.MailMessage. Only the members the project calls: recipients, subject, plain or HTML body,
' file attachments (read when added, as the real one does).
Imports System.IO
Imports System.Net.Mail
Imports System.Text

Namespace Chilkat
    Public Class Email
        Public Subject As String
        Public From As String
        Public Body As String
        Private HtmlBody As String
        Private ReadOnly ToList As New List(Of MailAddress)
        Private ReadOnly CcList As New List(Of MailAddress)
        Private ReadOnly BccList As New List(Of MailAddress)
        Private ReadOnly Files As New List(Of KeyValuePair(Of String, Byte()))

        Private Shared Function AddAddress(ByVal List As List(Of MailAddress), ByVal Name As String, ByVal Address As String) As Boolean
            Try
                List.Add(New MailAddress(Address.Trim(), Name))
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function AddTo(ByVal Name As String, ByVal Address As String) As Boolean
            Return AddAddress(ToList, Name, Address)
        End Function

        Public Function AddCC(ByVal Name As String, ByVal Address As String) As Boolean
            Return AddAddress(CcList, Name, Address)
        End Function

        Public Function AddBcc(ByVal Name As String, ByVal Address As String) As Boolean
            Return AddAddress(BccList, Name, Address)
        End Function

        ''' <summary>Reads the file into the message; answers its content type, or Nothing when it can't be read.</summary>
        Public Function AddFileAttachment(ByVal FilePath As String) As String
            Try
                Files.Add(New KeyValuePair(Of String, Byte())(Path.GetFileName(FilePath), File.ReadAllBytes(FilePath)))
                ' The answer here is always the generic application/octet-stream type, whatever
                ' the file is; Chilkat answers a content type it infers from the file name's
                ' extension.
                Return System.Net.Mime.MediaTypeNames.Application.Octet
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Public ReadOnly Property NumAttachments As Integer
            Get
                Return Files.Count
            End Get
        End Property

        Public Sub SetHtmlBody(ByVal Html As String)
            HtmlBody = Html
        End Sub

        Public Function GetHtmlBody() As String
            Return HtmlBody
        End Function

        Friend Function ToMailMessage() As MailMessage
            Dim Message As New MailMessage()
            Message.From = New MailAddress(From)
            For Each Address As MailAddress In ToList
                Message.To.Add(Address)
            Next
            For Each Address As MailAddress In CcList
                Message.CC.Add(Address)
            Next
            For Each Address As MailAddress In BccList
                Message.Bcc.Add(Address)
            Next
            Message.Subject = Subject
            Message.SubjectEncoding = Encoding.UTF8
            Message.BodyEncoding = New UTF8Encoding(False)
            If HtmlBody Is Nothing Then
                Message.Body = Body
            Else
                Message.Body = HtmlBody
                Message.IsBodyHtml = True
            End If
            For Each Item As KeyValuePair(Of String, Byte()) In Files
                Message.Attachments.Add(New Attachment(New MemoryStream(Item.Value), Item.Key))
            Next
            Return Message
        End Function
    End Class
End Namespace
