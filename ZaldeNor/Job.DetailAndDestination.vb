' Fills the job form from the record SyrotorDataAccess returns for JobIDNum, and keeps the form's
' tabs, panels and grids in step with the chosen job type and export method. LoadJobDetail sets
' the type and export radio buttons, and JobTypeChanged then adds or removes the mass, export and
' reports tab pages. Removed pages are parked in the TabStorage fields so that a later call can
' put them back. ExportVia shows only the group boxes that the checked export method needs.
' RefreshItemGrid and RefreshExportGrid bind the items grid and the exports of the selected item,
' and both hide column 0 unless chkShowIDs is checked. Saving goes through SaveData and raises
' JobDetailSaved on success, and SearchContainer scans nested controls for a red text box.
Imports System.Data.SqlClient
Imports FenvaRel
Imports System.IO

Partial Public Class Job
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the stored job into the controls. The type radio is set first, and JobTypeChanged is
    ''' then called directly, because setting Checked in code does not raise the Click events it
    ''' handles. Export, email, encryption, error and archive settings are loaded only when the job
    ''' is not Alternate.
    ''' </summary>
    Private Sub LoadJobDetail()
        Dim JobDetailDetails As New SDL.JobDetail
        ' The record is fetched once, and every later step reads this same object.
        JobDetailDetails = SyrotorDataAccess.GetJobDetailDetails(JobIDNum)
        txtName.Text = JobDetailDetails.Name
        txtDescription.Text = JobDetailDetails.Description
        txtLastProcessingTime.Text = JobDetailDetails.LastProcessTime
        txtTotalProcessingTime.Text = JobDetailDetails.TotalProcessTime
        txtTotalNumberofRuns.Text = JobDetailDetails.TotalRuns

        ' For a job named Daily with IDNum 42, the caption reads Job Description, five spaces,
        ' then Daily (42).
        Me.Text = "Job Description     " & JobDetailDetails.Name & " (" & JobDetailDetails.IDNum.ToString & ")"

        ' A JobType value that is not listed here leaves every type radio unchanged.
        Select Case JobDetailDetails.JobType
            Case SDL.JobType.Alternate
                optTypeAlt.Checked = True
                txtAltCommand.Text = JobDetailDetails.AltAppLocation

            Case SDL.JobType.Normal
                optTypeNormal.Checked = True

            Case SDL.JobType.Bulk
                optTypeBulk.Checked = True

            Case SDL.JobType.Mass
                optTypeMass.Checked = True

            Case SDL.JobType.Rip
                optTypeRip.Checked = True
        End Select

        JobTypeChanged()

        If JobDetailDetails.JobType <> SDL.JobType.Alternate Then
            If JobDetailDetails.ExportType = SDL.ExportType.Printer Then
                optPrinter.Checked = True

                ' Compares each list item, trimmed of surrounding spaces, with the stored printer
                ' name and selects the first match.
                With cmbPrinters
                    Dim I As Integer
                    For I = 0 To .Items.Count - 1
                        If .Items(I).Trim = JobDetailDetails.PrinterName Then
                            .SelectedIndex = I
                            Exit For
                        End If
                    Next

                    If I >= .Items.Count Then .SelectedIndex = -1

                End With

                ' CInt rounds a fractional copy count to the nearest integer. The NumericUpDown
                ' throws if the result falls outside its Minimum to Maximum range.
                cntCopies.Value = CInt(JobDetailDetails.PrinterCopies)
            End If

            ' File and FileEmail share the file location and overwrite fields. Any nonzero
            ' Overwrite value checks the box.
            If JobDetailDetails.ExportType = SDL.ExportType.File Or JobDetailDetails.ExportType = SDL.ExportType.FileEmail Then
                optFile.Checked = True
                txtFileLocation.Text = JobDetailDetails.FileLocation

                If JobDetailDetails.Overwrite = 0 Then
                    chkOverWrite.Checked = False
                Else
                    chkOverWrite.Checked = True
                End If
            End If

            ' For FileEmail, the radio moves from optFile to optFileEmail after the file fields
            ' are filled. The HTML box set here is overwritten later by the email block, because
            ' FileEmail also passes that test, so it ends up matching EmailHTMLBody.
            If JobDetailDetails.ExportType = SDL.ExportType.FileEmail Then
                optFileEmail.Checked = True
                chkEmailHTML.Checked = True
            End If

            If JobDetailDetails.ExportType = SDL.ExportType.FTP Or JobDetailDetails.ExportType = SDL.ExportType.FTPEmail Then
                optFTP.Checked = True
                txtFTPAdditionPath.Text = JobDetailDetails.FTPAddPath

                With cmbFTP
                    Dim I As Integer
                    For I = 0 To .Items.Count - 1
                        .SelectedIndex = I
                        If .SelectedValue = JobDetailDetails.FTPIDNum Then
                            .SelectedIndex = I
                            Exit For
                        End If
                    Next

                    If I >= .Items.Count Then .SelectedIndex = -1

                End With
            End If

            ' FTPEmail follows the same pattern as FileEmail: the FTP fields are filled first, and
            ' the email block below decides the final HTML box state.
            If JobDetailDetails.ExportType = SDL.ExportType.FTPEmail Then
                optFTPEmail.Checked = True
                chkEmailHTML.Checked = True
            End If

            If JobDetailDetails.ExportType = SDL.ExportType.Email Or JobDetailDetails.ExportType = SDL.ExportType.FileEmail Or JobDetailDetails.ExportType = SDL.ExportType.FTPEmail Or JobDetailDetails.ExportType = SDL.ExportType.EmbeddedEmail Then
                txtEmailTo.Text = JobDetailDetails.EmailAddress
                txtEmailCC.Text = JobDetailDetails.EmailCC
                txtEmailBCC.Text = JobDetailDetails.EmailBCC
                txtEmailSubject.Text = JobDetailDetails.EmailSubject
                txtEmailBody.Text = JobDetailDetails.EmailBody

                ' Zero means a plain-text body; any other value checks the HTML box.
                If JobDetailDetails.EmailHTMLBody = 0 Then
                    chkEmailHTML.Checked = False
                Else
                    chkEmailHTML.Checked = True
                End If

                'Select the correct account

                With cmbEmailAccount
                    ' Uses the same select-and-compare search as the FTP list, keyed on
                    ' EmailIDNum.
                    Dim I As Integer
                    For I = 0 To .Items.Count - 1
                        .SelectedIndex = I
                        If .SelectedValue = JobDetailDetails.EmailIDNum Then
                            .SelectedIndex = I
                            Exit For
                        End If
                    Next

                    If I >= .Items.Count Then .SelectedIndex = -1

                End With

            End If

            If JobDetailDetails.ExportType = SDL.ExportType.Email Then optEmail.Checked = True

            If JobDetailDetails.ExportType = SDL.ExportType.EmbeddedEmail Then
                optEmbeddedEmail.Checked = True

                ' An HtmlType other than HTML32 or HTML40 leaves both radios as they were.
                If JobDetailDetails.HtmlType = SDL.HtmlType.HTML32 Then
                    optHtml32.Checked = True
                ElseIf JobDetailDetails.HtmlType = SDL.HtmlType.HTML40 Then
                    optHtml40.Checked = True
                End If

                ' Unlike Overwrite and EmailHTMLBody, these three flags check their box only when
                ' the value is exactly 1. A value of 2, for example, leaves the box unchecked.
                If JobDetailDetails.AddHeader = 1 Then
                    chkAddHeader.Checked = True
                Else
                    chkAddHeader.Checked = False
                End If

                If JobDetailDetails.AttachImages = 1 Then
                    chkAddImages.Checked = True
                Else
                    chkAddImages.Checked = False
                End If

                If JobDetailDetails.StripHtml = 1 Then
                    chkStripHtml.Checked = True
                Else
                    chkStripHtml.Checked = False
                End If

            Else
                ' Encryption settings are read for every non-Alternate export type except
                ' EmbeddedEmail, and that includes Printer. A PasswordType outside the three
                ' listed leaves the radios untouched. Only UsePassword fills the password and its
                ' confirmation.
                If JobDetailDetails.Encrypt = SDL.EncryptAttachments.Enabled Then
                    chkEnableEncryption.Checked = True

                    If JobDetailDetails.PasswordType = SDL.PasswordType.SendRandam Then
                        optEncyptionSendRandom.Checked = True
                    ElseIf JobDetailDetails.PasswordType = SDL.PasswordType.SendPassword Then
                        optEncyptionSendPassword.Checked = True
                    ElseIf JobDetailDetails.PasswordType = SDL.PasswordType.UsePassword Then
                        optEncyptionUsePassword.Checked = True
                        txtPassword.Text = JobDetailDetails.Password
                        txtConfirmPassword.Text = JobDetailDetails.Password
                    End If

                    If JobDetailDetails.AttachmentType = SDL.AttachmentType.AttachZip Then
                        optEncyptionZip.Checked = True
                    ElseIf JobDetailDetails.AttachmentType = SDL.AttachmentType.AttachEXE Then
                        optEncyptionEXE.Checked = True
                    End If
                End If
            End If

            ' An ErrorType outside the three listed leaves the error radios as they were.
            If JobDetailDetails.ErrorMode.ErrorType = SDL.ErrorType.Proceed Then
                optErrorContinue.Checked = True
            ElseIf JobDetailDetails.ErrorMode.ErrorType = SDL.ErrorType.Fail Then
                optErrorFail.Checked = True
            ElseIf JobDetailDetails.ErrorMode.ErrorType = SDL.ErrorType.Pause Then
                optErrorPause.Checked = True
            End If

            ' The pause and retry values are shown whatever error type is set.
            txtErrorPause.Text = JobDetailDetails.ErrorMode.ErrorPause
            txtErrorRetry.Text = JobDetailDetails.ErrorMode.ErrorRetry

            If JobDetailDetails.Archive = SDL.EnabledDisabled.Enabled Then
                chkArchiveJob.Checked = True
            Else
                chkArchiveJob.Checked = False
            End If
        End If

        ' Mass details are loaded last, from the record already fetched, after JobTypeChanged has
        ' restored the mass tab.
        If optTypeMass.Checked = True Then LoadMassDetail(JobDetailDetails)
    End Sub


    ''' <summary>
    ''' Toggling the box rebinds both grids, so column 0 is either hidden or sized to its contents.
    ''' </summary>
    Private Sub chkShowIDs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowIDs.CheckedChanged
        RefreshItemGrid()
    End Sub

    ''' <summary>
    ''' It rebinds the items grid for this job and then refreshes the exports of the first item. An
    ''' error clears the export grid and is reported.
    ''' </summary>
    Private Sub RefreshItemGrid()
        Dim Results As DataSet

        Try
            ' A Nothing result leaves both grids as they were.
            Results = SyrotorDataAccess.GetAllItems(JobIDNum)
            If Not Results Is Nothing Then
                ' Table 0 of the result becomes the grid source, and its column 0 is read as the
                ' item ID.
                grdItems.DataSource = Results.Tables(0)

                If chkShowIDs.Checked = False Then
                    grdItems.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    ' A width of 5 hides the ID column but keeps it in the grid. RefreshExportGrid
                    ' still reads the item ID from Cells(0).
                    grdItems.Columns(0).Width = 5 ' Mono refuses a width under MinimumWidth (5)
                    grdItems.Columns(0).Resizable = DataGridViewTriState.False
                Else
                    grdItems.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                End If

                ' Selecting the first row gives RefreshExportGrid a SelectedRows(0) to read. If
                ' the result table is empty, the export grid is cleared instead.
                If Results.Tables(0).Rows.Count > 0 Then
                    grdItems.Rows(0).Selected = True
                    RefreshExportGrid()
                Else
                    grdExports.DataSource = Nothing
                End If
            End If
        Catch ex As Exception
            grdExports.DataSource = Nothing
            MessageBox.Show("Error loading job items: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the exports for the item in the selected row, reading its ID from column 0 and
    ''' narrowing it with CShort. With no rows, nothing happens. Any exception, such as an ID above
    ''' 32767 overflowing CShort or no row being selected, is swallowed and leaves the grid as it
    ''' was.
    ''' </summary>
    Private Sub RefreshExportGrid()
        Dim Results As DataSet

        Try
            If grdItems.RowCount > 0 Then
                Results = SyrotorDataAccess.GetAllExports(CShort(grdItems.SelectedRows(0).Cells(0).Value))
                If Not Results Is Nothing Then
                    grdExports.DataSource = Results.Tables(0)

                    If chkShowIDs.Checked = False Then
                        grdExports.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                        ' Uses the same 5-pixel hidden ID column as the items grid.
                        grdExports.Columns(0).Width = 5
                        grdExports.Columns(0).Resizable = DataGridViewTriState.False
                    Else
                        grdExports.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When the items table has rows, RefreshItemGrid already refreshes the exports. The exports
    ''' are therefore loaded twice before grdItems_CellClick is called with no arguments.
    ''' </summary>
    Private Sub TotalItemsRefresh()

        RefreshItemGrid()
        RefreshExportGrid()
        grdItems_CellClick()

    End Sub

    Private Sub cmdAddReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddReport.Click
        ' Forwards to the menu item, so the button and the menu run the same Click handler.
        mnuItemAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Handles Click rather than CheckedChanged, so it runs once per user click. After any change
    ''' to the type radios made in code, it must be called directly.
    ''' </summary>
    Private Sub JobTypeChanged() Handles optTypeAlt.Click, optTypeBulk.Click, optTypeMass.Click, optTypeNormal.Click
        Dim ExportExists As Boolean
        Dim MassExists As Boolean
        Dim ReportExists As Boolean

        If optTypeAlt.Checked = True Then
            grpAltApp.Visible = True
            Dim I As Short

            ' Each inner scan removes at most one page and then exits, because removing a page
            ' shifts the indexes of the pages after it. Four passes cover the three named pages.
            ' Each removed page is kept in its TabStorage field for later reinsertion.
            For I = 1 To 4
                Dim Y As Short
                Dim TabPageName As String
                For Y = 0 To tabJob.TabPages.Count - 1
                    TabPageName = tabJob.TabPages(Y).Name.ToLower

                    If TabPageName = "mass" Then
                        TabStorageMassDist = tabJob.TabPages(Y)
                        tabJob.TabPages.RemoveAt(Y)
                        Exit For
                    ElseIf TabPageName = "export" Then
                        TabStorageExport = tabJob.TabPages(Y)
                        tabJob.TabPages.RemoveAt(Y)
                        Exit For
                    ElseIf TabPageName = "reports" Then
                        TabStorageReports = tabJob.TabPages(Y)
                        tabJob.TabPages.RemoveAt(Y)
                        Exit For
                    End If
                Next
            Next
        End If

        ' Normal and Bulk remove only the mass page, using the same repeated scan. They also note
        ' whether the export and reports pages are still present.
        If optTypeNormal.Checked = True Or optTypeBulk.Checked = True Then
            grpExportVia.Enabled = True
            grpAltApp.Visible = False

            ExportVia()

            Dim I As Short

            For I = 1 To 4
                Dim Y As Short
                Dim TabPageName As String
                For Y = 0 To tabJob.TabPages.Count - 1
                    TabPageName = tabJob.TabPages(Y).Name.ToLower

                    If TabPageName = "mass" Then
                        TabStorageMassDist = tabJob.TabPages(Y)
                        tabJob.TabPages.RemoveAt(Y)
                        Exit For
                    ElseIf TabPageName = "export" Then
                        ExportExists = True
                    ElseIf TabPageName = "reports" Then
                        ReportExists = True
                    End If
                Next
            Next

            ' A missing page is reinserted from its stored field, which an earlier removal must
            ' have filled. The export page goes at index 1 and the reports page at index 2, right
            ' after the first page.
            If Not ExportExists Then
                tabJob.TabPages.Insert(1, TabStorageExport)
                tabJob.TabPages(1).Show()
            End If

            If Not ReportExists Then
                tabJob.TabPages.Insert(2, TabStorageReports)
                tabJob.TabPages(2).Show()
            End If
        End If

        ' Mass removes nothing. A single scan records which pages exist, and missing pages go back
        ' in the order mass, export, reports at indexes 1, 2 and 3.
        If optTypeMass.Checked = True Then
            grpExportVia.Enabled = True
            grpAltApp.Visible = False

            ExportVia()

            Dim I As Short

            For I = 0 To tabJob.TabPages.Count - 1
                Dim TabPageName As String
                TabPageName = tabJob.TabPages(I).Name.ToLower

                If TabPageName = "mass" Then
                    MassExists = True
                ElseIf TabPageName = "export" Then
                    ExportExists = True
                ElseIf TabPageName = "reports" Then
                    ReportExists = True
                End If
            Next

            If Not MassExists Then
                tabJob.TabPages.Insert(1, TabStorageMassDist)
                tabJob.TabPages(1).Show()
            End If

            If Not ExportExists Then
                tabJob.TabPages.Insert(2, TabStorageExport)
                tabJob.TabPages(2).Show()
            End If

            If Not ReportExists Then
                tabJob.TabPages.Insert(3, TabStorageReports)
                tabJob.TabPages(3).Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles CheckedChanged for seven radios, so switching methods fires it twice: once for the
    ''' radio being unchecked and once for the one being checked. Because the ElseIf chain only
    ''' tests which radio is checked, both calls produce the same layout. With no radio checked,
    ''' nothing changes.
    ''' </summary>
    Private Sub ExportVia() Handles optEmail.CheckedChanged, optFTP.CheckedChanged, optFTPEmail.CheckedChanged, optFile.CheckedChanged, optFileEmail.CheckedChanged, optPrinter.CheckedChanged, optEmbeddedEmail.CheckedChanged
        ' Printer hides the email, file, FTP, encryption and attachment controls, along with both
        ' export grids.
        If optPrinter.Checked = True Then
            grpPrinter.Visible = True
            grpEmail.Visible = False
            grpFile.Visible = False
            grpFTP.Visible = False
            grpEncryption.Visible = False
            chkEmailHTML.Enabled = True
            grdExports.Visible = False
            lblExports.Visible = False
            lblAddFiles.Visible = False
            grdAdditionalFiles.Visible = False
            cmdAdditionalFiles.Visible = False
            cmdAddFolder.Visible = False
            grpDynamic1.Visible = False
            grpEmbeddedHTML.Visible = False
            txtEmailBody.Enabled = True
            chkEmailHTML.Enabled = True

        ElseIf optEmail.Checked = True Then
            grpPrinter.Visible = False
            grpEmail.Visible = True
            grpFile.Visible = False
            grpFTP.Visible = False
            grpEncryption.Visible = True
            optEncyptionSendRandom.Enabled = True
            optEncyptionSendPassword.Enabled = True
            optEncyptionUsePassword.Enabled = True
            chkEmailHTML.Enabled = True
            grdExports.Visible = True
            lblExports.Visible = True
            lblAddFiles.Visible = True
            grdAdditionalFiles.Visible = True
            cmdAdditionalFiles.Visible = True
            cmdAddFolder.Visible = True
            grpDynamic1.Visible = True
            grpEmbeddedHTML.Visible = False
            txtEmailBody.Enabled = True
            chkEmailHTML.Enabled = True

        ElseIf optEmbeddedEmail.Checked = True Then
            grpPrinter.Visible = False
            grpEmail.Visible = True
            grpFile.Visible = False
            grpFTP.Visible = False
            grpEncryption.Visible = True
            optEncyptionSendRandom.Enabled = True
            optEncyptionSendPassword.Enabled = True
            optEncyptionUsePassword.Enabled = True
            chkEmailHTML.Enabled = True
            grdExports.Visible = True
            lblExports.Visible = True
            lblAddFiles.Visible = True
            grdAdditionalFiles.Visible = True
            cmdAdditionalFiles.Visible = True
            cmdAddFolder.Visible = True
            grpDynamic1.Visible = True
            grpEmbeddedHTML.Visible = True
            txtEmailBody.Enabled = False
            chkEmailHTML.Checked = True
            chkEmailHTML.Enabled = False

        ElseIf optFile.Checked = True Then
            grpPrinter.Visible = False
            grpEmail.Visible = False
            grpFile.Visible = True
            grpFTP.Visible = False
            grpEncryption.Visible = True
            optEncyptionSendRandom.Enabled = False
            optEncyptionSendPassword.Enabled = False
            optEncyptionUsePassword.Enabled = True
            optEncyptionUsePassword.Checked = True
            chkEmailHTML.Enabled = True
            grdExports.Visible = True
            lblExports.Visible = True
            lblAddFiles.Visible = True
            grdAdditionalFiles.Visible = True
            cmdAdditionalFiles.Visible = True
            cmdAddFolder.Visible = True
            grpDynamic1.Visible = True
            grpEmbeddedHTML.Visible = False
            txtEmailBody.Enabled = True
            chkEmailHTML.Enabled = True

        ElseIf optFileEmail.Checked = True Then
            grpPrinter.Visible = False
            grpEmail.Visible = True
            grpFile.Visible = True
            grpFTP.Visible = False
            grpEncryption.Visible = True
            optEncyptionSendRandom.Enabled = True
            optEncyptionSendPassword.Enabled = True
            optEncyptionUsePassword.Enabled = True
            chkEmailHTML.Checked = True
            chkEmailHTML.Enabled = False
            grdExports.Visible = True
            lblExports.Visible = True
            lblAddFiles.Visible = True
            grdAdditionalFiles.Visible = True
            cmdAdditionalFiles.Visible = True
            cmdAddFolder.Visible = True
            grpDynamic1.Visible = True
            grpEmbeddedHTML.Visible = False
            txtEmailBody.Enabled = True
            chkEmailHTML.Enabled = True

        ElseIf optFTP.Checked = True Then
            grpPrinter.Visible = False
            grpEmail.Visible = False
            grpFile.Visible = False
            grpFTP.Visible = True
            grpEncryption.Visible = True
            optEncyptionSendRandom.Enabled = False
            optEncyptionSendPassword.Enabled = False
            optEncyptionUsePassword.Enabled = True
            optEncyptionUsePassword.Checked = True
            chkEmailHTML.Enabled = True
            grdExports.Visible = True
            lblExports.Visible = True
            lblAddFiles.Visible = True
            grdAdditionalFiles.Visible = True
            cmdAdditionalFiles.Visible = True
            cmdAddFolder.Visible = True
            grpDynamic1.Visible = True
            grpEmbeddedHTML.Visible = False
            txtEmailBody.Enabled = True
            chkEmailHTML.Enabled = True

        ElseIf optFTPEmail.Checked = True Then
            grpPrinter.Visible = False
            grpEmail.Visible = True
            grpFile.Visible = False
            grpFTP.Visible = True
            grpEncryption.Visible = True
            optEncyptionSendRandom.Enabled = True
            optEncyptionSendPassword.Enabled = True
            optEncyptionUsePassword.Enabled = True
            chkEmailHTML.Checked = True
            chkEmailHTML.Enabled = False
            grdExports.Visible = True
            lblExports.Visible = True
            lblAddFiles.Visible = True
            grdAdditionalFiles.Visible = True
            cmdAdditionalFiles.Visible = True
            cmdAddFolder.Visible = True
            grpDynamic1.Visible = True
            grpEmbeddedHTML.Visible = False
            txtEmailBody.Enabled = True
            chkEmailHTML.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Only the enabled state changes, so the chosen attachment and password options are kept while
    ''' the groups are disabled.
    ''' </summary>
    Private Sub chkEnableEncryption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableEncryption.CheckedChanged
        If chkEnableEncryption.Checked = True Then
            grpEncryptAttach.Enabled = True
            grpEncryptPassword.Enabled = True
        Else
            grpEncryptAttach.Enabled = False
            grpEncryptPassword.Enabled = False
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' SaveData reports success as a Boolean. Only True raises JobDetailSaved; False shows an
        ' error box instead.
        If SaveData() = True Then
            RaiseEvent JobDetailSaved()
        Else
            MessageBox.Show("Error saving job to database.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Depth-first search of the control tree for a TextBox whose background is exactly Color.Red,
    ''' returning True at the first hit. A TextBox is only tested for colour and is never descended
    ''' into. Other controls are searched only when HasChildren is true. A container with no
    ''' children returns False.
    ''' </summary>
    Private Function SearchContainer(ByVal TheControl As Control) As Boolean
        Dim ctlControl As Control = Nothing
        For Each ctlControl In TheControl.Controls
            If TypeOf ctlControl Is TextBox Then
                If CType(ctlControl, TextBox).BackColor = Color.Red Then Return True
            ElseIf ctlControl.HasChildren Then
                If SearchContainer(ctlControl) Then Return True
            End If
        Next

        Return False
    End Function
End Class
