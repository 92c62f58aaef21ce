' Sends report output by SMTP through the Chilkat mail component and turns files and HTML into
' text for those messages. EmailPDFPassword sends a separate notice that carries a password to the
' export object's pre-send recipients. SendToEmbeddedEmail walks the export folder tree, joins
' every .htm file into one HTML body through GetFileAsString, and attaches every other file. Each
' method returns early when CLS_UserStopped is set, writes trace entries through
' SyrotorDataAccess.LogEvent only when CLS_SystemLogLevel is high enough, and reports failures
' both to the log and through ErrorHasHappened. StripHTML reduces HTML markup to plain text with a
' chain of regex replacements.
Imports System.IO
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Net.Mail
Imports System.Media


Partial Public Class TallaBexClass

#Region " Events "

#End Region

    'General

#Region " Email Variations Functions "

    ''' <summary>
    ''' Sends a text message whose body is the pre-send body, one blank line, the password, two
    ''' blank lines and then the disclaimer. It uses the account whose ID is
    ''' ExportObject.PreSendEmailIDNum. It returns False only when sending fails or throws, and in
    ''' both cases the error is logged and raised first. It returns True when sending succeeds or
    ''' when the user has stopped, so a stop is never reported as a failure.
    ''' </summary>
    Public Function EmailPDFPassword(ByVal Password As String, ByVal ExportObject As FenvaRel.SDL.ExportObject) As Boolean
        If CLS_UserStopped = True Then Return True
        Dim tParameters As FenvaRel.SDL.EmailAccount
        Dim errorLocation As Short
        Dim RI As Short
        Dim RI2 As Short
        Dim RI3 As Short
        Dim tEmail As Chilkat.Email
        Dim Token() As String
        Dim Disclaimer As String
        Dim tMailman As Chilkat.MailMan
        Dim Success As Boolean

        errorLocation = 3351

        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then SyrotorDataAccess.LogEvent(ExportObject.IDNum, "CR12", errorLocation, "Entering proceedure")

        ' The account lookup runs before the Try, so an exception here is not caught by the Catch
        ' below and goes to the caller.
        tParameters = SyrotorDataAccess.GetEmailAccountDetails(ExportObject.PreSendEmailIDNum)

        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.Medium Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Sending email notification")

        Try
            ' The closing line of the message depends on the licensing state. Licensed copies get
            ' the customer name and tag, and others get a trial notice.
            If SyrotorDataAccess.clsCurrentSoftwareState.Authorized = True Then
                Disclaimer = "This product is registered to:" & SyrotorDataAccess.clsCurrentSoftwareState.CustomerName & " " & SyrotorDataAccess.clsCurrentSoftwareState.EmailTag
            Else
                Disclaimer = "This is a trial version of Belrotro Report Manager V6. Visit www.productsite.example for more information."
            End If

            tMailman = New Chilkat.MailMan
            ' Chilkat requires the component to be unlocked before a MailMan can send.
            tMailman.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")
            tMailman.SmtpHost = tParameters.ServerName
            tMailman.SmtpPort = tParameters.PortNum
            ' Chilkat takes this timeout in seconds, so an unreachable server fails after about
            ' ten seconds.
            tMailman.ConnectTimeout = 10

            ' With anonymous login no credentials are set, so the session does not authenticate.
            If tParameters.AnonymousLogin = False Then
                tMailman.SmtpUsername = tParameters.UserName
                tMailman.SmtpPassword = tParameters.Password
            Else
            End If

            ' StartTLS upgrades the plain SMTP connection once connected. When disabled, the
            ' connection stays unencrypted.
            If tParameters.UseSSLTSL = FenvaRel.SDL.EnabledDisabled.Enabled Then
                tMailman.StartTLS = True
            End If

            tEmail = New Chilkat.Email
            Token = Nothing

            If ExportObject.PreSendTO.IndexOf(";") > 0 Then
                Token = ExportObject.PreSendTO.Split(";")
                For RI = 0 To Token.Count - 1
                    tEmail.AddTo("", ReplaceWithDynamic(Token(RI)))
                Next
            Else
                tEmail.AddTo("", ReplaceWithDynamic(ExportObject.PreSendTO))
            End If
            ' CC and BCC follow the same splitting rule. Empty values are not skipped here, so an
            ' empty PreSendCC or PreSendBCC still reaches AddCC or AddBcc.
            If ExportObject.PreSendCC.IndexOf(";") > 0 Then
                Token = ExportObject.PreSendCC.Split(";")
                For RI2 = 0 To Token.Count - 1
                    tEmail.AddCC("", ReplaceWithDynamic(Token(RI2)))
                Next
            Else
                tEmail.AddCC("", ReplaceWithDynamic(ExportObject.PreSendCC))
            End If
            If ExportObject.PreSendBCC.IndexOf(";") > 0 Then
                Token = ExportObject.PreSendBCC.Split(";")
                For RI3 = 0 To Token.Count - 1
                    tEmail.AddBcc("", ReplaceWithDynamic(Token(RI3)))
                Next
            Else
                tEmail.AddBcc("", ReplaceWithDynamic(ExportObject.PreSendBCC))
            End If

            ' Unlike the recipients, the subject is used as stored and does not go through
            ' ReplaceWithDynamic.
            tEmail.Subject = ExportObject.PreSendSubject
            tEmail.From = tParameters.Reply
            tEmail.Body = ExportObject.PreSendBody & vbCrLf & vbCrLf & Password & vbCrLf & vbCrLf & vbCrLf & Disclaimer

            ' SendEmail connects, sends and returns False on failure. LastErrorText then holds the
            ' detail that is logged and raised.
            Success = tMailman.SendEmail(tEmail)
            If Success <> True Then
                SyrotorDataAccess.LogEvent(ExportObject.IDNum, "CR12", errorLocation, "Error in proceedure: " & tMailman.LastErrorText)
                ' This path raises with False as the last argument, while the exception path
                ' passes True.
                RaiseEvent ErrorHasHappened("Error sending SPDF to email ID:" & errorLocation.ToString, tMailman.LastErrorText, Nothing, False)
                Return False
            Else
                PauseMe(10)
            End If

            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then SyrotorDataAccess.LogEvent(ExportObject.IDNum, "CR12", errorLocation, "Exiting proceedure")
            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.Medium Then SyrotorDataAccess.LogEvent(ExportObject.IDNum, "CR12", errorLocation, "Sending email notice completed")
            Return True

        Catch exErr As Exception

            SyrotorDataAccess.LogEvent(ExportObject.IDNum, "CR12", errorLocation, "Error in proceedure: " & exErr.Message, exErr.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & errorLocation.ToString & ".3", exErr.Message, exErr.StackTrace.ToString, True)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Builds one message from the folders under CLS_MasterExportPath. Each .htm file is appended
    ''' to the HTML body in the order the directory listing returns it, and every other file becomes
    ''' an attachment. Only subdirectories are read, down to four levels, so files lying directly in
    ''' CLS_MasterExportPath or deeper than four levels are ignored. It returns True when the
    ''' message is sent, when the user has stopped, or when no HTML was found. It returns False when
    ''' sending fails or throws.
    ''' </summary>
    Private Function SendToEmbeddedEmail(ByVal EmailAccountInfo As FenvaRel.SDL.EmailAccount, ByVal JobInfo As FenvaRel.SDL.JobDetail) As Boolean
        If CLS_UserStopped = True Then Return True
        Dim errorLocation As Short
        Dim RI As Short
        Dim RI2 As Short
        Dim RI3 As Short
        Dim tEmail As Chilkat.Email
        Dim Token() As String
        Dim Body As String
        Dim EmailTo As String
        Dim FI As FileInfo
        Dim fiArr() As FileInfo
        Dim Success As Boolean
        Dim tMailman As Chilkat.MailMan

        Dim dra As IO.DirectoryInfo
        Dim drb As IO.DirectoryInfo
        Dim drc As IO.DirectoryInfo
        Dim drd As IO.DirectoryInfo

        errorLocation = 3353

        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", errorLocation, "Entering proceedure")
        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.Medium Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Sending to embedded email")

        Try
            tMailman = New Chilkat.MailMan
            tMailman.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")
            tMailman.SmtpHost = EmailAccountInfo.ServerName
            tMailman.SmtpPort = EmailAccountInfo.PortNum
            tMailman.ConnectTimeout = 10

            If EmailAccountInfo.AnonymousLogin = False Then
                tMailman.SmtpUsername = EmailAccountInfo.UserName
                tMailman.SmtpPassword = EmailAccountInfo.Password
            Else
            End If

            If EmailAccountInfo.UseSSLTSL = FenvaRel.SDL.EnabledDisabled.Enabled Then
                tMailman.StartTLS = True
            End If

            tEmail = New Chilkat.Email

            ' Body starts as Nothing. String concatenation with & treats Nothing as empty, so the
            ' first file read becomes the start of the body.
            Body = Nothing

            ' Example: if Run1\page.htm and Run1\Sub\chart.png are under the master path, the body
            ' is the text of page.htm and chart.png is attached.
            Dim di As New IO.DirectoryInfo(CLS_MasterExportPath)
            Dim diar1 As IO.DirectoryInfo() = di.GetDirectories()

            For Each dra In diar1
                If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.Medium Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Found directory :" & dra.Name)

                fiArr = dra.GetFiles()

                For Each FI In fiArr

                    ' The extension comparison ignores case but matches only ".htm", so ".html"
                    ' files are attached rather than merged into the body.
                    If FI.Extension.ToLower = ".htm" Then
                        If JobInfo.AddHeader = FenvaRel.SDL.EnabledDisabled.Enabled Then
                            'Add header segment to body
                            Body = Body
                        End If
                        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.Medium Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Adding file: " & FI.Name)
                        ' GetFileAsString returns Nothing after a read error or a stop. Appending
                        ' Nothing adds no text, so an unreadable file is left out after its error
                        ' has been raised.
                        Body = Body & GetFileAsString(FI.FullName)
                    Else
                        tEmail.AddFileAttachment(FI.FullName)
                    End If

                Next

                ' The second, third and fourth levels repeat the same body-or-attachment rule for
                ' their own files.
                For Each drb In dra.GetDirectories()

                    If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.Medium Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Found directory :" & drb.Name)

                    fiArr = drb.GetFiles()

                    For Each FI In fiArr

                        If FI.Extension.ToLower = ".htm" Then
                            If JobInfo.AddHeader = FenvaRel.SDL.EnabledDisabled.Enabled Then
                                'Add header segment to body
                            End If
                            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.Medium Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Adding file: " & FI.Name)
                            Body = Body & GetFileAsString(FI.FullName)
                        Else
                            tEmail.AddFileAttachment(FI.FullName)
                        End If

                    Next

                    For Each drc In drb.GetDirectories()

                        fiArr = drc.GetFiles()

                        For Each FI In fiArr

                            If FI.Extension.ToLower = ".htm" Then
                                If JobInfo.AddHeader = FenvaRel.SDL.EnabledDisabled.Enabled Then
                                    'Add header segment to body
                                    Body = Body
                                End If
                                If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.Medium Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Adding file: " & FI.Name)
                                Body = Body & GetFileAsString(FI.FullName)
                            Else
                                tEmail.AddFileAttachment(FI.FullName)
                            End If

                        Next

                        For Each drd In drc.GetDirectories()

                            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.Medium Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Found directory :" & drd.Name)

                            fiArr = drd.GetFiles()

                            For Each FI In fiArr

                                If FI.Extension.ToLower = ".htm" Then
                                    If JobInfo.AddHeader = FenvaRel.SDL.EnabledDisabled.Enabled Then
                                        'Add header segment to body
                                    End If
                                    If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.Medium Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Adding file: " & FI.Name)
                                    Body = Body & GetFileAsString(FI.FullName)
                                Else
                                    tEmail.AddFileAttachment(FI.FullName)
                                End If

                            Next

                        Next

                    Next

                Next

            Next

            Token = Nothing
            EmailTo = Nothing

            ' ReplaceWithDynamic runs once on the whole string before it is split, whereas
            ' EmailPDFPassword substitutes each token separately. An empty result adds no
            ' recipient of that kind.
            EmailTo = ReplaceWithDynamic(JobInfo.EmailAddress)
            If EmailTo <> "" Then
                If EmailTo.IndexOf(";") > 0 Then
                    Token = EmailTo.Split(";")
                    For RI = 0 To Token.Count - 1
                        tEmail.AddTo("", Token(RI))
                    Next
                Else
                    tEmail.AddTo("", EmailTo)
                End If
            End If

            EmailTo = ReplaceWithDynamic(JobInfo.EmailCC)
            If EmailTo <> "" Then
                If EmailTo.IndexOf(";") > 0 Then
                    Token = EmailTo.Split(";")
                    For RI2 = 0 To Token.Count - 1
                        tEmail.AddCC("", Token(RI2))
                    Next
                Else
                    tEmail.AddCC("", EmailTo)
                End If
            End If

            EmailTo = ReplaceWithDynamic(JobInfo.EmailBCC)
            If EmailTo <> "" Then
                If EmailTo.IndexOf(";") > 0 Then
                    Token = EmailTo.Split(";")
                    For RI3 = 0 To Token.Count - 1
                        tEmail.AddBcc("", Token(RI3))
                    Next
                Else
                    tEmail.AddBcc("", EmailTo)
                End If
            End If

            ' The check below reads the body back from the email object, so it sees exactly what
            ' will be sent.
            tEmail.SetHtmlBody(Body)

            ' No message is sent when no HTML was collected, even if attachments were. For
            ' example, a folder tree holding only PDFs logs "No attachment found." and returns
            ' True without sending anything.
            If tEmail.GetHtmlBody = "" Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "No attachment found.")
                Return True
            End If

            ' An unlicensed state appends a trial marker to the subject after dynamic
            ' substitution.
            If SyrotorDataAccess.clsCurrentSoftwareState.Authorized = True Then
                tEmail.Subject = ReplaceWithDynamic(JobInfo.EmailSubject)
            Else
                tEmail.Subject = ReplaceWithDynamic(JobInfo.EmailSubject) & "      ( Trial of Belrotro Report Manager V6 )"
            End If
            tEmail.From = EmailAccountInfo.Reply

            ' On failure the fixed ID string and LastErrorText are logged and raised, and False
            ' tells the caller the job was not delivered.
            Success = tMailman.SendEmail(tEmail)
            If Success <> True Then
                SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", errorLocation, "Error in proceedure: " & tMailman.LastErrorText)
                RaiseEvent ErrorHasHappened("Error sending job to email ID:3353.1", tMailman.LastErrorText, Nothing, False)
                Return False
            End If

            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", errorLocation, "Exiting proceedure")
            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.Medium Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Sending to email completed")
            Return True

        Catch exErr As Exception

            SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", errorLocation, "Error in proceedure: " & exErr.Message, exErr.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & errorLocation.ToString & ".3", exErr.Message, exErr.StackTrace.ToString, True)
            Return False

        End Try
    End Function

#End Region

#Region " Conversion Functions "

    ''' <summary>
    ''' Reads a whole file as text. It returns Nothing when the user has stopped, or after logging
    ''' and raising ErrorHasHappened when opening or reading throws. The stop check sits before the
    ''' Try, so no exit entry is logged for a stopped call.
    ''' </summary>
    Private Function GetFileAsString(ByVal fileName As String) As String
        If CLS_UserStopped = True Then Return Nothing
        Dim errorLocation As Short

        errorLocation = 3355

        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Entering proceedure")

        Try
            ' The Using blocks close the reader and the stream even when Return leaves them early,
            ' and the Finally then logs the exit.
            Using sr As FileStream = File.OpenRead(fileName)
                ' The reader decodes the file as UTF-8 and drops its byte order mark. A zero-length
                ' file gives an empty string.
                Using reader As New StreamReader(sr, New UTF8Encoding(True), False)
                    Return reader.ReadToEnd()
                End Using
            End Using
        Catch exErr As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Error in proceedure: " & exErr.Message, exErr.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & errorLocation.ToString, exErr.Message, exErr.StackTrace.ToString, True)
            Return Nothing
        Finally
            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ExportID, "CR12", errorLocation, "Exiting proceedure")
        End Try
    End Function
    ''' <summary>
    ''' Converts HTML to plain text in four stages: remove existing line breaks and tabs, drop or
    ''' rewrite tags, decode a few entities, then tidy line breaks. It returns Nothing when the user
    ''' has stopped or on any exception. A Nothing input throws inside the Try, so it is logged and
    ''' raised and Nothing is returned.
    ''' </summary>
    Private Function StripHTML(ByVal html As String) As String
        If CLS_UserStopped = True Then Return Nothing
        Dim y As String
        Dim s As String = ""
        Dim errorLocation As Short

        errorLocation = 3358

        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Entering proceedure")

        Try

            ' All CR, LF and tab characters are removed first, so the only line breaks left in the
            ' output come from the <tr> replacement further down.
            s = html.Replace(vbCr, String.Empty)
            s = s.Replace(vbLf, String.Empty)
            s = s.Replace(vbCrLf, String.Empty)
            s = s.Replace(vbTab, String.Empty)

            ' Runs of spaces collapse to one, which keeps the later space-tolerant tag patterns
            ' short.
            s = Regex.Replace(s, "( )+", " ")
            ' Head tags are rewritten into a bare form so the removal pattern can match them.
            ' Because newlines are already gone and .* is greedy, the removal spans from the first
            ' <head> to the last </head>.
            s = Regex.Replace(s, "<( )*head([^>])*>", "<head>", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "(<( )*(/)( )*head( )*>)", "</head>", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "(<head>).*(</head>)", "", RegexOptions.IgnoreCase)
            ' Script blocks are handled the same way as head blocks: normalise the tags, then
            ' remove from the first <script> to the last </script>.
            s = Regex.Replace(s, "<( )*script([^>])*>", "<script>", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "(<( )*(/)( )*script( )*>)", "</script>", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "(<script>).*(</script>)", "", RegexOptions.IgnoreCase)
            ' Table and title sections are removed only when the opening tag has no attributes,
            ' because these tags are not normalised first.
            s = Regex.Replace(s, "(<table>).*(</table>)", "", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "(<title>).*(</title>)", "", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "<( )*td([^>])*>", "", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "<( )*br( )*>", "", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "<( )*li( )*>", "", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "<( )*div([^>])*>", "", RegexOptions.IgnoreCase)
            ' Each opening <tr> becomes a line break. The pattern also matches any other tag whose
            ' name begins with "tr", and the <p> pattern below likewise matches tags such as
            ' <pre>.
            s = Regex.Replace(s, "<( )*tr([^>])*>", vbCrLf, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "<( )*p([^>])*>", "", RegexOptions.IgnoreCase)
            ' Every remaining tag, including closing tags, is removed without leaving any text in
            ' its place.
            s = Regex.Replace(s, "<[^>]*>", "", RegexOptions.IgnoreCase)

            ' Entities are decoded only after tags are stripped, so a decoded &lt; can no longer
            ' be taken for a tag.
            s = Regex.Replace(s, "&nbsp;", " ", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "&bull;", " * ", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "&lsaquo;", "<", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "&rsaquo;", ">", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "&trade;", "(tm)", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "&frasl;", "/", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "&lt;", "<", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "&gt;", ">", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "&copy;", "(c)", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "&reg;", "(r)", RegexOptions.IgnoreCase)
            ' Any entity left with two to six characters between & and ; is deleted. For example,
            ' "A &amp; B" becomes "A  B".
            s = Regex.Replace(s, "&(.{2,6});", "", RegexOptions.IgnoreCase)

            ' These patterns act on the CR and tab characters created by the replacements above.
            ' They fold a break or tab followed by spaces or tabs into a single break or tab.
            s = Regex.Replace(s, "(\r)( )+(\r)", vbCrLf, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "(\t)( )+(\t)", vbTab, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "(\t)( )+(\r)", vbTab, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "(\r)( )+(\t)", vbCrLf, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "(\r)(\t)+(\r)", vbCrLf, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "(\r)(\t)+", vbCrLf, RegexOptions.IgnoreCase)

            ' Each pass turns every pair of CRLFs into one. The loop runs one more time than the
            ' length of the string at its start, so runs collapse step by step; for example, three
            ' CRLFs become two and then one.
            y = vbCrLf & vbCrLf
            For i As Integer = 0 To s.Length
                s = s.Replace(y, vbCrLf)
            Next i

            Return s

        Catch exErr As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Error in proceedure: " & exErr.Message, exErr.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & errorLocation.ToString, exErr.Message, exErr.StackTrace.ToString, True)
            Return Nothing
        Finally
            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ExportID, "CR12", errorLocation, "Exiting proceedure")
        End Try
    End Function

#End Region

End Class
