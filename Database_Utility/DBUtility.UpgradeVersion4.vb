' Upgrades a SQL Server database schema from level 4 up to level 5 in one transaction, driven by a
' Windows form. UpGradeVersion4Database takes the starting level from a text box and runs the
' matching Case. Each Case ends by writing the next level into DBinfo.dblevel. The loop then
' re-reads that column to pick the next Case, so one call walks 4 → 4.1 → 4.2 → 4.3 → 4.4 → 4.5 →
' 4.6 → 5.0. Where a column's type or size changes, the table is rebuilt: create a Tmp_ table,
' copy any rows, drop the old table and rename the new one. The form's ImportSqlConn connection
' and ImportSQLCommand1 command carry every statement, and all work commits or rolls back
' together.
Imports System.Data.SqlClient
Imports Crystal = CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports System.IO
Imports System.Data.OleDb

Partial Public Class DBUtility
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True once every step has run and the transaction has committed. Returns False after
    ''' a rollback if any statement fails. ImportSqlConn must already be open, and ImportSQLCommand1
    ''' must be bound to that connection, because both are used here without being opened or
    ''' assigned.
    ''' </summary>
    Private Function UpGradeVersion4Database() As Boolean
        ' Filled from txtPatchNum below but not read again in this method.
        Dim TmpPatch As Short
        ' Current schema level; it selects the Case on each pass and is refreshed from
        ' DBinfo.DBLevel after each pass.
        Dim tmpVersion As Single
        Dim tmpTrans As System.Data.SqlClient.SqlTransaction
        Dim tmpReader As System.Data.SqlClient.SqlDataReader
        ' Both start as Nothing so that neither holds an earlier value before it is assigned.
        tmpTrans = Nothing
        tmpReader = Nothing
        ' Val reads the leading numeric part of the text and yields 0 for text that does not start
        ' with a number.
        TmpPatch = Val(txtPatchNum.Text)
        ' Starting level typed by the user. A value that matches no Case runs no SQL on the first
        ' pass, so only the DBLevel read that follows decides whether the loop goes on.
        tmpVersion = Val(txtVersionNum.Text)

        ' Opened outside the Try, so a failure to begin the transaction reaches the caller as an
        ' exception rather than showing the message box. SQL Server DDL is transactional, so every
        ' CREATE, DROP, ALTER and sp_rename below is undone by the rollback in the Catch.
        tmpTrans = ImportSqlConn.BeginTransaction

        ' A SqlCommand run on a connection with a pending local transaction must have its
        ' Transaction set to that transaction, or ExecuteNonQuery throws. Setting it once here
        ' covers every command, because only CommandText changes afterward.
        ImportSQLCommand1.Transaction = tmpTrans

        Try
            ' Each pass runs one upgrade step and then reads back the level that step stored.
            ' Example: starting at 4 takes six passes before DBLevel reads 5.
            Do
                Select Case tmpVersion

                    ' Level 4 → 4.1: rebuilds LogFile with Descrip widened to char(400). Rebuilds
                    ' schedule with three new columns, AppendDt, AppendTime and NumOfCopies.
                    Case 4
                        ImportSQLCommand1.CommandText = "CREATE TABLE dbo.Tmp_LogFile" & _
                        " (DT datetime NULL," & _
                        "Mod char(10) NULL," & _
                        "LogType char(10) NULL," & _
                        "Descrip char(400) NULL)          "
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' The IF EXISTS skips the copy when the old table is empty. The INSERT
                        ' sits inside EXEC, so it is compiled only when that branch runs.
                        ImportSQLCommand1.CommandText = "IF EXISTS(SELECT * FROM dbo.LogFile) " & _
                        "EXEC('INSERT INTO dbo.Tmp_LogFile " & _
                        "(DT, Mod, LogType, Descrip) " & _
                        "SELECT DT, Mod, LogType, Descrip " & _
                        "FROM dbo.LogFile TABLOCKX')"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ' The old table is dropped only after its rows are in Tmp_LogFile. The
                        ' rename then gives the new table the old name, so later statements use
                        ' the plain name LogFile again.
                        ImportSQLCommand1.CommandText = "DROP TABLE dbo.LogFile"

                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "sp_rename N'dbo.Tmp_LogFile', N'LogFile', 'OBJECT'"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ' New schedule layout. The last three columns are new and get no data from
                        ' the copy below.
                        ImportSQLCommand1.CommandText = "CREATE TABLE dbo.Tmp_schedule " & _
                        "(JobNumber char(4) NOT NULL, " & _
                        "JobName char(25) NULL, " & _
                        "ReportPath char(200) NULL, " & _
                        "Occurs smallint NULL, " & _
                        "OccursAt char(15) NULL, " & _
                        "IncludeWeekend bit NULL, " & _
                        "DayOfWeek char(10) NULL, " & _
                        "DayOfMonth smallint NULL, " & _
                        "OutputTo smallint NULL, " & _
                        "EmailAddy char(300) NULL, " & _
                        "Subject char(150) NULL, " & _
                        "Body char(500) NULL, " & _
                        "PrintDriver char(20) NULL, " & _
                        "PrinterName char(50) NULL, " & _
                        "PrinterPort char(20) NULL, " & _
                        "NextRun datetime NULL, " & _
                        "ExportType int NULL, " & _
                        "ZeroRecord int NULL, " & _
                        "ErrorRetry int NULL, " & _
                        "ErrorCount int NULL, " & _
                        "EAmount int NULL, " & _
                        "EInterval int NULL, " & _
                        "HoldOccurs smallint NULL, " & _
                        "AdvMonth int NULL, " & _
                        "FileLocation char(200) NULL, " & _
                        "owner char(60) NULL, " & _
                         "Status smallint NULL, " & _
                        "AppendDt tinyint NULL, " & _
                        "AppendTime tinyint NULL, " & _
                        "NumOfCopies smallint NULL )  "
                        ImportSQLCommand1.ExecuteNonQuery()
                        ' Copies the 27 columns that already exist in the old schedule table.
                        ' AppendDt, AppendTime and NumOfCopies stay NULL until the updates that
                        ' follow.
                        ImportSQLCommand1.CommandText = "IF EXISTS(SELECT * FROM dbo.schedule) " & _
                        "EXEC('INSERT INTO dbo.Tmp_schedule " & _
                        "(JobNumber, JobName, ReportPath, Occurs, OccursAt, IncludeWeekend, DayOfWeek, " & _
                        "DayOfMonth, OutputTo, EmailAddy, Subject, Body, PrintDriver, PrinterName, " & _
                        "PrinterPort, NextRun, ExportType, ZeroRecord, ErrorRetry, ErrorCount, EAmount, " & _
                        "EInterval, HoldOccurs, AdvMonth, FileLocation, owner, Status) " & _
                        "SELECT JobNumber, JobName, ReportPath, Occurs, OccursAt, IncludeWeekend, DayOfWeek, " & _
                        "DayOfMonth, OutputTo, EmailAddy, Subject, Body, PrintDriver, PrinterName, PrinterPort, " & _
                        "NextRun, ExportType, ZeroRecord, ErrorRetry, ErrorCount, EAmount, " & _
                        "EInterval, HoldOccurs, AdvMonth, FileLocation, owner, Status " & _
                        "FROM dbo.schedule TABLOCKX') "

                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "DROP TABLE dbo.schedule"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "sp_rename N'dbo.Tmp_schedule', N'schedule', 'OBJECT'"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ' The rebuilt table is created without a key, so the clustered primary key
                        ' on JobNumber is added after the rename. The copy fails if the old table
                        ' had duplicate JobNumber values, and the rollback then undoes this step.
                        ' CREATE TABLE does not allow a NULL JobNumber, so the copy also fails on
                        ' a NULL in the old data.
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.schedule ADD CONSTRAINT " & _
                        "PK_schedule PRIMARY KEY CLUSTERED (JobNumber) "
                        ImportSQLCommand1.ExecuteNonQuery()
                        ' Fills the three new schedule columns for the copied rows: no date or
                        ' time appended, and one copy.
                        ImportSQLCommand1.CommandText = "update Schedule set AppendDT = 0"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "Update Schedule set AppendTime = 0"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "Update Schedule set NumOfCopies = 1"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ' Records the next level; the DBLevel read after End Select turns this
                        ' into 4.1 for the next pass.
                        ImportSQLCommand1.CommandText = "update DBinfo set dblevel = '4.1' "
                        ImportSQLCommand1.ExecuteNonQuery()


                    ' Level 4.1 → 4.2: rebuilds SMTP, schedule, RegInfo and DBInfo. Adds a RowID
                    ' identity to LogFile. Rebuilds schedule a second time with a wider JobName.
                    Case 4.1
                        ' Same five columns and types as are copied from the existing SMTP table.
                        ImportSQLCommand1.CommandText = "CREATE TABLE dbo.Tmp_SMTP " & _
                        "(PortNo int NULL, " & _
                        "ServerName char(150) NULL, " & _
                        "UID char(200) NULL, " & _
                        "PW char(200) NULL, " & _
                        "Reply char(200) NULL) "
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "IF EXISTS(SELECT * FROM dbo.SMTP) EXEC('INSERT INTO dbo.Tmp_SMTP (PortNo, ServerName, UID, " & _
                        "PW, Reply) SELECT PortNo, ServerName, UID, PW, Reply FROM dbo.SMTP " & _
                        "TABLOCKX')"

                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "DROP TABLE dbo.SMTP"

                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "sp_rename N'dbo.Tmp_SMTP', N'SMTP', 'OBJECT'"

                        ImportSQLCommand1.ExecuteNonQuery()
                        ' First schedule rebuild in this step; EmailAddy grows to char(1005) and
                        ' all 30 columns are copied, including the three added at level 4.
                        ImportSQLCommand1.CommandText = "CREATE TABLE dbo.Tmp_schedule " & _
                        "(JobNumber char(4) NOT NULL, " & _
                        "JobName char(25) NULL, " & _
                        "ReportPath char(200) NULL, " & _
                        "Occurs smallint NULL, " & _
                        "OccursAt char(15) NULL, " & _
                        "IncludeWeekend bit NULL, " & _
                        "DayOfWeek char(10) NULL, " & _
                        "DayOfMonth smallint NULL, " & _
                        "OutputTo smallint NULL, " & _
                        "EmailAddy char(1005) NULL," & _
                        "Subject char(150) NULL, " & _
                        "Body char(500) NULL, " & _
                        "PrintDriver char(20) NULL, " & _
                        "PrinterName char(50) NULL, " & _
                        "PrinterPort char(20) NULL, " & _
                        "NextRun datetime NULL, " & _
                        "ExportType int NULL, " & _
                        "ZeroRecord int NULL, " & _
                        "ErrorRetry int NULL, " & _
                        "ErrorCount int NULL, " & _
                        "EAmount int NULL, " & _
                        "EInterval int NULL, " & _
                        "HoldOccurs smallint NULL," & _
                        "AdvMonth int NULL, " & _
                        "FileLocation char(200) NULL, " & _
                        "owner char(60) NULL, " & _
                        "Status smallint NULL, " & _
                        "AppendDt tinyint NULL, " & _
                        "AppendTime tinyint NULL, " & _
                        "NumOfCopies smallint NULL) "

                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "IF EXISTS(SELECT * FROM dbo.schedule) EXEC('INSERT INTO dbo.Tmp_schedule " & _
                        "(JobNumber, JobName, ReportPath, Occurs, OccursAt, IncludeWeekend, DayOfWeek, " & _
                        "DayOfMonth, OutputTo, EmailAddy, Subject, Body, PrintDriver, PrinterName, " & _
                        "PrinterPort, NextRun, ExportType, ZeroRecord, ErrorRetry, ErrorCount, EAmount, " & _
                        "EInterval, HoldOccurs, AdvMonth, FileLocation, owner, Status, AppendDt, AppendTime, " & _
                        "NumOfCopies) SELECT JobNumber, JobName, ReportPath, Occurs, OccursAt, IncludeWeekend, " & _
                        "DayOfWeek, DayOfMonth, OutputTo, EmailAddy, Subject, Body, PrintDriver, PrinterName, PrinterPort, " & _
                        "NextRun, ExportType, ZeroRecord, ErrorRetry, ErrorCount, EAmount, EInterval, HoldOccurs, AdvMonth, " & _
                        "FileLocation, owner, Status, AppendDt, AppendTime, NumOfCopies FROM dbo.schedule TABLOCKX')"

                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "DROP TABLE dbo.schedule"

                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "sp_rename N'dbo.Tmp_schedule', N'schedule', 'OBJECT'"

                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.schedule ADD CONSTRAINT " & _
                        "PK_schedule PRIMARY KEY CLUSTERED (JobNumber) "

                        ImportSQLCommand1.ExecuteNonQuery()
                        ' New RegInfo layout with RefreshTV and an auto-numbered LocationID
                        ' starting at 1.
                        ImportSQLCommand1.CommandText = "CREATE TABLE dbo.Tmp_RegInfo " & _
                        "(TableData1 char(200) NULL, " & _
                        "RefreshTV smallint NULL, " & _
                        "LocationID int NOT NULL IDENTITY (1, 1)) "

                        ImportSQLCommand1.ExecuteNonQuery()

                        ' With IDENTITY_INSERT OFF, the copy below cannot supply LocationID. SQL
                        ' Server numbers the copied rows 1, 2, 3 and so on.
                        ImportSQLCommand1.CommandText = "SET IDENTITY_INSERT dbo.Tmp_RegInfo OFF"

                        ImportSQLCommand1.ExecuteNonQuery()

                        ' Only TableData1 is carried over; RefreshTV stays NULL until the update
                        ' further down sets it to 0.
                        ImportSQLCommand1.CommandText = "IF EXISTS(SELECT * FROM dbo.RegInfo) " & _
                        "EXEC('INSERT INTO dbo.Tmp_RegInfo (TableData1) SELECT TableData1 FROM " & _
                        "dbo.RegInfo TABLOCKX')"

                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "DROP TABLE dbo.RegInfo"

                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "sp_rename N'dbo.Tmp_RegInfo', N'RegInfo'" & _
                        ", 'OBJECT'"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' New DBInfo layout; SoftLevel is the added column and is not in the copy
                        ' list.
                        ImportSQLCommand1.CommandText = "CREATE TABLE dbo.Tmp_DBInfo " & _
                        "(DBLevel char(10) NULL, " & _
                        "SoftLevel char(10) NULL, " & _
                        "access char(50) NULL, " & _
                        "RCT char(20) NULL, " & _
                        "MCN char(100) NULL, " & _
                        "TableData1 char(100) NULL, " & _
                        "TableData2 char(100) NULL, " & _
                        "TableData3 char(100) NULL, " & _
                        "TableData4 char(100) NULL, " & _
                        "TableData5 char(100) NULL)  "

                        ImportSQLCommand1.ExecuteNonQuery()

                        ' Copies every existing DBInfo column except SoftLevel, including DBLevel.
                        ' The level read at the end of this pass still finds a value.
                        ImportSQLCommand1.CommandText = "IF EXISTS(SELECT * FROM dbo.DBInfo) " & _
                        "EXEC('INSERT INTO dbo.Tmp_DBInfo (DBLevel, access, RCT, MCN, " & _
                        "TableData1, TableData2, TableData3, TableData4, TableData5) SELECT DBLevel, access, RCT, MCN, " & _
                        "TableData1, TableData2, TableData3, TableData4, TableData5 FROM dbo.DBInfo TABLOCKX')"

                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "DROP TABLE dbo.DBInfo"

                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "sp_rename N'dbo.Tmp_DBInfo', N'DBInfo'" & _
                        ", 'OBJECT'"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ' Fills the SoftLevel column that the rebuild left NULL.
                        ImportSQLCommand1.CommandText = "Update DBInfo set SoftLevel = '4.2.0'"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ' Adding an IDENTITY column to a table that has rows numbers those rows
                        ' from 1. Every LogFile row gets a RowID here.
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.LogFile ADD RowID int NOT NULL" & _
                        " IDENTITY (1, 1)"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ' Sets RefreshTV, which the RegInfo copy left NULL, for every RegInfo row.
                        ImportSQLCommand1.CommandText = "update reginfo set refreshtv = 0"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' Second schedule rebuild in this step: the only layout change from the
                        ' one above is JobName, widened from char(25) to char(100).
                        ImportSQLCommand1.CommandText = "CREATE TABLE dbo.Tmp_schedule " & _
                        "(JobNumber char(4) NOT NULL, " & _
                        "JobName char(100) NULL, " & _
                        "ReportPath char(200) NULL, " & _
                        "Occurs smallint NULL, " & _
                        "OccursAt char(15) NULL, " & _
                        "IncludeWeekend bit NULL, " & _
                        "DayOfWeek char(10) NULL, " & _
                        "DayOfMonth smallint NULL, " & _
                        "OutputTo smallint NULL, " & _
                        "EmailAddy char(1005) NULL, " & _
                        "Subject char(150) NULL, " & _
                        "Body char(500) NULL, " & _
                        "PrintDriver char(20) NULL, " & _
                        "PrinterName char(50) NULL, " & _
                        "PrinterPort char(20) NULL, " & _
                        "NextRun datetime NULL, " & _
                        "ExportType int NULL, " & _
                        "ZeroRecord int NULL, " & _
                        "ErrorRetry int NULL, " & _
                        "ErrorCount int NULL, " & _
                        "EAmount int NULL, " & _
                        "EInterval int NULL, " & _
                        "HoldOccurs smallint NULL, " & _
                        "AdvMonth int NULL, " & _
                        "FileLocation char(200) NULL, " & _
                        "owner char(60) NULL, " & _
                        "Status smallint NULL, " & _
                        "AppendDt tinyint NULL, " & _
                        "AppendTime tinyint NULL, " & _
                        "NumOfCopies smallint NULL) " & _
                        " "
                        ImportSQLCommand1.ExecuteNonQuery()
                        ' Same 30-column copy as the first rebuild in this step, now into the
                        ' table with the wider JobName.
                        ImportSQLCommand1.CommandText = "IF EXISTS(SELECT * FROM dbo.schedule) EXEC('INSERT INTO dbo.Tmp_schedule " & _
                        "(JobNumber, JobName, ReportPath, Occurs, OccursAt, IncludeWeekend, DayOfWeek, " & _
                        "DayOfMonth, OutputTo, EmailAddy, Subject, Body, PrintDriver, PrinterName, " & _
                        "PrinterPort, NextRun, ExportType, ZeroRecord, ErrorRetry, ErrorCount, EAmount, " & _
                        "EInterval, HoldOccurs, AdvMonth, FileLocation, owner, Status, AppendDt, AppendTime, " & _
                        "NumOfCopies) SELECT JobNumber, JobName, ReportPath, Occurs, OccursAt, IncludeWeekend, " & _
                        "DayOfWeek, DayOfMonth, OutputTo, EmailAddy, Subject, Body, PrintDriver, PrinterName, PrinterPort, " & _
                        "NextRun, ExportType, ZeroRecord, ErrorRetry, ErrorCount, EAmount, EInterval, HoldOccurs, AdvMonth, " & _
                        "FileLocation, owner, Status, AppendDt, AppendTime, NumOfCopies FROM dbo.schedule TABLOCKX')"

                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "DROP TABLE dbo.schedule"

                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "sp_rename N'dbo.Tmp_schedule', N'schedule', 'OBJECT'"

                        ImportSQLCommand1.ExecuteNonQuery()
                        ' Re-added because the drop and rename remove the key that the earlier
                        ' rebuild in this step created.
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.schedule ADD CONSTRAINT " & _
                        "PK_schedule PRIMARY KEY CLUSTERED (JobNumber) "

                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "update DBinfo set dblevel = '4.2' "
                        ImportSQLCommand1.ExecuteNonQuery()

                    ' Level 4.2 → 4.3: creates the Eaddress table. Rebuilds Parms with two extra
                    ' columns and adds ProcessingTime to schedule.
                    Case 4.2
                        ' New table with nothing to copy; ID numbers rows automatically from 1.
                        ImportSQLCommand1.CommandText = " CREATE TABLE dbo.Eaddress " & _
                        "(Email char(100) NULL, " & _
                        "FName char(100) NULL, " & _
                        "LName char(100) NULL, " & _
                        "Source smallint null," & _
                        "ID int NOT NULL IDENTITY (1, 1))  "
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' New Parms layout; VariType2 and VariAmount2 are the additions and are
                        ' left NULL by the copy.
                        ImportSQLCommand1.CommandText = " CREATE TABLE dbo.Tmp_Parms " & _
                        "(JobNumber char(10) NULL, " & _
                        "ParmName char(150) NULL, " & _
                        "ParmValue char(150) NULL, " & _
                        "ParmType char(10) NULL, " & _
                        "RStart char(150) NULL, " & _
                        "REnd char(150) NULL, " & _
                        "RType char(10) NULL, " & _
                        "VariType char(20) NULL, " & _
                        "VariAmount int NULL, " & _
                        "VariType2 char(20) NULL, " & _
                        "VariAmount2 int NULL)  "
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' Copies the nine columns the old Parms table already has.
                        ImportSQLCommand1.CommandText = " IF EXISTS(SELECT * FROM dbo.Parms) EXEC('INSERT INTO dbo.Tmp_Parms " & _
                        "(JobNumber, ParmName, ParmValue, ParmType, RStart, " & _
                        "REnd, RType, VariType, VariAmount) " & _
                        "SELECT JobNumber, ParmName, ParmValue, " & _
                        "ParmType, RStart, REnd, RType, VariType, VariAmount FROM dbo.Parms TABLOCKX')"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = " DROP TABLE dbo.Parms"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = " sp_rename N'dbo.Tmp_Parms', N'Parms', 'OBJECT'"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' ADD of a nullable column without a default leaves ProcessingTime NULL
                        ' for existing rows.
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.schedule ADD ProcessingTime int NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "update DBinfo set dblevel = '4.3' "
                        ImportSQLCommand1.ExecuteNonQuery()

                    ' Level 4.3 → 4.4: adds schedule and dbinfo columns and creates MultiDest.
                    ' Rebuilds DBConn with a Source column and rebuilds LogFile with a wider
                    ' Descrip while keeping RowID values.
                    Case 4.3
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.schedule ADD AlternateApp smallint NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ' Each new schedule flag is set to 0 right after it is added, so existing
                        ' jobs start with the flag at 0 rather than NULL.
                        ImportSQLCommand1.CommandText = "update schedule set AlternateApp = 0"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.schedule ADD MultiDestination smallint NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "update schedule set MultiDestination = 0"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER Table dbo.dbinfo add TableData6 char(100) null"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' New table created empty; it is keyed by JobNumber like schedule but has
                        ' no primary key.
                        ImportSQLCommand1.CommandText = "CREATE TABLE dbo.MultiDest " & _
                        "(JobNumber char(4) NULL, " & _
                        "ODBCName char(75) NULL, " & _
                        "UID char(75) NULL, " & _
                        "PW char(75) NULL, " & _
                        "EmailTable char(50) NULL, " & _
                        "EmailField char(50) NULL, " & _
                        "ParmField char(50) NULL, " & _
                        "ParmName char(50) NULL, " & _
                        "Filter1Name char(50) NULL, " & _
                        "Filter1Cond char(5) NULL, " & _
                        "Filter1Data char(50) NULL, " & _
                        "Oper1 char(10) NULL," & _
                        "Filter2Name char(50) NULL, " & _
                        "Filter2Cond char(5) NULL, " & _
                        "filter2Data char(50) NULL, " & _
                        "Oper2 char(10) NULL, " & _
                        "Filter3Name char(50) NULL, " & _
                        "Filter3Cond char(5) NULL, " & _
                        "Filter3Data char(50) NULL, " & _
                        "Oper3 char(10) NULL, " & _
                        "Filter4Name char(50) NULL, " & _
                        "Filter4Cond char(5) NULL, " & _
                        "Filter4Data char(50) NULL, " & _
                        "StartField char(50) NULL, " & _
                        "StartSet char(10) NULL, " & _
                        "SuccessField char(50) NULL, " & _
                        "SuccessSet char(10) NULL, " & _
                        "FailedField char(50) NULL, " & _
                        "FailedSet char(10) NULL)  "
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' Rebuilt DBConn; Source is new and gets no data from the copy.
                        ImportSQLCommand1.CommandText = "CREATE TABLE dbo.Tmp_DBConn " & _
                        "(JobNumber char(4) NOT NULL, " & _
                        "Source char(4) NULL, " & _
                        "ConnNum int NULL, " & _
                        "Prop char(100) NULL, " & _
                        "PropValue char(100) NULL)  "

                        ImportSQLCommand1.ExecuteNonQuery()
                        ' Copies the four existing columns, leaving Source NULL until the update
                        ' below.
                        ImportSQLCommand1.CommandText = "iF EXISTS(SELECT * FROM dbo.DBConn) EXEC('INSERT INTO dbo.Tmp_DBConn " & _
                        "(JobNumber, ConnNum, Prop, PropValue) SELECT JobNumber, ConnNum, Prop, PropValue " & _
                        "FROM dbo.DBConn TABLOCKX')"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "DROP TABLE dbo.DBConn"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "sp_rename N'dbo.Tmp_DBConn', N'DBConn', " & _
                        "'OBJECT'"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ' Marks every existing connection row with Source 'M'.
                        ImportSQLCommand1.CommandText = "update dbconn set Source = 'M'"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' Descrip widens from char(400) to char(950); RowID keeps its IDENTITY
                        ' definition in the new table.
                        ImportSQLCommand1.CommandText = "CREATE TABLE dbo.Tmp_LogFile " & _
                        "(DT datetime NULL, Mod char(10) NULL, LogType char(10) NULL, Descrip char(950) NULL, RowID int NOT NULL IDENTITY (1, 1))  "
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' Lets the copy write explicit RowID values, so each log row keeps the
                        ' number it had. Without it the insert into an identity column fails.
                        ImportSQLCommand1.CommandText = "SET IDENTITY_INSERT dbo.Tmp_LogFile ON"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' RowID is listed explicitly; SQL Server needs a column list when
                        ' inserting into an identity column with IDENTITY_INSERT ON.
                        ImportSQLCommand1.CommandText = "IF EXISTS(SELECT * FROM dbo.LogFile) EXEC('INSERT INTO dbo.Tmp_LogFile (DT, Mod, LogType, Descrip, RowID) " & _
                        "SELECT DT, Mod, LogType, Descrip, RowID FROM dbo.LogFile TABLOCKX')"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' Turned off before the next statement because a session can have
                        ' IDENTITY_INSERT ON for only one table at a time.
                        ImportSQLCommand1.CommandText = "SET IDENTITY_INSERT dbo.Tmp_LogFile OFF"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "DROP TABLE dbo.LogFile"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "sp_rename N'dbo.Tmp_LogFile', N'LogFile', 'OBJECT'"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "update DBinfo set dblevel = '4.4' "
                        ImportSQLCommand1.ExecuteNonQuery()

                    ' Level 4.4 → 4.5 has no schema change; only the level is advanced.
                    Case 4.4
                        ImportSQLCommand1.CommandText = "update DBinfo set dblevel = '4.5' "
                        ImportSQLCommand1.ExecuteNonQuery()

                    ' Level 4.5 → 4.6: creates the FTP table and adds FTP, SMTP and HTML-body
                    ' columns. Appends a file extension to the export file path of jobs with
                    ' OutputTo above 2.
                    Case 4.5
                        ImportSQLCommand1.CommandText = "CREATE TABLE dbo.FTP " & _
                        "(FTPName char(30) NOT NULL, " & _
                        "Address char(50) NULL, " & _
                        "Path char(300) NULL, " & _
                        "UID char(50) NULL, " & _
                        "PW char(50) NULL)  "
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' FTPName is declared NOT NULL above, so it can serve as the clustered
                        ' key.
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.FTP ADD CONSTRAINT " & _
                        "PK_FTP PRIMARY KEY CLUSTERED (FTPName) "
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER Table Schedule add FTPServer char(30) null, FTPAddPath char(50) null"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' Adds three SMTP columns; the update below zeroes Anonymous and
                        ' EmailOnError, and ErrorEmail stays NULL.
                        ImportSQLCommand1.CommandText = "ALTER Table SMTP add Anonymous smallint NULL, EmailOnError smallint NULL, ErrorEmail char(150) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "update SMTP set anonymous = 0, EmailOnError = 0"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.schedule ADD HTMLMsgBody smallint NULL"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "update schedule set HTMLMsgBody = 0"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' Picks the extension from ExportType for rows with OutputTo above 2. For
                        ' example, ExportType 0 adds '.pdf' and 6 adds '.htm'. Types 1 and 5 both
                        ' add '.xls'. The CASE has no ELSE, so such a row with an ExportType
                        ' outside 0–6 gets a NULL FileLocation. Rows with OutputTo of 2 or less
                        ' are left as they are.
                        ImportSQLCommand1.CommandText = "update Schedule set FileLocation = (Case When (ExportType = 0) then FileLocation + '.pdf' " & _
                        "When (ExportType = 1) then FileLocation + '.xls' When (ExportType = 2) then FileLocation + '.doc' When (ExportType = 3) then FileLocation + '.cvs' " & _
                        "When (ExportType = 4) then FileLocation + '.rpt' When (ExportType = 5) then FileLocation + '.xls' When " & _
                        "(ExportType = 6) then FileLocation + '.htm' END) WHERE OutputTo > 2"
                        ImportSQLCommand1.ExecuteNonQuery()
                        ImportSQLCommand1.CommandText = "update DBinfo set dblevel = '4.6' "
                        ImportSQLCommand1.ExecuteNonQuery()

                    ' Level 4.6 → 5.0: extends reginfo and dbinfo and drops several dbinfo
                    ' columns. Adds PatchLevel set to 1, status-report settings to config,
                    ' JobNumber to Logfile and zip options to Schedule.
                    Case 4.6
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.reginfo ADD TableData2 char(1000) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.dbinfo ADD TableData7 char(100) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.dbinfo ADD TableData8 char(100) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' These drops remove columns this method added or copied earlier. DBLevel
                        ' and RCT stay, so the level read after this pass still works.
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.DBInfo DROP COLUMN TableData1"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.DBInfo DROP COLUMN TableData2"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.DBInfo DROP COLUMN TableData4"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.DBInfo DROP COLUMN TableData6"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.DBInfo DROP COLUMN Softlevel"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.DBInfo DROP COLUMN Access"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.DBInfo DROP COLUMN MCN"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' PatchLevel starts at 1 for the existing DBInfo row or rows.
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.DBInfo ADD PatchLevel int NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "Update DBinfo Set patchlevel = 1 "
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' The five status columns are added one ALTER at a time. The single update
                        ' below then sets four of them; StatusEmail stays NULL.
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.config ADD EnableStatus bit NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.config ADD StatusDays char(10) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.config ADD StatusTime Char(10) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.config ADD StatusEmail char(500) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.config ADD StatusNext DateTime NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' Sets status reporting off with all seven day flags '0', an 8 AM time and
                        ' a fixed next-run value.
                        ImportSQLCommand1.CommandText = "update Config set EnableStatus =0, StatusDays ='0000000', StatusTime='08:00 AM', StatusNext='01/01/2007 08:00:00AM'"
                        ImportSQLCommand1.ExecuteNonQuery()


                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Logfile ADD JobNumber Char(4) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' Zip options are added without defaults, so existing jobs have NULL
                        ' ZipExport and ZipPassword.
                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Schedule ADD ZipExport char(1) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ImportSQLCommand1.CommandText = "ALTER TABLE dbo.Schedule ADD ZipPassword char(20) NULL"
                        ImportSQLCommand1.ExecuteNonQuery()

                        ' The level '5.0' is the value that makes the loop condition false after
                        ' this pass.
                        ImportSQLCommand1.CommandText = "update DBinfo set dblevel = '5.0' "
                        ImportSQLCommand1.ExecuteNonQuery()

                End Select

                ' Reads back the level just stored inside the same transaction, so the uncommitted
                ' update is visible here.
                ImportSQLCommand1.CommandText = "Select * From DBinfo"
                tmpReader = ImportSQLCommand1.ExecuteReader()
                ' If DBinfo holds more than one row, the last row read sets the level.
                While tmpReader.Read
                    ' DBLevel is a char(10) string such as '4.2' padded with spaces; the
                    ' late-bound conversion turns it into the Single compared by Select Case and
                    ' the loop test.
                    tmpVersion = tmpReader("DBLevel")
                End While
                ' Closed before the next pass because an open SqlDataReader blocks other commands
                ' on the same connection, which would make the next ExecuteNonQuery throw.
                tmpReader.Close()

            Loop While tmpVersion <> 5
            ' Reached only after DBLevel reads 5. Committing makes every step's tables, copies and
            ' level updates permanent at once.
            tmpTrans.Commit()
            Return True
        Catch ex As Exception
            ' Undoes every step run so far, including those whose level update already succeeded.
            ' The database stays at the level it had before the call.
            tmpTrans.Rollback()
            ' The exception text is not shown or kept; the user sees only this fixed message.
            MessageBox.Show("Error upgrading the selected database to version 5", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
