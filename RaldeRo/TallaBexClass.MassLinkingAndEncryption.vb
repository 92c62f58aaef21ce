' Prepares per-record link values for mass distribution and packs exported files into
' password-protected archives, either for a whole job or for one item. AssignMassLinking reads up
' to ten configured columns from the current mass record of the first table. It copies each value
' into CLS_MassCurrentVariableLinks and the options object, and joins them into CLS_MassIdString.
' EncryptJob and EncryptItem follow the same sequence: collect file paths from subfolders, create
' a uniquely named folder under CLS_MasterExportPath, add the files to a Chilkat Zip, set
' encryption and a password, write a zip or self-extracting exe, delete the originals, and email
' the password for some password types. Each method tags its log entries with its own
' errorLocation code and reports failures through ErrorHasHappened instead of throwing.
Imports Chilkat
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System
Imports System.Drawing.Printing
Imports System.IO
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports FenvaRel
Imports PDFTechLib
Imports System.Text.RegularExpressions.Regex

Partial Public Class TallaBexClass

    ''' <summary>
    ''' Must run after CLS_ProcessInfo.MassCurrRecord points at the record being processed, since
    ''' every lookup reads that row of DS.Tables(0). Slots 0 to 9 of CLS_MassCurrentVariableLinks
    ''' mirror Variable1 to Variable10. If a lookup fails, for example because a column name is
    ''' missing or the record index is past the last row, the earlier slots are already updated
    ''' while later slots keep the previous record's values.
    ''' </summary>
    Private Sub AssignMassLinking(ByRef MassObject As FenvaRel.SDL.MassDistributionOptions, ByVal DS As DataSet)
        Dim errorLocation As Short = 3500
        ' A stop request skips the reset below, so CLS_MassIdString and the link slots keep
        ' whatever the previous record left in them.
        If CLS_UserStopped Then Exit Sub
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Entering proceedure", "")
        ' Reset before the Try so each record's id starts empty; every set variable below appends
        ' its value plus a dash.
        CLS_MassIdString = ""
        Try

            If MassObject.Variable1 <> "" Then
                ' The column is looked up by name and its value goes through ToString, so a DBNull
                ' field becomes an empty string rather than failing.
                CLS_MassCurrentVariableLinks(0) = DS.Tables(0).Rows(CLS_ProcessInfo.MassCurrRecord)(MassObject.Variable1).ToString
                CLS_MassIdString = CLS_MassIdString + CLS_MassCurrentVariableLinks(0) + "-"
                MassObject.CurrVariable1 = CLS_MassCurrentVariableLinks(0)
            Else
                ' Both copies are cleared so that callers reading a slot or a CurrVariable
                ' property see empty, not a value left from an earlier record.
                CLS_MassCurrentVariableLinks(0) = ""
                MassObject.CurrVariable1 = ""
            End If
            If MassObject.Variable2 <> "" Then
                CLS_MassCurrentVariableLinks(1) = DS.Tables(0).Rows(CLS_ProcessInfo.MassCurrRecord)(MassObject.Variable2).ToString
                CLS_MassIdString = CLS_MassIdString + CLS_MassCurrentVariableLinks(1) + "-"
                MassObject.CurrVariable2 = CLS_MassCurrentVariableLinks(1)
            Else
                CLS_MassCurrentVariableLinks(1) = ""
                MassObject.CurrVariable2 = ""
            End If
            If MassObject.Variable3 <> "" Then
                CLS_MassCurrentVariableLinks(2) = DS.Tables(0).Rows(CLS_ProcessInfo.MassCurrRecord)(MassObject.Variable3).ToString
                CLS_MassIdString = CLS_MassIdString + CLS_MassCurrentVariableLinks(2) + "-"
                MassObject.CurrVariable3 = CLS_MassCurrentVariableLinks(2)
            Else
                CLS_MassCurrentVariableLinks(2) = ""
                MassObject.CurrVariable3 = ""
            End If
            If MassObject.Variable4 <> "" Then
                CLS_MassCurrentVariableLinks(3) = DS.Tables(0).Rows(CLS_ProcessInfo.MassCurrRecord)(MassObject.Variable4).ToString
                CLS_MassIdString = CLS_MassIdString + CLS_MassCurrentVariableLinks(3) + "-"
                MassObject.CurrVariable4 = CLS_MassCurrentVariableLinks(3)
            Else
                CLS_MassCurrentVariableLinks(3) = ""
                MassObject.CurrVariable4 = ""
            End If
            If MassObject.Variable5 <> "" Then
                CLS_MassCurrentVariableLinks(4) = DS.Tables(0).Rows(CLS_ProcessInfo.MassCurrRecord)(MassObject.Variable5).ToString
                CLS_MassIdString = CLS_MassIdString + CLS_MassCurrentVariableLinks(4) + "-"
                MassObject.CurrVariable5 = CLS_MassCurrentVariableLinks(4)
            Else
                CLS_MassCurrentVariableLinks(4) = ""
                MassObject.CurrVariable5 = ""
            End If
            If MassObject.Variable6 <> "" Then
                CLS_MassCurrentVariableLinks(5) = DS.Tables(0).Rows(CLS_ProcessInfo.MassCurrRecord)(MassObject.Variable6).ToString
                CLS_MassIdString = CLS_MassIdString + CLS_MassCurrentVariableLinks(5) + "-"
                MassObject.CurrVariable6 = CLS_MassCurrentVariableLinks(5)
            Else
                CLS_MassCurrentVariableLinks(5) = ""
                MassObject.CurrVariable6 = ""
            End If
            If MassObject.Variable7 <> "" Then
                CLS_MassCurrentVariableLinks(6) = DS.Tables(0).Rows(CLS_ProcessInfo.MassCurrRecord)(MassObject.Variable7).ToString
                CLS_MassIdString = CLS_MassIdString + CLS_MassCurrentVariableLinks(6) + "-"
                MassObject.CurrVariable7 = CLS_MassCurrentVariableLinks(6)
            Else
                CLS_MassCurrentVariableLinks(6) = ""
                MassObject.CurrVariable7 = ""
            End If
            If MassObject.Variable8 <> "" Then
                CLS_MassCurrentVariableLinks(7) = DS.Tables(0).Rows(CLS_ProcessInfo.MassCurrRecord)(MassObject.Variable8).ToString
                CLS_MassIdString = CLS_MassIdString + CLS_MassCurrentVariableLinks(7) + "-"
                MassObject.CurrVariable8 = CLS_MassCurrentVariableLinks(7)
            Else
                CLS_MassCurrentVariableLinks(7) = ""
                MassObject.CurrVariable8 = ""
            End If
            If MassObject.Variable9 <> "" Then
                CLS_MassCurrentVariableLinks(8) = DS.Tables(0).Rows(CLS_ProcessInfo.MassCurrRecord)(MassObject.Variable9).ToString
                CLS_MassIdString = CLS_MassIdString + CLS_MassCurrentVariableLinks(8) + "-"
                MassObject.CurrVariable9 = CLS_MassCurrentVariableLinks(8)
            Else
                CLS_MassCurrentVariableLinks(8) = ""
                MassObject.CurrVariable9 = ""
            End If
            ' The ten blocks differ only in the variable property, the CurrVariable property and
            ' the slot index, which runs from 0 to 9.
            If MassObject.Variable10 <> "" Then
                CLS_MassCurrentVariableLinks(9) = DS.Tables(0).Rows(CLS_ProcessInfo.MassCurrRecord)(MassObject.Variable10).ToString
                CLS_MassIdString = CLS_MassIdString + CLS_MassCurrentVariableLinks(9) + "-"
                MassObject.CurrVariable10 = CLS_MassCurrentVariableLinks(9)
            Else
                CLS_MassCurrentVariableLinks(9) = ""
                MassObject.CurrVariable10 = ""
            End If

            ' Drops the trailing dash. With Variable1 = "CustID" (1001) and Variable3 = "Region"
            ' (West), "1001-West-" becomes "1001-West". A set column holding an empty value still
            ' adds a dash, giving "1001--West". If no variable is set, the string stays empty.
            If CLS_MassIdString.Length > 0 Then
                CLS_MassIdString = CLS_MassIdString.Substring(0, CLS_MassIdString.Length - 1)
            End If

        Catch ex As System.Exception
            ' Errors end here after logging and the event; the Sub returns nothing, so a caller
            ' can learn of a failure only through ErrorHasHappened.
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & errorLocation.ToString, ex.Message, ex.StackTrace.ToString, True)
        End Try

    End Sub
    ''' <summary>
    ''' Packs every file found one and two folder levels below CLS_MasterExportPath into a single
    ''' encrypted archive, using the job's password and attachment settings. Returns True when the
    ''' user has stopped, when there is nothing to zip, or when the archive was written, the
    ''' originals were deleted and any needed password email was sent. Returns False when any of
    ''' those steps fails. Files directly in CLS_MasterExportPath, and anything deeper than two
    ''' levels, are not collected.
    ''' </summary>
    Public Function EncryptJob(ByVal JobInfo As FenvaRel.SDL.JobDetail) As Boolean
        Dim errorLocation As Short = 3600
        Dim files() As String
        Dim objZip As New Zip()
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Entering proceedure", "")

        ' Returning here, before the Try, skips both the work and the exiting trace in Finally,
        ' and a stop counts as success.
        If CLS_UserStopped Then
            Return True
        End If
        ' The result of the unlock call is not checked, and the method carries on either way.
        objZip.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")
        ' files stays Nothing until the first file is found, and that Nothing is what the test
        ' below treats as an empty export.
        files = Nothing
        Try
            Dim dirInfo As New IO.DirectoryInfo(CLS_MasterExportPath)
            Dim dirs() As IO.DirectoryInfo
            Dim fs() As IO.FileInfo
            dirs = dirInfo.GetDirectories()
            Dim i As Integer
            ' Walks each immediate subfolder and then each of its subfolders, growing the array by
            ' one before writing to files(UBound). With folder A holding 2 files and A\B holding
            ' 1, files ends with 3 entries at indexes 0 to 2.
            For i = 0 To dirs.Length - 1
                Dim fi As IO.FileInfo
                fs = dirs(i).GetFiles
                For Each fi In fs
                    If files Is Nothing Then
                        ReDim files(0)
                    Else
                        ReDim Preserve files(UBound(files) + 1)
                    End If
                    files(UBound(files)) = fi.FullName
                Next
                Dim sdi As IO.DirectoryInfo
                Dim sfs() As IO.FileInfo
                For Each sdi In dirs(i).GetDirectories
                    sfs = sdi.GetFiles
                    For Each fi In sfs
                        If files Is Nothing Then
                            ReDim files(0)
                        Else
                            ReDim Preserve files(UBound(files) + 1)
                        End If
                        files(UBound(files)) = fi.FullName
                    Next
                Next
            Next
            Dim tmpPath As String
            If Not files Is Nothing Then

                ' Picks a random subfolder name under CLS_MasterExportPath and retries until no
                ' folder of that name exists, so a run never writes into an existing folder. The
                ' folder is created after the file list is built, so the new archive is never in
                ' that list.
                Do
                    tmpPath = CLS_MasterExportPath + "\" + SyrotorDataAccess.GenerateSalt(8)
                Loop While IO.Directory.Exists(tmpPath)

                IO.Directory.CreateDirectory(tmpPath)
                ' The result of NewZip only decides whether the trace message is written; the
                ' method continues even when it returns False.
                Dim success As Boolean = objZip.NewZip(tmpPath + "\Attachment.zip")


                If success = True Then
                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Zip file Name set to:" & tmpPath + "\Attachment.zip", "")
                End If
                For Each str As String In files
                    ' The path is only added to the Zip object here; the archive is written to
                    ' disk by WriteExe or WriteZipAndClose below.
                    objZip.AppendOneFileOrDir(str)
                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Adding export:" & str, "")
                Next

                ' Encryption settings must be in place before the write calls below; the key
                ' length is set to 128 bits.
                objZip.Encryption = 4
                objZip.EncryptKeyLength = 128

                ' A password type matching none of the three branches leaves tmpPass as Nothing
                ' when it is assigned to EncryptPassword. SendRandam generates a new value on each
                ' call, so every archive gets its own password.
                Dim tmpPass As String = Nothing
                If JobInfo.PasswordType = FenvaRel.SDL.PasswordType.SendPassword Then
                    tmpPass = JobInfo.Password
                ElseIf JobInfo.PasswordType = FenvaRel.SDL.PasswordType.SendRandam Then
                    tmpPass = SyrotorDataAccess.GenerateSalt(10)
                ElseIf JobInfo.PasswordType = FenvaRel.SDL.PasswordType.UsePassword Then
                    tmpPass = JobInfo.Password
                End If
                objZip.EncryptPassword = tmpPass
                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "password set.", "")

                ' AttachEXE writes Attachment.exe to tmpPath with a custom window title, while
                ' every other attachment type writes Attachment.zip there.
                If JobInfo.AttachmentType = FenvaRel.SDL.AttachmentType.AttachEXE Then
                    objZip.SetExeConfigParam("MainTitle", "Fabrikam Zip Self-Extractor")
                    If objZip.WriteExe(tmpPath & "\Attachment.exe") Then
                        'Delete original file(s)
                        Try
                            ' Originals are deleted only after the archive write reports success.
                            ' If a delete fails partway, some files are already gone and the rest
                            ' remain, and the method returns False without raising
                            ' ErrorHasHappened.
                            For Each str As String In files
                                IO.File.Delete(str)
                            Next
                        Catch ex As Exception
                            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Failed to delete original files.", "")
                            Return False
                        End Try
                    Else
                        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Failed to create exe file.", "")
                        Return False
                    End If
                Else
                    ' WriteZipAndClose writes Attachment.zip, which NewZip named above.
                    If objZip.WriteZipAndClose() Then
                        'Delete original file(s)
                        Try
                            For Each str As String In files
                                IO.File.Delete(str)
                            Next
                        Catch ex As Exception
                            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Failed to delete original files.", "")
                            Return False
                        End Try
                    Else
                        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Failed to create zip file.", "")
                        Return False
                    End If
                End If
                ' The enum is compared by its numeric value: types below 2 have the password
                ' emailed, and all others return True at once. If the email fails, the method
                ' returns False even though the archive exists and the originals are already
                ' deleted.
                If JobInfo.PasswordType < 2 Then
                    If EmailPassword(tmpPass, JobInfo) Then
                        Return True
                    Else
                        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "fail to email paasword.", "")
                        Return False
                    End If
                Else
                    Return True
                End If

            Else
                'No files found to zip
                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "No files found to zip.", "")
                ' An empty export counts as success, and no temp folder or archive is created.
                Return True
            End If

        Catch ex As System.Exception
            ' Unexpected errors, such as a missing CLS_MasterExportPath making GetDirectories
            ' throw, are logged, reported by event and returned as False; Finally still writes the
            ' exiting trace.
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & errorLocation.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        Finally
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Exiting proceedure", "")
        End Try

    End Function
    ''' <summary>
    ''' Packs files the same way as EncryptJob but for one item. Files come only from the immediate
    ''' subfolders of CurrentDir, and the password and attachment settings come from obj_ItemDetail.
    ''' The temp folder is still created under CLS_MasterExportPath, not under CurrentDir. JobInfo
    ''' is used only when emailing the password.
    ''' </summary>
    Public Function EncryptItem(ByVal JobInfo As FenvaRel.SDL.JobDetail, ByVal obj_ItemDetail As FenvaRel.SDL.ItemDetail, ByVal CurrentDir As String) As Boolean
        Dim errorLocation As Short = 3620
        Dim files() As String
        Dim objZip As New Zip()
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Entering proceedure", "")
        ' As in EncryptJob, a stop returns True before the Try, so the Finally trace is not
        ' written.
        If CLS_UserStopped Then
            Return True
        End If
        objZip.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")
        files = Nothing
        Try
            Dim dirInfo As New System.IO.DirectoryInfo(CurrentDir)
            Dim dirs() As System.IO.DirectoryInfo
            Dim fs() As System.IO.FileInfo
            dirs = dirInfo.GetDirectories()
            Dim i As Integer
            ' Unlike EncryptJob there is no second-level walk, and files sitting directly in
            ' CurrentDir are skipped as well.
            For i = 0 To dirs.Length - 1
                Dim fi As System.IO.FileInfo
                fs = dirs(i).GetFiles

                For Each fi In fs
                    If files Is Nothing Then
                        ReDim files(0)
                    Else
                        ReDim Preserve files(UBound(files) + 1)
                    End If
                    files(UBound(files)) = fi.FullName
                Next

            Next
            Dim tmpPath As String
            If Not files Is Nothing Then

                ' The same unique-folder loop as EncryptJob, so archives from separate calls land
                ' in separate folders under the master export path.
                Do
                    tmpPath = CLS_MasterExportPath + "\" + SyrotorDataAccess.GenerateSalt(8)
                Loop While IO.Directory.Exists(tmpPath)

                IO.Directory.CreateDirectory(tmpPath)
                Dim success As Boolean = objZip.NewZip(tmpPath + "\Attachment.zip")


                If success = True Then
                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Zip file Name set to:" & tmpPath + "\Attachment.zip", "")
                End If
                For Each str As String In files
                    objZip.AppendOneFileOrDir(str)
                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Adding export:" & str, "")
                Next

                objZip.Encryption = 4
                objZip.EncryptKeyLength = 128

                Dim tmpPass As String = Nothing
                ' Password settings are read from the item, so items in the same job can each use
                ' their own password type and value.
                If obj_ItemDetail.PasswordType = FenvaRel.SDL.PasswordType.SendPassword Then
                    tmpPass = obj_ItemDetail.Password
                ElseIf obj_ItemDetail.PasswordType = FenvaRel.SDL.PasswordType.SendRandam Then
                    tmpPass = SyrotorDataAccess.GenerateSalt(10)
                ElseIf obj_ItemDetail.PasswordType = FenvaRel.SDL.PasswordType.UsePassword Then
                    tmpPass = obj_ItemDetail.Password
                End If
                objZip.EncryptPassword = tmpPass
                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "password set.", "")

                ' The item's AttachmentType, not the job's, decides between the exe and the zip.
                If obj_ItemDetail.AttachmentType = FenvaRel.SDL.AttachmentType.AttachEXE Then
                    objZip.SetExeConfigParam("MainTitle", "Fabrikam Zip Self-Extractor")
                    If objZip.WriteExe(tmpPath & "\Attachment.exe") Then
                        'Delete original file(s)
                        Try
                            ' The same rule as in EncryptJob applies here: deletion happens only
                            ' after a successful write, and a partial failure returns False.
                            For Each str As String In files
                                IO.File.Delete(str)
                            Next
                        Catch ex As Exception
                            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Failed to delete original files.", "")
                            Return False
                        End Try
                    Else
                        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Failed to create exe file.", "")
                        Return False
                    End If
                Else
                    If objZip.WriteZipAndClose() Then
                        'Delete original file(s)
                        Try
                            For Each str As String In files
                                IO.File.Delete(str)
                            Next
                        Catch ex As Exception
                            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Failed to delete original files.", "")
                            Return False
                        End Try
                    Else
                        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Failed to create zip file.", "")
                        Return False
                    End If
                End If
                ' The item's password type decides whether to email, but EmailPassword receives
                ' the job's details, not the item's.
                If obj_ItemDetail.PasswordType < 2 Then
                    If EmailPassword(tmpPass, JobInfo) Then
                        Return True
                    Else
                        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "fail to email paasword.", "")
                        Return False
                    End If
                Else
                    Return True
                End If

            Else
                'No files found to zip
                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "No files found to zip.", "")
                ' An empty item folder counts as success, and no temp folder is created for it.
                Return True
            End If
        Catch ex As System.Exception
            ' Failures such as a missing CurrentDir are logged, reported through ErrorHasHappened
            ' and returned as False.
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", errorLocation, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & errorLocation.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        Finally
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ProGrpID, "CR12", errorLocation, "Exiting proceedure", "")
        End Try

    End Function
End Class
