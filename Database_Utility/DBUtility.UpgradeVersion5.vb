' Upgrades a version 5 database schema one patch level at a time, up to patch 15. It first reads
' DBinfo to check that DBLevel is 5 and to get the current patch level. Then, inside a single SQL
' transaction, a Do loop applies the step for the current level, which always ends by writing the
' next level into DBinfo. After each step it reads the level back from the database, so each pass
' advances exactly one level. Any exception rolls back every step, leaving the database at its
' starting level, and the function returns False; reaching 15 commits and returns True.
Option Explicit On

Imports Crystal_Functions
Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Management
Imports System.Net.Mail
Imports V5Encryption.clsSWEncrypt
Imports FenvaRel.BelrotroLicensing
Imports Microsoft.Win32


Partial Public Class DBUtility
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Needs ImportSqlConn open and ImportSQLCommand1 bound to it before the call. A database
    ''' already at patch 15 matches no Case, reads back 15, leaves the loop after one pass and
    ''' commits with no changes.
    ''' </summary>
    Private Function UpgradeVersion5Database() As Boolean
        Dim Patchlevel As Short
        Dim VersionNum As Single
        Dim DBinfoReader As sqldatareader = Nothing
        'Used to tie all updates together in case of an error
        Dim Transaction As SqlTransaction = Nothing

        ' These text box values are only a fallback. Any DBinfo row with DBLevel 5 overwrites
        ' Patchlevel below, so the box is used only when DBinfo has no rows.
        Patchlevel = Val(txtPatchNum.Text)
        VersionNum = Val(txtVersionNum.Text)

        ' This first read runs outside any transaction and only decides whether the upgrade may
        ' start.
        ImportSQLCommand1.CommandText = "Select * From DBinfo"
        'Valid for Version 5.2 and above
        DBinfoReader = ImportSQLCommand1.ExecuteReader

        While DBinfoReader.Read
            ' If any DBinfo row has a DBLevel other than 5, the upgrade stops before any change.
            ' With several rows, the last row read wins.
            If Val(DBinfoReader.Item("DBLevel")) = 5 Then
                Patchlevel = DBinfoReader.Item("PatchLevel")
            Else
                ' The reader must be closed before returning, or the connection stays busy with an
                ' open reader. Exit Function leaves the Boolean result at its default, False, so
                ' the caller sees a failed upgrade.
                DBinfoReader.Close()
                MessageBox.Show("Must be version 5 to upgrade")
                Exit Function
            End If
        End While

        ' An open data reader blocks further commands on this connection, so it must be closed
        ' before the transaction starts.
        DBinfoReader.Close()

        ' Every command on a connection with a pending transaction must carry that transaction.
        ' Setting it once on the shared command covers all the ALTER, UPDATE and SELECT statements
        ' below.
        Transaction = ImportSqlConn.BeginTransaction
        ImportSQLCommand1.Transaction = Transaction

        Try

            Do

                ' Each Case applies the changes for one level and sets DBinfo.Patchlevel to the
                ' next. For example, starting at 12: case 12 adds AppendExport and sets 13; case
                ' 13 adds the Excel and archive columns and sets 14; case 14 rebuilds the
                ' TableData columns and sets 15. The loop then stops after three passes.
                Select Case Patchlevel

                    Case 1
                        ' Levels 1, 2, 4 and 7 change no schema and only move the level forward,
                        ' so the loop can pass through them.
                        ImportSQLCommand1.CommandText = "update DBinfo set Patchlevel = 2 "
                        ImportSQLCommand1.ExecuteNonQuery()

                    Case 2
                        'database just created no updates necessary
                        ImportSQLCommand1.CommandText = "update DBinfo set Patchlevel = 3 "
                        ImportSQLCommand1.ExecuteNonQuery()

                    Case 3

                        'first database version tracking
                        'Added fields to the config file
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Config ADD RegFirstName char(50) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Config ADD RegLastName char(100) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Config ADD RegEmail char(100) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Config ADD RegCompany char(50) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Config ADD RegAdd1 char(100) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Config ADD RegAdd2 char(100) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Config ADD RegCity char(50) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Config ADD Regstate char(20) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Config ADD RegZip char(15) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Config ADD RegCountry char(50) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Config ADD RegPhone char(20) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' Adding an IDENTITY column fills it for existing Parms rows, numbering
                        ' them from 100 upward in steps of 1.
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Parms ADD RowID int NOT NULL IDENTITY (100, 1)"
                        ImportSQLCommand1.ExecuteNonQuery()

                        'Update  Dbinfo with incremented patchlevel to reflect that the changes were made
                        ImportSQLCommand1.CommandText = "update DBinfo set Patchlevel = 4 "
                        ImportSQLCommand1.ExecuteNonQuery()

                    Case 4
                        ImportSQLCommand1.CommandText = "update DBinfo set Patchlevel = 5 "
                        ImportSQLCommand1.ExecuteNonQuery()

                    Case 5
                        'Schedule table add fields to identify CC and BCC email lists for all export types
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Schedule ADD CC char(500) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Schedule ADD BCC char(500) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' Turns the bracketed markers '(space)' and '(null)' in both varitype
                        ' columns into the plain words 'space' and 'isnull'. Rows with other
                        ' values are left alone.
                        ImportSQLCommand1.CommandText = "update parms set varitype = 'space' where varitype = '(space)'"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "update parms set varitype2 = 'space' where varitype2 = '(space)'"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "update parms set varitype = 'isnull' where varitype = '(null)'"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "update parms set varitype2 = 'isnull' where varitype2 = '(null)'"
                        ImportSQLCommand1.ExecuteNonQuery()

                        'Update  Dbinfo with incremented patchlevel to reflect that the changes were made
                        ImportSQLCommand1.CommandText = "update DBinfo set Patchlevel = 6 "
                        ImportSQLCommand1.ExecuteNonQuery()

                    Case 6
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Parms ADD DynamODBC char(50) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Parms ADD DynamUID char(50) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Parms ADD DynamPW char(50) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Parms ADD DynamTable char(50) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Parms ADD DynamField char(50) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Parms ADD DynamFilterField char(50) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Parms ADD DynamFilterCondition char(50) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Parms ADD DynamFilterText char(50) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ' ServiceStartupMode is added as nullable and then set to 0 on every
                        ' existing Config row, so old rows get a defined mode.
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Config ADD ServiceStartupMode int NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "update Config set ServiceStartupMode = 0"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "update DBinfo set Patchlevel = 7 "
                        ImportSQLCommand1.ExecuteNonQuery()


                    Case 7
                        ImportSQLCommand1.CommandText = "update DBinfo set Patchlevel = 8 "
                        ImportSQLCommand1.ExecuteNonQuery()

                    Case 8
                        'Add apply parameter
                        ImportSQLCommand1.CommandText = "ALTER TABLE parms ADD Apply int NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' Every existing Parms row gets Apply = 0 when the column is added. Case
                        ' 10 repeats this for any rows still NULL.
                        ImportSQLCommand1.CommandText = "update Parms set Apply = 0"
                        ImportSQLCommand1.ExecuteNonQuery()


                        ImportSQLCommand1.CommandText = "update DBinfo set Patchlevel = 9 "
                        ImportSQLCommand1.ExecuteNonQuery()

                    Case 9
                        'Add Priority to Schedule
                        ImportSQLCommand1.CommandText = "ALTER TABLE Schedule ADD Priority int NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' Every existing schedule gets priority 5. Schedules created later get
                        ' whatever the application writes.
                        ImportSQLCommand1.CommandText = "update Schedule set Priority = 5"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "update DBinfo set Patchlevel = 10 "
                        ImportSQLCommand1.ExecuteNonQuery()
                    Case 10
                        'Added code to deal with zip
                        ImportSQLCommand1.CommandText = "Update Schedule Set ZipExport = 0 Where ZipExport is NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "Update Parms Set Apply = 0 Where Apply is NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "update DBinfo set Patchlevel = 11 "
                        ImportSQLCommand1.ExecuteNonQuery()

                    Case 11
                        ' These nullable char(100) columns are rebuilt as char(1000) in case 14,
                        ' so their contents do not carry past level 14.
                        ImportSQLCommand1.CommandText = "ALTER TABLE DBinfo ADD TableData1 char(100) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "ALTER TABLE DBinfo ADD TableData2 char(100) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "ALTER TABLE DBinfo ADD TableData4 char(100) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "ALTER TABLE DBinfo ADD TableData6 char(100) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "ALTER TABLE DBinfo ADD TableData9 char(100) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "update DBinfo set Patchlevel = 12 "
                        ImportSQLCommand1.ExecuteNonQuery()

                    Case 12
                        ImportSQLCommand1.CommandText = "ALTER TABLE MultiDest ADD AppendExport char(100) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "update DBinfo set Patchlevel = 13 "
                        ImportSQLCommand1.ExecuteNonQuery()
                    Case 13

                        ' Adds all the new Excel and archive columns in one statement, so they are
                        ' added together or not at all.
                        ImportSQLCommand1.CommandText = "ALTER TABLE Schedule ADD  ExcelUseConstantColumnWidth TinyInt NULL, ExcelAreaNum Int NULL, ExcelAreaType Int NULL, ExcelChopHeader TinyInt NULL, ExcelConstantColumnWidth Char(25) NULL, ExcelConvertDate TinyInt NULL, ExcelExportImages TinyInt NULL, ExcelExportPageAreaPair TinyInt NULL, ExcelMaintainColumnAlignment TinyInt NULL, ExcelMaintainRelativeObjectPosition TinyInt NULL, ExcelPageBreaks TinyInt NULL, ExcelShowGridLine TinyInt NULL, ExcelTabHasColumnHeadings TinyInt NULL, ExcelUseFormatinDataOnly TinyInt NULL, ExcelUseTabularFormat TinyInt NULL, ExcelUseWorksheetFunctions TinyInt NULL,EnableArchive TinyInt NULL, ArchivePath  Char (150) NULL    "
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' Defaults are written only for schedules with ExportType 1 or 5. Other
                        ' schedules, and EnableArchive and ArchivePath on every row, stay NULL.
                        ImportSQLCommand1.CommandText = "Update Schedule Set ExcelAreaNum = 0, ExcelAreaType = 2, ExcelChopHeader  = 0, ExcelConstantColumnWidth ='0.0', ExcelConvertDate = 0, ExcelExportImages  = 0, ExcelExportPageAreaPair = 0, ExcelMaintainColumnAlignment  = 0, ExcelMaintainRelativeObjectPosition  = 0, ExcelPageBreaks  = 0, ExcelShowGridLine  = 0, ExcelTabHasColumnHeadings  = 0 , ExcelUseConstantColumnWidth = 0, ExcelUseFormatinDataOnly = 0,  ExcelUseTabularFormat = 0, ExcelUseWorksheetFunctions = 0 Where ExportType = 1 or ExportType = 5"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "update DBinfo set Patchlevel = 14"
                        ImportSQLCommand1.ExecuteNonQuery()
                    Case 14
                        ' Drops the TableData columns and adds them back wider. Any data held in
                        ' them is lost, and the three new columns start out NULL.
                        ImportSQLCommand1.CommandText = "ALTER TABLE DBInfo DROP COLUMN TableData1,TableData2,TableData3,TableData4,TableData5,TableData6,TableData7,TableData8,TableData9"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "ALTER TABLE DBInfo ADD TableData1 Char (1000) NULL, TableData2 Char (1000) NULL, TableData3 Char (1000) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "update DBinfo set Patchlevel = 15"
                        ImportSQLCommand1.ExecuteNonQuery()
                    ' Case 15 is not listed, so a level of 15 falls through without an error. Any
                    ' other value outside 1 to 15 raises an exception, which rolls back the whole
                    ' transaction.
                    Case Is < 1, Is > 15
                        Throw New Exception("Patch level " & Patchlevel & " cannot be upgraded")
                End Select
                ' The level is read back from the database rather than incremented locally. This
                ' ties the loop exit to what the steps actually stored: a step that failed to
                ' update DBinfo would make the same level run again.
                ImportSQLCommand1.CommandText = "Select Patchlevel From DBinfo"
                'Valid for Version 5.2 and above
                DBinfoReader = ImportSQLCommand1.ExecuteReader


                ' If DBinfo has several rows, the last row read sets the level for the next pass.
                While DBinfoReader.Read
                    Patchlevel = DBinfoReader.Item("PatchLevel")
                End While
                DBinfoReader.Close()

            Loop Until Patchlevel = 15


            ' Nothing is kept until this commit, so an upgrade from, say, level 3 either reaches
            ' 15 in full or leaves the database unchanged.
            Transaction.Commit()
            Return True
        Catch ex As Exception
            ' SQL Server runs ALTER TABLE inside the transaction, so the rollback also undoes the
            ' column additions and drops made by earlier passes, not just the data updates.
            Transaction.Rollback()
            MessageBox.Show("Failed to upgrade the selected database to version 5 Patch 15! " + vbLf + ex.Message, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

End Class
