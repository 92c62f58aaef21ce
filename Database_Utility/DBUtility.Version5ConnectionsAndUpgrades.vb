' Copies the connection details stored for a version 5 report from the DBConn table into the
' version 6 connection store, and handles the form buttons that clear logged events and upgrade
' the database. MapV5ConnInfoToV6 loads the report file with Crystal Reports and walks the main
' report's data source connections, then each subreport's. For each connection it queries DBConn
' through ImportSQLCommand1 and turns the returned property rows into a connection record with
' MappConnections. The upgrade buttons run in a fixed chain: a database below version 5 gets the
' version 4 upgrade before the version 5 one, and a successful upgrade can go straight on to the
' conversion.
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.data.sqlClient

Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices.Marshal
Imports FenvaRel.SDL
Imports FenvaRel.DAL
Partial Public Class DBUtility
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when PutAllConnectionData accepts the collected list. Any exception closes
    ''' an open reader and returns False, and Finally closes and disposes the report document on
    ''' every path.
    ''' </summary>
    Private Function MapV5ConnInfoToV6(ByVal V5ReportID As Int16, ByVal Path As String, ByVal RPTIdNum As Int16) As Boolean
        Dim MySQLReader As SqlDataReader = Nothing
        Dim MyReportDoc As ReportDocument = Nothing
        ' Grows by one element per connection, main report connections first and then each
        ' subreport's in order.
        Dim MyConList() As FenvaRel.SDL.CRConnectionInfo = Nothing
        Dim MyConnInfo As IConnectionInfo
        Dim MySubReportConnInfo As IConnectionInfo
        Dim SubjCounter As Single
        Dim MySubdoc As ReportDocument
        Dim ConnectionNumber As Int16 = 0

        Try
            MyReportDoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            MyReportDoc.Load(Path)
            ' First fill in the report connection info
            For Each MyConnInfo In MyReportDoc.DataSourceConnections
                ' Main report connections are numbered from 1 in the order the loaded report lists
                ' them.
                ConnectionNumber += 1
                If MyConList Is Nothing Then
                    ReDim MyConList(0)
                Else
                    ' ReDim Preserve to the old Count raises the upper bound by one, so the length
                    ' grows by one. For example, length 2 becomes upper bound 2 and length 3, and
                    ' the new slot is Count - 1 = 2.
                    ReDim Preserve MyConList(MyConList.Count)
                End If
                ' Rows are matched by position, source and job number. For example, the second
                ' main connection of report 7 selects ConnNum =2, Source 'M' and Jobnumber =7.
                ImportSQLCommand1.CommandText = "select * from DBConn where ConnNum =" & ConnectionNumber.ToString & " and Source = 'M'" & " and Jobnumber =" & V5ReportID.ToString
                MySQLReader = ImportSQLCommand1.ExecuteReader
                MyConList(MyConList.Count - 1) = MappConnections(MySQLReader)
                ' Number, source and name are set here from the loop rather than from DBConn,
                ' after MappConnections has filled the remaining fields.
                MyConList(MyConList.Count - 1).ConnectionNum = ConnectionNumber
                MyConList(MyConList.Count - 1).Source = "M"
                ' The name comes from the server name in the loaded report's own connection, not
                ' from the stored row.
                MyConList(MyConList.Count - 1).ConnectionName = MyConnInfo.ServerName
                ' The reader must be closed before the next ExecuteReader on the same command,
                ' because a SqlConnection holds only one open reader unless multiple active result
                ' sets are enabled.
                MySQLReader.Close()
            Next

            If MyReportDoc.Subreports.Count > 0 Then
                For Each MySubdoc In MyReportDoc.Subreports
                    ' The counter restarts for each subreport. With two subreports holding one
                    ' connection each, both query ConnNum =1 with Source 'S'.
                    SubjCounter = 0
                    For Each MySubReportConnInfo In MySubdoc.DataSourceConnections
                        ConnectionNumber += 1
                        SubjCounter += 1

                        If MyConList Is Nothing Then
                            ReDim MyConList(0)
                        Else
                            ReDim Preserve MyConList(MyConList.Count)
                        End If
                        ImportSQLCommand1.CommandText = "select * from DBConn where ConnNum =" & SubjCounter.ToString & " and Source = 'S'" & " and Jobnumber =" & V5ReportID.ToString
                        MySQLReader = ImportSQLCommand1.ExecuteReader
                        MyConList(MyConList.Count - 1) = MappConnections(MySQLReader)
                        ' The stored number is the position within this subreport, not the running
                        ' ConnectionNumber.
                        MyConList(MyConList.Count - 1).ConnectionNum = CShort(SubjCounter)
                        MyConList(MyConList.Count - 1).Source = "S"
                        MyConList(MyConList.Count - 1).ConnectionName = MySubReportConnInfo.ServerName
                        MySQLReader.Close()

                    Next

                Next
            End If

            ' The whole list is saved in one call keyed by RPTIdNum. If the report has no
            ' connections, MyConList is still Nothing when passed.
            If BelrotroSettings.PutAllConnectionData(RPTIdNum, MyConList) Then
                MapV5ConnInfoToV6 = True
            Else
                MapV5ConnInfoToV6 = False
            End If
        Catch ex As Exception
            ' A reader can still be open if the failure came between ExecuteReader and Close.
            If Not MySQLReader Is Nothing Then
                If MySQLReader.IsClosed = False Then
                    MySQLReader.Close()
                End If
            End If
            Return False
        Finally
            If Not MyReportDoc Is Nothing Then
                MyReportDoc.Close()
                MyReportDoc.Dispose()
            End If
        End Try


    End Function

    ''' <summary>
    ''' Returns Nothing on any exception.
    ''' </summary>
    Private Function MappConnections(ByVal V5SQLRS As SqlDataReader) As FenvaRel.SDL.CRConnectionInfo
        Dim MyConnInfo As New FenvaRel.SDL.CRConnectionInfo
        Dim ConnProvider As String = Nothing
        Dim MyEnc5 As New V5Encryption.Main
        Dim Rows As New List(Of Object())

        Try
            ' All rows are read before mapping, so the provider row can appear anywhere in the
            ' result set.
            Do While V5SQLRS.Read
                Rows.Add(New Object() {V5SQLRS("Prop"), V5SQLRS("PropValue")})
                If V5SQLRS("Prop").ToString.ToLower = "provider" Then
                    ConnProvider = V5SQLRS("PropValue").ToString.ToLower
                End If
            Loop
            ' Fields are filled only for the msdaora provider. With no provider row, ConnProvider
            ' stays Nothing and Case Else returns the empty record.
            Select Case ConnProvider
                Case "msdaora"
                    For Each Row As Object() In Rows
                        ' Property names are compared in lower case. Both "data source" and
                        ' "preqeservername" set ServerName, so whichever row comes later wins.
                        If Row(0).ToString.ToLower = "data source" Then
                            MyConnInfo.ServerName = Row(1)
                        ElseIf Row(0).ToString.ToLower = "preqeservername" Then
                            MyConnInfo.ServerName = Row(1)
                        ElseIf Row(0).ToString.ToLower = "preqedatabasename" Then
                            MyConnInfo.DatabaseName = Row(1)
                        ElseIf Row(0).ToString.ToLower = "user name" Then
                            MyConnInfo.UserName = Row(1)
                        ElseIf Row(0).ToString.ToLower = "password" Then
                            ' The stored password value is passed through MyEnc5.Decrypt before it
                            ' is kept.
                            MyConnInfo.Password = MyEnc5.Decrypt(Row(1), "V5_DECRYPTION_KEY")
                        End If
                    Next
                Case Else
                    Return MyConnInfo
            End Select
            Return MyConnInfo
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Sub btnClearEvents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearEvents.Click
        If MessageBox.Show("Do you wish to permanently remove all the events from the database.", "Removal", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The message shown follows the Boolean result of ClearLogEvent.
            If BelrotroSettings.ClearLogEvent Then
                MessageBox.Show("Removal completed")
            Else
                MessageBox.Show("Removal failed")
            End If
        End If
    End Sub

    Private Sub btnVer5Upgrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVer5Upgrade.Click
        ' Only swaps the buttons; the upgrade itself runs from btnVer5UpgradeStart.
        btnVer5Upgrade.Visible = False
        btnVer5UpgradeStart.Visible = True

    End Sub

    Private Sub btnCancelV5Upgrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelV5Upgrade.Click
        ' Puts the panels and buttons back to their state before btnVer5Upgrade was clicked and
        ' enables cmdFindDB again.
        grpVer5PatchUpgrade.Visible = False
        grpStartConversion.Visible = True
        btnVer5Upgrade.Visible = True
        btnVer5UpgradeStart.Visible = False
        cmdFindDB.Enabled = True
    End Sub


    Private Sub btnVer5UpgradeStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVer5UpgradeStart.Click
        ' Val reads the leading number, so "4.2" gives 4.2 and takes the version 4 path. An empty
        ' or non-numeric box gives 0 and takes the same path.
        If Val(txtVersionNum.Text) < 5 Then
            ' The version 5 upgrade runs only after the version 4 upgrade succeeds.
            If UpGradeVersion4Database() Then
                Dim MyReturn As Boolean
                MyReturn = UpgradeVersion5Database()
                If MyReturn Then
                    Dim AnswerBox As DialogResult
                    AnswerBox = MessageBox.Show("Upgraded database to Version 5 Patch 15." & vbLf & "Click OK to start the import process.", "Upgrade", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
                    If AnswerBox = Windows.Forms.DialogResult.OK Then
                        ' The patch box is set to 15 before the conversion handler is called
                        ' directly with Nothing for sender and args.
                        txtPatchNum.Text = "15"
                        cmdStartConversion_Click(Nothing, Nothing)
                    End If
                    ' The panels switch whether the user chose OK or Cancel.
                    grpVer5PatchUpgrade.Visible = False
                    grpStartConversion.Visible = True
                Else
                    MessageBox.Show("Failed to upgrade to version 5 patch 15.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Failed to upgrade to version 5 patch 15.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            Dim MyReturn As Boolean
            MyReturn = UpgradeVersion5Database()
            If MyReturn Then
                Dim AnswerBox As DialogResult
                AnswerBox = MessageBox.Show("Upgraded database to Version 5 Patch 15." & vbLf & "Click OK to start the import process.", "Upgrade", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
                If AnswerBox = Windows.Forms.DialogResult.OK Then
                    txtPatchNum.Text = "15"
                    cmdStartConversion_Click(Nothing, Nothing)
                End If
                grpVer5PatchUpgrade.Visible = False
                grpStartConversion.Visible = True
            Else
                MessageBox.Show("Failed to upgrade to version 5 patch 15.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If


        ' cmdFindDB_Click is called on every path, after both success and failure.
        cmdFindDB_Click(Nothing, Nothing)
    End Sub


    Private Sub btnUpgradeV6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpgradeV6.Click


        ' Two confirmations are needed, first for the patch level shown in lblSoftwarePatchLevel
        ' and then for a backup. Declining either one leaves the database untouched.
        If MessageBox.Show("Do you wish to upgrade the database to patch level " & Me.lblSoftwarePatchLevel.Text, "Upgrade", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If MessageBox.Show("Please confirm that you have made a database backup before you proceed with this update.", "Backup", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                If UpgradeVersion6Database() Then
                    MessageBox.Show("Upgrade complete", "Upgrade", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Upgrade failed to complete", "Upgrade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If
    End Sub

End Class
