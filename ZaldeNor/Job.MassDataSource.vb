' Connects the job form to an ODBC data source for mass distribution and finds its tables and
' columns. GetAllDSN fills the DSN combo with "name    (description)" entries from the ODBC driver
' manager. ConnectToDataSource takes the name back out of the selected entry and opens
' cls_DatabaseConnection, and LoadTablesNames then lists tables and views from the connection's
' schema. Choosing a table runs a query whose result schema gives the column names, and
' UpdateFieldNames copies them into every field combo. LoadMassDetail replays the same steps from
' a job's stored settings. The connect button's caption also holds the connection state:
' "Disconnect" means open, and CheckForConnection blocks master tab changes while it reads
' "Connect".
Imports System.io
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports system.Threading
Imports FenvaRel

Partial Public Class Job
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Inserts the dropped text at the current selection, which DragOver has already moved to the
    ''' point under the pointer, so the text lands where it was dropped instead of at the old caret.
    ''' </summary>
    Private Sub txtFileLocation_DragDrop(ByVal Sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFileLocation.DragDrop
        txtFileLocation.SelectedText = CStr(e.Data.GetData(DataFormats.StringFormat))
    End Sub

    ''' <summary>
    ''' Runs repeatedly while dragging. Setting a Copy effect is what makes the drop allowed at all,
    ''' and moving the zero-length selection each time keeps the insertion point tracking the
    ''' pointer for DragDrop.
    ''' </summary>
    Private Sub txtFileLocation_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFileLocation.DragOver
        e.Effect = DragDropEffects.Copy
        'Change the cusor position within the textbox to the drop location

        txtFileLocation.Select(TextBoxCursorPos(txtFileLocation, e.X, e.Y), 0)
    End Sub

    ''' <summary>
    ''' Asks the ODBC driver manager for each data source one call at a time and adds each one as
    ''' "name    (description)". ConnectToDataSource and LoadMassDetail later parse that exact
    ''' format back, so it must not change. The environment handle is released in Finally on every
    ''' path.
    ''' </summary>
    Private Sub GetAllDSN()
        Dim Env As IntPtr    ' Environment handle'
        Dim Ret As Short     ' Result'
        Dim Direction As SQLVals

        Dim ServerNameChars() As Char
        Dim DescriptionChars() As Char
        Dim ServerName As String
        Dim Description As String
        Dim ServerNameString As String
        Dim DescriptionString As String
        Dim NameLength1 As Integer
        Dim NameLength2 As Short
        Dim DescLength As Short
        Dim LCV As Integer
        Dim LCV2 As Integer

        ' If SQLAllocEnv fails or throws, Env stays zero, so both the body and the Finally release
        ' are skipped.
        Try
            'Allocate an environment handle'
            SQLAllocEnv(Env)
            'Fail on zero'
            If Env <> IntPtr.Zero Then
                NameLength2 = 0
                DescLength = 0
                Ret = 0

                'Because we only expect 65 characters from the driver, small to large uses 2 less characters.
                ServerNameChars = New [Char](64) {}
                ' Both buffers are 65 characters, but only 64 is passed as their length, so the
                ' driver never writes past them.
                DescriptionChars = New [Char](64) {}
                ServerNameString = New String(ServerNameChars)
                DescriptionString = New String(DescriptionChars)

                Direction = SQLVals.SQL_HANDLE_ENV
                NameLength1 = 0
                ServerName = ""
                Description = ""

                ' The loop stops at the first result other than SQL_SUCCESS, such as the end of
                ' the list or an error. The name and description from that last call are built but
                ' not added.
                Do While (Ret = SQLVals.SQL_SUCCESS)
                    'Get info about a list of servers
                    Ret = SQLDataSources(Env, Direction, ServerNameString, 64, NameLength2, DescriptionString, 64, DescLength)
                    'We need to remove all small to large data BEFORE reading the next value in.  
                    ServerName = ""
                    Description = ""

                    'Cut out all data outside the size of the string
                    For LCV = 0 To NameLength2 - 1
                        ' Only the first NameLength2 characters are real data, and the rest of the
                        ' buffer is padding. For example, a reported length of 7 copies characters
                        ' 0 to 6 and drops the trailing characters of the 65-character buffer.
                        ServerName = ServerName & ServerNameString.Substring(LCV, 1)
                    Next
                    'Cut out all the small to large blanks
                    For LCV2 = 0 To DescLength - 1
                        Description = Description & DescriptionString.Substring(LCV2, 1)
                    Next

                    'Add the readable value to the list box.
                    If Ret = SQLVals.SQL_SUCCESS Then cmbMDDSNList.Items.Add(ServerName & "    (" & Description & ")")
                Loop
                'Since it is possible that sql will see an entry more than once, remove all duplicates.
                If cmbMDDSNList.Items.Count > 1 Then
                    ' Walks backward and compares each entry with the one before it, so only
                    ' adjacent equal entries are removed. Removing index i never shifts i-1, which
                    ' is compared next.
                    For i As Short = CShort(cmbMDDSNList.Items.Count - 1) To 0 Step -1
                        If i <> 0 Then
                            If cmbMDDSNList.Items.Item(i) = cmbMDDSNList.Items.Item(i - 1) Then
                                cmbMDDSNList.Items.RemoveAt(i)
                            End If
                        End If
                    Next
                End If
            End If
        Finally
            'free the list, regardless of error status
            If Env <> IntPtr.Zero Then
                SQLFreeEnv(Env)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the connection. The button caption is the only record of the state, so it must be
    ''' updated on each path that opens or closes cls_DatabaseConnection. Pressing Enter now
    ''' triggers cmdSave.
    ''' </summary>
    Private Sub cmdMDautoConnect_Click() Handles cmdMDautoConnect.Click
        Dim Exp As System.Exception
        AcceptButton = cmdSave
        If cmdMDautoConnect.Text = "Disconnect" Then
            'Since we are currently connected to a data source it should be disconnected in this location.
            cls_DatabaseConnection.Close()
            'Form selection changed to Disconnected status
            cmdMDautoConnect.Text = "Connect"
        Else

            ' The caption is set to "Disconnect" before any SelectTab call below, because
            ' CheckForConnection cancels master tab changes while the caption still reads
            ' "Connect".
            Try
                'Find the DSN name
                If cmbMDDSNList.SelectedIndex = -1 Then
                    MessageBox.Show("You must select a DSN name before you connect.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                If ConnectToDataSource() Then
                    'Form selection changed to Connected status
                    cmdMDautoConnect.Text = "Disconnect"
                    MessageBox.Show("Connection for Mass Distribution data source was successful.", "Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    'cls_DatabaseConnection not active.
                    MessageBox.Show("Connection failed to the selected data source.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                If Not LoadTablesNames() Then
                    ' If the table list comes back empty or fails, the user can switch to typing
                    ' the table name. cmdFindFieldNames is wired to the same handler as the table
                    ' combo, so it loads the columns for the typed name.
                    If MessageBox.Show("Unable to read the names of the tables in the selected data source.  Do you wish to manually enter the table name?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                        cmbMDautoTables.Visible = False
                        txtMDManualTableName.Visible = True
                        cmdFindFieldNames.Visible = True
                        tabMDMaster.SelectTab("tabMDMasterAuto")
                        tabMDauto.SelectTab("tabMDautoTable")

                    Else

                        ' Declining manual entry returns the form to the disconnected state, with
                        ' the caption and the connection kept in step.
                        cmdMDautoConnect.Text = "Connect"
                        cls_DatabaseConnection.Close()
                    End If
                Else
                    tabMDMaster.SelectTab("tabMDMasterAuto")
                    tabMDauto.SelectTab("tabMDautoTable")
                End If

            Catch Exp

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds an ODBC connection string from the DSN combo text plus the user ID and password
    ''' boxes. For "Payroll    (SQL Server)", IndexOf("(") is 11, Substring(0, 10) gives "Payroll
    ''' ", and Trim leaves "Payroll". Any failure returns False instead of throwing, including text
    ''' with no "(", where the length becomes -2.
    ''' </summary>
    Private Function ConnectToDataSource() As Boolean
        Dim CurrentDSN As String
        Dim Exp As Exception
        Try
            CurrentDSN = cmbMDDSNList.Text.Substring(0, cmbMDDSNList.Text.IndexOf("(") - 1).Trim
            cls_DatabaseConnection.ConnectionString = "DSN=" & CurrentDSN & ";UID=" & txtMDautoUID.Text & ";PWD=" & txtMDautoPassword.Text & ";"
            cls_DatabaseConnection.Open()
            Return True
        Catch Exp
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Once a password is typed, Enter triggers Connect instead of Save.
    ''' </summary>
    Private Sub txtMDautoPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMDautoPassword.TextChanged
        AcceptButton = cmdMDautoConnect
    End Sub

    ''' <summary>
    ''' Keeps cls_CurrentMassSQLMode in step with the visible master tab. Selecting any other tab
    ''' leaves the mode unchanged.
    ''' </summary>
    Private Sub MDSqlModeChange() Handles tabMDMaster.SelectedIndexChanged
        If tabMDMaster.SelectedTab Is tabMDMasterAuto Then
            cls_CurrentMassSQLMode = SDL.SQLMode.AutoSQL
        ElseIf tabMDMaster.SelectedTab Is tabMDMasterManual Then
            cls_CurrentMassSQLMode = SDL.SQLMode.ManualSQL
        End If
    End Sub

    ''' <summary>
    ''' Runs before a master tab change, including programmatic SelectTab calls, and cancels it
    ''' while the caption shows the disconnected state.
    ''' </summary>
    Private Sub CheckForConnection(ByVal Sender As Object, ByVal E As TabControlCancelEventArgs) Handles tabMDMaster.Selecting
        If cmdMDautoConnect.Text = "Connect" Then
            MessageBox.Show("You must first connect to the data source.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            E.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Restores a saved mass distribution setup for the job. It finds the stored DSN in the combo,
    ''' reconnects with the stored credentials, then reloads either the table, field and variable
    ''' selections for automatic SQL or the stored statement for manual SQL. It returns False if the
    ''' DSN is missing, the connection fails, the tables cannot be listed, or anything throws.
    ''' </summary>
    Private Function LoadMassDetail(ByVal JobInfo As SDL.JobDetail) As Boolean
        Try
            Dim MassInfo As SDL.MassDistributionOptions = SyrotorDataAccess.GetMassDistribution(JobInfo.IDNum)
            Dim CurDSNName As String
            Dim Found As Boolean
            With cmbMDDSNList
                For LCV As Integer = 0 To .Items.Count - 1
                    ' Each entry is made the selection so that .Text can be read and parsed the
                    ' same way ConnectToDataSource does. On a match the loop exits with that entry
                    ' still selected, which ConnectToDataSource then uses.
                    .SelectedIndex = LCV
                    CurDSNName = .Text
                    ' A blank entry compares equal to Nothing in Visual Basic, so it is skipped
                    ' instead of reaching the "(" parsing.
                    If CurDSNName <> Nothing Then
                        CurDSNName = CurDSNName.Substring(0, CurDSNName.IndexOf("(") - 1).Trim
                        If CurDSNName = MassInfo.DSNName Then
                            Found = True
                            Exit For
                        End If
                    End If
                Next
                'The stored dsn name is not a part of the current list
                If Not Found Then
                    .SelectedIndex = -1
                    MessageBox.Show("Unable to find the stored DSN name in the current list", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End With

            txtMDautoUID.Text = MassInfo.UserID
            txtMDautoPassword.Text = MassInfo.Password

            ' The caption becomes "Disconnect" before the SelectTab calls below, so
            ' CheckForConnection lets those tab changes through.
            If ConnectToDataSource() Then
                'Form selection changed to Connected status
                cmdMDautoConnect.Text = "Disconnect"
            Else
                'cls_DatabaseConnection not active.
                MessageBox.Show("Connection failed to the selected data source.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If


            If MassInfo.SQLmode = SDL.SQLMode.AutoSQL Then
                cls_CurrentMassSQLMode = SDL.SQLMode.AutoSQL
                If Not LoadTablesNames() Then
                    Return False
                End If
                Dim FoundSelectedTable As Boolean
                With cmbMDautoTables
                    'No "." so just the file name is stored
                    If MassInfo.SelectedTable.IndexOf(".") = -1 Then
                        'Make sure that the second part of the table name does not have any qualifiers.  (this will cause a mismatched table name when used in a compare)
                        Dim SanitizedFieldName As String
                        For Each element As String In .Items
                            SanitizedFieldName = element
                            'remove all qualifiers from the name
                            SanitizedFieldName = SanitizedFieldName.Substring(SanitizedFieldName.IndexOf(".") + 1)
                            If SanitizedFieldName = MassInfo.SelectedTable Then
                                .Text = element
                                FoundSelectedTable = True
                                Exit For
                            End If
                        Next
                    Else
                        For Each element As String In .Items
                            If element = MassInfo.SelectedTable Then
                                .Text = element
                                FoundSelectedTable = True
                                Exit For
                            End If
                        Next
                    End If
                    ' When the stored table is not listed, the form switches to the manual
                    ' table-name box filled with the stored name, so the rest of the restore can
                    ' go on.
                    If Not FoundSelectedTable Then
                        'because we are loading from the db we know the set is good.
                        MessageBox.Show("Failed to find table in list")
                        '...but the value is not in the current subset listing.
                        .SelectedIndex = -1
                        cmbMDautoTables.Visible = False
                        cmdFindFieldNames.Visible = True
                        txtMDManualTableName.Visible = True
                        txtMDManualTableName.Text = MassInfo.SelectedTable
                    End If
                End With

                ' Each record-select level loads only when the level before it loaded and its link
                ' field holds text. For example, with Link1 empty, only the first record select is
                ' restored.
                If LoadRecordSelect1(MassInfo) Then
                    If MassInfo.Link1 <> Nothing Or MassInfo.Link1 <> "" Then
                        If LoadRecordSelect2(MassInfo) Then
                            If MassInfo.Link2 <> Nothing Or MassInfo.Link2 <> "" Then
                                If LoadRecordSelect3(MassInfo) Then
                                    If MassInfo.Link3 <> Nothing Or MassInfo.Link3 <> "" Then
                                        If LoadRecordSelect4(MassInfo) Then
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                LoadVariable1(MassInfo)
                LoadVariable2(MassInfo)
                LoadVariable3(MassInfo)
                LoadVariable4(MassInfo)
                LoadVariable5(MassInfo)
                LoadVariable6(MassInfo)
                LoadVariable7(MassInfo)
                LoadVariable8(MassInfo)
                LoadVariable9(MassInfo)
                LoadVariable10(MassInfo)

                ' The completion field and the logging checkbox are restored only when logging was
                ' enabled for the job.
                If MassInfo.EnableMassLogging = SDL.EnabledDisabled.Enabled Then
                    LoadCompletion1(MassInfo)
                    chkAutoEnableMassLogging.Checked = True
                Else
                    chkAutoEnableMassLogging.Checked = False
                End If

                tabMDMaster.SelectTab("tabMDMasterAuto")
                tabMDauto.SelectTab("tabMDautoPreview")

            ElseIf MassInfo.SQLmode = SDL.SQLMode.ManualSQL Then
                cls_CurrentMassSQLMode = SDL.SQLMode.ManualSQL
                ' The execute handler is called directly with Nothing for both arguments, so it
                ' must not rely on them. Running the stored SQL rebuilds the column list before
                ' the manual variables are restored against it.
                txtMDCurrentSQL.Text = MassInfo.SQLText
                'Set up the sql object and the list of columns
                cmdMDmanualExecuteSQL_Click(Nothing, Nothing)

                LoadManualVariable1(MassInfo)
                LoadManualVariable2(MassInfo)
                LoadManualVariable3(MassInfo)
                LoadManualVariable4(MassInfo)
                LoadManualVariable5(MassInfo)
                LoadManualVariable6(MassInfo)
                LoadManualVariable7(MassInfo)
                LoadManualVariable8(MassInfo)
                LoadManualVariable9(MassInfo)
                LoadManualVariable10(MassInfo)

                If MassInfo.EnableMassLogging = SDL.EnabledDisabled.Enabled Then
                    LoadManualCompletion1(MassInfo)
                    chkManEnableMassLogging.Checked = True
                Else
                    chkManEnableMassLogging.Checked = False
                End If


                tabMDMaster.SelectTab("tabMDMasterManual")
                tabMasterManual.SelectTab("tabManualPreview")

            End If
            Return True
        Catch Exp As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Fills the table combo from the connection's "Tables" schema, then adds views from the
    ''' "Views" schema. The raw schemas are also bound to the hidden detail grids. It returns False
    ''' when nothing was listed or the schema query throws.
    ''' </summary>
    Private Function LoadTablesNames() As Boolean
        Try
            Dim TableSchema As DataTable = Nothing
            Dim TableName As String
            cmbMDautoTables.Items.Clear()
            Dim tableSchem As String = Nothing
            TableSchema = cls_DatabaseConnection.GetSchema("Tables")
            ' Columns are scanned in schema order, so the schema prefix is applied only if
            ' TABLE_SCHEM comes before TABLE_NAME. A row with a null schema gives just the bare
            ' table name, because tableSchem is reset for each row.
            For Each Row As DataRow In TableSchema.Rows
                tableSchem = Nothing
                For Each column As DataColumn In TableSchema.Columns
                    If column.ColumnName.ToLower = "table_schem" Then
                        If Not IsDBNull(Row(column)) Then
                            tableSchem = Row(column) + "."
                        End If
                    ElseIf column.ColumnName.ToLower = "table_name" Then
                        If Not tableSchem Is Nothing Then
                            cmbMDautoTables.Items.Add(tableSchem + Row(column))
                        Else
                            cmbMDautoTables.Items.Add(Row(column))
                        End If
                    End If
                Next
            Next

            grdMDtestTable.DataSource = TableSchema


            Dim Viewschema As DataTable = Nothing
            Dim BadData As Boolean
            Viewschema = cls_DatabaseConnection.GetSchema("Views")
            ' Views whose schema is sys or information_schema are left out, and the rest are added
            ' without a schema prefix. BadData is cleared after each row so one excluded view does
            ' not hide the next.
            For Each Row As DataRow In Viewschema.Rows
                For Each column As DataColumn In Viewschema.Columns
                    If column.ColumnName.ToLower = "table_schem" Then
                        If Row(column).ToString.ToLower = "sys" Then
                            BadData = True
                        ElseIf Row(column).ToString.ToLower = "information_schema" Then
                            BadData = True
                        Else

                        End If
                    End If
                    If column.ColumnName.ToLower = "table_name" Then
                        If Not BadData Then
                            cmbMDautoTables.Items.Add(Row(column))
                        End If
                    End If
                Next
                BadData = False
            Next

            grdMDtestView.DataSource = Viewschema

            If cmbMDautoTables.Items.Count = 0 Then
                Return False
            End If

            Return True
        Catch Exp As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The field grid's visibility is taken as the state of all three detail grids, and the button
    ''' caption is kept in step with it.
    ''' </summary>
    Private Sub cmdMDShowDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMDShowDetails.Click
        If grdMDtestField.Visible Then
            cmdMDShowDetails.Text = "Show Details"
            grdMDtestField.Visible = False
            grdMDtestTable.Visible = False
            grdMDtestView.Visible = False
        Else
            cmdMDShowDetails.Text = "Hide Details"
            grdMDtestField.Visible = True
            grdMDtestTable.Visible = True
            grdMDtestView.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Shared by the table combo and the find-fields button. A selected table takes priority over a
    ''' typed one. If both are empty, the previous cls_ActiveTableName is kept.
    ''' </summary>
    Private Sub cmbMDautoTables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMDautoTables.SelectedIndexChanged, cmdFindFieldNames.Click
        If cmbMDautoTables.Text <> "" Then
            cls_ActiveTableName = cmbMDautoTables.Text
        ElseIf txtMDManualTableName.Text <> "" Then
            cls_ActiveTableName = txtMDManualTableName.Text
        End If

        If cls_ActiveTableName.StartsWith("[") Then
            ' A name kept from an earlier pass is already quoted.
        ElseIf cls_ActiveTableName.IndexOf(".") > 0 Then
            Dim Parts() As String
            Parts = cls_ActiveTableName.Split(".")
            cls_ActiveTableName = "[" + Parts(0) + "].[" + Parts(1) + "]"
        Else
            cls_ActiveTableName = "[" + cls_ActiveTableName + "]"
        End If

        ' If the bracketed name fails, the raw combo text is tried next. When that works,
        ' cls_ActiveTableName goes back to the unbracketed name so later queries use the form that
        ' succeeded.
        If Not LoadFieldNames(cls_ActiveTableName) Then
            If Not LoadFieldNames(cmbMDautoTables.Text) Then
                MessageBox.Show("Error: " & cmbMDautoTables.Text)
                If MessageBox.Show("Failed to retrieve the collection of column names for the selected table." & Microsoft.VisualBasic.vbCrLf & " Do you wish to change to manual mode and enter the SQL statment?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                    tabMDMaster.SelectTab("tabMDMasterManual")
                    tabMasterManual.SelectTab("tabManualSQL")
                Else
                    tabMDMaster.SelectTab("tabMDMasterAuto")
                    tabMDauto.SelectTab("tabMDautoRecord")
                End If
            Else
                tabMDMaster.SelectTab("tabMDMasterAuto")
                tabMDauto.SelectTab("tabMDautoRecord")
                If cmbMDautoTables.Text <> "" Then
                    cls_ActiveTableName = cmbMDautoTables.Text
                ElseIf txtMDManualTableName.Text <> "" Then
                    cls_ActiveTableName = txtMDManualTableName.Text
                End If
            End If
        Else
            tabMDMaster.SelectTab("tabMDMasterAuto")
            tabMDauto.SelectTab("tabMDautoRecord")
        End If
    End Sub

    ''' <summary>
    ''' Gets the column names for a table by running "Select * from" the given name. It first reads
    ''' the result's key-info schema table. If that throws or gives no ColumnName entries, it runs
    ''' the query again with SingleRow and reads the names from the reader's fields. Either path
    ''' clears and refills every field combo, and the caller must pass an already quoted or valid
    ''' table name.
    ''' </summary>
    Private Function LoadFieldNames(ByVal TableName As String) As Boolean
        Dim FieldSelectCommand As New Odbc.OdbcCommand("Select * from " & TableName, cls_DatabaseConnection)
        Dim FieldNameReader As Odbc.OdbcDataReader = Nothing
        Dim FieldNameTable As DataTable = Nothing
        Dim Found As Boolean
        Try
            FieldNameReader = FieldSelectCommand.ExecuteReader(CommandBehavior.KeyInfo)
            FieldNameTable = FieldNameReader.GetSchemaTable
            grdMDtestField.DataSource = FieldNameTable
            ClearFieldComboBoxes()
            For Each Row As DataRow In FieldNameTable.Rows
                For Each column As DataColumn In FieldNameTable.Columns
                    If column.ColumnName.ToLower = "columnname" Then
                        Found = True
                        UpdateFieldNames(Row(column))
                    End If
                Next
            Next
            ' Raising an error when no ColumnName column exists sends control to the second method
            ' in the Catch block.
            If Not Found Then Err.Raise(100)
            Return True
        Catch Exp As Exception
            Try
                If Not FieldNameReader Is Nothing Then
                    If Not FieldNameReader.IsClosed Then
                        FieldNameReader.Close()
                    End If
                End If
                ' The first reader is closed before this point because the connection cannot run a
                ' second reader while the first is still open.
                FieldNameReader = FieldSelectCommand.ExecuteReader(CommandBehavior.SingleRow)
                FieldNameReader.Read()

                ClearFieldComboBoxes()
                For LCV As Short = 0 To FieldNameReader.FieldCount - 1
                    Found = True
                    UpdateFieldNames(FieldNameReader.GetName(LCV))
                Next
                ' A result with no fields leaves Found false, which ends in a False return through
                ' the inner Catch.
                If Not Found Then Err.Raise(100)
                FieldNameReader.Close()
                Return True
            Catch SexyErr As Exception
                If Not FieldNameReader Is Nothing Then
                    If Not FieldNameReader.IsClosed Then
                        FieldNameReader.Close()
                    End If
                End If
                Return False
            End Try

        Finally
            ' The reader is closed on every path out of the method, so cls_DatabaseConnection
            ' stays free for the next command.
            If Not FieldNameReader Is Nothing Then
                If Not FieldNameReader.IsClosed Then
                    FieldNameReader.Close()
                End If
            End If
        End Try

    End Function

    ''' <summary>
    ''' Empties the same 18 combos that UpdateFieldNames fills. The two lists must be kept matched,
    ''' or a combo would keep stale columns or miss new ones.
    ''' </summary>
    Private Sub ClearFieldComboBoxes()
        cmbMDVarLink1.Items.Clear()
        cmbMDVarLink2.Items.Clear()
        cmbMDVarLink3.Items.Clear()
        cmbMDVarLink4.Items.Clear()
        cmbMDVarLink5.Items.Clear()
        cmbMDVarLink6.Items.Clear()
        cmbMDVarLink7.Items.Clear()
        cmbMDVarLink8.Items.Clear()
        cmbMDVarLink9.Items.Clear()
        cmbMDVarLink10.Items.Clear()
        cmbMDRecordSelect1.Items.Clear()
        cmbMDRecordSelect2.Items.Clear()
        cmbMDRecordSelect3.Items.Clear()
        cmbMDRecordSelect4.Items.Clear()
        cmbMDCompletion1.Items.Clear()
        cmbMDAutoLoggingFieldStart.Items.Clear()
        cmbMDAutoLoggingFieldComplete.Items.Clear()
        cmbMDAutoLoggingFieldFailed.Items.Clear()
    End Sub

    ''' <summary>
    ''' Adds one column name to every variable-link, record-select, completion and logging combo, so
    ''' all of them offer the same choices in schema order.
    ''' </summary>
    Private Sub UpdateFieldNames(ByVal FieldName As String)
        cmbMDVarLink1.Items.Add(FieldName)
        cmbMDVarLink2.Items.Add(FieldName)
        cmbMDVarLink3.Items.Add(FieldName)
        cmbMDVarLink4.Items.Add(FieldName)
        cmbMDVarLink5.Items.Add(FieldName)
        cmbMDVarLink6.Items.Add(FieldName)
        cmbMDVarLink7.Items.Add(FieldName)
        cmbMDVarLink8.Items.Add(FieldName)
        cmbMDVarLink9.Items.Add(FieldName)
        cmbMDVarLink10.Items.Add(FieldName)
        cmbMDRecordSelect1.Items.Add(FieldName)
        cmbMDRecordSelect2.Items.Add(FieldName)
        cmbMDRecordSelect3.Items.Add(FieldName)
        cmbMDRecordSelect4.Items.Add(FieldName)
        cmbMDCompletion1.Items.Add(FieldName)

        cmbMDAutoLoggingFieldStart.Items.Add(FieldName)
        cmbMDAutoLoggingFieldComplete.Items.Add(FieldName)
        cmbMDAutoLoggingFieldFailed.Items.Add(FieldName)
    End Sub


#End Region
   
End Class
