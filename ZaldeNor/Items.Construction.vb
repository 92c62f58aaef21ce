' Sets up the Items form that edits a single job item. The constructor stores the data access
' object and the group, job and item numbers, and shows, hides or disables the export and
' encryption controls according to its flags and the current software state. When the form is
' first shown, it calls GetAllDSN and LoadReportGroups before anything reads cmbDSNList or
' cmbRPTGrpList. A zero item number then gets a new number from the data access object, and the
' new item is saved at once. Any other number loads the saved item and copies it into the
' controls. Import settings are restored by reconnecting before the table and field lists are
' matched, and the report is selected only after its group is found.
Imports System.Data.Odbc
Imports System.Windows.Forms
Imports System.Text.RegularExpressions
Imports System.Net.Mail
Imports CrystalDecisions.Shared

Partial Public Class Items
    Inherits System.Windows.Forms.Form

#Region " Varibles/Instantiations "

    ''' <summary>
    ''' Supplied by the constructor and used for every item, report and numbering read or write in
    ''' this form.
    ''' </summary>
    Private WithEvents SyrotorDataAccess As FenvaRel.DAL

    ''' <summary>
    ''' For an existing item, Shown replaces this with the object returned by GetItemObject. For a
    ''' new item, Shown sets its two ID fields and saves it.
    ''' </summary>
    Private cls_ItemObject As New FenvaRel.SDL.ItemDetail
    Private MyReportsParameters() As FenvaRel.SDL.ParameterObject = Nothing
    Private cls_DatabaseConnection As New OdbcConnection
    Private WithEvents cls_BackgroundWorker As System.ComponentModel.BackgroundWorker

    Private cls_TempConditionsFilename As String

#End Region

#Region " Events "

#End Region

