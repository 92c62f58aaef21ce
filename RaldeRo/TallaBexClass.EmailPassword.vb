Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Net.Mail


Imports CrystalDecisions

Imports FenvaRel
Imports FenvaRel.SDL

Imports System

Imports System.Collections.Generic
Imports System.Linq

Imports System.Windows.Forms.Screen

Imports System.Web
Imports System.Web.Mail

Imports System.Security.Cryptography
Imports Chilkat

Partial Public Class TallaBexClass


    'EVENTS

    Public Delegate Sub ErrorHasHappenedEventHandler(ByVal MSG As String, ByVal MSG2 As String, ByVal Stack As String, ByVal Halt As Boolean)



#Region "SendToEmail"
    Public Function EmailPassword(Password As String, JobInfo As JobDetail) As Boolean
        ' A stop request returns True at once, with no logging and no mail sent.
        If CLS_UserStopped = True Then
            Return True
        End If
        Dim ProcessID As Int16 = 3610
        If SystemLogLevel.High <= CLS_SystemLogLevel Then SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", ProcessID, "Entering proceedure", "")
        Dim DBConfig As DBConfig
        ' This lookup and the account check below run outside the Try, so an exception from them
        ' reaches the caller instead of being logged here.
        DBConfig = SyrotorDataAccess.GetDBConfig
        Dim DefaultEmailAcctID As Int32 = DBConfig.DefaultEmailAccount
        Dim EmailAccount As EmailAccount = Nothing
        ' An Int32 compared with Nothing is compared with 0, so an account ID of 0 counts as no
        ' default account.
        If DefaultEmailAcctID <> Nothing Then
            EmailAccount = SyrotorDataAccess.GetEmailAccountDetails(SyrotorDataAccess.GetDBConfig.DefaultEmailAccount)
        Else
            SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", 0, "Error in proceedure: No default email account selected so I can't email HE password.", Nothing)
            ' Nothing returned from a Boolean function becomes False, so callers see this the same
            ' as a failed send.
            Return Nothing
        End If
        If SystemLogLevel.Medium <= CLS_SystemLogLevel Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ProcessID, "Sending to email", "")
        Try
            Dim PoweredBy As String
            ' PoweredBy is added as the last line of the body, with either the registration
            ' details or the trial text.
            If SyrotorDataAccess.clsCurrentSoftwareState.Authorized = True Then
                PoweredBy = "This product is registered to:" & SyrotorDataAccess.clsCurrentSoftwareState.CustomerName & " " & SyrotorDataAccess.clsCurrentSoftwareState.EmailTag

            Else
                PoweredBy = "This is a trial version of Belrotro Report Manager V6. Visit www.reportvendor.example for more information."
            End If

            Dim chilkatMailman As MailMan = New Chilkat.MailMan()


            chilkatMailman.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")
            chilkatMailman.SmtpHost = EmailAccount.ServerName
            chilkatMailman.SmtpPort = CInt(EmailAccount.PortNum)
            chilkatMailman.ConnectTimeout = 10
            ' Only an AnonymousLogin of 0 sets credentials; any other value connects without a
            ' user name or password.
            If EmailAccount.AnonymousLogin = 0 Then
                chilkatMailman.SmtpUsername = EmailAccount.UserName
                chilkatMailman.SmtpPassword = EmailAccount.Password
            End If
            ' Only a UseSSLTSL of exactly 1 turns on STARTTLS.
            If EmailAccount.UseSSLTSL = 1 Then
                chilkatMailman.StartTLS = True
            End If

            Dim email As Chilkat.Email = New Chilkat.Email

            Dim Addresses() As String = Nothing

            'TO
            If JobInfo.EmailAddress.IndexOf(";") > 0 Then
                ' The field is split before ReplaceWithDynamic runs, so each token is expanded on
                ' its own, and an empty token from a trailing ';' is still added.
                Addresses = JobInfo.EmailAddress.Split(";"c)
                Dim i As Int16
                For i = 0 To Addresses.Count - 1
                    email.AddTo("", ReplaceWithDynamic(Addresses(i)))
                Next
            Else
                ' With no ';' past the first character, the whole field, even an empty one, is
                ' expanded and added as one address. A Nothing field throws on IndexOf, and the
                ' Catch returns False.
                email.AddTo("", ReplaceWithDynamic(JobInfo.EmailAddress))
            End If
            'CC
            If JobInfo.EmailCC.IndexOf(";") > 0 Then
                Addresses = JobInfo.EmailCC.Split(";"c)
                Dim i As Int16
                For i = 0 To Addresses.Count - 1
                    email.AddCC("", ReplaceWithDynamic(Addresses(i)))
                Next
            Else
                email.AddCC("", ReplaceWithDynamic(JobInfo.EmailCC))
            End If

            'BCC
            If JobInfo.EmailBCC.IndexOf(";") > 0 Then
                Addresses = JobInfo.EmailBCC.Split(";"c)
                Dim i As Int16
                For i = 0 To Addresses.Count - 1
                    email.AddBcc("", ReplaceWithDynamic(Addresses(i)))
                Next
            Else
                email.AddBcc("", ReplaceWithDynamic(JobInfo.EmailBCC))
            End If






            email.Subject = "Email notice"
            email.From = EmailAccount.Reply
            ' The body reads the notice, one blank line, the password, two blank lines, then
            ' PoweredBy.
            email.Body = "You are about to receive an encrypted email. Use the following to open the attachment..." & vbNewLine & vbNewLine & _
                         Password & vbNewLine & vbNewLine & _
                        vbNewLine & PoweredBy


            Dim success As Boolean
            ' SendEmail reports failure by returning False, with the detail in LastErrorText, not
            ' by throwing.
            success = chilkatMailman.SendEmail(email)
            If success = False Then
                SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", ProcessID, "Error in proceedure: " & chilkatMailman.LastErrorText, "")
                ' A failed send raises the error with Halt False, while an exception below raises
                ' it with Halt True.
                RaiseEvent ErrorHasHappened("Error sending job to email ID:" & ProcessID.ToString, chilkatMailman.LastErrorText, Nothing, False)
                Return Nothing
            End If

            ' Only a successful send waits in PauseMe before returning.
            PauseMe(10)
            If SystemLogLevel.High <= CLS_SystemLogLevel Then SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", ProcessID, "Exiting proceedure", "")
            If SystemLogLevel.Medium <= CLS_SystemLogLevel Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", ProcessID, "Sending to email completed", "")
            Return True
        Catch ex As Exception
            ' The log entry is tagged 3350, while the raised error text carries ProcessID with
            ' ".3", as in "3610.3".
            SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", 3350, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ProcessID.ToString & ".3", ex.Message, ex.StackTrace.ToString, True)
            Return Nothing
        End Try

    End Function

#End Region


End Class
