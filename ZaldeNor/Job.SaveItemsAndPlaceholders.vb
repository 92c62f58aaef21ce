' Backs the job editor form's save, item management and e-mail placeholder drag-and-drop. SaveData
' checks every TextBox for a red background and the two password boxes for a match. It then copies
' the form's tabs into a FenvaRel.SDL.JobDetail and, for mass jobs, a MassDistributionOptions, and
' writes them through SyrotorDataAccess. The item menu handlers turn the chosen export option
' buttons into flags for the Items dialog and refresh the grids when it saves. The two list boxes
' start drags of %token% placeholders, which the e-mail TextBoxes insert at the caret under the
' pointer.
Imports System.Data.SqlClient
Imports System.Security.Cryptography

Partial Public Class Job
    Inherits System.Windows.Forms.Form

#Region " General form Functions and Subs "

    ''' <summary>
    ''' Returns True only after the job record, and for mass jobs the mass options, have been handed
    ''' to SyrotorDataAccess. Returns False, after showing its own message box, when a field is
    ''' marked too long or the passwords differ; nothing is written in that case.
    ''' </summary>
    Private Function SaveData()
        Dim ctlChild As Control = Nothing

        ' Only direct children of the form are tested here. Containers such as tabs and panels are
        ' handed to SearchContainer, and a True result from it blocks the save just as a red box
        ' does.
        For Each ctlChild In Me.Controls
            If TypeOf ctlChild Is System.Windows.Forms.TextBox Then
                Dim thistext As Windows.Forms.TextBox = CType(ctlChild, System.Windows.Forms.TextBox)
                ' The red background is the only "too long" signal read here, so whatever marks an
                ' over-length field must keep setting exactly Color.Red or this check lets it
                ' through.
                If thistext.BackColor = System.Drawing.Color.Red Then
                    MessageBox.Show("One or more of the fields are to long to store. Please shorten and save again.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            Else
                If ctlChild.HasChildren Then
                    If SearchContainer(ctlChild) Then
                        MessageBox.Show("One or more of the fields are to long to store. Please shorten and save again.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
                End If
            End If
        Next ctlChild

        ' The two password boxes are compared even when encryption is off or the random-password
        ' option is chosen, so leftover mismatched text still blocks the save.
        If Not txtPassword.Text = txtConfirmPassword.Text Then
            MessageBox.Show("The high encryption module passwords do not match!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Dim myJob As New FenvaRel.SDL.JobDetail
        Dim myMassOptions As New FenvaRel.SDL.MassDistributionOptions

        'Basic Tab
        myJob.IDNum = JobIDNum
        myJob.ProGrpIDNum = ProGrpIDNum
        myJob.Name = txtName.Text
        myJob.Description = txtDescription.Text
        ' CInt throws on text it cannot convert, so the three statistics boxes must hold whole
        ' numbers; cmdReset_Click writes 0 into them.
        myJob.LastProcessTime = CInt(txtLastProcessingTime.Text)
        myJob.TotalRuns = CInt(txtTotalNumberofRuns.Text)
        myJob.TotalProcessTime = CInt(txtTotalProcessingTime.Text)

        'Files tab
        If optTypeAlt.Checked Then
            ' An Alternate job stores only the command location. Export, e-mail, encryption, error
            ' and archive fields are skipped and keep whatever JobDetail starts with.
            myJob.JobType = FenvaRel.SDL.JobType.Alternate
            myJob.AltAppLocation = txtAltCommand.Text
        Else
            If optTypeNormal.Checked Then
                myJob.JobType = FenvaRel.SDL.JobType.Normal
            ElseIf optTypeBulk.Checked Then
                myJob.JobType = FenvaRel.SDL.JobType.Bulk
            ElseIf optTypeMass.Checked Then
                myJob.JobType = FenvaRel.SDL.JobType.Mass
            End If

            ' The export option buttons are tested in order and the first checked one wins; if
            ' none is checked, ExportType keeps its initial value and no export-specific field is
            ' set.
            If optPrinter.Checked Then
                myJob.ExportType = FenvaRel.SDL.ExportType.Printer
                ' PrinterName takes the combo's SelectedItem object as is, and the copy count is
                ' narrowed to Int16 from the numeric control's Decimal value.
                myJob.PrinterName = cmbPrinters.SelectedItem
                myJob.PrinterCopies = Convert.ToInt16(cntCopies.Value)
            ElseIf optEmail.Checked Then
                myJob.ExportType = FenvaRel.SDL.ExportType.Email
            ElseIf optEmbeddedEmail.Checked Then
                myJob.ExportType = FenvaRel.SDL.ExportType.EmbeddedEmail
                If optHtml32.Checked Then
                    myJob.HtmlType = FenvaRel.SDL.HtmlType.Html32
                Else
                    myJob.HtmlType = FenvaRel.SDL.HtmlType.Html40
                End If
                If chkAddHeader.Checked Then
                    ' Check box states are stored as 1 or 0 integers here and in the other flag
                    ' fields below.
                    myJob.AddHeader = 1
                Else
                    myJob.AddHeader = 0
                End If
                If chkAddImages.Checked Then
                    myJob.AttachImages = 1
                Else
                    myJob.AttachImages = 0
                End If
                If chkStripHtml.Checked Then
                    myJob.StripHtml = 1
                Else
                    myJob.StripHtml = 0
                End If
            ElseIf optFile.Checked Then
                myJob.ExportType = FenvaRel.SDL.ExportType.File
                myJob.FileLocation = txtFileLocation.Text
                ' File and FileEmail set the same location and overwrite fields; they differ only
                ' in the ExportType value, which also decides whether the e-mail block below runs.
                If chkOverWrite.Checked Then
                    myJob.Overwrite = 1
                Else
                    myJob.Overwrite = 0
                End If
            ElseIf optFileEmail.Checked Then
                myJob.ExportType = FenvaRel.SDL.ExportType.FileEmail
                myJob.FileLocation = txtFileLocation.Text
                If chkOverWrite.Checked Then
                    myJob.Overwrite = 1
                Else
                    myJob.Overwrite = 0
                End If
            ElseIf optFTP.Checked Then
                myJob.ExportType = FenvaRel.SDL.ExportType.FTP
                ' FTPIDNum comes from the combo's SelectedValue, so it depends on the combo's data
                ' binding rather than on the displayed text.
                myJob.FTPIDNum = cmbFTP.SelectedValue
                myJob.FTPAddPath = txtFTPAdditionPath.Text
            ElseIf optFTPEmail.Checked Then
                myJob.ExportType = FenvaRel.SDL.ExportType.FTPEmail
                myJob.FTPIDNum = cmbFTP.SelectedValue
                myJob.FTPAddPath = txtFTPAdditionPath.Text
            End If

            ' E-mail fields are copied only for the four export types that send mail. For Printer,
            ' File or FTP they keep their initial values even if the e-mail boxes hold text.
            If myJob.ExportType = FenvaRel.SDL.ExportType.Email Or myJob.ExportType = FenvaRel.SDL.ExportType.FileEmail Or myJob.ExportType = FenvaRel.SDL.ExportType.FTPEmail Or myJob.ExportType = FenvaRel.SDL.ExportType.EmbeddedEmail Then
                myJob.EmailAddress = txtEmailTo.Text
                myJob.EmailCC = txtEmailCC.Text
                myJob.EmailBCC = txtEmailBCC.Text
                myJob.EmailSubject = txtEmailSubject.Text
                myJob.EmailBody = txtEmailBody.Text

                If chkEmailHTML.Checked Then
                    myJob.EmailHTMLBody = 1
                Else
                    myJob.EmailHTMLBody = 0
                End If
                myJob.EmailIDNum = cmbEmailAccount.SelectedValue
            End If

            If chkEnableEncryption.Checked Then
                myJob.Encrypt = FenvaRel.SDL.EncryptAttachments.Enabled
                ' Only the two password-based choices copy a password, and they take it from the
                ' confirm box. That box matches txtPassword because of the earlier check.
                If optEncyptionSendRandom.Checked Then
                    myJob.PasswordType = FenvaRel.SDL.PasswordType.SendRandam
                ElseIf optEncyptionSendPassword.Checked Then
                    myJob.PasswordType = FenvaRel.SDL.PasswordType.SendPassword
                    myJob.Password = txtConfirmPassword.Text
                ElseIf optEncyptionUsePassword.Checked Then
                    myJob.PasswordType = FenvaRel.SDL.PasswordType.UsePassword
                    myJob.Password = txtConfirmPassword.Text
                End If

                If optEncyptionEXE.Checked Then
                    myJob.AttachmentType = FenvaRel.SDL.AttachmentType.AttachEXE
                ElseIf optEncyptionZip.Checked Then
                    myJob.AttachmentType = FenvaRel.SDL.AttachmentType.AttachZip
                End If

            Else
                myJob.Encrypt = FenvaRel.SDL.EncryptAttachments.Disabled
            End If

            ' The pause and retry text below is stored for every error mode, although
            ' ErrorType_CheckedChanged enables those boxes only when Pause is chosen.
            If optErrorContinue.Checked Then
                myJob.ErrorMode.ErrorType = FenvaRel.SDL.ErrorType.Proceed
            ElseIf optErrorFail.Checked Then
                myJob.ErrorMode.ErrorType = FenvaRel.SDL.ErrorType.Fail
            ElseIf optErrorPause.Checked Then
                myJob.ErrorMode.ErrorType = FenvaRel.SDL.ErrorType.Pause
            End If
            ' These assign TextBox text directly, so the property types on ErrorMode decide any
            ' conversion and whether non-numeric text fails.
            myJob.ErrorMode.ErrorPause = txtErrorPause.Text
            myJob.ErrorMode.ErrorRetry = txtErrorRetry.Text

            'Archive Tab
            If chkArchiveJob.Checked Then
                myJob.Archive = FenvaRel.SDL.EnabledDisabled.Enabled
            Else
                myJob.Archive = FenvaRel.SDL.EnabledDisabled.Disabled
            End If
        End If

        'MassFiles Tab
        If optTypeMass.Checked Then
            'Mass File Stuff
            myMassOptions.IDNum = JobIDNum
            ' Keeps the text before the first "(" less one character, then trims it. For "Sales
            ' (SQL)" IndexOf gives 6 and Substring(0, 5) returns "Sales". The text must contain
            ' "(" at index 1 or later, or Substring throws.
            myMassOptions.DSNName = cmbMDDSNList.Text.Substring(0, cmbMDDSNList.Text.IndexOf("(") - 1).Trim
            myMassOptions.UserID = txtMDautoUID.Text
            myMassOptions.Password = txtMDautoPassword.Text
            ' cls_CurrentMassSQLMode chooses which set of controls is read. If it is neither
            ' AutoSQL nor ManualSQL, only the ID, DSN and credentials are filled before the
            ' options are saved.
            If cls_CurrentMassSQLMode = FenvaRel.SDL.SQLMode.AutoSQL Then
                myMassOptions.SQLmode = FenvaRel.SDL.SQLMode.AutoSQL
                myMassOptions.SQLText = txtMDautoCurrentSQL.Text

                ' A typed table name takes precedence over the table picked in the combo; the
                ' combo is used only when the manual box is empty.
                If txtMDManualTableName.Text = "" Then
                    myMassOptions.SelectedTable = cmbMDautoTables.Text
                Else
                    myMassOptions.SelectedTable = txtMDManualTableName.Text
                End If

                'Condition 1
                If Not cmbMDRecordSelect1.Text Is Nothing Then
                    ' Each filter row is kept only if the row before it was kept. Levels 2 and 3
                    ' also require the previous link combo to be something other than "(none)",
                    ' compared without regard to case.
                    If Not cmbMDCondition1.Text Is Nothing Then
                        If Not txtMDFilter1.Text Is Nothing Then
                            myMassOptions.RecordSelect1 = cmbMDRecordSelect1.Text
                            myMassOptions.Oper1 = cmbMDCondition1.Text
                            myMassOptions.RecordValue1 = txtMDFilter1.Text

                            If Not cmbMDLink1.Text Is Nothing And cmbMDLink1.Text.ToLower <> "(none)" Then
                                If Not cmbMDRecordSelect2.Text Is Nothing Then
                                    If Not cmbMDCondition2.Text Is Nothing Then
                                        If Not txtMDFilter2.Text Is Nothing Then
                                            myMassOptions.Link1 = cmbMDLink1.Text
                                            myMassOptions.RecordSelect2 = cmbMDRecordSelect2.Text
                                            myMassOptions.Oper2 = cmbMDCondition2.Text
                                            myMassOptions.RecordValue2 = txtMDFilter2.Text

                                            If Not cmbMDLink2.Text Is Nothing And cmbMDLink2.Text.ToLower <> "(none)" Then
                                                If Not cmbMDRecordSelect3.Text Is Nothing Then
                                                    If Not cmbMDCondition3.Text Is Nothing Then
                                                        If Not txtMDFilter3.Text Is Nothing Then
                                                            myMassOptions.Link2 = cmbMDLink2.Text
                                                            myMassOptions.RecordSelect3 = cmbMDRecordSelect3.Text
                                                            myMassOptions.Oper3 = cmbMDCondition3.Text
                                                            myMassOptions.RecordValue3 = txtMDFilter3.Text

                                                            ' The fourth row is copied whenever the third link
                                                            ' and the fourth row's controls pass the Nothing
                                                            ' tests; no "(none)" comparison is made at this
                                                            ' level.
                                                            If Not cmbMDLink3.Text Is Nothing Then
                                                                If Not cmbMDRecordSelect4.Text Is Nothing Then
                                                                    If Not cmbMDCondition4.Text Is Nothing Then
                                                                        If Not txtMDFilter4.Text Is Nothing Then
                                                                            myMassOptions.Link3 = cmbMDLink3.Text
                                                                            myMassOptions.RecordSelect4 = cmbMDRecordSelect4.Text
                                                                            myMassOptions.Oper4 = cmbMDCondition4.Text
                                                                            myMassOptions.RecordValue4 = txtMDFilter4.Text
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If

                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' All ten variable links are copied as shown, empty entries included.
                myMassOptions.Variable1 = cmbMDVarLink1.Text
                myMassOptions.Variable2 = cmbMDVarLink2.Text
                myMassOptions.Variable3 = cmbMDVarLink3.Text
                myMassOptions.Variable4 = cmbMDVarLink4.Text
                myMassOptions.Variable5 = cmbMDVarLink5.Text
                myMassOptions.Variable6 = cmbMDVarLink6.Text
                myMassOptions.Variable7 = cmbMDVarLink7.Text
                myMassOptions.Variable8 = cmbMDVarLink8.Text
                myMassOptions.Variable9 = cmbMDVarLink9.Text
                myMassOptions.Variable10 = cmbMDVarLink10.Text

                ' Completion fields are sent only with logging enabled; when disabled, the
                ' completion boxes are ignored and only the Disabled flag is stored.
                If chkAutoEnableMassLogging.Checked Then
                    myMassOptions.EnableMassLogging = FenvaRel.SDL.EnabledDisabled.Enabled
                    myMassOptions.CompletionField1 = cmbMDCompletion1.Text
                    myMassOptions.CompletionValue1 = txtMDAutoCompletion1.Text
                    myMassOptions.CompletionValue2 = txtMDAutoCompletion2.Text
                    myMassOptions.CompletionValue3 = txtMDAutoCompletion3.Text
                Else
                    myMassOptions.EnableMassLogging = FenvaRel.SDL.EnabledDisabled.Disabled
                End If
            ElseIf cls_CurrentMassSQLMode = FenvaRel.SDL.SQLMode.ManualSQL Then
                ' Manual SQL mode stores the typed SQL and its own variable and completion
                ' controls; table and filter conditions are not sent in this mode.
                myMassOptions.SQLmode = FenvaRel.SDL.SQLMode.ManualSQL
                myMassOptions.SQLText = txtMDCurrentSQL.Text

                myMassOptions.Variable1 = cmbMDmanVarLink1.Text
                myMassOptions.Variable2 = cmbMDmanVarLink2.Text
                myMassOptions.Variable3 = cmbMDmanVarLink3.Text
                myMassOptions.Variable4 = cmbMDmanVarLink4.Text
                myMassOptions.Variable5 = cmbMDmanVarLink5.Text
                myMassOptions.Variable6 = cmbMDmanVarLink6.Text
                myMassOptions.Variable7 = cmbMDmanVarLink7.Text
                myMassOptions.Variable8 = cmbMDmanVarLink8.Text
                myMassOptions.Variable9 = cmbMDmanVarLink9.Text
                myMassOptions.Variable10 = cmbMDmanVarLink10.Text

                If chkManEnableMassLogging.Checked Then
                    myMassOptions.EnableMassLogging = FenvaRel.SDL.EnabledDisabled.Enabled
                    myMassOptions.CompletionField1 = cmbMDmanualCompletion1.Text
                    myMassOptions.CompletionValue1 = txtMDmanualComplete1.Text
                    myMassOptions.CompletionValue2 = txtMDmanualComplete2.Text
                    myMassOptions.CompletionValue3 = txtMDmanualComplete3.Text
                Else
                    myMassOptions.EnableMassLogging = FenvaRel.SDL.EnabledDisabled.Disabled
                End If

            End If
            ' The mass options are written before the job record, so they are already stored if
            ' PutJobObject then fails.
            SyrotorDataAccess.PutMassDistribution(myMassOptions)
        Else
            'No mass file stuff
        End If

        SyrotorDataAccess.PutJobObject(myJob)
        Return True
    End Function

    ''' <summary>
    ''' One handler serves all three password option buttons. The password boxes are disabled only
    ''' for the random-password choice, where SaveData stores no password.
    ''' </summary>
    Private Sub optEncyptionSendRandom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optEncyptionUsePassword.CheckedChanged, optEncyptionSendPassword.CheckedChanged, optEncyptionSendRandom.CheckedChanged
        If optEncyptionSendRandom.Checked = True Then
            txtPassword.Enabled = False
            txtConfirmPassword.Enabled = False
        Else
            txtPassword.Enabled = True
            txtConfirmPassword.Enabled = True
        End If
    End Sub

    Private Sub cmdReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Dim r As DialogResult
        ' Only the on-screen boxes are cleared; the stored statistics change only when the job is
        ' saved afterwards.
        r = MessageBox.Show("Do you wish to rest all the statictics for this Job?", "Reset Statictics", MessageBoxButtons.YesNo)
        If r = Windows.Forms.DialogResult.Yes Then
            ' The Integer 0 is turned into the text "0", which SaveData's CInt later reads back as
            ' 0.
            txtTotalNumberofRuns.Text = 0
            txtTotalProcessingTime.Text = 0
            txtLastProcessingTime.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' A double-click on any grid cell opens the same editor as the Edit menu, for whichever row is
    ''' selected.
    ''' </summary>
    Private Sub grdItems_Select(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdItems.CellDoubleClick
        mnuItemEdit.PerformClick()
    End Sub

    Private Sub mnuItemAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuItemAdd.Click
        Dim blnExport As Boolean
        Dim blnEmbedded As Boolean
        Dim blnAttachEmail As Boolean
        Dim blnHTML40 As Boolean

        ' A second item needs the Bulk Distribution Module. When it is present, a Normal job is
        ' switched to Bulk because it now has more than one item.
        If grdItems.RowCount >= 1 Then
            If Not SyrotorDataAccess.clsCurrentSoftwareState.HasBulkEnabled Then
                MessageBox.Show("You can only add additional reports with the Bulk Distribution Module.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            If optTypeNormal.Checked = True Then
                optTypeBulk.Checked = True
            End If
        End If

        ' blnExport is False for Printer and, below, for embedded e-mail; every other export
        ' option sets it True.
        If optPrinter.Checked Then
            blnExport = False
        Else
            blnExport = True
        End If
        If optEmbeddedEmail.Checked Then
            blnEmbedded = True
            blnExport = False
        Else
            blnEmbedded = False
        End If

        If optHtml40.Checked Then
            blnHTML40 = True
        Else
            blnHTML40 = False
        End If

        ' blnAttachEmail is True only for the three export types that send attachments by mail;
        ' embedded e-mail leaves it False.
        If optEmail.Checked Then
            blnAttachEmail = True
        ElseIf optFileEmail.Checked Then
            blnAttachEmail = True
        ElseIf optFTPEmail.Checked Then
            blnAttachEmail = True
        End If

        Me.Cursor = Cursors.WaitCursor
        ' Item ID 0 is passed where the Edit path passes the selected row's ID. The dialog is
        ' built under a wait cursor because constructing it may take time.
        Dim c As Items = New Items(SyrotorDataAccess, ProGrpIDNum, JobIDNum, blnEmbedded, blnHTML40, 0, blnExport, blnAttachEmail)
        Me.Cursor = Cursors.Default
        ' TotalItemsRefresh runs each time the dialog raises ItemSaved. The handler is detached
        ' before Dispose so the dialog keeps no link back to this form.
        AddHandler c.ItemSaved, AddressOf TotalItemsRefresh

        c.ShowDialog()
        RemoveHandler c.ItemSaved, AddressOf TotalItemsRefresh
        c.Dispose()
    End Sub

    ''' <summary>
    ''' Needs a selected row in grdItems; SelectedRows(0) fails when nothing is selected. The item
    ''' ID is taken as text from column 0 of that row.
    ''' </summary>
    Private Sub mnuItemEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuItemEdit.Click
        Me.Refresh()
        Dim blnExport As Boolean
        Dim blnAttachEmail As Boolean
        Dim blnEmbedded As Boolean
        Dim blnHTML40 As Boolean
        ' blnExport starts False, so Printer leaves it False and embedded e-mail resets it. The
        ' flags therefore match those built in mnuItemAdd_Click.
        If optPrinter.Checked Then

        Else
            blnExport = True
        End If
        If optEmbeddedEmail.Checked Then
            blnEmbedded = True
            blnExport = False
        Else
            blnEmbedded = False
        End If

        If optHtml40.Checked Then
            blnHTML40 = True
        Else
            blnHTML40 = False
        End If

        If optEmail.Checked Then
            blnAttachEmail = True
        ElseIf optFileEmail.Checked Then
            blnAttachEmail = True
        ElseIf optFTPEmail.Checked Then
            blnAttachEmail = True
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim c As Items = New Items(SyrotorDataAccess, ProGrpIDNum, JobIDNum, blnEmbedded, blnHTML40, grdItems.Item(0, grdItems.SelectedRows(0).Index).Value.ToString, blnExport, blnAttachEmail)
        Cursor.Current = Cursors.Default
        ' Saving an edited item triggers RefreshItemGrid, while the Add path uses
        ' TotalItemsRefresh.
        AddHandler c.ItemSaved, AddressOf RefreshItemGrid
        c.ShowDialog()
        RemoveHandler c.ItemSaved, AddressOf RefreshItemGrid
        c.Dispose()
    End Sub

    Private Sub mnuItemPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuItemPreview.Click
        Me.Cursor = Cursors.WaitCursor
        ' The report object loads the selected row's item, found by the ID in column 0, and then
        ' shows its preview.
        Dim rpt As New RaldeRo.TallaBexClass(False, True)
        rpt.ProcessReportID(SyrotorDataAccess.GetItemObject(grdItems(0, grdItems.SelectedRows(0).Index).Value))
        rpt.ShowPreview()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveClose.Click
        ' The new-record check box is cleared before the save is attempted, so it stays cleared
        ' even when SaveData returns False.
        chkNewRecord.Checked = False
        If SaveData() = True Then
            RaiseEvent JobDetailSaved()
            Me.Close()
        Else
            ' SaveData has already shown its own reason when it fails, so the user sees two
            ' messages and the form stays open with the edits intact.
            MessageBox.Show("Error saving job to database.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            'Do not close forms, error was in my code.
        End If
    End Sub

    Private Sub mnuItemDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuItemDelete.Click
        Dim Title As String = "Edit Process Group"
        ' Shows the ID from column 0 and the name from column 1 of the first selected row, split
        ' across lines with Chr(10).
        Dim Msg As String = "Do you wish to delete Item: " + Chr(10) + " " + "ID: " + grdItems.Item(0, grdItems.SelectedRows(0).Index).Value.ToString + Chr(10) + " " + "Name: " & grdItems.Item(1, grdItems.SelectedRows(0).Index).Value.ToString + Chr(10)
        Dim conf As DialogResult = MessageBox.Show(Msg, Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If conf = Windows.Forms.DialogResult.Yes Then
            SyrotorDataAccess.DeleteItemObject(grdItems(0, grdItems.SelectedRows(0).Index).Value())
        End If
        ' The item totals are refreshed whether or not the delete was confirmed.
        TotalItemsRefresh()
    End Sub

    Private Sub grdItems_CellClick() Handles grdItems.CellClick
        RefreshExportGrid()
    End Sub

    Private Sub RefreshExports()
        Try
            If grdItems.RowCount > 0 Then
                ' Exports are loaded for the item whose ID is in column 0 of the first selected
                ' row. If the call returns Nothing, the grid keeps its previous rows.
                Dim dsExports As DataSet = SyrotorDataAccess.GetAllExports(grdItems.Item(0, grdItems.SelectedRows(0).Index).Value)
                If Not dsExports Is Nothing Then
                    ' Only the first table of the DataSet is bound to the exports grid.
                    grdExports.DataSource = dsExports.Tables(0)
                End If
            End If
        Catch err As System.SystemException
            ' Any SystemException from the lookup or the binding is shown as a message rather than
            ' passed to the caller.
            MessageBox.Show("Error: " + err.Message)
        End Try
    End Sub

    Private Sub cmdFileLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileLocation.Click
        With FolderBrowserDialog1
            ' The browser is rooted at the desktop and starts at the path already typed; a
            ' cancelled dialog leaves the text unchanged.
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = txtFileLocation.Text
            .Description = "Select the final destination folder location."
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtFileLocation.Text = .SelectedPath
            End If
        End With
    End Sub

    ''' <summary>
    ''' The pause and retry boxes are enabled only while Pause is selected; any other error mode
    ''' disables both without clearing them.
    ''' </summary>
    Private Sub ErrorType_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optErrorPause.CheckedChanged, optErrorContinue.CheckedChanged, optErrorFail.CheckedChanged
        If optErrorPause.Checked = False Then
            txtErrorPause.Enabled = False
            txtErrorRetry.Enabled = False
        Else
            txtErrorPause.Enabled = True
            txtErrorRetry.Enabled = True
        End If
    End Sub

    Private Sub ListBox1_MouseDown(ByVal sender As Object, ByVal e As EventArgs) Handles ListBox1.MouseDown
        Dim strSelText As String = Nothing
        ' SelectedIndex is matched to the list's items purely by position, so reordering or
        ' inserting items in ListBox1 changes which placeholder is dragged. An index outside 0 to
        ' 32, including -1 for no selection, leaves strSelText Nothing.
        Select Case ListBox1.SelectedIndex
            Case 0
                strSelText = "%grpid%"
            Case 1
                strSelText = "%grpname%"
            Case 2
                strSelText = "%grpdes%"
            Case 3
                strSelText = "%jobid%"
            Case 4
                strSelText = "%jobname%"
            Case 5
                strSelText = "%jobdes%"
            Case 6
                strSelText = "%itemid%"
            Case 7
                strSelText = "%itemname%"
            Case 8
                strSelText = "%itemdes%"
            Case 9
                strSelText = "%exportid%"
            Case 10
                strSelText = "%date%"
            Case 11
                strSelText = "%time%"
            Case 12
                strSelText = "%month%"
            Case 13
                strSelText = "%day%"
            Case 14
                strSelText = "%year%"
            Case 15
                strSelText = "%rptnames%"
            Case 16
                ' Tokens ending in X* are templates. The X is meant to be replaced by a position
                ' number, which txtEmailBody_DragDrop reminds the user of.
                strSelText = "%rptnamespos%X*"
            Case 17
                strSelText = "%exportlocs%"
            Case 18
                strSelText = "%exportpos%X*"
            Case 19
                strSelText = "%filenames%"
            Case 20
                strSelText = "%filepos%X*"
            Case 21
                strSelText = "%linkstart%"
            Case 22
                strSelText = "%linkend%"
            Case 23
                strSelText = "%md1%"
            Case 24
                strSelText = "%md2%"
            Case 25
                strSelText = "%md3%"
            Case 26
                strSelText = "%md4%"
            Case 27
                strSelText = "%md5%"
            Case 28
                strSelText = "%md6%"
            Case 29
                strSelText = "%md7%"
            Case 30
                strSelText = "%md8%"
            Case 31
                strSelText = "%md9%"
            Case 32
                strSelText = "%md10%"
        End Select
        ' In Visual Basic, comparing a String to Nothing treats Nothing as an empty string, so a
        ' drag starts only when a token was chosen.
        If strSelText <> Nothing Then
            ListBox1.DoDragDrop(strSelText, DragDropEffects.Copy)
        End If
    End Sub

    Private Sub ListBox2_MouseDown(ByVal sender As Object, ByVal e As EventArgs) Handles ListBox2.MouseDown
        Dim strSelText As String = Nothing
        ' This list has 26 positions. Index 15 is %rptname% and 16 to 25 are the md tokens, so its
        ' indexes cannot be shared with ListBox1's table.
        Select Case ListBox2.SelectedIndex
            Case 0
                strSelText = "%grpid%"
            Case 1
                strSelText = "%grpname%"
            Case 2
                strSelText = "%grpdes%"
            Case 3
                strSelText = "%jobid%"
            Case 4
                strSelText = "%jobname%"
            Case 5
                strSelText = "%jobdes%"
            Case 6
                strSelText = "%itemid%"
            Case 7
                strSelText = "%itemname%"
            Case 8
                strSelText = "%itemdes%"
            Case 9
                strSelText = "%exportid%"
            Case 10
                strSelText = "%date%"
            Case 11
                strSelText = "%time%"
            Case 12
                strSelText = "%month%"
            Case 13
                strSelText = "%day%"
            Case 14
                strSelText = "%year%"
            Case 15
                strSelText = "%rptname%"
            Case 16
                strSelText = "%md1%"
            Case 17
                strSelText = "%md2%"
            Case 18
                strSelText = "%md3%"
            Case 19
                strSelText = "%md4%"
            Case 20
                strSelText = "%md5%"
            Case 21
                strSelText = "%md6%"
            Case 22
                strSelText = "%md7%"
            Case 23
                strSelText = "%md8%"
            Case 24
                strSelText = "%md9%"
            Case 25
                strSelText = "%md10%"
        End Select
        If strSelText <> Nothing Then
            ListBox1.DoDragDrop(strSelText, DragDropEffects.Copy)
        End If
    End Sub

    Private Sub txtEmailBody_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtEmailBody.DragOver
        ' The body accepts any drag effect, while the other e-mail boxes accept only Copy. Moving
        ' the caret to the pointer marks where the drop will insert.
        e.Effect = DragDropEffects.All
        ' e.X and e.Y are screen coordinates. TextBoxCursorPos is given them and returns the
        ' character index used as a zero-length selection.
        txtEmailBody.Select(TextBoxCursorPos(txtEmailBody, e.X, e.Y), 0)
    End Sub

    Private Sub txtEmailBody_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtEmailBody.DragDrop
        ' Setting SelectedText over the empty selection from DragOver inserts the dropped string
        ' at that point without replacing any text.
        txtEmailBody.SelectedText = e.Data.GetData(DataFormats.StringFormat)
        ' Only the body shows these notes for the X* position tokens. Dropping the same tokens
        ' into the subject or address boxes inserts them with no reminder.
        If e.Data.GetData(DataFormats.StringFormat) = "%filepos%X*" Then
            MessageBox.Show("Please replace the 'X' with a number that corresponds to the export you wish to display." + Chr(10) + Chr(10) + "Example:  %filepos%3*  will display the name of the third file that was exported.", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        ElseIf e.Data.GetData(DataFormats.StringFormat) = "%exportpos%X*" Then
            MessageBox.Show("Please replace the 'X' with a number that corresponds to the export you wish to display." + Chr(10) + Chr(10) + "Example:  %exportpos%3*  will display the path of the third file that was exported.", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        ElseIf e.Data.GetData(DataFormats.StringFormat) = "%rptnamespos%X*" Then
            MessageBox.Show("Please replace the 'X' with a number that corresponds to the report you wish to display." + Chr(10) + Chr(10) + "Example:  %rptnamespos%2*  will display the name of the second report that was processed.", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
    End Sub

    Private Sub txtEmailSubject_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtEmailSubject.DragDrop
        ' Subject, To, CC and BCC follow the same pattern: DragOver places the caret under the
        ' pointer and DragDrop inserts the dropped string there.
        txtEmailSubject.SelectedText = e.Data.GetData(DataFormats.StringFormat)
    End Sub

    Private Sub txtEmailSubject_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtEmailSubject.DragOver
        e.Effect = DragDropEffects.Copy
        ' TextBoxCursorPos is passed the target box with the pointer's screen position, as in the
        ' body's handler, so the caret follows the drag.
        txtEmailSubject.Select(TextBoxCursorPos(txtEmailSubject, e.X, e.Y), 0)
    End Sub

    Private Sub txtEmailBCC_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtEmailBCC.DragDrop
        txtEmailBCC.SelectedText = e.Data.GetData(DataFormats.StringFormat)
    End Sub

    Private Sub txtEmailBCC_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtEmailBCC.DragOver
        e.Effect = DragDropEffects.Copy
        txtEmailBCC.Select(TextBoxCursorPos(txtEmailBCC, e.X, e.Y), 0)
    End Sub

    Private Sub txtEmailCC_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtEmailCC.DragDrop
        txtEmailCC.SelectedText = e.Data.GetData(DataFormats.StringFormat)
    End Sub

    Private Sub txtEmailCC_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtEmailCC.DragOver
        e.Effect = DragDropEffects.Copy
        txtEmailCC.Select(TextBoxCursorPos(txtEmailCC, e.X, e.Y), 0)
    End Sub

    Private Sub txtEmailTo_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtEmailTo.DragDrop
        txtEmailTo.SelectedText = e.Data.GetData(DataFormats.StringFormat)
    End Sub

    Private Sub txtEmailTo_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtEmailTo.DragOver
        e.Effect = DragDropEffects.Copy
        txtEmailTo.Select(TextBoxCursorPos(txtEmailTo, e.X, e.Y), 0)
    End Sub

#End Region

End Class
