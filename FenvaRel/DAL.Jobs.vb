' Saves, loads, lists, deletes and copies job rows in the Syrotor_ProGrp_Job table, each row tied
' to a group through ProGrpIDNum. Most methods share the class's clsSQLCommand1, so each one
' replaces its CommandText and parameters, and any reader opened on it must be closed before
' another command runs on it. GetCollectionOfJobs and CopyJob build on GetJobDetailDetails, and
' CopyJob writes its copy back through PutJobObject under a number from GetNextJobNumber. Each
' method logs entry when the debug level reaches OMG. On an exception it logs the error, raises
' ErrorHasHappened and returns False, Nothing or an unassigned object instead of throwing.
Imports System.Data.SqlClient

Partial Public Class DAL

#Region "Job Details Functions"
    ''' <summary>
    ''' Works as an upsert. It looks up the job by JobIDNum and inserts a bare row if none exists. A
    ''' single UPDATE then writes the remaining columns, so the update always has a row to change.
    ''' Returns True only when every step succeeds.
    ''' </summary>
    Public Function PutJobObject(ByVal JobInfo As SDL.JobDetail) As Boolean

        Const ProcID As Short = 2402
        Dim clsSQLDR1 As SqlDataReader = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Entering proceedure", "")
        Try
            clsSQLCommand1.CommandText = "Select * from Syrotor_ProGrp_Job where JobIDNum = " & JobInfo.IDNum.ToString

            clsSQLDR1 = clsSQLCommand1.ExecuteReader()

            ' The reader is closed in both branches before the next command runs, because the
            ' shared command's connection cannot run another command while this reader is still
            ' open.
            If clsSQLDR1.HasRows = False Then
                ' Only the key and group are inserted here; every other column is filled by the
                ' UPDATE that follows.
                clsSQLCommand1.CommandText = "Insert into Syrotor_ProGrp_Job (JobIDNum,ProGrpIDNum) Values(" & JobInfo.IDNum.ToString & "," & JobInfo.ProGrpIDNum.ToString & ")"
                clsSQLDR1.Close()
                clsSQLCommand1.ExecuteNonQuery()
            Else
                clsSQLDR1.Close()
            End If

            ' The SET list is built in pieces, and each piece ends with a comma. The last piece,
            ' added below, ends with Archive and the WHERE clause, so any optional block added in
            ' between must keep its trailing comma. Free-text fields are quoted after passing
            ' through CleanUserString, while paths, printer settings, addresses and the password
            ' go in as named parameters.
            clsSQLCommand1.CommandText = "update Syrotor_ProGrp_Job " & _
                                        "set ProGrpIDNum = " & JobInfo.ProGrpIDNum.ToString & "," & _
                                        "JobType = " & CInt(JobInfo.JobType).ToString & "," & _
                                        "Name = '" & CleanUserString(JobInfo.Name) & "'," & _
                                        "Description = '" & CleanUserString(JobInfo.Description) & "'," & _
                                        "LastProcessTime = " & JobInfo.LastProcessTime.ToString & "," & _
                                        "TotalProcessTime = " & JobInfo.TotalProcessTime.ToString & "," & _
                                        "NumberofRuns = " & JobInfo.TotalRuns.ToString & "," & _
                                        "AltAppLocation = @AltAppLocation," & _
                                        "ExportType = " & CInt(JobInfo.ExportType).ToString & "," & _
                                        "PrinterDriver = @PrinterDriver," & _
                                        "PrinterName = @PrinterName," & _
                                        "PrinterPort = @PrinterPort," & _
                                        "PrinterCopies = " & JobInfo.PrinterCopies.ToString & ","
            ' Clears the parameters because the command is shared, so values left by an earlier
            ' call are not sent with this one.
            clsSQLCommand1.Parameters.Clear()
            ' A Nothing string is stored as an empty string; the same applies to every parameter
            ' added below.
            clsSQLCommand1.Parameters.AddWithValue("@AltAppLocation", If(JobInfo.AltAppLocation, ""))
            clsSQLCommand1.Parameters.AddWithValue("@PrinterDriver", If(JobInfo.PrinterDriver, ""))
            clsSQLCommand1.Parameters.AddWithValue("@PrinterName", If(JobInfo.PrinterName, ""))
            clsSQLCommand1.Parameters.AddWithValue("@PrinterPort", If(JobInfo.PrinterPort, ""))

            ' The email columns are written only when an email record is linked. For example, with
            ' EmailIDNum 0 these columns keep whatever the row already held.
            If JobInfo.EmailIDNum > 0 Then
                With clsSQLCommand1
                    .CommandText = .CommandText & "EmailIDNum = " & JobInfo.EmailIDNum.ToString & "," & _
                                                "EmailAddress  = @EmailAddress," & _
                                                "Emailcc = @Emailcc," & _
                                                "Emailbcc = @Emailbcc," & _
                                                "EmailSubject = '" & CleanUserString(JobInfo.EmailSubject) & "'," & _
                                                "EmailBody ='" & CleanUserString(JobInfo.EmailBody) & "'," & _
                                                "EmailHTMLBody = " & JobInfo.EmailHTMLBody.ToString & ","
                    .Parameters.AddWithValue("@EmailAddress", If(JobInfo.EmailAddress, ""))
                    .Parameters.AddWithValue("@Emailcc", If(JobInfo.EmailCC, ""))
                    .Parameters.AddWithValue("@Emailbcc", If(JobInfo.EmailBCC, ""))
                End With
            End If
            ' The HTML options are written only for the EmbeddedEmail export type. For any other
            ' type, the stored values are left as they are.
            If JobInfo.ExportType = SDL.ExportType.EmbeddedEmail Then
                With clsSQLCommand1
                    .CommandText = .CommandText & "HtmlType = " & CInt(JobInfo.HtmlType).ToString & "," & _
                                                  "AddHeader = " & JobInfo.AddHeader.ToString & "," & _
                                                  "AttachImages = " & JobInfo.AttachImages.ToString & "," & _
                                                  "StripHTML = " & JobInfo.StripHtml.ToString & ","
                End With
            End If
            ' The FTP columns are written only when FTPIDNum is above zero, so a job without FTP
            ' keeps its previous FTP values.
            If JobInfo.FTPIDNum > 0 Then
                With clsSQLCommand1
                    .CommandText = .CommandText & "FTPIDNum = " & JobInfo.FTPIDNum.ToString & "," & _
                                                   "FTPAddPath ='" & CleanUserString(JobInfo.FTPAddPath) & "',"
                End With
            End If
            ' This last piece is always appended. It closes the SET list without a trailing comma
            ' and limits the UPDATE to this job's row.
            With clsSQLCommand1
                .CommandText = .CommandText & "FileLocation = '" & CleanUserString(JobInfo.FileLocation) & "'," & _
                                            "OverWrite = " & JobInfo.Overwrite.ToString & "," & _
                                            "EncryptAttachments = " & CInt(JobInfo.Encrypt).ToString & "," & _
                                            "PasswordType = " & CInt(JobInfo.PasswordType).ToString & "," & _
                                            "Password = @Password, " & _
                                            "AttachmentType = " & CInt(JobInfo.AttachmentType).ToString & "," & _
                                            "ErrorType =" & CInt(JobInfo.ErrorMode.ErrorType).ToString & "," & _
                                            "ErrorPause =" & JobInfo.ErrorMode.ErrorPause.ToString & "," & _
                                            "ErrorRetry =" & JobInfo.ErrorMode.ErrorRetry.ToString & "," & _
                                            "Archive =" & CInt(JobInfo.Archive).ToString & " where JobIDNum = " & JobInfo.IDNum.ToString
                ' @Password is added here, together with the piece that contains its placeholder.
                .Parameters.AddWithValue("@Password", If(JobInfo.Password, ""))
            End With

            clsSQLCommand1.ExecuteNonQuery()
            ' Clears the parameters after a successful run so they do not carry over to the next
            ' user of the shared command.
            clsSQLCommand1.Parameters.Clear()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Exiting proceedure", "")
            Return True
        Catch ex As Exception
            ' Closes the reader only if the failure happened while it was still open, before the
            ' INSERT or UPDATE ran.
            If clsSQLDR1 IsNot Nothing AndAlso clsSQLDR1.IsClosed = False Then clsSQLDR1.Close()
            LogEvent(0, "DAL", ProcID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error updating job. ID:" & ProcID.ToString, ex.Message, ex.StackTrace.ToString, False)

            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns a DataSet with one table, named Syrotor_ProGrp_Job, holding display columns for
    ''' every job in the group, sorted by SeqNum.
    ''' </summary>
    Public Function GetAllJobs(ByVal ProGrpIDNum As Short) As DataSet

        Const ProcID As Short = 2403
        Dim cls1SQL As SqlDataAdapter = Nothing
        Dim ds1 As DataSet = Nothing

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Entering proceedure", "")
        Try
            ' AddJobSeqNumbers runs first, so whatever it does to the group's rows is finished
            ' before they are read and sorted.
            AddJobSeqNumbers(ProGrpIDNum)

            ' IDName combines the ID and the name for display. For example, JobIDNum 12 with Name
            ' "Daily" gives "(12)  Daily", because str pads the number and ltrim/rtrim remove that
            ' padding. This query goes through its own adapter on clsSQLConn1 rather than through
            ' the shared command.
            cls1SQL = New SqlDataAdapter("Select Syrotor_ProGrp_Job.JobIDNum as [ID No],SeqNum as [Seq Num], Syrotor_ProGrp_Job.Name, Syrotor_ProGrp_Job.Description,  " & _
                                        " '(' + rtrim(ltrim(str(Syrotor_ProGrp_Job.JobIDNum))) +')  '+  Syrotor_ProGrp_Job.Name as IDName " & _
                                        "                     FROM Syrotor_ProGrp_Job where ProGrpIDNum =" & ProGrpIDNum.ToString & " Order by SeqNum", clsSQLConn1)

            ds1 = New DataSet
            cls1SQL.Fill(ds1, "Syrotor_ProGrp_Job")

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Exiting proceedure", "")
            Return ds1
        Catch ex As Exception
            cls1SQL.Dispose()
            ds1.Dispose()
            LogEvent(0, "DAL", ProcID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving Jobs ID:" & ProcID.ToString, ex.Message, ex.StackTrace.ToString, False)

            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads one job row and maps it onto a new JobDetail. Which columns are copied depends on
    ''' JobType and ExportType, so fields that do not apply to the job keep the values a new
    ''' JobDetail starts with. If no row matches, the new JobDetail is returned with nothing filled
    ''' in.
    ''' </summary>
    Public Function GetJobDetailDetails(ByVal IDNum As Short) As SDL.JobDetail


        Const ProcID As Short = 2404
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Entering proceedure", "")
        Dim clsSQLDR1 As SqlDataReader = Nothing
        Dim NullJobObject As SDL.JobDetail
        Dim ReturnID As New SDL.JobDetail
        Try
            clsSQLCommand1.CommandText = "Select * from Syrotor_ProGrp_Job where JobIDNum = " & IDNum.ToString

            clsSQLDR1 = clsSQLCommand1.ExecuteReader()
            ' Read is called before HasRows is checked. When there are no rows, Read simply
            ' returns False and the mapping block below is skipped.
            clsSQLDR1.Read()
            If clsSQLDR1.HasRows Then
                ReturnID.IDNum = CType(clsSQLDR1("JobIDNum"), Short)
                ReturnID.ProGrpIDNum = CType(clsSQLDR1("ProGrpIDNum").ToString, Short)
                ReturnID.Name = clsSQLDR1("Name").ToString
                ReturnID.Description = clsSQLDR1("Description").ToString
                ReturnID.LastProcessTime = CType(clsSQLDR1("LastProcessTime").ToString, Integer)
                ReturnID.TotalProcessTime = CType(clsSQLDR1("TotalProcessTime").ToString, Integer)
                ReturnID.TotalRuns = CType(clsSQLDR1("NumberofRuns").ToString, Integer)
                ' Alternate jobs get only AltAppLocation beyond the common fields. Export, email
                ' and encryption columns are read only for Normal, Bulk and Mass jobs.
                If clsSQLDR1("JobType") = SDL.JobType.Alternate Then
                    ReturnID.JobType = CType(clsSQLDR1("JobType"), SDL.JobType)
                    ReturnID.AltAppLocation = CType(clsSQLDR1("AltAppLocation"), String)
                ElseIf clsSQLDR1("JobType") = SDL.JobType.Normal Or clsSQLDR1("JobType") = SDL.JobType.Bulk Or clsSQLDR1("JobType") = SDL.JobType.Mass Then
                    ReturnID.JobType = CType(clsSQLDR1("JobType"), SDL.JobType)
                    ' This chain picks the destination columns. Printer, file, FTP and
                    ' embedded-email exports each read only their own columns.
                    If clsSQLDR1("ExportType") = SDL.ExportType.Printer Then
                        ReturnID.ExportType = CType(clsSQLDR1("ExportType"), SDL.ExportType)
                        ReturnID.PrinterDriver = CType(clsSQLDR1("PrinterDriver"), String)
                        ReturnID.PrinterName = CType(clsSQLDR1("PrinterName"), String)
                        ReturnID.PrinterPort = CType(clsSQLDR1("PrinterPort"), String)
                        ReturnID.PrinterCopies = CType(clsSQLDR1("PrinterCopies"), Short)

                    ElseIf clsSQLDR1("ExportType") = SDL.ExportType.File Or clsSQLDR1("ExportType") = SDL.ExportType.FileEmail Then
                        ReturnID.ExportType = CType(clsSQLDR1("ExportType"), SDL.ExportType)
                        ReturnID.FileLocation = CType(clsSQLDR1("FileLocation"), String)
                        ReturnID.Overwrite = CType(clsSQLDR1("OverWrite"), Short)
                    ElseIf clsSQLDR1("ExportType") = SDL.ExportType.FTP Or clsSQLDR1("ExportType") = SDL.ExportType.FTPEmail Then
                        ReturnID.ExportType = CType(clsSQLDR1("ExportType"), SDL.ExportType)
                        ReturnID.FTPIDNum = CType(clsSQLDR1("FTPIDNum"), Short)
                        ReturnID.FTPAddPath = CType(clsSQLDR1("FTPAddPath"), String)
                    ElseIf clsSQLDR1("ExportType") = SDL.ExportType.EmbeddedEmail Then
                        ReturnID.ExportType = CType(clsSQLDR1("ExportType"), SDL.ExportType)
                        ReturnID.AddHeader = If(IsDBNull(clsSQLDR1("AddHeader")) = False, CType(clsSQLDR1("AddHeader"), Short), 0)
                        ReturnID.AttachImages = If(IsDBNull(clsSQLDR1("AttachImages")) = False, CType(clsSQLDR1("AttachImages"), Short), 0)
                        ReturnID.StripHtml = If(IsDBNull(clsSQLDR1("StripHTML")) = False, CType(clsSQLDR1("StripHTML"), Short), 0)
                        ' A stored HtmlType of 0 maps to HTML32 and 1 maps to HTML40. Any other
                        ' value leaves the default.
                        If clsSQLDR1("HtmlType") = 0 Then
                            ReturnID.HtmlType = SDL.HtmlType.HTML32
                        ElseIf clsSQLDR1("HtmlType") = 1 Then
                            ReturnID.HtmlType = SDL.HtmlType.HTML40
                        End If
                    End If
                    ' This check is a separate If, not part of the chain above, so combined
                    ' exports read both sets of columns. For example, FTPEmail reads FTPIDNum and
                    ' FTPAddPath above and then the email fields here. A NULL email column leaves
                    ' that field at its default.
                    If clsSQLDR1("ExportType") = SDL.ExportType.Email Or clsSQLDR1("ExportType") = SDL.ExportType.FileEmail Or clsSQLDR1("ExportType") = SDL.ExportType.FTPEmail Or clsSQLDR1("ExportType") = SDL.ExportType.EmbeddedEmail Then
                        ReturnID.ExportType = CType(clsSQLDR1("ExportType").ToString, SDL.ExportType)
                        If Not IsDBNull(clsSQLDR1("EmailIDNum")) Then ReturnID.EmailIDNum = CType(clsSQLDR1("EmailIDNum"), Short)
                        If Not IsDBNull(clsSQLDR1("EmailAddress")) Then ReturnID.EmailAddress = clsSQLDR1("EmailAddress").ToString
                        If Not IsDBNull(clsSQLDR1("Emailcc")) Then ReturnID.EmailCC = clsSQLDR1("Emailcc").ToString
                        If Not IsDBNull(clsSQLDR1("Emailbcc")) Then ReturnID.EmailBCC = clsSQLDR1("Emailbcc").ToString
                        If Not IsDBNull(clsSQLDR1("EmailSubject")) Then ReturnID.EmailSubject = clsSQLDR1("EmailSubject").ToString
                        If Not IsDBNull(clsSQLDR1("EmailBody")) Then ReturnID.EmailBody = clsSQLDR1("EmailBody").ToString
                        If Not IsDBNull(clsSQLDR1("EmailHTMLBody")) Then ReturnID.EmailHTMLBody = CType(clsSQLDR1("EmailHTMLBody").ToString, Short)

                    End If

                    ' When encryption is enabled, the password type, password and attachment type
                    ' are read as well. Any AttachmentType other than AttachZip becomes AttachEXE.
                    ' When encryption is disabled, only the Encrypt value is copied.
                    If clsSQLDR1("EncryptAttachments") = SDL.EncryptAttachments.Enabled Then
                        ReturnID.Encrypt = CType(clsSQLDR1("EncryptAttachments"), SDL.EncryptAttachments)
                        ReturnID.PasswordType = CType(clsSQLDR1("PasswordType"), SDL.PasswordType)
                        ReturnID.Password = CType(clsSQLDR1("Password"), String)
                        If clsSQLDR1("AttachmentType") = SDL.AttachmentType.AttachZip Then
                            ReturnID.AttachmentType = SDL.AttachmentType.AttachZip
                        Else
                            ReturnID.AttachmentType = SDL.AttachmentType.AttachEXE
                        End If
                    Else
                        ReturnID.Encrypt = CType(clsSQLDR1("EncryptAttachments"), SDL.EncryptAttachments)
                    End If
                ElseIf clsSQLDR1("JobType") = SDL.JobType.Rip Then
                    ReturnID.JobType = CType(clsSQLDR1("JobType"), SDL.JobType)
                End If

                ' A NULL ErrorType gives the defaults Fail, a pause of 5 and 3 retries. A
                ' recognised type copies the stored pause and retry values, and an unrecognised
                ' one leaves ErrorMode as constructed. This applies to every job type.
                If IsDBNull(clsSQLDR1("ErrorType")) = True Then

                    ReturnID.ErrorMode.ErrorType = SDL.ErrorType.Fail
                    ReturnID.ErrorMode.ErrorPause = 5
                    ReturnID.ErrorMode.ErrorRetry = 3
                Else
                    If clsSQLDR1("ErrorType") = SDL.ErrorType.Proceed Then
                        ReturnID.ErrorMode.ErrorType = SDL.ErrorType.Proceed
                        ReturnID.ErrorMode.ErrorPause = CType(clsSQLDR1("ErrorPause"), Short)
                        ReturnID.ErrorMode.ErrorRetry = CType(clsSQLDR1("ErrorRetry"), Short)
                    ElseIf clsSQLDR1("ErrorType") = SDL.ErrorType.Fail Then
                        ReturnID.ErrorMode.ErrorType = SDL.ErrorType.Fail
                        ReturnID.ErrorMode.ErrorPause = CType(clsSQLDR1("ErrorPause"), Short)
                        ReturnID.ErrorMode.ErrorRetry = CType(clsSQLDR1("ErrorRetry"), Short)
                    ElseIf clsSQLDR1("ErrorType") = SDL.ErrorType.Pause Then
                        ReturnID.ErrorMode.ErrorType = SDL.ErrorType.Pause
                        ReturnID.ErrorMode.ErrorPause = CType(clsSQLDR1("ErrorPause"), Short)
                        ReturnID.ErrorMode.ErrorRetry = CType(clsSQLDR1("ErrorRetry"), Short)
                    End If
                End If
                ' A NULL Archive leaves the default. Disabled maps to Disabled, and any other
                ' non-null value maps to Enabled.
                If IsDBNull(clsSQLDR1("Archive")) = False Then
                    If clsSQLDR1("Archive") = SDL.EnabledDisabled.Disabled Then
                        ReturnID.Archive = SDL.EnabledDisabled.Disabled
                    Else
                        ReturnID.Archive = SDL.EnabledDisabled.Enabled
                    End If
                End If
            End If

            ' The reader is closed here only on success; on failure the Catch block closes it.
            clsSQLDR1.Close()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Exiting proceedure", "")
            Return ReturnID
        Catch ex As Exception
            If clsSQLDR1 IsNot Nothing AndAlso clsSQLDR1.IsClosed = False Then clsSQLDR1.Close()
            LogEvent(0, "DAL", ProcID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error loading job detail object ID:" & ProcID.ToString, ex.Message, ex.StackTrace.ToString, False)
            ' NullJobObject is declared but never assigned, so callers get that type's default
            ' value rather than the partly filled ReturnID.
            Return NullJobObject
        Finally


        End Try
    End Function

    ''' <summary>
    ''' Deletes the job's row by JobIdNum and nothing else. Returns True even when no row matched,
    ''' because the affected-row count is not checked. The exit log entry is written in Finally, so
    ''' it appears on both success and failure.
    ''' </summary>
    Public Function DeleteJobDetail(ByVal IDNum As Short) As Boolean

        Const ProcID As Short = 2405
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Entering proceedure", "")
        Try
            clsSQLCommand1.CommandText = "Delete from Syrotor_ProGrp_Job where JobIdNum = " & IDNum.ToString.Trim
            clsSQLCommand1.ExecuteNonQuery()
            Return True

        Catch ex As Exception

            LogEvent(0, "DAL", ProcID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error deleting Job object ID:" & ProcID.ToString, ex.Message, ex.StackTrace.ToString, False)

            Return False
        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Exiting proceedure", "")
        End Try
    End Function


    ''' <summary>
    ''' Works in two passes. It first collects every JobIDNum in the group in SeqNum order and
    ''' closes the reader. It then loads each job through GetJobDetailDetails, which runs its own
    ''' reader on the same shared command and could not do so while this reader was open. Returns
    ''' Nothing when the group has no jobs.
    ''' </summary>
    Public Function GetCollectionOfJobs(ByVal ProGrpIDNum As Short) As SDL.JobDetail()
        Const ProcID As Short = 2406
        Dim clsSQLDR As SqlDataReader = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Entering proceedure", "")
        Try
            Dim MyCollection() As SDL.JobDetail = Nothing
            Dim DataTransFerArray() As Short = Nothing
            Dim TrueCount As Short = 0
            clsSQLCommand1.CommandText = "Select * FROM Syrotor_ProGrp_Job where ProGrpIDNum =" & ProGrpIDNum.ToString.Trim & " Order by SeqNum"

            clsSQLDR = clsSQLCommand1.ExecuteReader()


            If clsSQLDR.HasRows Then
                While (clsSQLDR.Read())
                    ' The array grows by one slot per row, and TrueCount counts the rows read.
                    ReDim Preserve DataTransFerArray(TrueCount)
                    DataTransFerArray(TrueCount) = CShort(clsSQLDR("JobIDNum"))
                    TrueCount += 1
                End While
                ' TrueCount is turned from a row count into the last index. For example, 3 rows
                ' give TrueCount 3, then 2, and the loop below runs from 0 to 2.
                TrueCount -= 1
                clsSQLDR.Close()

                For zcount As Short = 0 To TrueCount
                    ReDim Preserve MyCollection(zcount)
                    ' If one load fails, GetJobDetailDetails returns its unassigned object instead
                    ' of throwing, so that slot holds a default entry and the loop carries on.
                    MyCollection(zcount) = GetJobDetailDetails(DataTransFerArray(zcount))

                Next
            Else
                clsSQLDR.Close()
            End If
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Exiting proceedure", "")
            Return MyCollection

        Catch ex As Exception
            If clsSQLDR IsNot Nothing AndAlso clsSQLDR.IsClosed = False Then clsSQLDR.Close()
            LogEvent(0, "DAL", ProcID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving collection of jobs ID:" & ProcID.ToString, ex.Message, ex.StackTrace.ToString, False)

            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Duplicates a job under the next job number. It saves the loaded details as a new row, copies
    ''' the mass-distribution options for Mass jobs, copies the additional files and calls
    ''' CopyAllItems. Returns True whenever no exception escapes, including when PutJobObject
    ''' returns False and nothing further is copied.
    ''' </summary>
    Public Function CopyJob(ByVal JobID As Integer) As Boolean
        Const ProcID As Short = 2408
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Entering proceedure", "")
        Try
            ' The Integer ID is narrowed to Short, so an ID above 32767 throws here and the method
            ' returns False.
            Dim JobInfo As SDL.JobDetail = GetJobDetailDetails(CType(JobID, Short))
            Dim NewNumber As Short = GetNextJobNumber()

            ' Only IDNum changes, so the copy keeps the same ProGrpIDNum and lands in the same
            ' group.
            JobInfo.IDNum = NewNumber
            If PutJobObject(JobInfo) = True Then
                If JobInfo.JobType = SDL.JobType.Mass Then
                    ' The options are read under the original job ID and saved again under the new
                    ' number.
                    Dim MassDistro As SDL.MassDistributionOptions = GetMassDistribution(CType(JobID, Short))
                    MassDistro.IDNum = NewNumber
                    PutMassDistribution(MassDistro)
                End If
                ' Nothing means the job has no additional files, and the copy loop is skipped.
                Dim AttachLoop As SDL.AdditionalFiles() = GetAllAdditionalFilesObject(CType(JobID, Short))
                If AttachLoop Is Nothing = False Then
                    For Each obj As SDL.AdditionalFiles In AttachLoop
                        obj.IDNum = NewNumber
                        PutAdditionalFile(obj)
                    Next
                End If
                ' The result of CopyAllItems does not change what the method returns.
                If CopyAllItems(JobID, NewNumber) = True Then
                End If
            End If

            Return True
        Catch ex As Exception

            LogEvent(0, "DAL", ProcID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error copying job. ID:" & ProcID.ToString, ex.Message, ex.StackTrace.ToString, False)

            Return False
        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Exiting proceedure", "")
        End Try
    End Function

#End Region

End Class
