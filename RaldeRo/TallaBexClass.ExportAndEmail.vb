' Renders the current Crystal report to a file in one of several formats and mails the exported
' files over SMTP. DoExport makes a fresh folder under the given item path and writes one export
' there. For secure PDFs it writes a temporary PDF, re-saves it with passwords, and can email
' generated passwords first. It can also copy the result into an archive tree. SendToEmail later
' walks the folders under CLS_MasterExportPath, attaches what it finds, and records the attached
' names in CLS_ProcessInfo.FileNames, so exports must finish before sending. Both methods share
' CLS_CrystalReport, CLS_ProcessInfo, CLS_UserStopped and the log level.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices

Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports RaldeRo.CR12Functions

Imports PDFTech
Imports System.Linq

Partial Public Class TallaBexClass

#Region "Export Functions"
    ''' <summary>
    ''' Exports the loaded report for one export definition into its own new folder below
    ''' ItemObjectPath, and returns True on success or False after logging and raising
    ''' ErrorHasHappened.
    ''' </summary>
    Private Function DoExport(ByVal ExportObject As FenvaRel.SDL.ExportObject, ByVal ItemObjectPath As String) As Boolean
        ' A stop request returns True at once, so no folder is created and nothing is exported.
        If CLS_UserStopped = True Then
            Return True
        End If
        ' Used as the event ID in every log entry and error raised by this method.
        Dim IDNumber As Short = 3345
        Dim ExportFileLocation1 As String
        Dim ExportSubLoc As String
        Dim ExportSubLoc2 As String
        Dim TempExportFileLocation As String

        ' Entry and exit are logged only at the OMG level; progress messages appear from the High
        ' level up.
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ExportID, "CR12", IDNumber, "Entering proceedure", "")
        End If
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.High Then
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ExportID, "CR12", IDNumber, "Processing export ID:" & ExportObject.IDNum.ToString, "")
        End If

        ExportFileLocation1 = ItemObjectPath
        ExportSubLoc = Nothing
        ' Everything up to the final Return runs inside this Try, so any failure leads to the
        ' cleanup in the Catch below.
        Try
            Do
                ' Builds ItemObjectPath\Export<IDNum>_<GenerateSalt(8)> and retries with a new
                ' value until no such folder exists. With ItemObjectPath "C:\Out\Item1" and IDNum
                ' 7 this gives "C:\Out\Item1\Export7_" plus the suffix.
                ExportSubLoc = String.Concat(ExportFileLocation1, "\Export", ExportObject.IDNum.ToString.Trim, "_", SyrotorDataAccess.GenerateSalt(8))
            Loop Until Directory.Exists(ExportSubLoc) = False
            ' Each export gets an empty folder of its own, which lets the error path delete the
            ' whole folder and lets SendToEmail attach whatever files it holds.
            Directory.CreateDirectory(ExportSubLoc)

            ' Final output path. If ReplaceWithDynamic leaves "Report.pdf" unchanged, this is
            ' "<folder>\Report.pdf".
            ExportSubLoc2 = String.Concat(ExportSubLoc, "\", ReplaceWithDynamic(ExportObject.FileName))

            ' Only the SPDF case writes here, as "<folder>\temp_Report.pdf". The file is deleted
            ' once the secured copy is saved.
            TempExportFileLocation = String.Concat(ExportSubLoc, "\temp_", ReplaceWithDynamic(ExportObject.FileName))

            ' Any attachment type not listed writes no file. The archive copy then fails inside
            ' its own Try, and the method still returns True.
            Select Case ExportObject.AttachmentType
                Case FenvaRel.SDL.AttachType.PDF, FenvaRel.SDL.AttachType.SPDF
                    Dim crExportOptions As ExportOptions
                    Dim crPDFFormatOpts As New PdfFormatOptions
                    Dim crDiskFileDestinationOptions As New DiskFileDestinationOptions

                    ' Every branch edits the one ExportOptions object held by CLS_CrystalReport.
                    ' Clearing FormatOptions first stops settings from an earlier export in
                    ' another format from carrying over.
                    crExportOptions = CLS_CrystalReport.ExportOptions
                    With crExportOptions
                        .FormatOptions = Nothing
                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = ExportFormatType.PortableDocFormat
                    End With

                    ' Exports all pages and builds PDF bookmarks from the report's group tree.
                    crPDFFormatOpts.UsePageRange = False
                    crPDFFormatOpts.CreateBookmarksFromGroupTree = True

                    ' A secure PDF is first exported unprotected to the temp path. Passwords are
                    ' added in a second pass, so Crystal never writes the final name for SPDF.
                    If ExportObject.AttachmentType = FenvaRel.SDL.AttachType.SPDF Then
                        crDiskFileDestinationOptions.DiskFileName = TempExportFileLocation
                    Else
                        crDiskFileDestinationOptions.DiskFileName = ExportSubLoc2
                    End If

                    crExportOptions.ExportDestinationOptions = crDiskFileDestinationOptions
                    crExportOptions.FormatOptions = crPDFFormatOpts

                    CLS_CrystalReport.Export()

                    ' Second pass for SPDF: builds a password-protected PDF at the final path from
                    ' the temp file's pages.
                    If ExportObject.AttachmentType = FenvaRel.SDL.AttachType.SPDF Then
                        Dim PDFCreateOptions As New PDFCreationOptions
                        Dim MPInt As String
                        Dim UPInt As String
                        ' Owner password: a User type uses the stored password, decrypted with the
                        ' global key. Any other type uses a new GenerateSalt(15) value, which can
                        ' be emailed before the report is sent.
                        If ExportObject.MasterPasswordType = FenvaRel.SDL.SecurePDFPassType.User Then
                            PDFCreateOptions.OwnerPassword = SyrotorDataAccess.DecryptData(ExportObject.MasterPassword, SyrotorDataAccess.clsCurrentSoftwareSettings.GlobalCypherKey)
                        Else
                            MPInt = SyrotorDataAccess.GenerateSalt(15)
                            PDFCreateOptions.OwnerPassword = MPInt
                            If ExportObject.MasterPasswordPreSend = True Then
                                ' This early Return False happens inside the Try. The Finally
                                ' still logs the exit, but the Catch cleanup does not run, so the
                                ' export folder and temp file stay on disk.
                                If EmailPDFPassword(MPInt, ExportObject) = False Then
                                    Return False
                                End If
                            End If

                        End If
                        ' The user password follows the same rules as the owner password. When
                        ' both are generated and both pre-send flags are set, EmailPDFPassword is
                        ' called twice, owner first.
                        If ExportObject.UserPasswordType = FenvaRel.SDL.SecurePDFPassType.User Then
                            PDFCreateOptions.UserPassword = SyrotorDataAccess.DecryptData(ExportObject.UserPassword, SyrotorDataAccess.clsCurrentSoftwareSettings.GlobalCypherKey)
                        Else
                            UPInt = SyrotorDataAccess.GenerateSalt(15)
                            PDFCreateOptions.UserPassword = UPInt
                            If ExportObject.UserPasswordPreSend = True Then
                                If EmailPDFPassword(UPInt, ExportObject) = False Then
                                    Return False
                                End If
                            End If
                        End If
                        ' Both passwords apply under 128-bit encryption set on the creation
                        ' options, before the document is constructed.
                        PDFCreateOptions.EncryptionKeySize = EncryptionKeySize.Bits128

                        Dim objPDFDoc As New PDFDocument(ExportSubLoc2, PDFCreateOptions)
                        PDFTech.PDFDocument.License = "YOUR-PDFTECH-LICENSE-KEY"
                        ' Removes the page at index 0 that the new document holds, so the saved
                        ' file contains only the pages loaded from the temp PDF.
                        Dim SPage As PDFPage = objPDFDoc.Pages(0)
                        objPDFDoc.Pages.Delete(SPage)
                        ' Loads the unprotected temp export with an empty password, since the
                        ' first pass set none.
                        objPDFDoc.LoadPdf(TempExportFileLocation, "")
                        objPDFDoc.Save()
                        objPDFDoc = Nothing
                        ' The temp file is deleted only after Save, so the folder ends with just
                        ' the secured file for SendToEmail to attach.
                        File.Delete(TempExportFileLocation)
                    End If
                ' HTML 4.0 and HTML 3.2 share one setup and differ only in the format type chosen
                ' below.
                Case FenvaRel.SDL.AttachType.HTML4, FenvaRel.SDL.AttachType.HTML3
                    Dim crExportOptions As ExportOptions
                    Dim crHTMLFormatOptions As New HTMLFormatOptions
                    Dim crDiskFileDestinationOptions As New DiskFileDestinationOptions

                    crExportOptions = CLS_CrystalReport.ExportOptions
                    With crExportOptions
                        .FormatOptions = Nothing
                        .ExportDestinationType = ExportDestinationType.DiskFile
                        If ExportObject.AttachmentType = FenvaRel.SDL.AttachType.HTML4 Then
                            .ExportFormatType = ExportFormatType.HTML40
                        ElseIf ExportObject.AttachmentType = FenvaRel.SDL.AttachType.HTML3 Then
                            .ExportFormatType = ExportFormatType.HTML32
                        End If
                    End With
                    ' Separated pages can produce several files under the export folder.
                    ' SendToEmail attaches every file it finds one or two folder levels below the
                    ' master export path.
                    crHTMLFormatOptions.HTMLBaseFolderName = (ExportSubLoc)
                    crHTMLFormatOptions.HTMLFileName = ReplaceWithDynamic(ExportObject.FileName)
                    crHTMLFormatOptions.HTMLEnableSeparatedPages = True
                    crHTMLFormatOptions.HTMLHasPageNavigator = False
                    crDiskFileDestinationOptions.DiskFileName = (ExportSubLoc2)
                    crExportOptions.ExportDestinationOptions = crDiskFileDestinationOptions
                    crExportOptions.FormatOptions = crHTMLFormatOptions

                    CLS_CrystalReport.Export()
                ' The RPT and DOC branches supply no format options, so FormatOptions keeps the
                ' Nothing set in the With block.
                Case FenvaRel.SDL.AttachType.RPT
                    Dim crExportOptions As ExportOptions
                    Dim crDiskFileDestinationOptions As New DiskFileDestinationOptions

                    crExportOptions = CLS_CrystalReport.ExportOptions
                    With crExportOptions
                        .FormatOptions = Nothing
                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = ExportFormatType.CrystalReport
                    End With

                    crDiskFileDestinationOptions.DiskFileName = (ExportSubLoc2)
                    crExportOptions.ExportDestinationOptions = crDiskFileDestinationOptions

                    CLS_CrystalReport.Export()
                Case FenvaRel.SDL.AttachType.TXT
                    Dim crExportOptions As ExportOptions
                    Dim crDiskFileDestinationOptions As New DiskFileDestinationOptions
                    Dim crFormatTypeOptions = New TextFormatOptions

                    crExportOptions = CLS_CrystalReport.ExportOptions
                    With crExportOptions
                        .FormatOptions = Nothing
                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = ExportFormatType.Text
                    End With

                    ' Fixed-width text at 16 characters per inch, with LinesPerPage set to 0.
                    crFormatTypeOptions.CharactersPerInch = 16
                    crFormatTypeOptions.LinesPerPage = 0
                    crDiskFileDestinationOptions.DiskFileName = ExportSubLoc2
                    crExportOptions.ExportDestinationOptions = crDiskFileDestinationOptions
                    crExportOptions.FormatOptions = crFormatTypeOptions

                    CLS_CrystalReport.Export()
                Case FenvaRel.SDL.AttachType.CSV
                    Dim crExportOptions As ExportOptions
                    Dim crDiskFileDestinationOptions As New DiskFileDestinationOptions
                    Dim crFormatTypeOptions = New CharacterSeparatedValuesFormatOptions

                    crExportOptions = CLS_CrystalReport.ExportOptions
                    With crExportOptions
                        .FormatOptions = Nothing
                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = ExportFormatType.CharacterSeparatedValues
                    End With


                    ' Delimiter and Separator are stored as character codes and turned into
                    ' one-character strings, so a stored 44 becomes ",".
                    crFormatTypeOptions.Delimiter = Chr(ExportObject.Delimiter)
                    crFormatTypeOptions.SeparatorText = Chr(ExportObject.Separator)


                    ' A stored ExportMode of -1 is cast straight through. Standard maps to 0 and
                    ' also sets the section options. Any other value leaves the CSV mode and
                    ' section options as they were.
                    If ExportObject.ExportMode = -1 Then
                        crFormatTypeOptions.ExportMode = CType(-1, CsvExportMode)
                    ElseIf ExportObject.ExportMode = FenvaRel.SDL.CsvExportMode.Standard Then
                        crFormatTypeOptions.ExportMode = CType(0, CsvExportMode)
                        ' Section mapping used for both report and group sections: DoNotExport
                        ' gives 2, Export gives 0 and ExportIsolated gives 1. An unmatched value
                        ' leaves that option unset.
                        If ExportObject.ReportSectionsOption = FenvaRel.SDL.ExportSections.DoNotExport Then
                            crFormatTypeOptions.ReportSectionsOption = CType(2, CsvExportSectionsOption)
                        ElseIf ExportObject.ReportSectionsOption = FenvaRel.SDL.ExportSections.Export Then
                            crFormatTypeOptions.ReportSectionsOption = CType(0, CsvExportSectionsOption)
                        ElseIf ExportObject.ReportSectionsOption = FenvaRel.SDL.ExportSections.ExportIsolated Then
                            crFormatTypeOptions.ReportSectionsOption = CType(1, CsvExportSectionsOption)
                        End If
                        If ExportObject.GroupSectionsOption = FenvaRel.SDL.ExportSections.DoNotExport Then
                            crFormatTypeOptions.GroupSectionsOption = CType(2, CsvExportSectionsOption)
                        ElseIf ExportObject.GroupSectionsOption = FenvaRel.SDL.ExportSections.Export Then
                            crFormatTypeOptions.GroupSectionsOption = CType(0, CsvExportSectionsOption)
                        ElseIf ExportObject.GroupSectionsOption = FenvaRel.SDL.ExportSections.ExportIsolated Then
                            crFormatTypeOptions.GroupSectionsOption = CType(1, CsvExportSectionsOption)
                        End If
                    End If
                    crDiskFileDestinationOptions.DiskFileName = ExportSubLoc2
                    crExportOptions.ExportDestinationOptions = crDiskFileDestinationOptions
                    crExportOptions.FormatOptions = crFormatTypeOptions

                    CLS_CrystalReport.Export()
                Case FenvaRel.SDL.AttachType.DOC
                    Dim crExportOptions As ExportOptions
                    Dim crDiskFileDestinationOptions As New DiskFileDestinationOptions

                    crExportOptions = CLS_CrystalReport.ExportOptions
                    With crExportOptions
                        .FormatOptions = Nothing
                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = ExportFormatType.WordForWindows
                    End With

                    crDiskFileDestinationOptions.DiskFileName = ExportSubLoc2
                    crExportOptions.ExportDestinationOptions = crDiskFileDestinationOptions

                    CLS_CrystalReport.Export()
                ' Formatted Excel export. The column width is either a fixed constant or derived
                ' from the area type and group number chosen in the definition.
                Case FenvaRel.SDL.AttachType.XLS
                    Dim crExportOptions As ExportOptions
                    Dim crFormatTypeOptions = New ExcelFormatOptions
                    Dim crDiskFileDestinationOptions As New DiskFileDestinationOptions

                    crExportOptions = CLS_CrystalReport.ExportOptions
                    With crExportOptions
                        .FormatOptions = Nothing
                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = ExportFormatType.Excel
                    End With

                    If ExportObject.UseConstantWidth = True Then
                        crFormatTypeOptions.ExcelUseConstantColumnWidth = True
                        crFormatTypeOptions.ExcelConstantColumnWidth = ExportObject.ConstantColumnWidth
                    ElseIf ExportObject.UseConstantWidth = False Then
                        crFormatTypeOptions.ExcelUseConstantColumnWidth = False
                        crFormatTypeOptions.ExcelAreaType = ExportObject.ColumnBasedOn
                        crFormatTypeOptions.ExcelAreaGroupNumber = ExportObject.SectionNumber
                    End If

                    ' These four settings are copied as stored, whichever width mode was chosen.
                    crFormatTypeOptions.ExportPageHeadersAndFooters = ExportObject.HeaderFooter
                    crFormatTypeOptions.ExportPageBreaksForEachPage = ExportObject.PageBreak
                    crFormatTypeOptions.ConvertDateValuesToString = ExportObject.ConvertDates
                    crFormatTypeOptions.ShowGridLines = ExportObject.ShowGridLines

                    crDiskFileDestinationOptions.DiskFileName = ExportSubLoc2
                    crExportOptions.ExportDestinationOptions = crDiskFileDestinationOptions
                    crExportOptions.FormatOptions = crFormatTypeOptions

                    CLS_CrystalReport.Export()
                ' Data-only Excel export, using the same width choice as the XLS branch plus the
                ' data-only layout flags copied from the definition.
                Case FenvaRel.SDL.AttachType.DOXLS
                    Dim crExportOptions As ExportOptions
                    Dim crFormatTypeOptions = New ExcelDataOnlyFormatOptions
                    Dim crDiskFileDestinationOptions As New DiskFileDestinationOptions

                    crExportOptions = CLS_CrystalReport.ExportOptions
                    With crExportOptions
                        .FormatOptions = Nothing
                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = ExportFormatType.ExcelRecord
                    End With
                    If ExportObject.UseConstantWidth = True Then
                        crFormatTypeOptions.ExcelUseConstantColumnWidth = True
                        crFormatTypeOptions.ExcelConstantColumnWidth = ExportObject.ConstantColumnWidth
                    ElseIf ExportObject.UseConstantWidth = False Then
                        crFormatTypeOptions.ExcelAreaType = ExportObject.ColumnBasedOn
                        crFormatTypeOptions.ExcelAreaGroupNumber = ExportObject.SectionNumber
                    End If
                    crFormatTypeOptions.ExportObjectFormatting = ExportObject.ExportObjectFormatting
                    crFormatTypeOptions.ExportImages = ExportObject.ExportImages
                    crFormatTypeOptions.UseWorksheetFunctionsForSummaries = ExportObject.UseWorksheetFunctions
                    crFormatTypeOptions.MaintainRelativeObjectPosition = ExportObject.MaintainRelativeObjectPosition
                    crFormatTypeOptions.MaintainColumnAlignment = ExportObject.MaintainColumnAlignment
                    crFormatTypeOptions.ExportPageHeaderAndPageFooter = ExportObject.ExportPageHeaderAndPageFooter
                    crFormatTypeOptions.SimplifyPageHeaders = ExportObject.SimplifyPageHeaders
                    crFormatTypeOptions.ShowGroupOutlines = ExportObject.ShowGroupOutlines

                    crDiskFileDestinationOptions.DiskFileName = ExportSubLoc2
                    crExportOptions.ExportDestinationOptions = crDiskFileDestinationOptions
                    crExportOptions.FormatOptions = crFormatTypeOptions

                    CLS_CrystalReport.Export()
            End Select

            ' Archiving has its own Try, so a failed copy is only logged and the export still
            ' counts as successful.
            Try
                If CLS_ProcessInfo.Archive = True Then
                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.High Then
                        SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ExportID, "CR12", IDNumber, "Sending to archive", "")
                    End If
                    ' An empty archive location is logged on every export, whatever the log level,
                    ' and the copy is skipped.
                    If SyrotorDataAccess.clsCurrentSoftwareSettings.ArchiveLocation.Trim = "" Then
                        SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ExportID, "CR12", IDNumber, "No archive fold specified", "")
                    Else
                        Dim ArchiveFileLocation As String
                        Dim fiENFS As FileInfo
                        Dim newfilename As String
                        Dim NameInt As String

                        ' Archive path is ArchiveLocation\ProGrpID\JobID\ItemID. For example
                        ' "D:\Arc" with IDs 2, 15 and 40 gives "D:\Arc\2\15\40".
                        ArchiveFileLocation = String.Concat(SyrotorDataAccess.clsCurrentSoftwareSettings.ArchiveLocation, "\", CLS_ProcessInfo.ProGrpID.ToString, "\", CLS_ProcessInfo.JobID.ToString, "\", CLS_ProcessInfo.ItemID.ToString)

                        fiENFS = New FileInfo(ExportSubLoc2)

                        If Directory.Exists(ArchiveFileLocation) = False Then
                            Directory.CreateDirectory(ArchiveFileLocation)
                        End If
                        ' Prefixes the exported file name with a GenerateSalt(10) value and
                        ' retries while a file of that name exists. This gives
                        ' "D:\Arc\2\15\40\<value>_Report.pdf" and never overwrites an earlier
                        ' archived run.
                        Do
                            NameInt = SyrotorDataAccess.GenerateSalt(10)
                            newfilename = String.Concat(ArchiveFileLocation, "\", NameInt, "_", fiENFS.Name)
                        Loop While File.Exists(newfilename) = True

                        ' Only ExportSubLoc2 is archived. Extra files written beside it, such as
                        ' HTML page files, are not copied.
                        File.Copy(ExportSubLoc2, newfilename)
                    End If

                End If
            Catch ex As Exception
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ExportID, "CR12", IDNumber, "Error in proceedure(archive): " & ex.Message, ex.StackTrace.ToString)
            End Try

            If CLS_SystemLogLevel >= SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ExportID, "CR12", IDNumber, "Processing export completed ID:" & ExportObject.IDNum.ToString, "")
            End If

            Return True
        Catch ex As Exception
            ' Logs the failure, then raises ErrorHasHappened with its last argument True, which
            ' differs from the False the email path passes when a send fails.
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ExportID, "CR12", IDNumber, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & IDNumber.ToString, ex.Message, ex.StackTrace.ToString, True)

            ' Deletes the partial export folder recursively so SendToEmail cannot attach
            ' half-written output. Any error during cleanup is ignored so that False is still
            ' returned.
            Try
                If Directory.Exists(ExportSubLoc) = True Then
                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                        SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", IDNumber, "Removing export directory. (" & ExportSubLoc & ")", "")
                    End If
                    Directory.Delete(ExportSubLoc, True)
                End If
            Catch ex2 As Exception

            End Try
            Return False
        Finally
            ' Runs on every exit path, including the early returns inside the Try.
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.ExportID, "CR12", IDNumber, "Exiting proceedure", "")
            End If
        End Try
    End Function

#End Region

#Region "Send Functions"

    ''' <summary>
    ''' Sends one email with the job's dynamic recipients, subject and body through the given SMTP
    ''' account. It returns True when the mail is sent or there is nothing to attach, and False on a
    ''' send failure or exception.
    ''' </summary>
    Private Function SendToEmail(ByVal EmailAccountInfo As FenvaRel.SDL.EmailAccount, ByVal JobInfo As FenvaRel.SDL.JobDetail, ByVal AddAttachments As Boolean) As Boolean
        Dim IDNumber As Short = 3350
        Dim DeliveryTag As String

        ' A stop request returns True without connecting or sending.
        If CLS_UserStopped = True Then
            Return True
        End If

        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
            SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", IDNumber, "Entering proceedure", "")
        End If
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.High Then
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", IDNumber, "Sending to email", "")
        End If
        Try
            ' The footer appended to every body depends on the authorization state: the customer
            ' name and tag when authorized, otherwise a fixed trial notice.
            If SyrotorDataAccess.clsCurrentSoftwareState.Authorized = True Then
                DeliveryTag = "Email generated by: " & SyrotorDataAccess.clsCurrentSoftwareState.CustomerName & " " & SyrotorDataAccess.clsCurrentSoftwareState.EmailTag
            Else
                DeliveryTag = "This is a trial version of Belrotro Report Manager V6."
            End If
            Dim MailMessage As Chilkat.MailMan = New Chilkat.MailMan
            MailMessage.UnlockComponent("YOUR-CHILKAT-UNLOCK-CODE")
            MailMessage.SmtpHost = EmailAccountInfo.ServerName
            MailMessage.SmtpPort = CInt(EmailAccountInfo.PortNum)
            MailMessage.ConnectTimeout = 10
            ' Credentials are set only when AnonymousLogin is 0, and STARTTLS only when UseSSLTSL
            ' is 1. Other values leave the Chilkat defaults.
            If EmailAccountInfo.AnonymousLogin = 0 Then
                MailMessage.SmtpUsername = EmailAccountInfo.UserName
                MailMessage.SmtpPassword = EmailAccountInfo.Password
            End If
            If EmailAccountInfo.UseSSLTSL = 1 Then
                MailMessage.StartTLS = True
            End If
            Dim MyData As Chilkat.Email = New Chilkat.Email

            ' With attachments on, only files in each immediate subfolder of CLS_MasterExportPath
            ' and in their direct subfolders are attached. Files directly in the master path, or
            ' deeper down, are skipped.
            If AddAttachments = True Then
                'This needs to be an exported file to add it to an email.
                Dim DirectoryToLoop As DirectoryInfo = New DirectoryInfo(CLS_MasterExportPath)
                If DirectoryToLoop.GetDirectories Is Nothing = False Then
                    For Each dsdirInfo As DirectoryInfo In DirectoryToLoop.GetDirectories
                        For Each fiDirInfo As FileInfo In dsdirInfo.GetFiles
                            MyData.AddFileAttachment(fiDirInfo.FullName)
                            ' Names build up in CLS_ProcessInfo.FileNames separated by "|", for
                            ' example "Report.pdf" and then "Report.pdf|Data.csv". It is never
                            ' cleared here, and in VB "= Nothing" on a String is also true for an
                            ' empty string.
                            If CLS_ProcessInfo.FileNames = Nothing Then
                                CLS_ProcessInfo.FileNames = fiDirInfo.Name
                            Else
                                CLS_ProcessInfo.FileNames = CLS_ProcessInfo.FileNames & "|" & fiDirInfo.Name
                            End If

                        Next
                        For Each dsInfo2 As DirectoryInfo In dsdirInfo.GetDirectories
                            For Each fiDirInfo2 As FileInfo In dsInfo2.GetFiles
                                MyData.AddFileAttachment(fiDirInfo2.FullName)
                                If CLS_ProcessInfo.FileNames = Nothing Then
                                    CLS_ProcessInfo.FileNames = fiDirInfo2.Name
                                Else
                                    CLS_ProcessInfo.FileNames = CLS_ProcessInfo.FileNames & "|" & fiDirInfo2.Name
                                End If
                            Next
                        Next
                    Next
                End If
                ' When attachments were requested but none were found, no mail is sent and the
                ' method still returns True.
                If MyData.NumAttachments = 0 Then
                    SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", IDNumber, "No attachments found.", "")
                    Return True
                End If
            Else
                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                    SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", IDNumber, "Skipping file attachments", "")
                End If
            End If

            Dim arrAdd() As String = Nothing
            Dim EmailAddress As String = Nothing
            Dim i As Short

            ' To, CC and BCC follow the same rule. A value that is empty after ReplaceWithDynamic
            ' adds no recipient, and a ";" after the first character splits the value into several
            ' addresses.
            EmailAddress = ReplaceWithDynamic(JobInfo.EmailAddress)
            If EmailAddress <> "" Then
                If EmailAddress.IndexOf(";") > 0 Then
                    arrAdd = EmailAddress.Split(";")
                    For i = 0 To arrAdd.Count - 1
                        MyData.AddTo("", arrAdd(i))
                    Next
                Else
                    MyData.AddTo("", EmailAddress)
                End If
            End If

            EmailAddress = ReplaceWithDynamic(JobInfo.EmailCC)
            If EmailAddress <> "" Then
                If EmailAddress.IndexOf(";") > 0 Then
                    arrAdd = EmailAddress.Split(";")
                    For i = 0 To arrAdd.Count - 1
                        MyData.AddCC("", arrAdd(i))
                    Next
                Else
                    MyData.AddCC("", EmailAddress)
                End If
            End If

            EmailAddress = ReplaceWithDynamic(JobInfo.EmailBCC)
            If EmailAddress <> "" Then
                If EmailAddress.IndexOf(";") > 0 Then
                    arrAdd = EmailAddress.Split(";")
                    For i = 0 To arrAdd.Count - 1
                        MyData.AddBcc("", arrAdd(i))
                    Next
                Else
                    MyData.AddBcc("", EmailAddress)
                End If
            End If

            ' EmailHTMLBody 0 means plain text with the footer after two line feeds. Any other
            ' value sends HTML.
            If JobInfo.EmailHTMLBody = 0 Then
                MyData.Body = ReplaceWithDynamic(JobInfo.EmailBody) & vbLf & vbLf & DeliveryTag
            Else
                ' Line feeds become <BR> before the footer is added. "Hi" + vbLf + "See attached"
                ' becomes "Hi<BR>See attached<BR> <BR> <BR>" followed by the footer.
                MyData.SetHtmlBody(ReplaceWithDynamic(JobInfo.EmailBody).Replace(vbLf, "<BR>") & "<BR> <BR> <BR>" & DeliveryTag)
            End If
            MyData.Subject = ReplaceWithDynamic(JobInfo.EmailSubject)
            ' The sender address is the account's Reply value, not the SMTP user name.
            MyData.From = EmailAccountInfo.Reply

            Dim Success As Boolean
            ' A False result is not an exception. Chilkat's LastErrorText is logged and raised
            ' with a last argument of False, and the exception Catch below is not reached.
            Success = MailMessage.SendEmail(MyData)
            If Success = False Then
                SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", 3350, "Error in proceedure: " & MailMessage.LastErrorText, "")
                RaiseEvent ErrorHasHappened("Error sending job to email ID:3350.1", MailMessage.LastErrorText, Nothing, False)
                Return False
            End If

            ' Exit logging happens only on this success path, since the method has no Finally
            ' block.
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", IDNumber, "Exiting proceedure", "")
            End If
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.High Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.JobID, "CR12", IDNumber, "Sending to email completed", "")
            End If
            Return True
        Catch ex As Exception
            ' Event ID 3350 is written as a literal here and above, and matches IDNumber.
            SyrotorDataAccess.LogEvent(JobInfo.IDNum, "CR12", 3350, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & IDNumber.ToString & ".3", ex.Message, ex.StackTrace.ToString, True)
            Return False
        End Try
    End Function
#End Region

End Class
