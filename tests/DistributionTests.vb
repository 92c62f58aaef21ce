' The engine's distribution jobs (006 TallaBexClass .7 to .12) through its public calls, run for real against the
' local servers of stubs/servers: the SMTP sink (127.0.0.1:2525, messages kept in $SERVERS_DIR/mail), FTP (2121)
' and explicit FTPS (2122) into $SERVERS_DIR/ftp, SFTP (2222) into $SERVERS_DIR/sftp, and the CUPS queue PDF
' writing into $SERVERS_DIR/printer. The accounts and servers are stored through the DAL. The servers' folders are
' machine-wide, so this run's addresses and file names carry a token of their own.
Imports System.IO
Imports Ionic.Zip
Imports MimeKit
Imports RaldeRo

''' <summary>
''' Shares the "Database" collection with DalTests, so xUnit runs it serially with them against the
''' same TestDatabase fixture. The last-added lookups in NewMailAccount and NewFtpServer need this,
''' so that no other test stores rows in between.
''' </summary>
<Collection("Database")>
Public Class DistributionTests

    ''' <summary>
    ''' Everything the tests share: the DAL on this class's database, a working folder, the run's
    ''' token, the IDs of the two reports, the three mail accounts and the six FTP entries that
    ''' MakeData stores.
    ''' </summary>
    Private Class DistributionData
        Public Dal As DAL
        Public Folder As String
        Public Token As String
        Public SalesRpt, StockRpt As Short
        Public Mail, ErrorMail, RefusedMail As Short
        Public Ftp, Ftps, Sftp, RefusedFtp, RefusedSftp, WrongPasswordSftp As Short
    End Class

    ''' <summary>
    ''' Shared so that the static helpers below can reach it; each test's constructor sets it from
    ''' Db.Once, which is handed MakeData to build the data.
    ''' </summary>
    Private Shared Data As DistributionData
    ''' <summary>
    ''' Falls back to a default folder when SERVERS_DIR isn't set.
    ''' </summary>
    Private Shared ReadOnly ServersDir As String = If(Environment.GetEnvironmentVariable("SERVERS_DIR"), "/var/tmp/reportmanager-servers")
    Private ReadOnly Db As TestDatabase

    Public Sub New(ByVal Db As TestDatabase)
        Me.Db = Db
        Data = Db.Once(Of DistributionData)(AddressOf MakeData)
    End Sub

    Private Shared Function MakeData(ByVal Db As TestDatabase) As DistributionData
        Dim D As New DistributionData
        D.Folder = Path.Combine(Db.Folder, "distribution")
        Directory.CreateDirectory(D.Folder)
        ' The time of day to the millisecond: 14:03:07.250, for instance, gives "140307250". It
        ' goes into every address, group name, report name and file name, so this run's mail and
        ' files are told apart from earlier runs' in the shared server folders.
        D.Token = Date.Now.ToString("HHmmssfff")
        ' The 31 is the figure that SecureTransfersAndZipNeedTheEncryptionModule puts back through
        ' Db.Register after its 0-day trial.
        D.Dal = Db.Create("DistributionTests", 31)
        ' A group belongs to a client, so this computer is registered before any group is stored.
        Assert.True(D.Dal.AddNewRegistration(SDL.ClientLevels.Master))
        Assert.True(D.Dal.AddUpdateRPTGroup(New SDL.RPTGroup With {.GrpName = "Tests", .Description = "test reports"}))
        ' The report's name carries the token, so a text export containing "Sales " plus the token
        ' shows that this report was run.
        D.SalesRpt = TestDatabase.NewReport(D.Dal, Path.Combine(D.Folder, "Sales.rpt"), {"[report]", "name = Sales " & D.Token, "records = 2"})
        D.StockRpt = TestDatabase.NewReport(D.Dal, Path.Combine(D.Folder, "Stock.rpt"), {"[report]", "name = Stock " & D.Token, "records = 2"})

        ' Mail through the sink with the test user; the error notices go to an address of their own.
        D.Mail = NewMailAccount(D.Dal, "2525", "rmtest-pass", "reports@example.test")
        ' The error account's reply address is errors.<token>@example.test, the same string
        ' Address("Errors") builds, and it is where FailedGroupSendsTheErrorNotice reads its
        ' notices.
        D.ErrorMail = NewMailAccount(D.Dal, "2525", "rmtest-pass", "errors." & D.Token & "@example.test")
        Assert.True(D.Dal.SaveErrorEmail(D.ErrorMail))
        Assert.True(D.Dal.SaveDefaultEmail(D.Mail))
        ' The sink listens on 2525, not 2524, so sending through this account is refused.
        D.RefusedMail = NewMailAccount(D.Dal, "2524", "rmtest-pass", "reports@example.test")

        D.Ftp = NewFtpServer(D.Dal, "2121", SDL.ServerSecurity.None, "rmtest-pass")
        D.Ftps = NewFtpServer(D.Dal, "2122", SDL.ServerSecurity.AuthSSLTSL, "rmtest-pass")
        D.Sftp = NewFtpServer(D.Dal, "2222", SDL.ServerSecurity.SFTP, "rmtest-pass")
        ' No server listens on 2120 or 2220, which gives the refused FTP and SFTP cases. The last
        ' entry points at the real SFTP server with a wrong password.
        D.RefusedFtp = NewFtpServer(D.Dal, "2120", SDL.ServerSecurity.None, "rmtest-pass")
        D.RefusedSftp = NewFtpServer(D.Dal, "2220", SDL.ServerSecurity.SFTP, "rmtest-pass")
        D.WrongPasswordSftp = NewFtpServer(D.Dal, "2222", SDL.ServerSecurity.SFTP, "not-the-password")
        Return D
    End Function

    Private Shared Function NewMailAccount(ByVal Dal As DAL, ByVal Port As String, ByVal Password As String, ByVal Reply As String) As Short
        Assert.True(Dal.AddUpdateEmailAccount(New SDL.EmailAccount With {.Description = "sink " & Port, .ServerName = "127.0.0.1", .PortNum = Port,
                                                                         .Reply = Reply, .AnonymousLogin = 0, .UserName = "rmtest", .Password = Password, .UseSSLTSL = 0}))
        ' The ID is read back as the last account added, since the save itself gives only success.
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
        ' Lower-cased and tagged: Address("Ann") gives "ann.<token>@example.test".
        Return Name.ToLower & "." & Data.Token & "@example.test"
    End Function

    ''' <summary>A group of one job (not yet stored) sending to Destination: mail to Address(Name) through the sink.</summary>
    Private Shared Function NewJob(ByVal Name As String, ByVal Destination As SDL.ExportType) As SDL.JobDetail
        Dim Grp As New SDL.ProcessGroup With {.IDNum = Data.Dal.GetNextProcessGroupNumber(), .Name = Name & " " & Data.Token, .Description = Name, .UserIDNum = 1}
        ' ErrorType.Fail is set on the group, the job and the item alike; the refused, locked and
        ' unlicensed cases assert that such a run returns False.
        Grp.ErrorMode.ErrorType = SDL.ErrorType.Fail
        Assert.True(Data.Dal.PutProcessGrpMain(Grp))
        Assert.True(Data.Dal.PutProcessGrpMain(Grp))
        ' The mail goes to Address(Name), so MailsTo(Address(Name)) finds it. FileLocation is a
        ' per-job folder under the working folder, used by the folder delivery.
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
        ' The job is read back from the database after its item is stored, so each test runs what
        ' the DAL loads, not the object it built.
        Assert.True(Data.Dal.PutJobObject(Job))
        AddItem(Job, Report, Exports)
        Return Data.Dal.GetJobDetailDetails(Job.IDNum)
    End Function

    Private Shared Sub AddItem(ByVal Job As SDL.JobDetail, ByVal Report As Short, ByVal Exports As String(), Optional ByVal Encrypt As SDL.EncryptAttachments = SDL.EncryptAttachments.Disabled)
        Dim Item As New SDL.ItemDetail With {.IDNum = Data.Dal.GetNextJobItemNumber(), .JobIDNum = Job.IDNum, .RptIDNum = Report,
                                             .Name = "Item", .Description = "test item", .NoRecordsExport = 1, .Password = ""}
        Item.ErrorMode.ErrorType = SDL.ErrorType.Fail
        Assert.True(Data.Dal.PutItemobject(Item))
        ' With no file names, no export row is stored; PrinterJobPrintsToThePdfPrinter stores its
        ' item that way.
        For Each FileName As String In Exports
            Dim Type As SDL.AttachType = SDL.AttachType.TXT
            ' Any extension other than .pdf, .htm or .csv, such as .txt, keeps the TXT type.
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
        ' FileName("Sales", "pdf") gives "Sales-<token>.pdf".
        Return Name & "-" & Data.Token & "." & Extension
    End Function

    ''' <summary>Runs the job now, as the desktop program's Run Job does: its own export folder, then DoJobNumber.</summary>
    Private Shared Function RunJob(ByVal Job As SDL.JobDetail, Optional ByVal Errors As List(Of String) = Nothing) As Boolean
        Dim Engine As New TallaBexClass(False, False)
        If Errors IsNot Nothing Then AddHandler Engine.ErrorHasHappened, Sub(Title, Message, Stack, Halt) Errors.Add(Title)
        ' Each job and run gets a folder name of its own, such as RNJ12_<token>, which keeps the
        ' exports of different jobs apart.
        Assert.True(Engine.SetMasterExportPath("RNJ" & Job.IDNum & "_" & Data.Token))
        Dim Result As Boolean = Engine.DoJobNumber(New SDL.ProcessGroup With {.IDNum = Job.ProGrpIDNum}, Job, False)
        ' Closed whatever the result, before the result is returned.
        Engine.CloseReportDocument()
        Return Result
    End Function

    ''' <summary>Runs Run with the FTP and SFTP components unlocked, as a test's own call may, and locks them again.</summary>
    Private Shared Function Unlocked(ByVal Run As Func(Of Boolean)) As Boolean
        ' The unlock flags are shared. Finally locks them again even when the run throws, so
        ' FtpJobStopsWhileTheComponentIsLocked finds them locked whatever ran before it.
        Chilkat.Ftp2.UnlockAnswer = True
        Chilkat.SFtp.UnlockAnswer = True
        Try
            Return Run()
        Finally
            Chilkat.Ftp2.UnlockAnswer = False
            Chilkat.SFtp.UnlockAnswer = False
        End Try
    End Function

    ''' <summary>Runs the job's whole group, as the service does.</summary>
    Private Shared Function RunGroup(ByVal Job As SDL.JobDetail) As Boolean
        Dim Engine As New TallaBexClass(False, False)
        ' Loads the group into the engine with a folder of its own and processes the entire group,
        ' whereas RunJob runs one job.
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
                ' The CRLF after the address stops a match on a longer address that starts with
                ' it. A message with several X-Envelope-To lines is still added only once.
                If File.ReadAllText(Mail).Contains("X-Envelope-To: " & Recipient & vbCrLf) Then Found.Add(MimeMessage.Load(Mail))
            Next
            ' Returns as soon as Count messages are found, otherwise after the check past the 5000
            ' ms mark, about 5.2 s in all. The list may then hold fewer, which callers catch with
            ' Single or a count check; an empty list shows a mail that never came.
            If Found.Count >= Count OrElse Waited > 5000 Then Return Found
            Threading.Thread.Sleep(200)
            Waited += 200
        Loop
    End Function

    Private Shared Function Envelope(ByVal Message As MimeMessage) As String()
        ' There is one X-Envelope-To line per delivered recipient, Bcc included, sorted ordinally.
        ' The Bcc header itself is absent, so this is how Bcc delivery is checked.
        Return Message.Headers.Where(Function(H) H.Field = "X-Envelope-To").Select(Function(H) H.Value.Trim).OrderBy(Function(A) A, StringComparer.Ordinal).ToArray()
    End Function

    Private Shared Function AttachmentNames(ByVal Message As MimeMessage) As String()
        ' Sorted ordinally, so the comparisons don't depend on the order in which the engine
        ' attached the files.
        Return Message.Attachments.OfType(Of MimePart).Select(Function(P) P.FileName).OrderBy(Function(N) N, StringComparer.Ordinal).ToArray()
    End Function

    Private Shared Function AttachmentBytes(ByVal Message As MimeMessage, ByVal Name As String) As Byte()
        Using Stream As New MemoryStream
            ' Single throws unless exactly one attachment has that name.
            Message.Attachments.OfType(Of MimePart).Single(Function(P) P.FileName = Name).Content.DecodeTo(Stream)
            Return Stream.ToArray()
        End Using
    End Function

    ''' <summary>The entries of a password-protected archive, each read with Password (it throws without one).</summary>
    Private Shared Function Unzip(ByVal Archive As Byte(), ByVal Password As String) As Dictionary(Of String, String)
        Dim Entries As New Dictionary(Of String, String)
        Using Zip As ZipFile = ZipFile.Read(New MemoryStream(Archive))
            For Each Entry As ZipEntry In Zip
                ' Each entry must be encrypted and must refuse extraction without a password. Only
                ' then is it read with Password and stored, decoded as UTF-8, under its name.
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
        ' Counts events whose IDNum is the job's ID and whose description matches exactly. It is
        ' an instance method because it uses the injected Db.
        Return CInt(Db.Scalar("DistributionTests", "select count(*) from Syrotor_Config_Events where IDNum = @Job and Description = @Description", "@Job", Job.IDNum, "@Description", Description))
    End Function

    ''' <summary>This run's files in Folder named FileName(Name, ...).</summary>
    Private Shared Function FilesIn(ByVal Folder As String, ByVal Name As String) As String()
        ' A folder that doesn't exist yet counts as empty.
        If Not Directory.Exists(Folder) Then Return {}
        ' The pattern is Name-token.*, so "Sales" matches neither BulkSales files nor the files of
        ' other runs.
        Return Directory.GetFiles(Folder, Name & "-" & Data.Token & ".*").Select(Function(F) Path.GetFileName(F)).OrderBy(Function(F) F, StringComparer.Ordinal).ToArray()
    End Function

    <Fact>
    Public Sub EmailJobSendsItsAttachmentsInAnHtmlBodyToEveryRecipient()
        Dim Job As SDL.JobDetail = NewJob("Email", SDL.ExportType.Email)
        ' Two To addresses are separated by a semicolon, with one Cc and one Bcc added. The
        ' message is then found through the Bcc recipient, who appears only in the envelope.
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
        ' The body's line feed comes out as <BR>, and the trial notice follows it.
        Assert.Contains("<b>Your reports</b><BR>are attached.<BR> <BR> <BR>This is a trial version", Message.HtmlBody)
        Assert.Equal({FileName("Sales", "pdf"), FileName("Sales", "txt")}, AttachmentNames(Message))
        Assert.StartsWith("%PDF", System.Text.Encoding.ASCII.GetString(AttachmentBytes(Message, FileName("Sales", "pdf"))))
        Assert.Contains("Sales " & Data.Token, System.Text.Encoding.UTF8.GetString(AttachmentBytes(Message, FileName("Sales", "txt"))))
    End Sub

    <Fact>
    Public Sub EmbeddedEmailJobSendsTheHtmlExportAsTheBody()
        ' The .htm export becomes the body, so only the PDF is attached.
        Dim Job As SDL.JobDetail = Store(NewJob("Embedded", SDL.ExportType.EmbeddedEmail), Data.SalesRpt, FileName("Sales", "htm"), FileName("Sales", "pdf"))
        Assert.True(RunJob(Job))
        Dim Message As MimeMessage = MailsTo(Address("Embedded")).Single()
        ' The trial adds its own suffix to the embedded mail's subject.
        Assert.Equal("Embedded reports      ( Trial of Belrotro Report Manager V6 )", Message.Subject)
        Assert.Contains("Sales " & Data.Token, Message.HtmlBody)
        Assert.Equal({FileName("Sales", "pdf")}, AttachmentNames(Message))
    End Sub

    <Fact>
    Public Sub FolderAndEmailJobCopiesTheFilesAndSendsANotice()
        Dim Job As SDL.JobDetail = Store(NewJob("Folder", SDL.ExportType.FileEmail), Data.SalesRpt, FileName("Sales", "pdf"), FileName("Sales", "csv"))
        Assert.True(RunJob(Job))
        ' Both files are copied to the job's FileLocation, and the mail is a plain-text notice
        ' with no attachments.
        Assert.Equal({FileName("Sales", "csv"), FileName("Sales", "pdf")}, FilesIn(Job.FileLocation, "Sales"))
        Dim Message As MimeMessage = MailsTo(Address("Folder")).Single()
        Assert.Equal("Folder reports", Message.Subject)
        ' Line ends are turned into LF before comparing, so a CRLF body matches too.
        Assert.Contains("Your Folder reports." & vbLf & vbLf & "This is a trial version of Belrotro Report Manager V6.", Message.TextBody.Replace(vbCrLf, vbLf))
        Assert.Empty(Message.Attachments)
    End Sub

    <Fact>
    Public Sub FtpJobUploadsTheFiles()
        Dim Job As SDL.JobDetail = NewJob("Ftp", SDL.ExportType.FTP)
        Job.FTPIDNum = Data.Ftp
        Job = Store(Job, Data.SalesRpt, FileName("Ftp", "pdf"), FileName("Ftp", "txt"))
        ' FTP runs inside Unlocked; without it the job stops, as
        ' FtpJobStopsWhileTheComponentIsLocked shows.
        Assert.True(Unlocked(Function() RunJob(Job)))
        Assert.Equal({FileName("Ftp", "pdf"), FileName("Ftp", "txt")}, FilesIn(Path.Combine(ServersDir, "ftp"), "Ftp"))
        Assert.StartsWith("%PDF", File.ReadAllText(Path.Combine(ServersDir, "ftp", FileName("Ftp", "pdf"))))
    End Sub

    <Fact>
    Public Sub FtpsJobUploadsTheFilesOverTls()
        Dim Job As SDL.JobDetail = NewJob("Ftps", SDL.ExportType.FTP)
        Job.FTPIDNum = Data.Ftps
        Job = Store(Job, Data.SalesRpt, FileName("Ftps", "pdf"))
        Assert.True(Unlocked(Function() RunJob(Job)))
        ' Explicit FTPS lands in the same ftp folder as plain FTP.
        Assert.Equal({FileName("Ftps", "pdf")}, FilesIn(Path.Combine(ServersDir, "ftp"), "Ftps"))
    End Sub

    <Fact>
    Public Sub SftpJobUploadsTheFiles()
        Dim Job As SDL.JobDetail = NewJob("Sftp", SDL.ExportType.FTP)
        Job.FTPIDNum = Data.Sftp
        Job = Store(Job, Data.SalesRpt, FileName("Sftp", "pdf"), FileName("Sftp", "txt"))
        Assert.True(Unlocked(Function() RunJob(Job)))
        Assert.Equal({FileName("Sftp", "pdf"), FileName("Sftp", "txt")}, FilesIn(Path.Combine(ServersDir, "sftp"), "Sftp"))
        Assert.Contains("Sales " & Data.Token, File.ReadAllText(Path.Combine(ServersDir, "sftp", FileName("Sftp", "txt"))))
    End Sub

    <Fact>
    Public Sub FtpAndEmailJobUploadsAndMailsTheFiles()
        Dim Job As SDL.JobDetail = NewJob("FtpMail", SDL.ExportType.FTPEmail)
        Job.FTPIDNum = Data.Ftp
        Job = Store(Job, Data.SalesRpt, FileName("FtpMail", "pdf"))
        ' One run both uploads the file and mails it.
        Assert.True(Unlocked(Function() RunJob(Job)))
        Assert.Equal({FileName("FtpMail", "pdf")}, FilesIn(Path.Combine(ServersDir, "ftp"), "FtpMail"))
        Assert.Equal({FileName("FtpMail", "pdf")}, AttachmentNames(MailsTo(Address("FtpMail")).Single()))
    End Sub

    <Fact>
    Public Sub PrinterJobPrintsToThePdfPrinter()
        Dim Folder As String = Path.Combine(ServersDir, "printer")
        ' The files already in the printer folder are noted before the job, so only new ones
        ' count.
        Dim Before As String() = Directory.GetFiles(Folder)
        Dim Job As SDL.JobDetail = NewJob("Printer", SDL.ExportType.Printer)
        Job.PrinterName = "PDF"
        ' No file names are given, so the item has no exports and the job prints the report.
        Job = Store(Job, Data.StockRpt)
        Assert.True(RunJob(Job))
        Dim Printed As String() = {}
        Dim Waited As Integer = 0
        ' Printing is asynchronous, so the folder is polled every 200 ms for up to about 20 s,
        ' leaving out names that end in .part.
        Do Until Printed.Length > 0 OrElse Waited > 20000
            Threading.Thread.Sleep(200)
            Waited += 200
            Printed = Directory.GetFiles(Folder).Except(Before).Where(Function(F) Not F.EndsWith(".part")).ToArray()
        Loop
        ' The queue is machine-wide and cups-pdf names its files by job number, so any new PDF counts.
        Assert.NotEmpty(Printed)
        Assert.StartsWith("%PDF", File.ReadAllText(Printed(0)))
    End Sub

    <Fact>
    Public Sub EncryptedJobMailsItsFilesInAPasswordProtectedZip()
        Dim Job As SDL.JobDetail = NewJob("Zip", SDL.ExportType.Email)
        Job.Encrypt = SDL.EncryptAttachments.Enabled
        Job.AttachmentType = SDL.AttachmentType.AttachZip
        Job.PasswordType = SDL.PasswordType.UsePassword
        Job.Password = "zip-secret"
        Job = Store(Job, Data.SalesRpt, FileName("Zip", "pdf"), FileName("Zip", "txt"))
        Assert.True(RunJob(Job))
        Dim Message As MimeMessage = MailsTo(Address("Zip")).Single()
        ' Both exports go into one Attachment.zip instead of separate attachments.
        Assert.Equal({"Attachment.zip"}, AttachmentNames(Message))
        Dim Entries As Dictionary(Of String, String) = Unzip(AttachmentBytes(Message, "Attachment.zip"), "zip-secret")
        Assert.Equal({FileName("Zip", "pdf"), FileName("Zip", "txt")}, Entries.Keys.OrderBy(Function(N) N, StringComparer.Ordinal).ToArray())
        Assert.Contains("Sales " & Data.Token, Entries(FileName("Zip", "txt")))
    End Sub

    <Fact>
    Public Sub EncryptedJobMailsASelfExtractingArchiveAndItsPassword()
        Dim Job As SDL.JobDetail = NewJob("Exe", SDL.ExportType.Email)
        Job.Encrypt = SDL.EncryptAttachments.Enabled
        Job.AttachmentType = SDL.AttachmentType.AttachEXE
        Job.PasswordType = SDL.PasswordType.SendPassword
        Job.Password = "exe-secret"
        Job = Store(Job, Data.SalesRpt, FileName("Exe", "txt"))
        Assert.True(RunJob(Job))
        ' SendPassword makes two mails, the reports and an "Email notice" carrying the password,
        ' so MailsTo waits for both.
        Dim Messages As List(Of MimeMessage) = MailsTo(Address("Exe"), 2)
        Assert.Equal(2, Messages.Count)
        Dim Notice As MimeMessage = Messages.Single(Function(M) M.Subject = "Email notice")
        Assert.Contains("exe-secret", Notice.TextBody)
        Dim Message As MimeMessage = Messages.Single(Function(M) M.Subject = "Exe reports")
        Assert.Equal({"Attachment.exe"}, AttachmentNames(Message))
        Dim Exe As Byte() = AttachmentBytes(Message, "Attachment.exe")
        ' "MZ" is the signature that starts a Windows executable. Unzip still reads the archive
        ' inside it and needs the same password.
        Assert.Equal("MZ", System.Text.Encoding.ASCII.GetString(Exe, 0, 2))
        Assert.Contains("Sales " & Data.Token, Unzip(Exe, "exe-secret")(FileName("Exe", "txt")))
    End Sub

    <Fact>
    Public Sub BulkJobMailsTheExportsOfEveryItemTogether()
        Dim Job As SDL.JobDetail = NewJob("Bulk", SDL.ExportType.Email)
        Job.JobType = SDL.JobType.Bulk
        ' Three items over two reports; the single mail carries the exports of all of them.
        Job = Store(Job, Data.SalesRpt, FileName("BulkSales", "pdf"))
        AddItem(Job, Data.StockRpt, {FileName("BulkStock", "csv")})
        AddItem(Job, Data.SalesRpt, {FileName("BulkSales", "txt")})
        Assert.True(RunJob(Job))
        Assert.Equal({FileName("BulkSales", "pdf"), FileName("BulkSales", "txt"), FileName("BulkStock", "csv")}, AttachmentNames(MailsTo(Address("Bulk")).Single()))
    End Sub

    <Fact>
    Public Sub FailedGroupSendsTheErrorNotice()
        Dim Job As SDL.JobDetail = NewJob("Failing", SDL.ExportType.FTP)
        Job.FTPIDNum = Data.RefusedFtp
        Job = Store(Job, Data.SalesRpt, FileName("Failing", "txt"))
        ' RunGroup runs the group as the service does, so a group-level error notice is sent as
        ' well as the job's.
        Assert.False(Unlocked(Function() RunGroup(Job)))
        ' The error address also gets notices from other failing tests, so only those naming this
        ' job's ID or this group's name are kept; up to three are waited for.
        Dim Notices As List(Of MimeMessage) = MailsTo(Address("Errors"), 3).Where(Function(M) M.TextBody.Contains("(" & Job.IDNum & ")") OrElse M.TextBody.Contains("Failing " & Data.Token)).ToList()
        Assert.All(Notices, Sub(M) Assert.Equal("Belrotro Report Manager V6 error notice!", M.Subject))
        Assert.Contains(Notices, Function(M) M.TextBody.Contains("A fatal error occurred in Job :Failing (" & Job.IDNum & ")"))
        Assert.Contains(Notices, Function(M) M.TextBody.Contains("A fatal error occurred in Process Group :Failing " & Data.Token & " (" & Job.ProGrpIDNum & ")"))
        ' No server listens on the refused port, so nothing was uploaded.
        Assert.Empty(FilesIn(Path.Combine(ServersDir, "ftp"), "Failing"))
    End Sub

    <Fact>
    Public Sub JobFailsWhenTheServerRefuses()
        Dim Errors As New List(Of String)
        Dim Mail As SDL.JobDetail = NewJob("RefusedMail", SDL.ExportType.Email)
        Mail.EmailIDNum = Data.RefusedMail
        ' Exactly one error title is raised for the refused mail.
        Assert.False(RunJob(Store(Mail, Data.SalesRpt, FileName("RefusedMail", "txt")), Errors))
        Assert.Equal({"Error sending job to email ID:3350.1"}, Errors)

        Dim Ftp As SDL.JobDetail = NewJob("RefusedFtp", SDL.ExportType.FTP)
        Ftp.FTPIDNum = Data.RefusedFtp
        Ftp = Store(Ftp, Data.SalesRpt, FileName("RefusedFtp", "txt"))
        Dim Sftp As SDL.JobDetail = NewJob("RefusedSftp", SDL.ExportType.FTP)
        Sftp.FTPIDNum = Data.RefusedSftp
        Sftp = Store(Sftp, Data.SalesRpt, FileName("RefusedSftp", "txt"))
        Assert.False(Unlocked(Function() RunJob(Ftp)))
        Assert.False(Unlocked(Function() RunJob(Sftp)))
        ' The SFTP connection failure is logged once against its job.
        Assert.Equal(1, Logged(Sftp, "Error connecting to FTP server"))
        ' Nothing reached the sink through the refused account. MailsTo waits its full time before
        ' returning the empty list.
        Assert.Empty(MailsTo(Address("RefusedMail")))
    End Sub

    <Fact>
    Public Sub SftpJobFailsOnAWrongPassword()
        Dim Sftp As SDL.JobDetail = NewJob("WrongSftp", SDL.ExportType.FTP)
        Sftp.FTPIDNum = Data.WrongPasswordSftp
        Sftp = Store(Sftp, Data.SalesRpt, FileName("WrongSftp", "txt"))
        Assert.False(Unlocked(Function() RunJob(Sftp)))
        ' The authentication failure is logged once, and no file reaches the SFTP folder.
        Assert.Equal(1, Logged(Sftp, "Error authenticating password"))
        Assert.Empty(FilesIn(Path.Combine(ServersDir, "sftp"), "WrongSftp"))
    End Sub

    <Fact>
    Public Sub FtpJobStopsWhileTheComponentIsLocked()
        Dim Job As SDL.JobDetail = NewJob("Locked", SDL.ExportType.FTP)
        Job.FTPIDNum = Data.Ftp
        ' Run without Unlocked, so the FTP component stays locked and the job fails with nothing
        ' uploaded.
        Assert.False(RunJob(Store(Job, Data.SalesRpt, FileName("Locked", "txt"))))
        Assert.Empty(FilesIn(Path.Combine(ServersDir, "ftp"), "Locked"))
    End Sub

    <Fact>
    Public Sub SecureTransfersAndZipNeedTheEncryptionModule()
        Dim Ftps As SDL.JobDetail = NewJob("UnlicensedFtps", SDL.ExportType.FTP)
        Ftps.FTPIDNum = Data.Ftps
        Ftps = Store(Ftps, Data.SalesRpt, FileName("UnlicensedFtps", "txt"))
        Dim Sftp As SDL.JobDetail = NewJob("UnlicensedSftp", SDL.ExportType.FTP)
        Sftp.FTPIDNum = Data.Sftp
        Sftp = Store(Sftp, Data.SalesRpt, FileName("UnlicensedSftp", "txt"))
        Dim Zip As SDL.JobDetail = NewJob("UnlicensedZip", SDL.ExportType.Email)
        Zip.Encrypt = SDL.EncryptAttachments.Enabled
        Zip.PasswordType = SDL.PasswordType.UsePassword
        Zip.Password = "zip-secret"
        Zip = Store(Zip, Data.SalesRpt, FileName("UnlicensedZip", "txt"))
        ' A trial of 0 days: the product still runs today, its Encryption module's trial does not.
        Chilkat.Ftp2.UnlockAnswer = True
        Chilkat.SFtp.UnlockAnswer = True
        Try
            ' Re-registers with a 0-day trial. The Finally locks the components again and puts
            ' back the 31-day registration even if an assertion fails.
            Db.Register(Data.Dal, 0)
            Assert.False(RunJob(Ftps))
            Assert.False(RunJob(Sftp))
            ' The zip job still succeeds, but, as the last assertion shows, it goes out with the
            ' plain text file.
            Assert.True(RunJob(Zip))
        Finally
            Chilkat.Ftp2.UnlockAnswer = False
            Chilkat.SFtp.UnlockAnswer = False
            Db.Register(Data.Dal, 31)
        End Try
        ' Each secure transfer was stopped for want of the Encryption module, logged once, with
        ' nothing uploaded.
        Assert.Equal(1, Logged(Ftps, "Encryption module is required."))
        Assert.Equal(1, Logged(Sftp, "Encryption module is required."))
        Assert.Empty(FilesIn(Path.Combine(ServersDir, "ftp"), "UnlicensedFtps"))
        Assert.Empty(FilesIn(Path.Combine(ServersDir, "sftp"), "UnlicensedSftp"))
        ' The job goes out without the zip it asked for.
        Assert.Equal({FileName("UnlicensedZip", "txt")}, AttachmentNames(MailsTo(Address("UnlicensedZip")).Single()))
    End Sub

End Class
