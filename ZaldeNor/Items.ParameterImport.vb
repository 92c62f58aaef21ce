' Manages the ODBC import part of the Items form: it lists tables, views and stored procedures
' from cls_DatabaseConnection, lists the columns of the chosen source, and previews the chosen
' column's values in grdImportPreview. Choosing a source calls LoadFieldNames, which fills the
' field and record-select combos, and then ExecuteSQL; each later change to the field, the
' record-select column, the condition or the filter text runs ExecuteSQL again. Stored procedures
' carry an "SP:" prefix in cmbImportTables, and that prefix decides both the SQL that is built and
' whether record selection is shown. The remaining handlers keep right-click row selection in two
' grids, colour over-long name and description text, guard tab switching and open the report
' dialog.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports FenvaRel
Imports System.Data.Odbc
Imports DevComponents.DotNetBar
Imports System.Drawing.Drawing2D
Imports DevComponents.Editors
Imports DevComponents.AdvTree


Partial Public Class Items
    Inherits System.Windows.Forms.Form

    Public Delegate Sub ItemSavedEventHandler()

    ''' <summary>
    ''' The values match ODBC C API constants. VB allows several members to share a value (three
    ''' here are 1), so turning 1 back into a name does not pick out a single member.
    ''' </summary>
    Enum SQLVals
        SQL_HANDLE_ENV = 1 ';  /* SQLAllocEnv */
        SQL_SUCCESS = 0
        SQL_SUCCESS_WITH_INFO = 1
        SQL_NO_DATA = 100
        SQL_ATTR_ODBC_VERSION = 200 '/* SQLSetEnvAttr */
        SQL_OV_ODBC3 = 3
        SQL_FETCH_NEXT = 1
        SQL_FETCH_FIRST = 2
        MAX_DSN_LENGTH = 32

    End Enum


#Region "REGION 5: FUNCTIONS AND PROCEDURES USED BY FORM ONLY"

    ''' <summary>
    ''' Rebuilds cmbImportTables from schema collections in this order: tables, views, then
    ''' procedures, one collection for each ticked box. It returns False when nothing was added,
    ''' which includes the case where no box is ticked. It also returns False when any GetSchema
    ''' call throws, and the entries added before the throw stay in the list.
    ''' </summary>
    Private Function LoadTablesNames() As Boolean

        Try
            Dim cls_TableInfo As DataTable = Nothing

            cmbImportTables.Items.Clear()

            If chkImportTables.Checked = True Then

                ' Column names in ODBC schema tables differ between drivers, so the column is
                ' found by its lower-cased name rather than by its index. Tables are not filtered
                ' by schema.
                cls_TableInfo = cls_DatabaseConnection.GetSchema("Tables")

                For Each drTable As DataRow In cls_TableInfo.Rows
                    For Each dcColumn As DataColumn In cls_TableInfo.Columns
                        If dcColumn.ColumnName.ToLower() = "table_name" Then
                            cmbImportTables.Items.Add(drTable(dcColumn))
                        End If
                    Next
                Next

            End If

            If chkImportViews.Checked = True Then

                cls_TableInfo = cls_DatabaseConnection.GetSchema("Views")

                For Each drTable As DataRow In cls_TableInfo.Rows
                    For Each dcColumn As DataColumn In cls_TableInfo.Columns
                        ' Views are kept only if their schema is neither sys nor
                        ' information_schema. If the driver has no table_schem column, no views
                        ' are added.
                        If dcColumn.ColumnName.ToLower() = "table_schem" Then
                            If drTable(dcColumn).ToString().ToLower() <> "sys" Then
                                If drTable(dcColumn).ToString().ToLower() <> "information_schema" Then
                                    For Each dcChildColum As DataColumn In cls_TableInfo.Columns
                                        If dcChildColum.ColumnName.ToLower() = "table_name" Then
                                            cmbImportTables.Items.Add(drTable(dcChildColum))
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If

                        End If
                    Next

                Next

            End If

            If chkImportProcedures.Checked = True Then

                cls_TableInfo = cls_DatabaseConnection.GetSchema("Procedures")

                For Each drTable As DataRow In cls_TableInfo.Rows
                    For Each dcColumn As DataColumn In cls_TableInfo.Columns
                        ' Only the sys schema is excluded for procedures, and the name column is
                        ' procedure_name.
                        If dcColumn.ColumnName.ToLower() = "procedure_schem" Then

                            If drTable(dcColumn).ToString().ToLower() <> "sys" Then
                                For Each dcChildColum As DataColumn In cls_TableInfo.Columns
                                    If dcChildColum.ColumnName.ToLower() = "procedure_name" Then
                                        Dim strName As String = CStr(drTable(dcChildColum))
                                        ' Cuts the name at the first semicolon, so "GetItems;1"
                                        ' becomes "GetItems" and is listed as "SP:GetItems".
                                        If strName.IndexOf(";") >= 0 Then strName = strName.Substring(0, strName.IndexOf(";"))
                                        cmbImportTables.Items.Add("SP:" & strName)
                                        Exit For
                                    End If
                                Next

                            End If

                        End If
                    Next

                Next

            End If

            If cmbImportTables.Items.Count = 0 Then Return False

            Return True

        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Tries two ways to get column names and puts the same list into cmbImportFieldName and
    ''' cmbRecordSelect. It returns False only when the second way also fails.
    ''' </summary>
    Private Function LoadFieldNames(ByVal TableName As String) As Boolean

        Dim cmd As New OdbcCommand("", cls_DatabaseConnection)

        ' An "SP:" anywhere in the text makes this an EXEC, and Replace removes every occurrence
        ' of the prefix. Tables are read with TOP 1 so that little data is fetched.
        If TableName.IndexOf("SP:") >= 0 Then
            cmd.CommandText = "EXEC [" & TableName.Replace("SP:", "") & "]"
        Else
            cmd.CommandText = "Select top 1 * from [" & TableName & "]"
        End If


        Dim myReader As OdbcDataReader = Nothing
        Dim drTableProperties As DataTable = Nothing
        Dim blnFoundColumn As Boolean = False

        Try
            ' KeyInfo asks the driver for full column metadata, so that GetSchemaTable has a
            ' ColumnName column to read.
            myReader = cmd.ExecuteReader(CommandBehavior.KeyInfo)

            drTableProperties = myReader.GetSchemaTable

            cmbImportFieldName.Items.Clear()
            cmbRecordSelect.Items.Clear()

            For Each drTable As DataRow In drTableProperties.Rows
                For Each dcColumn As DataColumn In drTableProperties.Columns
                    If dcColumn.ColumnName.ToLower() = "columnname" Then
                        blnFoundColumn = True
                        cmbImportFieldName.Items.Add(drTable(dcColumn))
                        cmbRecordSelect.Items.Add(drTable(dcColumn))
                    End If
                Next
            Next

            ' Err.Raise throws on purpose here, so that control falls into the Catch fallback when
            ' the schema table had no ColumnName column.
            If blnFoundColumn = False Then
                Err.Raise(100)
            End If

        Catch ex As Exception

            Try

                ' The first reader must be closed before the command can execute again on the same
                ' connection.
                If Not myReader Is Nothing Then
                    If myReader.IsClosed = False Then
                        myReader.Close()
                    End If

                End If

                ' The names come from FieldCount and GetName, so they are read even when Read
                ' finds no row. With FieldCount 0 the loop runs 0 To -1, which does nothing, so
                ' the flag stays False and the Err.Raise leads to Return False.
                myReader = cmd.ExecuteReader(Data.CommandBehavior.SingleRow)
                myReader.Read()

                cmbImportFieldName.Items.Clear()
                cmbRecordSelect.Items.Clear()

                For shIndex As Short = 0 To CShort(myReader.FieldCount - 1)
                    blnFoundColumn = True
                    cmbImportFieldName.Items.Add(myReader.GetName(shIndex))
                    cmbRecordSelect.Items.Add(myReader.GetName(shIndex))
                Next

                If blnFoundColumn = False Then
                    Err.Raise(100)
                End If

                myReader.Close()

            Catch ex2 As Exception

                If Not myReader Is Nothing Then
                    If myReader.IsClosed = False Then
                        myReader.Close()
                    End If
                End If

                Return False

            End Try

        Finally

            ' Runs on every exit, including the Return False from the inner Catch, so the reader
            ' never stays open.
            If Not myReader Is Nothing Then
                If myReader.IsClosed = False Then
                    myReader.Close()
                End If
            End If

        End Try


        Return True

    End Function

#End Region


    ''' <summary>
    ''' The grid is unbound first, because a DataGridView refuses to clear rows or columns while it
    ''' has a DataSource. Record selection is hidden for procedures because the EXEC path of
    ''' ExecuteSQL takes no filter.
    ''' </summary>
    Private Sub cmbImportTables_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbImportTables.SelectedIndexChanged


        If grdImportPreview.DataSource Is Nothing = False Then
            grdImportPreview.DataSource = Nothing
        End If

        grdImportPreview.Rows.Clear()
        grdImportPreview.Columns.Clear()

        If cmbImportTables.Text.IndexOf("SP:") >= 0 Then
            grpImportRecordSelection.Visible = False
        Else
            grpImportRecordSelection.Visible = True
        End If

        ' Load Fields
        If LoadFieldNames(cmbImportTables.Text) = False Then
            Windows.Forms.MessageBox.Show("Failed to retrieve the collection of column names for the selected table.", "Warning", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
        Else
            ' The preview runs only after the fields load. ExecuteSQL does nothing until
            ' cmbImportFieldName has text.
            ExecuteSQL()
        End If

    End Sub

    Private Sub cmbRecordSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRecordSelect.SelectedIndexChanged

        ' These controls are enabled once something is chosen and are never disabled again here.
        If cmbRecordSelect.SelectedIndex >= 0 Then
            cmbCondition.Enabled = True
        End If

        ExecuteSQL()

    End Sub

    Private Sub cmbCondition_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCondition.SelectedIndexChanged

        If cmbCondition.SelectedIndex >= 0 Then
            txtFilter.Enabled = True
        End If

        ExecuteSQL()

    End Sub

    ''' <summary>
    ''' One handler serves all three radio buttons. Disabled hides all three groups, while the other
    ''' two options show only the ODBC group and leave the table and record groups as they were.
    ''' </summary>
    Private Sub optImportType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optImportTypeDynamic.CheckedChanged, optImportTypeStatic.CheckedChanged, optImportTypeDisabled.CheckedChanged

        If optImportTypeDisabled.Checked = True Then
            grpImportODBC.Visible = False
            grpImportTable.Visible = False
            grpImportRecordSelection.Visible = False
        Else
            grpImportODBC.Visible = True
        End If


    End Sub

    ''' <summary>
    ''' Does nothing until both the field combo and the source combo have text. A procedure is run
    ''' in full and its first result table is bound. If a column matches the chosen field, ignoring
    ''' case, the grid is rebuilt as one unbound read-only column of that column's values. For
    ''' example, a procedure that returns Id and Name with field "name" shows one "name" column;
    ''' with no match, the whole result stays bound.
    ''' </summary>
    Private Sub ExecuteSQL()


        Dim da As OdbcDataAdapter = Nothing
        Dim ds As DataSet = Nothing

        If cmbImportFieldName.Text = "" Then
            Exit Sub
        End If

        If cmbImportTables.Text = "" Then
            Exit Sub
        End If

        Try

            If cmbImportTables.Text.IndexOf("SP:") >= 0 Then

                da = New OdbcDataAdapter("EXEC [" & cmbImportTables.Text.Replace("SP:", "") & "]", cls_DatabaseConnection)
                ds = New DataSet
                da.Fill(ds)

                grdImportPreview.DataSource = ds.Tables(0)

                For Each dc As DataColumn In ds.Tables(0).Columns
                    If dc.ColumnName.ToLower() = cmbImportFieldName.Text.ToLower() Then
                        grdImportPreview.DataSource = Nothing
                        grdImportPreview.Rows.Clear()
                        grdImportPreview.Columns.Clear()

                        grdImportPreview.Columns.Add("Main1", cmbImportFieldName.Text)
                        grdImportPreview.Columns.Item(0).ReadOnly = True

                        For Each dr As DataRow In ds.Tables(0).Rows
                            grdImportPreview.Rows.Add(dr(dc))
                            ' When AllowMulti reads "false" only the first row is added. This
                            ' check lower-cases the text but does not trim it, unlike the check in
                            ' TabControl1_Selecting.
                            If txtFieldAllowMulti.Text.ToLower() = "false" Then
                                Exit For
                            End If
                        Next

                    End If
                Next

                grdImportPreview.Visible = True
                txtSQLError.Visible = False

            Else

                ' For example, field Qty, table Orders, record column Status, condition "=" and
                ' filter "Open" give Select [Qty]  from  [Orders] Where [Status] =? with "Open"
                ' bound to the "?". The condition text is inserted exactly as chosen.
                Dim strSQL As String = "Select [" & cmbImportFieldName.Text & "]  from  [" & cmbImportTables.Text & "]"

                If txtFilter.Text <> "" Then
                    strSQL = strSQL & " Where [" & cmbRecordSelect.Text & "] " & cmbCondition.Text & "?"
                End If

                da = New OdbcDataAdapter(strSQL, cls_DatabaseConnection)
                If txtFilter.Text <> "" Then
                    ' ODBC parameters are positional and bind to "?" in order, so the name
                    ' "@Filter" has no effect on the binding.
                    da.SelectCommand.Parameters.AddWithValue("@Filter", txtFilter.Text)
                End If
                ds = New DataSet

                da.Fill(ds, "[" & cmbImportTables.Text & "]")

                grdImportPreview.DataSource = ds.Tables(0)

                grdImportPreview.Visible = True
                txtSQLError.Visible = False

            End If

        Catch ex As Exception
            ' On any error the grid is hidden and the driver's message is shown in its place.
            grdImportPreview.Visible = False
            txtSQLError.Visible = True
            txtSQLError.Text = "SQL Error: " & vbLf & ex.Message
        Finally
            da.Dispose()
        End Try

    End Sub

    Private Sub cmbImportFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbImportFieldName.SelectedIndexChanged

        ExecuteSQL()

    End Sub

    Private Sub txtFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilter.TextChanged
        ' Each keystroke runs the query again against the database.
        ExecuteSQL()
    End Sub

    ''' <summary>
    ''' The multi-value notice is shown whenever the AllowMulti text, trimmed and lower-cased, is
    ''' not "true". It is shown even when the switch is then cancelled. The switch goes ahead only
    ''' when cmbDynamicVari1 reads exactly "ODBC Import".
    ''' </summary>
    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting

        If txtFieldAllowMulti.Text.ToLower().Trim() <> "true" Then
            Windows.Forms.MessageBox.Show("The selected parameter does not allow multiple values." & vbLf & "Only a single value will bw returned if you continue", "Warning", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        End If

        If cmbDynamicVari1.Text <> "ODBC Import" Then
            Windows.Forms.MessageBox.Show("You must either select 'ODBC Import' from the variable drop down list or edit a stored value that uses the ODBC Import variable before switching tabs.", "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            e.Cancel = True

        End If


    End Sub


    Private Sub btnAddReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddReport.Click

        ' The wait cursor covers only the ReportObject constructor, and report groups reload only
        ' when the dialog returns OK.
        Me.Cursor = Cursors.WaitCursor

        Dim formReport As New ReportObject(SyrotorDataAccess, 0)

        Me.Cursor = Cursors.Default

        If formReport.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LoadReportGroups()
        End If

    End Sub

    ''' <summary>
    ''' A right-click on a cell selects that row only when it is not already selected, so an
    ''' existing multi-row selection survives a right-click inside it. HitTest is a late-bound call
    ''' on sender, and clicks on headers are ignored.
    ''' </summary>
    Private Sub grdParameters_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdParameters.MouseDown

        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim hti As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If hti.Type = DataGridViewHitTestType.Cell Then
                If Not grdParameters.Rows(hti.RowIndex).Selected Then
                    grdParameters.ClearSelection()
                    grdParameters.Rows(hti.RowIndex).Selected = True
                End If
            End If
        End If

    End Sub

    Private Sub grdExports_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdExports.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim hti As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If hti.Type = DataGridViewHitTestType.Cell Then
                If Not grdExports.Rows(hti.RowIndex).Selected Then
                    grdExports.ClearSelection()
                    grdExports.Rows(hti.RowIndex).Selected = True
                End If
            End If
        End If

    End Sub

    Private Sub chkShowIDs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowIDs.CheckedChanged
        RefreshExportGrid()


    End Sub

    ''' <summary>
    ''' Tag holds the length limit, and the box turns red once the length reaches it: with Tag 50, a
    ''' text of 50 characters is already red. A box with no Tag is never coloured, and Color.Empty
    ''' brings back the default colour.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged

        Dim ctrlTmp As TextBox = sender

        If ctrlTmp.Tag <> Nothing Then
            If ctrlTmp.Text.Length >= ctrlTmp.Tag Then
                ctrlTmp.BackColor = Color.Red
            Else
                ctrlTmp.BackColor = Color.Empty
            End If
        End If

    End Sub

    Private Sub txtDescription_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged
        Dim ctrlTmp As TextBox = sender

        ' Same rule as txtName, with Tag as the limit and red from the limit onward.
        If ctrlTmp.Tag <> Nothing Then
            If ctrlTmp.Text.Length >= ctrlTmp.Tag Then
                ctrlTmp.BackColor = Color.Red
            Else
                ctrlTmp.BackColor = Color.Empty
            End If
        End If
    End Sub


    Private Sub grdParameters_CellContentClick_1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdParameters.CellContentClick

    End Sub

End Class
