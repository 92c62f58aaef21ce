' Helper routines for a report-processing class: uploading a file over an SFTP session that is
' already connected, checking whether the loaded Crystal report returned rows, expanding %token%
' placeholders in a string, waiting with an on-screen countdown, and emailing an error notice.
' Each routine first checks CLS_UserStopped and returns at once if it is set. Each logs its entry
' through SyrotorDataAccess.LogEvent at High level, under its own fixed error number. The routines
' share the class's state: CLS_ProcessInfo supplies IDs, names and pipe-separated lists, and
' CLS_SystemLogLevel gates the logging. PutSFtpFile, HasRecords and ReplaceWithDynamic also raise
' ErrorHasHappened when they catch an exception, while the waits and the email notice only log it.
Option Explicit On 

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.Diagnostics
Imports System.Windows.Forms
Imports FenvaRel.SDL
Imports Chilkat
Imports CrystalDecisions.ReportSource
Imports System.Text.RegularExpressions
Imports PDFTechLib
Imports rs = FenvaRel

Partial Public Class TallaBexClass

#Region "Properties"



#End Region


#Region "File Methods"

    ''' <summary>
    ''' Uploads one local file over an SFTP session that the caller has already opened and
    ''' connected; this method never connects. The remote path is the bare file name with no
    ''' directory part. It returns True on upload, and False when the session is not connected, the
    ''' upload fails or an exception occurs. A user stop returns True without uploading, so the
    ''' result alone does not tell a stop from a completed transfer.
    ''' </summary>
    Private Function PutSFtpFile(ByRef SFTP As Chilkat.SFtp, ByVal FileName As FileInfo) As Boolean

        If CLS_UserStopped = True Then Return True

        ' A fixed number is attached to every log line and error event from this method, so those
        ' entries can be traced back to it.
        Dim ErrorNumber As Int16 = 3387

        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Entering proceedure", "")
        End If

        Try

            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Found file:" & FileName.FullName & " - " & FileName.Name, "")
            End If

            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "FTP Connection state:" & SFTP.IsConnected.ToString, "")
            End If
            ' The connection is checked first, so a dropped session gets its own log message. Both
            ' failure branches log the library's LastErrorText as the detail.
            If SFTP.IsConnected Then

                ' The remote name comes first and the local full path second.
                If SFTP.UploadFileByName(FileName.Name, FileName.FullName) Then
                    If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                        SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "File Transfered", "")
                    End If
                    Return True
                Else
                    SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Error transfering file", SFTP.LastErrorText)
                    Return False
                End If

            Else
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Not connected to FTP server", SFTP.LastErrorText)
                Return False
            End If

        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrorNumber.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False

        Finally
            ' The Finally block writes the exit log on every path, including the Return statements
            ' inside Try.
            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Exiting proceedure.", "")
            End If

        End Try

    End Function

#End Region

#Region "Complex crystal report methods"


    ''' <summary>
    ''' Asks the loaded report whether it returned rows. The outcome is logged at Low level, so it
    ''' appears even when the High-level entry and exit lines do not. An exception is reported and
    ''' treated as no records, and a user stop returns True.
    ''' </summary>
    Private Function HasRecords() As Boolean
        If CLS_UserStopped = True Then Return True

        Dim ErrorNumber As Int16 = 3395

        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ItemID, "CR12", ErrorNumber, "Entering proceedure", "")
        End If

        Try

            If CLS_CrystalReport.HasRecords Then

                If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.Low Then
                    SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Found records", "")
                End If
                Return True
            Else
                If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.Low Then
                    SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "No records found", "")
                End If
                Return False
            End If

        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ItemID, "CR12", ErrorNumber, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrorNumber.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False

        Finally
            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ItemID, "CR12", ErrorNumber, "Exiting proceedure", "")
            End If
        End Try

    End Function

    ''' <summary>
    ''' Expands %token% placeholders in the given text from the current process info, the clock,
    ''' pipe-separated lists and the mass-run variables, then returns the result. Empty text returns
    ''' "" and a user stop returns Nothing, both without any substitution.
    ''' </summary>
    Private Function ReplaceWithDynamic(OrginalText As String) As String
        If CLS_UserStopped = True Then Return Nothing

        Dim ErrorNumber As Int16 = 3400

        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Entering proceedure", "")
        End If
        ' This check comes after the entry log but before Try, so an empty input leaves no exit
        ' log entry.
        If OrginalText = "" Then Return ""
        Try

            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Text to replace:" & OrginalText, "")
            End If

            Dim FileName As String = OrginalText

            'Normal standard Replaces
            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Searching standard...", "")
            End If
            ' The simple one-for-one tokens are replaced first, each by the matching process-info
            ' value.
            FileName = Replace(FileName, "%grpid%", CLS_ProcessInfo.ProGrpID.ToString)
            FileName = Replace(FileName, "%grpname%", CLS_ProcessInfo.ProGrpName)
            FileName = Replace(FileName, "%grpdes%", CLS_ProcessInfo.ProGrpDesc)
            FileName = Replace(FileName, "%jobid%", CLS_ProcessInfo.JobID.ToString)
            FileName = Replace(FileName, "%jobname%", CLS_ProcessInfo.JobName)
            FileName = Replace(FileName, "%jobdes%", CLS_ProcessInfo.JobDesc)
            FileName = Replace(FileName, "%itemid%", CLS_ProcessInfo.ItemID.ToString)
            FileName = Replace(FileName, "%itemname%", CLS_ProcessInfo.ItemName)
            FileName = Replace(FileName, "%itemdes%", CLS_ProcessInfo.ItemDesc)
            FileName = Replace(FileName, "%exportid%", CLS_ProcessInfo.ExportID)
            ' %date% becomes the year followed by a two-digit month and a two-digit day; month 3,
            ' day 7 gives the year then 0307. %time% is the 24-hour hour and minute, so 9:05 gives
            ' 0905.
            FileName = Replace(FileName, "%date%", Now.Year.ToString & Format(Now.Month, "00").ToString & Format(Now.Day, "00").ToString)
            FileName = Replace(FileName, "%time%", Format(Now.Hour, "00").ToString & Format(Now.Minute, "00").ToString)
            FileName = Replace(FileName, "%month%", Format(Now.Month, "00").ToString)
            FileName = Replace(FileName, "%day%", Format(Now.Day, "00").ToString)
            FileName = Replace(FileName, "%year%", Now.Year.ToString)


            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Searching file....", "")
            End If
            FileName = Replace(FileName, "%rptname%", CLS_ProcessInfo.CurrentRPTName)
            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Searching email....", "")
            End If
            ' List tokens expand a pipe-separated property into one entry per line. For Reports
            ' "A.rpt|B.rpt" the replacement is LF A.rpt LF B.rpt LF: each entry is preceded by a
            ' line feed, and one more line feed closes the list. If the property is Nothing, the
            ' token stays in the text.
            If FileName.Contains("%rptnames%") = True And Not CLS_ProcessInfo.Reports Is Nothing Then

                Dim rpts() As String = CLS_ProcessInfo.Reports.Split("|")
                Dim NewList As String = Nothing

                For i As Integer = 0 To rpts.Length - 1
                    NewList = NewList & vbLf & rpts(i)
                Next
                NewList = NewList & vbLf
                FileName = Replace(FileName, "%rptnames%", NewList)
            End If

            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Searching job exports....", "")
            End If
            If FileName.Contains("%filenames%") = True And Not CLS_ProcessInfo.FileNames Is Nothing Then

                ' The same expansion is used for the job's file names.
                Dim rpts() As String = CLS_ProcessInfo.FileNames.Split("|")
                Dim NewList As String = Nothing

                For i As Integer = 0 To rpts.Length - 1
                    NewList = NewList & vbLf & rpts(i)
                Next
                NewList = NewList & vbLf
                FileName = Replace(FileName, "%filenames%", NewList)
            End If

            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Searching export location....", "")
            End If
            If FileName.Contains("%exportlocs%") = True And Not CLS_ProcessInfo.ExportsLoc Is Nothing Then

                ' The same expansion is used for the export locations.
                Dim rpts() As String = CLS_ProcessInfo.ExportsLoc.Split("|")
                Dim NewList As String = Nothing

                For i As Integer = 0 To rpts.Length - 1
                    NewList = NewList & vbLf & rpts(i)
                Next
                NewList = NewList & vbLf
                FileName = Replace(FileName, "%exportlocs%", NewList)
            End If


            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Searching file names....", "")
            End If
            ' %filepos%N* inserts the Nth entry of FileNames, counting from 1. The inner loop
            ' reads the characters after the nine-character token into number until it meets the
            ' star. It then removes the token, the digits and the star (10 plus the digit count)
            ' and inserts the entry at the same spot. With FileNames "a.pdf|b.pdf",
            ' "x%filepos%2*y" becomes "xb.pdfy". A number past the end of the list inserts
            ' (Error:ItemNotFound). Each pass handles one occurrence, and the outer loop repeats
            ' until none remain.
            If FileName.Contains("%filepos%") = True Then

                Do

                    Dim intStart As Integer = FileName.IndexOf("%filepos%")
                    Dim number As String = Nothing

                    For i As Integer = intStart To FileName.Length
                        If FileName.Substring(i + 9, 1) = "*" Then

                            FileName = FileName.Remove(intStart, 10 + number.Length)
                            Dim rpts() As String = CLS_ProcessInfo.FileNames.Split("|")

                            ' number is a string here; VB converts it for both the comparison and
                            ' the index arithmetic.
                            If number <= rpts.Length Then
                                FileName = FileName.Insert(intStart, rpts((number) - 1))
                            Else
                                FileName = FileName.Insert(intStart, "(Error:ItemNotFound)")
                            End If
                            Exit For
                        Else
                            number = number & FileName.Substring(i + 9, 1)

                        End If
                    Next

                Loop Until FileName.Contains("%filepos%") = False

            End If

            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Searching export location....", "")
            End If
            ' The same scheme is used for ExportsLoc: %exportpos%N*, with an eleven-character
            ' token, so 12 plus the digit count characters are removed.
            If FileName.Contains("%exportpos%") = True Then

                Do

                    Dim intStart As Integer = FileName.IndexOf("%exportpos%")
                    Dim number As String = Nothing

                    For i As Integer = intStart To FileName.Length
                        If FileName.Substring(i + 11, 1) = "*" Then

                            FileName = FileName.Remove(intStart, 12 + number.Length)
                            Dim rpts() As String = CLS_ProcessInfo.ExportsLoc.Split("|")

                            If number <= rpts.Length Then
                                FileName = FileName.Insert(intStart, rpts((number) - 1))
                            Else
                                FileName = FileName.Insert(intStart, "(Error:ItemNotFound)")
                            End If
                            Exit For
                        Else
                            number = number & FileName.Substring(i + 11, 1)

                        End If
                    Next

                Loop Until FileName.Contains("%exportpos%") = False

            End If


            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Searching report names....", "")
            End If
            ' The same scheme is used for Reports: %rptnamespos%N*, with a thirteen-character
            ' token, so 14 plus the digit count characters are removed.
            If FileName.Contains("%rptnamespos%") = True Then

                Do

                    Dim intStart As Integer = FileName.IndexOf("%rptnamespos%")
                    Dim number As String = Nothing

                    For i As Integer = intStart To FileName.Length
                        If FileName.Substring(i + 13, 1) = "*" Then

                            FileName = FileName.Remove(intStart, 14 + number.Length)
                            Dim rpts() As String = CLS_ProcessInfo.Reports.Split("|")

                            If number <= rpts.Length Then
                                FileName = FileName.Insert(intStart, rpts((number) - 1))
                            Else
                                FileName = FileName.Insert(intStart, "(Error:ItemNotFound)")
                            End If
                            Exit For
                        Else
                            number = number & FileName.Substring(i + 13, 1)

                        End If
                    Next

                Loop Until FileName.Contains("%rptnamespos%") = False

            End If

            '%linkstart%
            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Searching link....", "")
            End If

            ' Whatever lies between %linkstart% and %linkend% becomes the target of an HTML
            ' anchor. So "%linkstart%x.pdf%linkend%" turns into a link whose visible text is
            ' (CLICK HERE FOR FILE). Each half supplies one of the quotes around the target, so
            ' the two tokens are meant to be used as a pair.
            FileName = FileName.Replace("%linkstart%", "<A href= """)
            FileName = FileName.Replace("%linkend%", """ >(CLICK HERE FOR FILE)</A>")

            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Searching mass....", "")
            End If
            ' %md1% to %md10% map to slots 0 to 9 of CLS_MassCurrentVariableLinks. An array with
            ' fewer than ten elements throws here, and the catch then returns the original text.
            FileName = Replace(FileName, "%md1%", CLS_MassCurrentVariableLinks(0))
            FileName = Replace(FileName, "%md2%", CLS_MassCurrentVariableLinks(1))
            FileName = Replace(FileName, "%md3%", CLS_MassCurrentVariableLinks(2))
            FileName = Replace(FileName, "%md4%", CLS_MassCurrentVariableLinks(3))
            FileName = Replace(FileName, "%md5%", CLS_MassCurrentVariableLinks(4))
            FileName = Replace(FileName, "%md6%", CLS_MassCurrentVariableLinks(5))
            FileName = Replace(FileName, "%md7%", CLS_MassCurrentVariableLinks(6))
            FileName = Replace(FileName, "%md8%", CLS_MassCurrentVariableLinks(7))
            FileName = Replace(FileName, "%md9%", CLS_MassCurrentVariableLinks(8))
            FileName = Replace(FileName, "%md10%", CLS_MassCurrentVariableLinks(9))

            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Exiting proceedure", "")
            End If
            Return FileName

        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ErrorNumber, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrorNumber.ToString, ex.Message, ex.StackTrace.ToString, True)
            ' On failure the untouched input is returned, so any partly substituted text is
            ' discarded.
            Return OrginalText

        End Try


    End Function

#End Region

#Region "internal Methods"

    ''' <summary>
    ''' Waits the given number of seconds while keeping the window responsive. It sleeps 10 ms at a
    ''' time, pumps window messages, and leaves early if the user stops. When progress display is
    ''' on, txtPause shows the whole seconds left and then "Done". Errors are only logged. Because
    ''' it pumps messages and writes form controls, it belongs on the thread that owns the progress
    ''' form.
    ''' </summary>
    Private Sub Delay(ByVal seconds As Int16)
        If CLS_UserStopped = True Then Return

        Dim ErrorNumber As Int16 = 3410

        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ErrorNumber, "Entering proceedure", "")
        End If

        ' This is the start time; the deadline is recomputed on each check as TillTime plus
        ' seconds. For seconds = 5 the box counts down from about 5 to 0.
        Dim TillTime As Date = Now

        Try
            Do
                Threading.Thread.Sleep(10)
                Application.DoEvents()

                If CLS_UserStopped = True Then Exit Do

                If CLS_DisplayProgress = True Then CLS_FormProgress.txtPause.Text = DateDiff(DateInterval.Second, Now, TillTime.AddSeconds(seconds))

            Loop Until Now >= TillTime.AddSeconds(seconds)

            ' "Done" is also written after a user stop, so it does not by itself mean the full
            ' wait elapsed.
            If CLS_DisplayProgress = True Then CLS_FormProgress.txtPause.Text = "Done"

            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ErrorNumber, "Exiting proceedure", "")
            End If

        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ErrorNumber, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Runs the same wait as Delay, but shows its countdown in txtPause2 and logs under its own
    ''' number, so the form shows this wait apart from Delay's.
    ''' </summary>
    Private Sub PauseMe(ByVal seconds As Int16)
        If CLS_UserStopped = True Then Return

        Dim ErrorNumber As Int16 = 3412

        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ErrorNumber, "Entering proceedure", "")
        End If

        Dim TillTime As Date = Now

        Try
            Do
                Threading.Thread.Sleep(10)
                Application.DoEvents()

                If CLS_UserStopped = True Then Exit Do

                If CLS_DisplayProgress = True Then CLS_FormProgress.txtPause2.Text = DateDiff(DateInterval.Second, Now, TillTime.AddSeconds(seconds))

            Loop Until Now >= TillTime.AddSeconds(seconds)

            If CLS_DisplayProgress = True Then CLS_FormProgress.txtPause2.Text = "Done"

            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ErrorNumber, "Exiting proceedure", "")
            End If

        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ErrorNumber, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
        End Try


    End Sub


    ''' <summary>
    ''' Emails a notice to the Reply address of the account set as EmailOnError; that address is
    ''' used as both sender and recipient. It returns False only when an exception is thrown. A
    ''' failed send is logged, and only at High level, but still returns True.
    ''' </summary>
    Private Function NotifyErrorByEmail(ErrorType As FenvaRel.SDL.ErrorType, ProGrp As Boolean, Job As Boolean, Item As Boolean) As Boolean
        ' A user stop skips the notice and reports success.
        If CLS_UserStopped = True Then Return True

        Dim ErrorNumber As Int16 = 3420

        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ErrorNumber, "Entering proceedure", "")
        End If

        Try

            Dim tag As String = Nothing
            ' Only the first true flag picks the tag, in the order process group, job, item. With
            ' no flag set the tag stays Nothing, and the message reads "An error occurred in "
            ' followed directly by the line break.
            If ProGrp = True Then

                tag = "Process Group :" & CLS_ProcessInfo.ProGrpName & " (" & CLS_ProcessInfo.ProGrpID.ToString & ")"
            ElseIf Job = True Then

                tag = "Job :" & CLS_ProcessInfo.JobName & " (" & CLS_ProcessInfo.JobID.ToString & ")"
            ElseIf Item = True Then

                tag = "Item :" & CLS_ProcessInfo.ItemName & " (" & CLS_ProcessInfo.ItemID.ToString & ")"

            End If

            Dim emailmessage As String = Nothing


            ' An ErrorType outside these four cases leaves emailmessage as Nothing, and that
            ' becomes the body.
            Select Case ErrorType
                Case Is = FenvaRel.SDL.ErrorType.Pause
                    emailmessage = "An error occurred in " & tag & vbCrLf & "The system has paused and will try again."
                Case Is = FenvaRel.SDL.ErrorType.Proceed
                    emailmessage = "An error occurred in " & tag & vbCrLf & "Prceeding to next step."
                Case Is = FenvaRel.SDL.ErrorType.Reschedule
                    emailmessage = "A fatal error occurred in " & tag & vbCrLf & "The process group has failed to complete but has been rescheduled to try again."
                Case Is = FenvaRel.SDL.ErrorType.Fail
                    emailmessage = "A fatal error occurred in " & tag & vbCrLf & "The process group has failed to complete."
            End Select

            ' The sending account is looked up from the database configuration's EmailOnError
            ' setting on each call.
            Dim NotifyEmail As FenvaRel.SDL.EmailAccount = SyrotorDataAccess.GetEmailAccountDetails(SyrotorDataAccess.GetDBConfig.EmailOnError)

            Dim MailMan As Chilkat.MailMan = New Chilkat.MailMan

            MailMan.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")

            MailMan.SmtpHost = NotifyEmail.ServerName
            MailMan.SmtpPort = NotifyEmail.PortNum

            ' A value of 0 means the user name and password are sent; any other value connects
            ' without them.
            If NotifyEmail.AnonymousLogin = 0 Then
                'Typically, if we wish to prevent spammers from using our SMTP server, it is
                'required that we supply a login/password.
                MailMan.SmtpUsername = NotifyEmail.UserName
                MailMan.SmtpPassword = NotifyEmail.Password

            End If

            ' Only the value 1 turns on STARTTLS; any other value sends without it.
            If NotifyEmail.UseSSLTSL = 1 Then
                MailMan.StartTLS = True
            End If

            Dim email As Chilkat.Email = New Chilkat.Email
            email.AddTo(NotifyEmail.Reply, NotifyEmail.Reply)
            email.Subject = "Belrotro Report Manager V6 error notice!"
            email.From = NotifyEmail.Reply
            email.Body = emailmessage

            If MailMan.SendEmail(email) <> True Then

                If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                    SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ErrorNumber, "Error sending error notification", "")
                End If

            End If

            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ErrorNumber, "Exiting proceedure", "")
            End If

            Return True

        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", ErrorNumber, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return False
        End Try

    End Function

#End Region

End Class
