' The engine's distribution jobs (006 TallaBexClass .7 to .12) through its public calls, run for real against the
' local servers of stubs/servers: the SMTP sink (127.0.0.1:2525, messages kept in $SERVERS_DIR/mail), FTP (2121)
' and explicit FTPS (2122) into $SERVERS_DIR/ftp, SFTP (2222) into $SERVERS_DIR/sftp, and the CUPS queue PDF
' writing into $SERVERS_DIR/printer. The accounts and servers are stored through the DAL. The servers' folders are
' machine-wide, so this run's addresses and file names carry a token of their own.
Imports System.IO
Imports Ionic.Zip
Imports MimeKit
Imports RaldeRo

<Collection("Database")>
Public Class DistributionTests

    Private Class DistributionData
        Public Dal As DAL
        Public Folder As String
        Public Token As String
        Public SalesRpt, StockRpt As Short
        Public Mail, ErrorMail, RefusedMail, WrongPasswordMail As Short
        Public Ftp, Ftps, Sftp, RefusedFtp, WrongPasswordFtp, RefusedSftp, WrongPasswordSftp As Short
    End Class

    Private Shared Data As DistributionData
    Private Shared SetupError As Exception
    Private Shared ReadOnly ServersDir As String = If(Environment.GetEnvironmentVariable("SERVERS_DIR"), "/var/tmp/reportmanager-servers")
    Private ReadOnly Db As TestDatabase

    Public Sub New(ByVal Db As TestDatabase)
        Me.Db = Db
        If Data Is Nothing AndAlso SetupError Is Nothing Then
            Try
                Data = MakeData(Db)
            Catch ex As Exception
                SetupError = ex
            End Try
        End If
        If SetupError IsNot Nothing Then Throw New InvalidOperationException("The distribution test data could not be made.", SetupError)
    End Sub

    Private Shared Function MakeData(ByVal Db As TestDatabase) As DistributionData
        Dim D As New DistributionData
        D.Folder = Path.Combine(Db.Folder, "distribution")
        Directory.CreateDirectory(D.Folder)
        D.Token = Date.Now.ToString("HHmmssfff")
        D.Dal = Db.Create("DistributionTests", 31)
        Assert.True(D.Dal.AddNewRegistration(SDL.ClientLevels.Master))
        Assert.True(D.Dal.AddUpdateRPTGroup(New SDL.RPTGroup With {.GrpName = "Tests", .Description = "test reports"}))
        D.SalesRpt = NewReport(D.Dal, Path.Combine(D.Folder, "Sales.rpt"), "Sales " & D.Token)
        D.StockRpt = NewReport(D.Dal, Path.Combine(D.Folder, "Stock.rpt"), "Stock " & D.Token)

        ' Mail through the sink with the test user; the error notices go to an address of their own.
        D.Mail = NewMailAccount(D.Dal, "2525", "rmtest-pass", "reports@example.test")
        D.ErrorMail = NewMailAccount(D.Dal, "2525", "rmtest-pass", "errors." & D.Token & "@example.test")
        Assert.True(D.Dal.SaveErrorEmail(D.ErrorMail))
        Assert.True(D.Dal.SaveDefaultEmail(D.Mail))
        D.RefusedMail = NewMailAccount(D.Dal, "2524", "rmtest-pass", "reports@example.test")
        D.WrongPasswordMail = NewMailAccount(D.Dal, "2525", "not-the-password", "reports@example.test")

        D.Ftp = NewFtpServer(D.Dal, "2121", SDL.ServerSecurity.None, "rmtest-pass")
        D.Ftps = NewFtpServer(D.Dal, "2122", SDL.ServerSecurity.AuthSSLTSL, "rmtest-pass")
        D.Sftp = NewFtpServer(D.Dal, "2222", SDL.ServerSecurity.SFTP, "rmtest-pass")
        D.RefusedFtp = NewFtpServer(D.Dal, "2120", SDL.ServerSecurity.None, "rmtest-pass")
        D.WrongPasswordFtp = NewFtpServer(D.Dal, "2121", SDL.ServerSecurity.None, "not-the-password")
        D.RefusedSftp = NewFtpServer(D.Dal, "2220", SDL.ServerSecurity.SFTP, "rmtest-pass")
        D.WrongPasswordSftp = NewFtpServer(D.Dal, "2222", SDL.ServerSecurity.SFTP, "not-the-password")
        Return D
    End Function

    Private Shared Function NewReport(ByVal Dal As DAL, ByVal FileName As String, ByVal Name As String) As Short
        File.WriteAllLines(FileName, {"[report]", "name = " & Name, "records = 2"})
        Dim Rpt As New SDL.Report With {.IDNum = Dal.GetNextRptNumber(), .Path = FileName, .PublicPath = FileName,
                                        .Name = Path.GetFileNameWithoutExtension(FileName), .Description = "test report", .RPTGrpIDNum = 1}
        Assert.True(Dal.PutRptMain(Rpt))
        Return Rpt.IDNum
    End Function

    Private Shared Function NewMailAccount(ByVal Dal As DAL, ByVal Port As String, ByVal Password As String, ByVal Reply As String) As Short
        Assert.True(Dal.AddUpdateEmailAccount(New SDL.EmailAccount With {.Description = "sink " & Port, .ServerName = "127.0.0.1", .PortNum = Port,
                                                                         .Reply = Reply, .AnonymousLogin = 0, .UserName = "rmtest", .Password = Password, .UseSSLTSL = 0}))
        Return Dal.FindLastEmailAdded()
    End Function

    Private Shared Function NewFtpServer(ByVal Dal As DAL, ByVal Port As String, ByVal Security As SDL.ServerSecurity, ByVal Password As String) As Short
        Assert.True(Dal.AddUpdateFTPServer(New SDL.FTPServer With {.Description = "local " & Port, .ServerName = "127.0.0.1", .PortNum = Port, .DefaultPath = "",
                                                                   .AnonymousLogin = SDL.LoginType.User, .UserName = "rmtest", .Password = Password,
                                                                   .TransferMode = SDL.TransferType.Passive, .SecurityMode = Security}))
        Return Dal.FindLastFTPServerAdded()
    End Function

    ''' <summary>This run's address for a name.</summary>
    Private Shared Function Address(ByVal Name As String) As String
        Return Name.ToLower & "." & Data.Token & "@example.test"
    End Function

    ''' <summary>A group of one job (not yet stored) sending to Destination: mail to Address(Name) through the sink.</summary>
    Private Shared Function NewJob(ByVal Name As String, ByVal Destination As SDL.ExportType) As SDL.JobDetail
        Dim Grp As New SDL.ProcessGroup With {.IDNum = Data.Dal.GetNextProcessGroupNumber(), .Name = Name & " " & Data.Token, .Description = Name, .UserIDNum = 1}
        Grp.ErrorMode.ErrorType = SDL.ErrorType.Fail
        Assert.True(Data.Dal.PutProcessGrpMain(Grp))
        Assert.True(Data.Dal.PutProcessGrpMain(Grp))
        Dim Job As New SDL.JobDetail With {.IDNum = Data.Dal.GetNextJobNumber(), .ProGrpIDNum = Grp.IDNum, .JobType = SDL.JobType.Normal,
                                           .Name = Name, .Description = Name, .ExportType = Destination, .Overwrite = 1,
                                           .FileLocation = Path.Combine(Data.Folder, "out", Name & Data.Token), .PrinterCopies = 1,
                                           .EmailIDNum = Data.Mail, .EmailAddress = Address(Name), .EmailCC = "", .EmailBCC = "",
                                           .EmailSubject = Name & " reports", .EmailBody = "Your " & Name & " reports.", .FTPAddPath = "", .Password = ""}
        Job.ErrorMode.ErrorType = SDL.ErrorType.Fail
        Return Job
    End Function

    ''' <summary>Stores the job with one item of Report exporting each file name (its type by extension), and reads it back.</summary>
    Private Shared Function Store(ByVal Job As SDL.JobDetail, ByVal Report As Short, ByVal ParamArray Exports As String()) As SDL.JobDetail
        Assert.True(Data.Dal.PutJobObject(Job))
        AddItem(Job, Report, Exports)
        Return Data.Dal.GetJobDetailDetails(Job.IDNum)
    End Function

    Private Shared Sub AddItem(ByVal Job As SDL.JobDetail, ByVal Report As Short, ByVal Exports As String(), Optional ByVal Encrypt As SDL.EncryptAttachments = SDL.EncryptAttachments.Disabled)
        Dim Item As New SDL.ItemDetail With {.IDNum = Data.Dal.GetNextJobItemNumber(), .JobIDNum = Job.IDNum, .RptIDNum = Report,
                                             .Name = "Item", .Description = "test item", .NoRecordsExport = 1, .Password = ""}
        Item.ErrorMode.ErrorType = SDL.ErrorType.Fail
        Assert.True(Data.Dal.PutItemobject(Item))
        For Each FileName As String In Exports
            Dim Type As SDL.AttachType = SDL.AttachType.TXT
            Select Case Path.GetExtension(FileName)
                Case ".pdf" : Type = SDL.AttachType.PDF
                Case ".htm" : Type = SDL.AttachType.HTML4
                Case ".csv" : Type = SDL.AttachType.CSV
            End Select
            Assert.True(Data.Dal.PutExportObject(New SDL.ExportObject With {.IDNum = Data.Dal.GetNextExportNumber(), .ItemIdNum = Item.IDNum,
                                                                            .AttachmentType = Type, .FileName = FileName, .Delimiter = 34, .Separator = 44}))
        Next
    End Sub

    ''' <summary>This run's file name: Name-token.Extension.</summary>
    Private Shared Function FileName(ByVal Name As String, ByVal Extension As String) As String
        Return Name & "-" & Data.Token & "." & Extension
    End Function

    ''' <summary>Runs the job now, as the desktop program's Run Job does: its own export folder, then DoJobNumber.</summary>
    Private Shared Function RunJob(ByVal Job As SDL.JobDetail) As Boolean
        Dim Engine As New TallaBexClass(False, False)
        Assert.True(Engine.SetMasterExportPath("RNJ" & Job.IDNum & "_" & Data.Token))
        Dim Result As Boolean = Engine.DoJobNumber(New SDL.ProcessGroup With {.IDNum = Job.ProGrpIDNum}, Job, False)
        Engine.CloseReportDocument()
        Return Result
    End Function

    ''' <summary>Runs the job's whole group, as the service does.</summary>
    Private Shared Function RunGroup(ByVal Job As SDL.JobDetail) As Boolean
        Dim Engine As New TallaBexClass(False, False)
        Assert.True(Engine.LoadGrpIDNum(Job.ProGrpIDNum, "GRP" & Job.ProGrpIDNum & "_" & Data.Token, False))
        Return Engine.ProcessEntireGroup()
    End Function

    ''' <summary>The messages in the sink sent to Recipient (envelope), waiting until Count have come (5 s at most).</summary>
    Private Shared Function MailsTo(ByVal Recipient As String, Optional ByVal Count As Integer = 1) As List(Of MimeMessage)
        Dim Folder As String = Path.Combine(ServersDir, "mail")
        Dim Waited As Integer = 0
        Do
            Dim Found As New List(Of MimeMessage)
            For Each Mail As String In Directory.GetFiles(Folder, "*.eml")
                If File.ReadAllText(Mail).Contains("X-Envelope-To: " & Recipient & vbCrLf) Then Found.Add(MimeMessage.Load(Mail))
            Next
            If Found.Count >= Count OrElse Waited > 5000 Then Return Found
            Threading.Thread.Sleep(200)
            Waited += 200
        Loop
    End Function

    Private Shared Function Envelope(ByVal Message As MimeMessage) As String()
        Return Message.Headers.Where(Function(H) H.Field = "X-Envelope-To").Select(Function(H) H.Value.Trim).OrderBy(Function(A) A, StringComparer.Ordinal).ToArray()
    End Function

    Private Shared Function AttachmentNames(ByVal Message As MimeMessage) As String()
        Return Message.Attachments.OfType(Of MimePart).Select(Function(P) P.FileName).OrderBy(Function(N) N, StringComparer.Ordinal).ToArray()
    End Function

    Private Shared Function AttachmentBytes(ByVal Message As MimeMessage, ByVal Name As String) As Byte()
        Using Stream As New MemoryStream
            Message.Attachments.OfType(Of MimePart).Single(Function(P) P.FileName = Name).Content.DecodeTo(Stream)
            Return Stream.ToArray()
        End Using
    End Function

    ''' <summary>The entries of a password-protected archive, each read with Password (it throws without one).</summary>
    Private Shared Function Unzip(ByVal Archive As Byte(), ByVal Password As String) As Dictionary(Of String, String)
        Dim Entries As New Dictionary(Of String, String)
        Using Zip As ZipFile = ZipFile.Read(New MemoryStream(Archive))
            For Each Entry As ZipEntry In Zip
                Assert.True(Entry.UsesEncryption)
                Assert.ThrowsAny(Of Exception)(Sub() Entry.Extract(New MemoryStream))
                Using Content As New MemoryStream
                    Entry.ExtractWithPassword(Content, Password)
                    Entries(Entry.FileName) = System.Text.Encoding.UTF8.GetString(Content.ToArray())
                End Using
            Next
        End Using
        Return Entries
    End Function

    ''' <summary>How many events the engine logged for the job with this description.</summary>
    Private Function Logged(ByVal Job As SDL.JobDetail, ByVal Description As String) As Integer
        Return CInt(Db.Scalar("DistributionTests", "select count(*) from Syrotor_Config_Events where IDNum = " & Job.IDNum & " and Description = '" & Description & "'"))
    End Function

    Private Shared Function FilesIn(ByVal Folder As String) As String()
        If Not Directory.Exists(Folder) Then Return {}
        Return Directory.GetFiles(Folder).Select(Function(F) Path.GetFileName(F)).Where(Function(F) F.Contains(Data.Token)).OrderBy(Function(F) F, StringComparer.Ordinal).ToArray()
    End Function

    <Fact>
    Public Sub EmailJobSendsItsAttachmentsInAnHtmlBodyToEveryRecipient()
        Dim Job As SDL.JobDetail = NewJob("Email", SDL.ExportType.Email)
        Job.EmailAddress = Address("Ann") & ";" & Address("Bob")
        Job.EmailCC = Address("Cid")
        Job.EmailBCC = Address("Dee")
        Job.EmailHTMLBody = 1
        Job.EmailBody = "<b>Your reports</b>" & vbLf & "are attached."
        Job = Store(Job, Data.SalesRpt, FileName("Sales", "pdf"), FileName("Sales", "txt"))
        Assert.True(RunJob(Job))

        Dim Message As MimeMessage = MailsTo(Address("Dee")).Single()
        Assert.Equal({Address("Ann"), Address("Bob"), Address("Cid"), Address("Dee")}, Envelope(Message))
        Assert.Equal({Address("Ann"), Address("Bob")}, Message.To.Mailboxes.Select(Function(M) M.Address).ToArray())
        Assert.Equal({Address("Cid")}, Message.Cc.Mailboxes.Select(Function(M) M.Address).ToArray())
        Assert.Empty(Message.Bcc)
        Assert.Equal("reports@example.test", Message.From.Mailboxes.Single().Address)
        Assert.Equal("Email reports", Message.Subject)
        Assert.Contains("<b>Your reports</b><BR>are attached.<BR> <BR> <BR>This is a trial version", Message.HtmlBody)
        Assert.Equal({FileName("Sales", "pdf"), FileName("Sales", "txt")}, AttachmentNames(Message))
        Assert.StartsWith("%PDF", System.Text.Encoding.ASCII.GetString(AttachmentBytes(Message, FileName("Sales", "pdf"))))
        Assert.Contains("Sales " & Data.Token, System.Text.Encoding.UTF8.GetString(AttachmentBytes(Message, FileName("Sales", "txt"))))
    End Sub

End Class