#Region " Subs "

    ''' <summary>
    ''' Control states are set in order, and later steps override earlier ones: the embedded-job
    ''' branch hides grpEncryption even if the encryption check just enabled it.
    ''' </summary>
    Sub New(ByVal SyrotorDAL As FenvaRel.DAL, ByVal GrpIDNum As Int16, ByVal JobIDNum As Int16, ByVal JobIsEmbedded As Boolean, ByVal HTML40 As Boolean, ByVal IDNum As Int16, ByVal AllowExports As Boolean, ByVal JobIsEmail As Boolean)

        InitializeComponent()

        Me.SyrotorDataAccess = SyrotorDAL

        ' Hides the export button, export grid, their labels and the whole encryption group.
        If Not AllowExports Then
            Me.cmdAddExport.Visible = False
            Me.Label3.Visible = False
            Me.grdExports.Visible = False
            Me.Label9.Visible = False
            Me.grpEncryption.Visible = False
        End If

        ' When encryption is available, the group is enabled, but the two send options stay
        ' disabled unless the job is an email job.
        If Me.SyrotorDataAccess.clsCurrentSoftwareState.HasEncryptionEnabled Then
            Me.grpEncryption.Enabled = True
            If Not JobIsEmail Then
                Me.optEncyptionSendRandom.Enabled = False
                Me.optEncyptionSendPassword.Enabled = False
            End If
        End If

        ' Embedded jobs lock the export controls and hide encryption. cls_HtmlExport40 is written
        ' only here, so a non-embedded job leaves it at its prior value.
        If JobIsEmbedded Then
            Me.cls_JobIsEmbedded = True
            Me.cmdAddExport.Enabled = False
            Me.grdExports.Enabled = False
            Me.grpEncryption.Visible = False
            If HTML40 Then
                Me.cls_HtmlExport40 = True
            Else
                Me.cls_HtmlExport40 = False
            End If
        Else
            Me.cls_JobIsEmbedded = False
            Me.cmdAddExport.Enabled = True
            Me.grdExports.Enabled = True
        End If

        ' Each number is both shown in its text box and kept in a field, which Shown reads later.
        Me.txtGrpIDNum.Text = GrpIDNum.ToString
        Me.cls_ProGrpIDNum = GrpIDNum

        Me.txtJobIDNum.Text = CStr(JobIDNum)
        Me.cls_JobIDNum = JobIDNum

        Me.txtItemIDNum.Text = CStr(IDNum)
        Me.cls_ItemIDNum = IDNum

    End Sub

    ''' <summary>
    ''' Runs after the constructor, so the flags and ID fields it relies on are already set.
    ''' </summary>
    Private Sub Items_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Repaints the form before the loading calls that follow.
        Me.Refresh()
        GetAllDSN()
        Call LoadReportGroups()

        ' A zero item number marks a new record. The next job item number is taken and written
        ' back to the field, text box and item object. The item is then saved with only its two
        ' IDs set, so a record exists under that number from the start.
        If Me.cls_ItemIDNum = 0 Then
            Me.chkNewRecord.Checked = True
            Me.cls_ItemIDNum = Me.SyrotorDataAccess.GetNextJobItemNumber
            Me.txtItemIDNum.Text = CStr(Me.cls_ItemIDNum)
            Me.cls_ItemObject.IDNum = Me.cls_ItemIDNum
            Me.cls_ItemObject.JobIDNum = Me.cls_JobIDNum
            Call Me.SyrotorDataAccess.PutItemobject(Me.cls_ItemObject)
        Else

            Me.cls_ItemObject.IDNum = Me.cls_ItemIDNum
            Me.cls_ItemObject.JobIDNum = Me.cls_JobIDNum

            ' The title and every control below read from the object this call returns, not from
            ' the instance given IDs just above.
            Me.cls_ItemObject = Me.SyrotorDataAccess.GetItemObject(Me.cls_ItemIDNum)
            Me.Text = "Report Items     " & Me.cls_ItemObject.Name & " (" & Me.cls_ItemObject.IDNum.ToString & ")"

            Me.txtName.Text = cls_ItemObject.Name
            Me.txtDescription.Text = cls_ItemObject.Description
            Me.txtTotalNumberofRuns.Text = CStr(cls_ItemObject.TotalRuns)
            Me.txtTotalProcessingTime.Text = CStr(cls_ItemObject.TotalProcessTime)
            Me.txtLastProcessingTime.Text = CStr(cls_ItemObject.LastProcessTime)

            ' Only the value 1 checks the box; any other value clears it.
            If Me.cls_ItemObject.NoRecordsExport = 1 Then
                Me.chkNoRecordsExport.Checked = True
            Else
                Me.chkNoRecordsExport.Checked = False
            End If
            ' If the attachment type matches neither option, no type option is checked. A
            ' random-password item clears both password boxes, while the send and use types fill
            ' both boxes with the stored password.
            If Me.cls_ItemObject.Encrypt = FenvaRel.SDL.EncryptAttachments.Enabled Then
                Me.chkEnableEncryption.Checked = True
                If Me.cls_ItemObject.AttachmentType = FenvaRel.SDL.AttachmentType.AttachEXE Then
                    Me.optEncyptionEXE.Checked = True
                ElseIf Me.cls_ItemObject.AttachmentType = FenvaRel.SDL.AttachmentType.AttachZip Then
                    Me.optEncyptionZip.Checked = True
                End If

                If Me.cls_ItemObject.PasswordType = FenvaRel.SDL.PasswordType.SendPassword Then
                    Me.optEncyptionSendPassword.Checked = True
                    Me.txtConfirmPassword.Text = Me.cls_ItemObject.Password
                    Me.txtPassword.Text = Me.cls_ItemObject.Password
                ElseIf Me.cls_ItemObject.PasswordType = FenvaRel.SDL.PasswordType.SendRandam Then
                    Me.optEncyptionSendRandom.Checked = True
                    Me.txtConfirmPassword.Text = ""
                    Me.txtPassword.Text = ""
                ElseIf Me.cls_ItemObject.PasswordType = FenvaRel.SDL.PasswordType.UsePassword Then
                    Me.optEncyptionUsePassword.Checked = True
                    Me.txtConfirmPassword.Text = Me.cls_ItemObject.Password
                    Me.txtPassword.Text = Me.cls_ItemObject.Password
                End If
            Else
                Me.chkEnableEncryption.Checked = False
            End If

            ' An error type matching none of the three leaves the option buttons as they were.
            If Me.cls_ItemObject.ErrorMode.ErrorType = FenvaRel.SDL.ErrorType.Proceed Then
                Me.optErrorContinue.Checked = True
            ElseIf Me.cls_ItemObject.ErrorMode.ErrorType = FenvaRel.SDL.ErrorType.Fail Then
                Me.optErrorFail.Checked = True
            ElseIf Me.cls_ItemObject.ErrorMode.ErrorType = FenvaRel.SDL.ErrorType.Pause Then
                Me.optErrorPause.Checked = True
            End If

            Me.txtErrorPause.Text = CStr(cls_ItemObject.ErrorMode.ErrorPause)
            Me.txtErrorRetry.Text = CStr(cls_ItemObject.ErrorMode.ErrorRetry)

            If Me.cls_ItemObject.ImportType = FenvaRel.SDL.ParmImportType.ImportDisabled Then
                Me.optImportTypeDisabled.Checked = True
            Else

                If Me.cls_ItemObject.ImportType = FenvaRel.SDL.ParmImportType.ImportDynamic Then
                    Me.optImportTypeDynamic.Checked = True
                ElseIf Me.cls_ItemObject.ImportType = FenvaRel.SDL.ParmImportType.ImportStatic Then
                    Me.optImportTypeStatic.Checked = True
                End If

                ' Each DSN entry is cut to the text before the space ahead of "(" and trimmed,
                ' then compared with the saved DSN name. For example, "Sales (ODBC)" has "(" at
                ' index 6, so Substring(0, 5) gives "Sales". A match jumps out with that entry
                ' selected; if the loop runs to the end, i equals Count and the selection is
                ' cleared.
                With Me.cmbDSNList
                    Dim i As Integer
                    For i = 0 To .Items.Count - 1
                        .SelectedIndex = i
                        Dim tempString As String = .Text

                        ' In Visual Basic this test is false for an empty string as well as
                        ' Nothing, so blank entries are skipped.
                        If tempString <> Nothing Then

                            tempString = tempString.Substring(0, tempString.IndexOf("(") - 1).Trim
                            If tempString = cls_ItemObject.ImportDSNName Then
                                GoTo skip
                            End If
                        End If
                    Next
skip:
                    If i >= .Items.Count Then
                        .SelectedIndex = -1
                    End If
                End With

                Me.txtImportUID.Text = Me.cls_ItemObject.ImportUserName
                Me.txtImportPassword.Text = Me.cls_ItemObject.ImportPassword
                ' Runs the connect button's handler with the DSN and credentials just restored.
                ' The four loops below match against the combo lists as they stand after this
                ' call.
                Me.cmdImportConnect_Click(Nothing, Nothing)
                ' These loops do not stop on a match, so the last equal entry wins, and no match
                ' leaves the current selection unchanged.
                For i As Single = 0 To cmbImportTables.Items.Count - 1
                    If Me.cmbImportTables.Items.Item(CInt(i)) = cls_ItemObject.ImportTable Then
                        Me.cmbImportTables.SelectedIndex = CInt(i)
                    End If
                Next
                For i As Single = 0 To cmbImportFieldName.Items.Count - 1
                    If Me.cmbImportFieldName.Items.Item(CInt(i)) = cls_ItemObject.ImportField Then
                        Me.cmbImportFieldName.SelectedIndex = CInt(i)
                    End If
                Next
                For i As Single = 0 To cmbRecordSelect.Items.Count - 1
                    If Me.cmbRecordSelect.Items.Item(CInt(i)) = cls_ItemObject.ImportFilterField Then
                        Me.cmbRecordSelect.SelectedIndex = CInt(i)
                    End If
                Next
                For i As Single = 0 To cmbCondition.Items.Count - 1
                    If Me.cmbCondition.Items.Item(CInt(i)) = cls_ItemObject.ImportFilterCondition Then
                        Me.cmbCondition.SelectedIndex = CInt(i)
                    End If
                Next

                Me.txtFilter.Text = cls_ItemObject.ImportFilter

            End If


            ' Read only to learn which report group the saved report belongs to.
            Dim RptMain As FenvaRel.SDL.Report = Me.SyrotorDataAccess.GetRptMain(cls_ItemObject.RptIDNum)


            Dim tempvalue As Boolean
            Dim tempvalue2 As Boolean

            ' Each index is selected in turn so SelectedValue can be compared. The loop stops at
            ' the first match, leaving that group selected and tempvalue set.
            For i As Int16 = 0 To Me.cmbRPTGrpList.Items.Count - 1
                Me.cmbRPTGrpList.SelectedIndex = i
                If Me.cmbRPTGrpList.SelectedValue = RptMain.RPTGrpIDNum Then
                    Me.cmbRPTGrpList.SelectedIndex = i
                    tempvalue = True
                    Exit For
                End If
            Next

            ' The report list is loaded only once the group is selected, and then searched the
            ' same way for the item's report number.
            If tempvalue Then
                Call LoadRptDropDown()
                For i As Int16 = 0 To Me.cmbReportList.Items.Count - 1
                    Me.cmbReportList.SelectedIndex = i
                    If Me.cmbReportList.SelectedValue = cls_ItemObject.RptIDNum Then
                        Me.cmbReportList.SelectedIndex = i
                        tempvalue2 = True
                        Exit For
                    End If
                Next

                ' ScanRPT and RefreshExportGrid run only when both the group and the report were
                ' found. Otherwise the unmatched list is cleared and an error box is shown.
                If tempvalue2 Then
                    Call ScanRPT()
                    Call RefreshExportGrid()
                Else
                    Me.cmbReportList.SelectedIndex = -1
                    MessageBox.Show("Unable to find the saved report in the list.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            Else
                ' No matching group leaves the report list unloaded and the export grid
                ' unrefreshed.
                Me.cmbRPTGrpList.SelectedIndex = -1
                MessageBox.Show("Unable to find report group.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If

    End Sub

#End Region

End Class
