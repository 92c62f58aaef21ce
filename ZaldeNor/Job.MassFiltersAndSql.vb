' Builds SQL queries for mass distribution and previews their results, either from the filter
' controls or from SQL typed by hand. On the automatic path, the ten variable-link boxes form a
' bracketed column list in cls_SQLSelect, and four chained filter rows form a WHERE clause in
' cls_SQLWhere. Every change then passes through GenerateSQLText, which writes the statement into
' txtMDautoCurrentSQL, and ExecuteSQL runs it over ODBC into a preview grid. On the manual path,
' the field list of the typed SQL refills the manual link boxes, keeping earlier choices through
' each box's Tag, and the typed statement fills a second grid. The LoadRecordSelect functions
' restore saved options into the first two filter rows.
Imports System.DirectoryServices
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar

Partial Public Class Job
    Inherits System.Windows.Forms.Form

#Region " SDL Mass Distribution "

    ''' <summary>
    ''' One handler serves all ten link boxes and rebuilds cls_SQLSelect from scratch in box order,
    ''' skipping empty boxes. For example, if box 1 holds Name and box 3 holds City, it produces
    ''' "[Name], [City]" once the trailing comma is removed. The query text and preview are then
    ''' regenerated.
    ''' </summary>
    Private Sub VariableLink_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMDVarLink1.SelectedIndexChanged, cmbMDVarLink2.SelectedIndexChanged, cmbMDVarLink3.SelectedIndexChanged, cmbMDVarLink4.SelectedIndexChanged, cmbMDVarLink5.SelectedIndexChanged, cmbMDVarLink6.SelectedIndexChanged, cmbMDVarLink7.SelectedIndexChanged, cmbMDVarLink8.SelectedIndexChanged, cmbMDVarLink9.SelectedIndexChanged, cmbMDVarLink10.SelectedIndexChanged

        cls_SQLSelect = ""
        If cmbMDVarLink1.Text <> "" Then cls_SQLSelect &= "[" & cmbMDVarLink1.Text & "],"
        If cmbMDVarLink2.Text <> "" Then cls_SQLSelect &= " [" & cmbMDVarLink2.Text & "],"
        If cmbMDVarLink3.Text <> "" Then cls_SQLSelect &= " [" & cmbMDVarLink3.Text & "],"
        If cmbMDVarLink4.Text <> "" Then cls_SQLSelect &= " [" & cmbMDVarLink4.Text & "],"
        If cmbMDVarLink5.Text <> "" Then cls_SQLSelect &= " [" & cmbMDVarLink5.Text & "],"
        If cmbMDVarLink6.Text <> "" Then cls_SQLSelect &= " [" & cmbMDVarLink6.Text & "],"
        If cmbMDVarLink7.Text <> "" Then cls_SQLSelect &= " [" & cmbMDVarLink7.Text & "],"
        If cmbMDVarLink8.Text <> "" Then cls_SQLSelect &= " [" & cmbMDVarLink8.Text & "],"
        If cmbMDVarLink9.Text <> "" Then cls_SQLSelect &= " [" & cmbMDVarLink9.Text & "],"
        If cmbMDVarLink10.Text <> "" Then cls_SQLSelect &= " [" & cmbMDVarLink10.Text & "],"
        ' Length is an Integer, and any nonzero value counts as True, so the trailing comma is
        ' removed only when at least one column was added. When no column was added the string
        ' stays empty, and GenerateSQLText then falls back to "*".
        If cls_SQLSelect.Length Then cls_SQLSelect = cls_SQLSelect.Substring(0, cls_SQLSelect.Length - 1)
        GenerateSQLText()

    End Sub

    ''' <summary>
    ''' Setting SelectedIndex to -1 raises SelectedIndexChanged on each box whose selection actually
    ''' changes. Each such box therefore rebuilds the column list and reruns the preview query, one
    ''' box at a time.
    ''' </summary>
    Private Sub cmdMDClearLinking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMDClearLinking.Click

        cmbMDVarLink1.SelectedIndex = -1
        cmbMDVarLink2.SelectedIndex = -1
        cmbMDVarLink3.SelectedIndex = -1
        cmbMDVarLink4.SelectedIndex = -1
        cmbMDVarLink5.SelectedIndex = -1
        cmbMDVarLink6.SelectedIndex = -1
        cmbMDVarLink7.SelectedIndex = -1
        cmbMDVarLink8.SelectedIndex = -1
        cmbMDVarLink9.SelectedIndex = -1
        cmbMDVarLink10.SelectedIndex = -1

    End Sub


    ''' <summary>
    ''' Filter rows unlock step by step: choosing a column enables the condition box, and choosing a
    ''' condition enables the value box. A deselection (-1) disables nothing here, but the WHERE
    ''' clause is still rebuilt on every change.
    ''' </summary>
    Private Sub cmbMDRecordSelect1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMDRecordSelect1.SelectedIndexChanged

        If cmbMDRecordSelect1.SelectedIndex >= 0 Then
            cmbMDCondition1.Enabled = True
        End If
        GenerateWhere()

    End Sub

    ''' <summary>
    ''' Second step of row 1; enabling the value box lets a filter value be typed, and the WHERE
    ''' clause is rebuilt either way.
    ''' </summary>
    Private Sub cmbMDCondition1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMDCondition1.SelectedIndexChanged

        If cmbMDCondition1.SelectedIndex >= 0 Then
            txtMDFilter1.Enabled = True
        End If
        GenerateWhere()

    End Sub

    ''' <summary>
    ''' A non-empty value enables the link box and defaults it to index 0. That selection fires
    ''' cmbMDLink1's handler with index 0, which keeps row 2 locked. Clearing the value deselects
    ''' the link, which also resets row 2 through that handler.
    ''' </summary>
    Private Sub txtMDFilter1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMDFilter1.TextChanged

        If txtMDFilter1.Text <> "" Then
            cmbMDLink1.Enabled = True
            If cmbMDLink1.SelectedIndex = -1 Then cmbMDLink1.SelectedIndex = 0
        Else
            cmbMDLink1.Enabled = False
            cmbMDLink1.SelectedIndex = -1
        End If
        GenerateWhere()

    End Sub

    ''' <summary>
    ''' Only an index above 0 unlocks row 2, so index 0 acts as "no further row". Otherwise row 2 is
    ''' reset and disabled. Clearing txtMDFilter2 fires its TextChanged, which deselects cmbMDLink2
    ''' and resets row 3 in turn. One change here can therefore clear every later row.
    ''' </summary>
    Private Sub cmbMDLink1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMDLink1.SelectedIndexChanged

        If cmbMDLink1.SelectedIndex > 0 Then
            cmbMDRecordSelect2.Enabled = True
        Else
            cmbMDRecordSelect2.SelectedIndex = -1
            cmbMDRecordSelect2.Enabled = False
            cmbMDCondition2.SelectedIndex = -1
            cmbMDCondition2.Enabled = False
            txtMDFilter2.Text = ""
            txtMDFilter2.Enabled = False
        End If
        GenerateWhere()

    End Sub

    ''' <summary>
    ''' Same stepwise unlocking as row 1, applied to row 2.
    ''' </summary>
    Private Sub cmbMDRecordSelect2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMDRecordSelect2.SelectedIndexChanged

        If cmbMDRecordSelect2.SelectedIndex >= 0 Then
            cmbMDCondition2.Enabled = True
        End If
        GenerateWhere()

    End Sub

    ''' <summary>
    ''' Enables row 2's value box once a condition is chosen.
    ''' </summary>
    Private Sub cmbMDCondition2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMDCondition2.SelectedIndexChanged

        If cmbMDCondition2.SelectedIndex >= 0 Then
            txtMDFilter2.Enabled = True
        End If
        GenerateWhere()

    End Sub

    ''' <summary>
    ''' Same link handling as row 1, here controlling whether row 3 can be used.
    ''' </summary>
    Private Sub txtMDFilter2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMDFilter2.TextChanged

        If txtMDFilter2.Text <> "" Then
            cmbMDLink2.Enabled = True
            If cmbMDLink2.SelectedIndex = -1 Then cmbMDLink2.SelectedIndex = 0
        Else
            cmbMDLink2.Enabled = False
            cmbMDLink2.SelectedIndex = -1
        End If
        GenerateWhere()

    End Sub

    ''' <summary>
    ''' Gates row 3 the same way cmbMDLink1 gates row 2; the reset cascades down to row 4.
    ''' </summary>
    Private Sub cmbMDLink2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMDLink2.SelectedIndexChanged

        If cmbMDLink2.SelectedIndex > 0 Then
            cmbMDRecordSelect3.Enabled = True
        Else
            cmbMDRecordSelect3.SelectedIndex = -1
            cmbMDRecordSelect3.Enabled = False
            cmbMDCondition3.SelectedIndex = -1
            cmbMDCondition3.Enabled = False
            txtMDFilter3.Text = ""
            txtMDFilter3.Enabled = False
        End If
        GenerateWhere()

    End Sub

    ''' <summary>
    ''' Same stepwise unlocking for row 3.
    ''' </summary>
    Private Sub cmbMDRecordSelect3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMDRecordSelect3.SelectedIndexChanged

        If cmbMDRecordSelect3.SelectedIndex >= 0 Then
            cmbMDCondition3.Enabled = True
        End If
        GenerateWhere()

    End Sub

    ''' <summary>
    ''' Enables row 3's value box once a condition is chosen.
    ''' </summary>
    Private Sub cmbMDCondition3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMDCondition3.SelectedIndexChanged

        If cmbMDCondition3.SelectedIndex >= 0 Then
            txtMDFilter3.Enabled = True
        End If
        GenerateWhere()

    End Sub

    ''' <summary>
    ''' Same link handling as row 1, here controlling whether row 4 can be used.
    ''' </summary>
    Private Sub txtMDFilter3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMDFilter3.TextChanged

        If txtMDFilter3.Text <> "" Then
            cmbMDLink3.Enabled = True
            If cmbMDLink3.SelectedIndex = -1 Then cmbMDLink3.SelectedIndex = 0
        Else
            cmbMDLink3.Enabled = False
            cmbMDLink3.SelectedIndex = -1
        End If
        GenerateWhere()

    End Sub

    ''' <summary>
    ''' Gates row 4; resetting row 4's value only triggers a WHERE rebuild, since row 4 has no link
    ''' box.
    ''' </summary>
    Private Sub cmbMDLink3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMDLink3.SelectedIndexChanged

        If cmbMDLink3.SelectedIndex > 0 Then
            cmbMDRecordSelect4.Enabled = True
        Else
            cmbMDRecordSelect4.SelectedIndex = -1
            cmbMDRecordSelect4.Enabled = False
            cmbMDCondition4.SelectedIndex = -1
            cmbMDCondition4.Enabled = False
            txtMDFilter4.Text = ""
            txtMDFilter4.Enabled = False
        End If
        GenerateWhere()

    End Sub

    ''' <summary>
    ''' Same stepwise unlocking for row 4.
    ''' </summary>
    Private Sub cmbMDRecordSelect4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMDRecordSelect4.SelectedIndexChanged

        If cmbMDRecordSelect4.SelectedIndex >= 0 Then
            cmbMDCondition4.Enabled = True
        End If
        GenerateWhere()

    End Sub

    ''' <summary>
    ''' Enables row 4's value box once a condition is chosen.
    ''' </summary>
    Private Sub cmbMDCondition4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMDCondition4.SelectedIndexChanged

        If cmbMDCondition4.SelectedIndex >= 0 Then
            txtMDFilter4.Enabled = True
        End If
        GenerateWhere()

    End Sub

    ''' <summary>
    ''' Row 4 is the last row and has no link box of its own, so a change here only rebuilds the
    ''' WHERE clause.
    ''' </summary>
    Private Sub txtMDFilter4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMDFilter4.TextChanged

        GenerateWhere()

    End Sub

    ''' <summary>
    ''' Each row whose value text is non-empty adds "[column] condition 'value'". Rows after the
    ''' first are prefixed with the previous row's link text. Single quotes in a value are doubled
    ''' inside the literal. For example, column Name, condition "=" and value O'Neil give "[Name] =
    ''' 'O''Neil'". Values are always quoted as text, whatever the column type.
    ''' </summary>
    Private Sub GenerateWhere()

        cls_SQLWhere = "WHERE "
        ' The first filter starts on a new line after WHERE; later filters continue on that same
        ' line.
        If txtMDFilter1.Text <> "" Then cls_SQLWhere &= vbNewLine & "[" & cmbMDRecordSelect1.Text & "] " & cmbMDCondition1.Text & " '" & txtMDFilter1.Text.Replace("'", "''") & "'"
        If txtMDFilter2.Text <> "" Then cls_SQLWhere &= " " & cmbMDLink1.Text & " [" & cmbMDRecordSelect2.Text & "] " & cmbMDCondition2.Text & " '" & txtMDFilter2.Text.Replace("'", "''") & "'"
        If txtMDFilter3.Text <> "" Then cls_SQLWhere &= " " & cmbMDLink2.Text & " [" & cmbMDRecordSelect3.Text & "] " & cmbMDCondition3.Text & " '" & txtMDFilter3.Text.Replace("'", "''") & "'"
        If txtMDFilter4.Text <> "" Then cls_SQLWhere &= " " & cmbMDLink3.Text & " [" & cmbMDRecordSelect4.Text & "] " & cmbMDCondition4.Text & " '" & txtMDFilter4.Text.Replace("'", "''") & "'"
        ' If no row added anything, the bare "WHERE " is replaced with Nothing so that no WHERE
        ' clause is emitted.
        If cls_SQLWhere = "WHERE " Then cls_SQLWhere = Nothing
        GenerateSQLText()

    End Sub

    ''' <summary>
    ''' Assembles SELECT, the column list, FROM and cls_ActiveTableName, each on its own line, then
    ''' appends the WHERE text and runs the result.
    ''' </summary>
    Private Sub GenerateSQLText()

        Dim Select_Sql As String = Nothing
        Dim Where_Sql As String = Nothing
        ' In VB, comparing a String with Nothing using = treats Nothing as "", so both an unset
        ' and an empty column list select "*".
        If cls_SQLSelect = Nothing Then
            Select_Sql = "*"
        Else
            Select_Sql = cls_SQLSelect
        End If
        If cls_SQLWhere <> Nothing Then Where_Sql = cls_SQLWhere
        txtMDautoCurrentSQL.Text = "SELECT " & vbNewLine & Select_Sql & vbNewLine & "FROM " & vbNewLine & cls_ActiveTableName
        ' Concatenating Nothing adds an empty string, so with no filters the query text simply
        ' ends in a newline.
        txtMDautoCurrentSQL.Text &= vbNewLine & cls_SQLWhere
        ExecuteSQL()

    End Sub

    ''' <summary>
    ''' Builds an ODBC adapter on cls_DatabaseConnection with the text in txtMDautoCurrentSQL and
    ''' fills a new DataSet. The first table is bound to the auto preview grid. On success the error
    ''' label is cleared; on failure the exception message is shown, and the grid keeps its previous
    ''' data. Every builder change reaches this method, so each selection queries the database.
    ''' </summary>
    Private Sub ExecuteSQL()

        Dim cmd1 As System.Data.Odbc.OdbcDataAdapter = Nothing
        Dim dsMyDataSet1 As DataSet = Nothing

        Try
            cmd1 = New System.Data.Odbc.OdbcDataAdapter(txtMDautoCurrentSQL.Text, cls_DatabaseConnection)
            dsMyDataSet1 = New DataSet
            ' Fill names the result table after the bracketed entry in cmbMDautoTables. The grid
            ' reads Tables(0), so that name has no further effect here.
            cmd1.Fill(dsMyDataSet1, "[" & cmbMDautoTables.Text & "]")
            grdMDautoPreview.DataSource = dsMyDataSet1.Tables(0)
            lblSQLError.Text = ""
        Catch x As Exception
            lblSQLError.Text = "SQL Error: " & x.Message
        Finally
            cmd1.Dispose()
        End Try

    End Sub

    Private Function ManualLoadFieldNames() As Boolean

    End Function

    ''' <summary>
    ''' Empties the ten manual link boxes and the completion box. It is called between
    ''' SaveLinkingValues and RestoreLinkingValues so that earlier choices can be reapplied
    ''' afterwards.
    ''' </summary>
    Private Sub ClearManualFieldComboBoxes()

        cmbMDmanVarLink1.Items.Clear()
        cmbMDmanVarLink2.Items.Clear()
        cmbMDmanVarLink3.Items.Clear()
        cmbMDmanVarLink4.Items.Clear()
        cmbMDmanVarLink5.Items.Clear()
        cmbMDmanVarLink6.Items.Clear()
        cmbMDmanVarLink7.Items.Clear()
        cmbMDmanVarLink8.Items.Clear()
        cmbMDmanVarLink9.Items.Clear()
        cmbMDmanVarLink10.Items.Clear()
        cmbMDmanualCompletion1.Items.Clear()

    End Sub

    ''' <summary>
    ''' Adds one field name to all eleven manual boxes, so that they share the same list in the same
    ''' order.
    ''' </summary>
    Private Sub UpdateMaualFieldNames(ByVal FieldName As String)

        cmbMDmanVarLink1.Items.Add(FieldName)
        cmbMDmanVarLink2.Items.Add(FieldName)
        cmbMDmanVarLink3.Items.Add(FieldName)
        cmbMDmanVarLink4.Items.Add(FieldName)
        cmbMDmanVarLink5.Items.Add(FieldName)
        cmbMDmanVarLink6.Items.Add(FieldName)
        cmbMDmanVarLink7.Items.Add(FieldName)
        cmbMDmanVarLink8.Items.Add(FieldName)
        cmbMDmanVarLink9.Items.Add(FieldName)
        cmbMDmanVarLink10.Items.Add(FieldName)
        cmbMDmanualCompletion1.Items.Add(FieldName)

    End Sub

    ''' <summary>
    ''' Parses the field list of the typed SQL to refresh the manual boxes, keeping earlier
    ''' selections whose names still appear. It then runs the typed statement exactly as entered and
    ''' shows the result in the manual grid.
    ''' </summary>
    Private Sub cmdMDmanualExecuteSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMDmanualExecuteSQL.Click

        ' first we need to grab the total number of entries in the SQL string

        ' strip the select statement and add the entries to the combo boxes

        Dim FieldNames As String = txtMDCurrentSQL.Text.Substring(txtMDCurrentSQL.Text.ToUpper.IndexOf("SELECT") + 6)
        ' Takes the text between SELECT and FROM, dropping the one character right after SELECT.
        ' For example, "SELECT a, b FROM t" gives "a, b ", which is trimmed below to "a, b".
        ' Without FROM, everything after SELECT is taken as the field list.
        Dim FromAt As Int32 = FieldNames.ToUpper.IndexOf("FROM")
        If FromAt < 0 Then FromAt = FieldNames.Length
        FieldNames = FieldNames.Substring(1, FromAt - 1)
        Dim FieldStringReturn As String = Nothing
        ' Drops carriage-return and line-feed characters one at a time, so that a field list typed
        ' across several lines joins into one line before it is split.
        For i As Int16 = 0 To CType(FieldNames.Length - 1, Int16)
            If FieldNames.Substring(i, 1) <> vbCr And FieldNames.Substring(i, 1) <> vbCrLf And FieldNames.Substring(i, 1) <> vbLf Then
                FieldStringReturn &= FieldNames.Substring(i, 1)
            End If
        Next
        FieldStringReturn = FieldStringReturn.Trim()
        ' With an empty field list the manual boxes keep their current items and selections.
        If FieldStringReturn.Length > 0 Then
            ' we have data to work with
            SaveLinkingValues()  ' save off the linking values
            ClearManualFieldComboBoxes()
            ' A comma after position 0 splits the text into one entry per piece. For example, "a,
            ' b" gives the entries "a" and "b".
            If FieldStringReturn.IndexOf(",") > 0 Then
                Dim FieldSplit() As String = FieldStringReturn.Split(","c)
                For i As Int16 = 0 To CType(FieldSplit.Count - 1, Int16)
                    UpdateMaualFieldNames(FieldSplit(i).Trim())
                Next
            Else
                ' A lone "*" names no fields, so the boxes are left empty in that case; any other
                ' single field is added by itself.
                If FieldStringReturn <> "*" Then UpdateMaualFieldNames(FieldStringReturn.Trim())
            End If
            ' Reselects each box's earlier choice by matching against the text saved in its Tag.
            RestoreLinkingValues()

        End If

        ' The Fill table name is taken from the text after FROM. When "WHERE" is found, the text
        ' is cut just before it, and the character right after FROM is dropped. For example,
        ' "SELECT a FROM t WHERE x=1" leaves " t WHERE x=1", which becomes "t ".
        Dim TableName As String = txtMDCurrentSQL.Text.Substring(txtMDCurrentSQL.Text.ToUpper.IndexOf("FROM") + 4)
        If txtMDCurrentSQL.Text.IndexOf("WHERE") > 0 Then TableName = TableName.Substring(1, TableName.ToUpper.IndexOf("WHERE") - 1)
        Dim cmd1 As System.Data.Odbc.OdbcDataAdapter = Nothing
        Dim dsMyDataSet1 As DataSet = Nothing

        Try
            ' The full typed statement runs unchanged; the parsing above only affects the combo
            ' boxes and the table name.
            cmd1 = New System.Data.Odbc.OdbcDataAdapter(txtMDCurrentSQL.Text, cls_DatabaseConnection)
            dsMyDataSet1 = New DataSet
            cmd1.Fill(dsMyDataSet1, TableName)
            grdMDmanualPreview.DataSource = dsMyDataSet1.Tables(0)
            lblSQLError.Text = "Completed SQL statment"
        Catch x As Exception
            lblSQLError.Text = "SQL Error: " & x.Message
        Finally
            cmd1.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Copies each box's visible text into its Tag, because clearing Items loses the selection and
    ''' RestoreLinkingValues needs these values afterwards.
    ''' </summary>
    Private Sub SaveLinkingValues()

        cmbMDmanVarLink1.Tag = cmbMDmanVarLink1.Text
        cmbMDmanVarLink2.Tag = cmbMDmanVarLink2.Text
        cmbMDmanVarLink3.Tag = cmbMDmanVarLink3.Text
        cmbMDmanVarLink4.Tag = cmbMDmanVarLink4.Text
        cmbMDmanVarLink5.Tag = cmbMDmanVarLink5.Text
        cmbMDmanVarLink6.Tag = cmbMDmanVarLink6.Text
        cmbMDmanVarLink7.Tag = cmbMDmanVarLink7.Text
        cmbMDmanVarLink8.Tag = cmbMDmanVarLink8.Text
        cmbMDmanVarLink9.Tag = cmbMDmanVarLink9.Text
        cmbMDmanVarLink10.Tag = cmbMDmanVarLink10.Text
        cmbMDmanualCompletion1.Tag = cmbMDmanualCompletion1.Text

    End Sub

    ''' <summary>
    ''' For each box, selects the first item equal to the saved Tag text and stops there. If no item
    ''' matches, the box stays unselected.
    ''' </summary>
    Private Sub RestoreLinkingValues()

        For i As Int32 = 0 To CType(cmbMDmanVarLink1.Items.Count - 1, Int32)
            If cmbMDmanVarLink1.Items.Item(i) = cmbMDmanVarLink1.Tag Then
                cmbMDmanVarLink1.SelectedIndex = i
                Exit For
            End If
        Next
        For i As Int32 = 0 To CType(cmbMDmanVarLink2.Items.Count - 1, Int32)
            If cmbMDmanVarLink2.Items.Item(i) = cmbMDmanVarLink2.Tag Then
                cmbMDmanVarLink2.SelectedIndex = i
                Exit For
            End If
        Next
        For i As Int32 = 0 To CType(cmbMDmanVarLink3.Items.Count - 1, Int32)
            If cmbMDmanVarLink3.Items.Item(i) = cmbMDmanVarLink3.Tag Then
                cmbMDmanVarLink3.SelectedIndex = i
                Exit For
            End If
        Next
        For i As Int32 = 0 To CType(cmbMDmanVarLink4.Items.Count - 1, Int32)
            If cmbMDmanVarLink4.Items.Item(i) = cmbMDmanVarLink4.Tag Then
                cmbMDmanVarLink4.SelectedIndex = i
                Exit For
            End If
        Next
        For i As Int32 = 0 To CType(cmbMDmanVarLink5.Items.Count - 1, Int32)
            If cmbMDmanVarLink5.Items.Item(i) = cmbMDmanVarLink5.Tag Then
                cmbMDmanVarLink5.SelectedIndex = i
                Exit For
            End If
        Next
        For i As Int32 = 0 To CType(cmbMDmanVarLink6.Items.Count - 1, Int32)
            If cmbMDmanVarLink6.Items.Item(i) = cmbMDmanVarLink6.Tag Then
                cmbMDmanVarLink6.SelectedIndex = i
                Exit For
            End If
        Next
        For i As Int32 = 0 To CType(cmbMDmanVarLink7.Items.Count - 1, Int32)
            If cmbMDmanVarLink7.Items.Item(i) = cmbMDmanVarLink7.Tag Then
                cmbMDmanVarLink7.SelectedIndex = i
                Exit For
            End If
        Next
        For i As Int32 = 0 To CType(cmbMDmanVarLink8.Items.Count - 1, Int32)
            If cmbMDmanVarLink8.Items.Item(i) = cmbMDmanVarLink8.Tag Then
                cmbMDmanVarLink8.SelectedIndex = i
                Exit For
            End If
        Next
        For i As Int32 = 0 To CType(cmbMDmanVarLink9.Items.Count - 1, Int32)
            If cmbMDmanVarLink9.Items.Item(i) = cmbMDmanVarLink9.Tag Then
                cmbMDmanVarLink9.SelectedIndex = i
                Exit For
            End If
        Next
        For i As Int32 = 0 To CType(cmbMDmanVarLink10.Items.Count - 1, Int32)
            If cmbMDmanVarLink10.Items.Item(i) = cmbMDmanVarLink10.Tag Then
                cmbMDmanVarLink10.SelectedIndex = i
                Exit For
            End If
        Next
        For i As Int32 = 0 To CType(cmbMDmanualCompletion1.Items.Count - 1, Int32)
            If cmbMDmanualCompletion1.Items.Item(i) = cmbMDmanualCompletion1.Tag Then
                cmbMDmanualCompletion1.SelectedIndex = i
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Restores filter row 1 from the saved options. It steps SelectedIndex through the column box
    ''' until the text equals RecordSelect1. Every step fires the row's change handlers, so enabling
    ''' and WHERE regeneration run once per item tried. The function returns False only if an
    ''' exception is raised.
    ''' </summary>
    Private Function LoadRecordSelect1(ByVal MassObject As FenvaRel.SDL.MassDistributionOptions) As Boolean

        Dim i As Int32

        Try


            With cmbMDRecordSelect1
                For i = 0 To CType(.Items.Count - 1, Int32)
                    .SelectedIndex = i
                    If .Text <> Nothing Then
                        If .Text = MassObject.RecordSelect1 Then
                            Exit For
                        End If
                    End If
                Next
                ' Exit For leaves i at the matching index, whereas a loop that runs to the end
                ' leaves i equal to Items.Count. That is how a missing value is detected.
                If i >= .Items.Count Then
                    .SelectedIndex = -1
                Else
                    With cmbMDCondition1
                        For i = 0 To CType(.Items.Count - 1, Int32)
                            .SelectedIndex = i
                            If .Text <> Nothing Then
                                If .Text = MassObject.Oper1 Then
                                    Exit For
                                End If
                            End If
                        Next
                        If i >= .Items.Count Then
                            .SelectedIndex = -1
                        Else
                            ' The value is set only when both the column and the condition
                            ' matched. Setting it fires TextChanged, which enables and defaults
                            ' the link box.
                            txtMDFilter1.Text = MassObject.RecordValue1
                        End If
                    End With
                End If
            End With

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Restores link box 1, then row 2, using the same step-and-compare search as
    ''' LoadRecordSelect1. The link search uses i and the row searches use j. The row 2 lookup runs
    ''' whether or not a link matched.
    ''' </summary>
    Private Function LoadRecordSelect2(ByVal MassObject As FenvaRel.SDL.MassDistributionOptions) As Boolean

        Dim i As Int32
        Dim j As Int32

        Try

            With cmbMDLink1
                For i = 0 To CType(.Items.Count - 1, Int32)
                    .SelectedIndex = i
                    If .Text <> Nothing Then
                        If .Text = MassObject.Link1 Then
                            Exit For
                        End If
                    End If
                Next
                ' Deselecting the link runs cmbMDLink1's handler, which clears and disables row 2
                ' before the row 2 lookup below.
                If i >= .Items.Count Then
                    .SelectedIndex = -1
                End If
            End With
            With cmbMDRecordSelect2
                For j = 0 To CType(.Items.Count - 1, Int32)
                    .SelectedIndex = j
                    If .Text <> Nothing Then
                        If .Text = MassObject.RecordSelect2 Then
                            Exit For
                        End If
                    End If
                Next
                If j >= .Items.Count Then
                    .SelectedIndex = -1
                Else
                    With cmbMDCondition2
                        For j = 0 To CType(.Items.Count - 1, Int32)
                            .SelectedIndex = j
                            If .Text <> Nothing Then
                                If .Text = MassObject.Oper2 Then
                                    Exit For
                                End If
                            End If
                        Next
                        If j >= .Items.Count Then
                            .SelectedIndex = -1
                        Else
                            ' Setting the value fires txtMDFilter2's TextChanged, which enables
                            ' link box 2 and regenerates the WHERE clause.
                            txtMDFilter2.Text = MassObject.RecordValue2
                        End If
                    End With
                End If
            End With

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

#End Region

End Class
