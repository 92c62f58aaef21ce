' Upgrades a version-6 SQL Server database patch by patch until its patch level equals the
' software's. One connection and one SqlCommand, built from the form's text boxes, carry every
' statement. Each statement replaces CommandText, and each transaction is attached through the
' command's Transaction property. An outer loop picks the branch for the current database patch
' level. Patch 1 walks eight steps, each probing INFORMATION_SCHEMA and committing in its own
' transaction, while patches 2 and 3 each run as a single transaction. A completed patch raises
' both the local level and lblDatabasePatchLevel, and that level chooses the branch on the next
' pass.
Imports System.Data.SqlClient

Partial Public Class DBUtility
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Brings a version 6 database up to the software patch level shown in lblSoftwarePatchLevel,
    ''' one patch per pass of the outer loop. Returns True once the levels match. Returns False on a
    ''' failed connection or a failed patch; a failed patch is rolled back, so the database stays at
    ''' the last fully committed level. The level is tracked both in the form's labels and in
    ''' Syrotor_Config.PatchLevel.
    ''' </summary>
    Private Function UpgradeVersion6Database() As Boolean
        ' One command object serves the whole upgrade. The USE statement, every probe and every
        ' schema change reuse it, so the connection and timeout given to it below hold for all of
        ' them.
        Dim comm As SqlCommand
        ' Opened once below and shared by every step of every patch. Each transaction is begun on
        ' this same connection, one at a time.
        Dim conn As SqlConnection = Nothing
        ' Local copy of the database patch level. Patches 1, 2 and 3 raise it to 2, 3 and 4 in
        ' turn, and the outer loop compares it with the software level after each pass.
        Dim DatabasePatchLevel As Short
        Dim DatabaseLevel As Single
        ' Step counter inside patch 1, running from 1 to 9, where 9 ends the inner loop. It moves
        ' on only when a step's probe target is found or its transaction has run every statement.
        Dim NextPatchLevel As Short
        ' Holds each probe's result only long enough to test HasRows. It must be closed before the
        ' connection runs anything else, because a SqlConnection without multiple active result
        ' sets allows one open reader at a time.
        Dim reader As SqlDataReader
        ' Reassigned for each patch-1 step and for each of patches 2 and 3, so at most one
        ' transaction is in progress on the connection at any time.
        Dim trans As SqlTransaction = Nothing


        comm = Nothing
        reader = Nothing

        ' Val reads the leading number of the label text, and the result is narrowed to Short. A
        ' label reading "1" selects patch 1 on the first pass.
        DatabasePatchLevel = Val(Me.lblDatabasePatchLevel.Text)
        ' Every call restarts patch 1 at step 1. Steps already applied are skipped by their
        ' probes, because only the patch level, not the step, is stored in Syrotor_Config.
        NextPatchLevel = 1
        DatabaseLevel = Val(Me.lblDatabaseLevel.Text)

        Try
            'Open Database connection
            Dim builder As New SqlConnectionStringBuilder()
            builder.DataSource = txtServerName.Text
            builder.InitialCatalog = txtDatabaseName.Text
            builder.UserID = txtUserID.Text
            builder.Password = txtDatabasePassword.Text
            ' Creating the connection does not contact the server. A bad server name or login
            ' fails only at Open, which sits inside this Try.
            conn = New SqlClient.SqlConnection(builder.ConnectionString)
            ' The database name is wrapped in square brackets with every ] doubled, the T-SQL
            ' escape inside a bracketed identifier. A name typed as Sales]DB becomes [Sales]]DB].
            ' Running USE makes that database current for the session.
            comm = New SqlCommand("USE [" & txtDatabaseName.Text.Replace("]", "]]") & "]", conn)

            comm.CommandType = CommandType.Text
            ' CommandTimeout is in seconds and stays set on the shared command. Every probe,
            ' ALTER, CREATE and table copy below must therefore finish within 60 seconds, or
            ' SqlClient raises a timeout exception, which the patch's Catch turns into a rollback.
            comm.CommandTimeout = 60

            ' Open and the USE statement are both in this Try. A refused login, an unknown server
            ' or a missing database all end in the same message and a False result before any
            ' patch starts.
            conn.Open()
            comm.ExecuteNonQuery()

        Catch ex As Exception
            ' Chr(10) puts the driver's message on its own line below the fixed text.
            MessageBox.Show("Failed to connect to database!" & Chr(10) & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        'BEGIN PATCH 1
        Do
            ' The branch is chosen from the level as it stands at the top of each pass. One pass
            ' therefore runs at most one patch, even when several are due.
            If DatabasePatchLevel = 1 Then
                ' Each pass handles exactly one step, chosen by NextPatchLevel. A step either
                ' finds its probe target and only advances the counter, or runs its statements in
                ' a fresh transaction and advances once they all succeed. Any failure returns
                ' False at once, so this loop ends only at 9 or by leaving the function.
                Do
                    Select Case NextPatchLevel
                        Case 1  'add to Syrotor_ProGrp_Job
                            ' The outer Try catches a failing probe, and also a Rollback that
                            ' itself throws. It returns False without any message to the user,
                            ' unlike patches 2 and 3.
                            Try
                                ' Each probe looks for a column or table that its step creates;
                                ' any row means the step already ran. ErrorPause on Syrotor_ProGrp
                                ' exists only after this step's rebuild.
                                comm.CommandText = "select * from [INFORMATION_SCHEMA].[COLUMNS] where [TABLE_NAME] = 'Syrotor_ProGrp' and COLUMN_NAME = 'ErrorPause' "
                                ' INFORMATION_SCHEMA.COLUMNS has one row per column. Filtering on
                                ' both table and column name returns a row only when ErrorPause
                                ' already exists on Syrotor_ProGrp.
                                reader = comm.ExecuteReader()
                                ' HasRows answers without reading any row. A found column means
                                ' step 1 committed on an earlier run, so its statements are
                                ' skipped and never run twice.
                                If reader.HasRows = True Then
                                    NextPatchLevel = 2
                                    reader.Close()
                                Else
                                    ' Closed before BeginTransaction, because the connection
                                    ' cannot start a transaction or run another command while a
                                    ' reader is open on it.
                                    reader.Close()
                                    trans = conn.BeginTransaction()
                                    ' SqlClient refuses to run a command on a connection with a
                                    ' pending local transaction unless the command's Transaction
                                    ' is set to it. This assignment must therefore come before the
                                    ' step's first statement.
                                    comm.Transaction = trans
                                    Try
                                        ' Jobs and items get the error columns by ALTER.
                                        ' Syrotor_ProGrp gets them through the rebuild below, which
                                        ' places them mid-table.
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Job ADD ErrorType tinyint NULL,ErrorPause int NULL,ErrorRetry int NULL"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Item ADD ErrorType tinyint NULL,ErrorPause int NULL,ErrorRetry int NULL"
                                        comm.ExecuteNonQuery()
                                        ' Dropped here and re-added under the same name after the
                                        ' rename, so the rebuilt table ends with the same key to
                                        ' Syrotor_Config_Users.
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp DROP CONSTRAINT FK_Syrotor_ProGrp_To_Syrotor_Users"
                                        comm.ExecuteNonQuery()
                                        ' Of these fifteen columns, only ProGrpIDNum, Name,
                                        ' Description, UserIDNum, RunNow, NextRunDate and Priority
                                        ' are filled by the copy below. The rest start NULL until
                                        ' the update that follows the restored keys.
                                        comm.CommandText = "CREATE TABLE Tmp_Syrotor_ProGrp (ProGrpIDNum int NOT NULL,Name varchar(25) NULL,Description varchar(300) NULL,UserIDNum int NOT NULL,Status tinyint NULL,RunNow tinyint NULL,NextRunDate datetime NULL,	Priority tinyint NULL,ErrorType tinyint NULL,ErrorPause int NULL,ErrorRetry int NULL,ErrorCount int NULL,LastProcessTime int NULL,TotalProcessTime int NULL,NumberOfRuns int NULL)"
                                        comm.ExecuteNonQuery()
                                        ' IF EXISTS skips the copy when Syrotor_ProGrp is empty,
                                        ' and EXEC runs the INSERT as its own batch, compiled only
                                        ' when it executes. HOLDLOCK TABLOCKX takes an exclusive
                                        ' table lock held to the end of the transaction, so no
                                        ' other session can change the old rows between this copy
                                        ' and the DROP.
                                        comm.CommandText = "IF EXISTS(SELECT * FROM Syrotor_ProGrp) EXEC('INSERT INTO Tmp_Syrotor_ProGrp (ProGrpIDNum, Name, Description, UserIDNum, RunNow, NextRunDate, Priority)	SELECT ProGrpIDNum, Name, Description, UserIDNum, RunNow, NextRunDate, Priority FROM Syrotor_ProGrp WITH (HOLDLOCK TABLOCKX)')"
                                        comm.ExecuteNonQuery()
                                        ' Syrotor_ProGrp_Job and Syrotor_ProGrp_Schedule both
                                        ' reference Syrotor_ProGrp. SQL Server will not drop a
                                        ' table that a foreign key still references, so both keys
                                        ' go before the DROP.
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Job DROP CONSTRAINT FK_Syrotor_ProGrp_Job_To_Syrotor_ProGrp"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Schedule DROP CONSTRAINT Syrotor_ProGrp_Schedule_To_Syrotor_ProGrp"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "DROP TABLE Syrotor_ProGrp"
                                        comm.ExecuteNonQuery()
                                        ' sp_rename gives the copy the old name, so every later
                                        ' statement naming Syrotor_ProGrp reaches the rebuilt
                                        ' table. The primary key must come next, because a foreign
                                        ' key can only reference columns covered by a primary key
                                        ' or unique constraint.
                                        comm.CommandText = "sp_rename N'Tmp_Syrotor_ProGrp', N'Syrotor_ProGrp', 'OBJECT' "
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp ADD CONSTRAINT PK_Syrotor_ProGrp PRIMARY KEY CLUSTERED (ProGrpIDNum)"
                                        comm.ExecuteNonQuery()
                                        ' NO ACTION on delete means a user who still owns process
                                        ' groups cannot be deleted.
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp ADD CONSTRAINT FK_Syrotor_ProGrp_To_Syrotor_Users FOREIGN KEY (UserIDNum) REFERENCES Syrotor_Config_Users (UserIDNum) ON UPDATE  NO ACTION ON DELETE  NO ACTION "
                                        comm.ExecuteNonQuery()
                                        ' With ON DELETE CASCADE, deleting a process group also
                                        ' deletes its jobs.
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Job ADD CONSTRAINT FK_Syrotor_ProGrp_Job_To_Syrotor_ProGrp FOREIGN KEY (ProGrpIDNum) REFERENCES Syrotor_ProGrp(ProGrpIDNum) 	ON UPDATE  NO ACTION ON DELETE  CASCADE "
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Schedule ADD CONSTRAINT Syrotor_ProGrp_Schedule_To_Syrotor_ProGrp FOREIGN KEY (ProGrpIDNum) REFERENCES Syrotor_ProGrp (ProGrpIDNum) ON UPDATE  NO ACTION ON DELETE  CASCADE "
                                        comm.ExecuteNonQuery()
                                        ' Rows copied above hold NULL in every column the old
                                        ' table lacked. This sets Status and the three counters to
                                        ' 0 for every group, while ErrorType, ErrorPause,
                                        ' ErrorRetry and ErrorCount stay NULL. On an empty table
                                        ' it updates nothing.
                                        comm.CommandText = "update Syrotor_ProGrp set Status = 0, LastProcessTime = 0, TotalProcessTime = 0, NumberOfRuns = 0"
                                        comm.ExecuteNonQuery()
                                        ' The schedule table is rebuilt next. Its key to
                                        ' Syrotor_ProGrp, re-added just above, is dropped again so the
                                        ' name is free for the rebuilt table.
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Schedule DROP CONSTRAINT Syrotor_ProGrp_Schedule_To_Syrotor_ProGrp"
                                        comm.ExecuteNonQuery()
                                        ' The new layout adds Status after ProGrpIDNum. Every
                                        ' other column is in the copy list below, and Status is
                                        ' filled by the update after the rename.
                                        comm.CommandText = "CREATE TABLE [Tmp_Syrotor_ProGrp_Schedule] (SchedIDNum int NOT NULL,ProGrpIDNum int NOT NULL,Status tinyint NULL,Name varchar(30) NULL,NextRunDate datetime NOT NULL,LastRunDate datetime NULL,Enabled tinyint NOT NULL,SchedType tinyint NOT NULL,Frequency tinyint NULL,OnceDateTime datetime NULL,DayRecursEvery tinyint NULL,DailyFreqOption tinyint NULL,DailyOnceAt varchar(15) NULL,DailyEveryInc tinyint NULL,DailyEveryUnit tinyint NULL,DailyStarting varchar(15) NULL,DailyEnding varchar(15) NULL,DurStartingDate datetime NULL,DurEndingOption tinyint NULL,DurEndingDate datetime NULL,WeeklyRecursEvery tinyint NULL,WeeklyDays varchar(7) NULL,MonthlyOccursOption tinyint NULL,MonthlyDay tinyint NULL,MonthlyEveryMonths tinyint NULL,MonthlyUnit tinyint NULL,MonthlySelected tinyint NULL)"
                                        comm.ExecuteNonQuery()
                                        ' The copy names every column except Status. The NOT NULL
                                        ' columns NextRunDate, Enabled and SchedType must
                                        ' therefore hold a value in every old row, or the INSERT
                                        ' fails and the whole step rolls back.
                                        comm.CommandText = "IF EXISTS(SELECT * FROM Syrotor_ProGrp_Schedule)EXEC('INSERT INTO Tmp_Syrotor_ProGrp_Schedule (SchedIDNum, ProGrpIDNum, Name, NextRunDate, LastRunDate, Enabled, SchedType, Frequency, OnceDateTime, DayRecursEvery, DailyFreqOption, DailyOnceAt, DailyEveryInc, DailyEveryUnit, DailyStarting, DailyEnding, DurStartingDate, DurEndingOption, DurEndingDate, WeeklyRecursEvery, WeeklyDays, MonthlyOccursOption, MonthlyDay, MonthlyEveryMonths, MonthlyUnit, MonthlySelected) SELECT SchedIDNum, ProGrpIDNum, Name, NextRunDate, LastRunDate, Enabled, SchedType, Frequency, OnceDateTime, DayRecursEvery, DailyFreqOption, DailyOnceAt, DailyEveryInc, DailyEveryUnit, DailyStarting, DailyEnding, DurStartingDate, DurEndingOption, DurEndingDate, WeeklyRecursEvery, WeeklyDays, MonthlyOccursOption, MonthlyDay, MonthlyEveryMonths, MonthlyUnit, MonthlySelected FROM Syrotor_ProGrp_Schedule WITH (HOLDLOCK TABLOCKX)')"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "DROP TABLE Syrotor_ProGrp_Schedule  "
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "sp_rename N'Tmp_Syrotor_ProGrp_Schedule', N'Syrotor_ProGrp_Schedule', 'OBJECT' "
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Schedule ADD CONSTRAINT PK_Syrotor_Schedule PRIMARY KEY CLUSTERED (SchedIDNum)"
                                        comm.ExecuteNonQuery()
                                        ' Re-adds the schedule-to-group key, now on the rebuilt
                                        ' schedule table, so deleting a group cascades to its
                                        ' schedules.
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Schedule ADD CONSTRAINT Syrotor_ProGrp_Schedule_To_Syrotor_ProGrp FOREIGN KEY (ProGrpIDNum) REFERENCES Syrotor_ProGrp(ProGrpIDNum) ON UPDATE  NO ACTION ON DELETE  CASCADE "
                                        comm.ExecuteNonQuery()
                                        ' Fills the new Status column with 0 for every copied
                                        ' schedule.
                                        comm.CommandText = "UPDATE Syrotor_ProGrp_Schedule set Status = 0"
                                        comm.ExecuteNonQuery()
                                        ' Values 0 to 3 here are replaced by
                                        ' Syrotor_Lookup_Group_Status in step 5, which drops this
                                        ' table.
                                        comm.CommandText = "CREATE TABLE Syrotor_Lookup_ErrorStatus (Value int NOT NULL,Description varchar(50) NOT NULL)"
                                        comm.ExecuteNonQuery()
                                        ' Inserted in value order 0 to 3. The table has no primary
                                        ' key, so only the step's probe keeps these rows from
                                        ' being inserted twice. That probe target is created in
                                        ' this same transaction, so the two commit together.
                                        comm.CommandText = "INSERT INTO Syrotor_Lookup_ErrorStatus (Value,Description) VALUES (0,'Normal')"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "INSERT INTO Syrotor_Lookup_ErrorStatus (Value,Description) VALUES (1,'Processing')"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "INSERT INTO Syrotor_Lookup_ErrorStatus (Value,Description) VALUES (2,'Had Error')"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "INSERT INTO Syrotor_Lookup_ErrorStatus (Value,Description) VALUES (3,'Failed')"
                                        comm.ExecuteNonQuery()
                                        ' NextPatchLevel is set before Commit. If Commit throws,
                                        ' control goes to the Catch, which returns False, so the
                                        ' advanced counter is never used.
                                        NextPatchLevel = 2
                                        trans.Commit()
                                    Catch ex As Exception
                                        ' Rollback undoes every statement of this step, DDL
                                        ' included, because SQL Server runs CREATE, ALTER, DROP
                                        ' and sp_rename inside the transaction. The database is
                                        ' left as it was after the previous committed step.
                                        trans.Rollback()
                                        Return False
                                    End Try
                                End If
                            Catch ex As Exception
                                ' Reached when the probe fails or when Rollback itself throws. The
                                ' caller gets False and the user sees no message.
                                Return False
                            End Try
                        Case 2
                            Try
                                ' Without a column filter, the probe matches any column of the
                                ' table, so any row means Syrotor_Lookup_ServicePrinters exists.
                                comm.CommandText = "select * from [INFORMATION_SCHEMA].[COLUMNS] where [TABLE_NAME] = 'Syrotor_Lookup_ServicePrinters' "
                                reader = comm.ExecuteReader()
                                If reader.HasRows = True Then
                                    NextPatchLevel = 3
                                    reader.Close()
                                Else
                                    reader.Close()
                                    trans = conn.BeginTransaction()
                                    comm.Transaction = trans
                                    Try
                                        ' A single statement, yet it still runs in a transaction
                                        ' so that this step follows the same skip-or-commit
                                        ' pattern as the others.
                                        comm.CommandText = "CREATE TABLE Syrotor_Lookup_ServicePrinters(Name varchar(100) NULL,ALT1 varchar(50) NULL,ALT2 varchar(50) NULL)"
                                        comm.ExecuteNonQuery()
                                        NextPatchLevel = 3
                                        trans.Commit()
                                    Catch ex As Exception
                                        trans.Rollback()
                                        Return False
                                    End Try
                                End If
                            Catch ex As Exception
                                Return False
                            End Try
                        Case 3
                            Try
                                ' Like step 2, this probe tests for the table as a whole rather
                                ' than for one column.
                                comm.CommandText = "select * from [INFORMATION_SCHEMA].[COLUMNS] where [TABLE_NAME] = 'Syrotor_ProGrp_Job_Mass'"
                                reader = comm.ExecuteReader()
                                If reader.HasRows = True Then
                                    NextPatchLevel = 4
                                    reader.Close()
                                Else
                                    reader.Close()
                                    trans = conn.BeginTransaction()
                                    comm.Transaction = trans
                                    Try
                                        ' SQLText is the one wide column, at 2000 characters.
                                        ' CompletionField1 to 3 and CompletionValue1 to 3 come
                                        ' last. Step 6 later rebuilds this table and keeps only
                                        ' CompletionField1 of the three fields.
                                        comm.CommandText = "CREATE TABLE Syrotor_ProGrp_Job_Mass(JobIDNum int NOT NULL,SQLMode tinyint NOT NULL,DSNName varchar(100) NOT NULL,UserID varchar(100) NULL,Password varchar(100) NULL,SelectedTableName varchar(100) NOT NULL,SQLText Varchar(2000) Null,RecordSelect1 varchar(100) NULL,Oper1 varchar(5) NULL,RecordValue1 varchar(100) NULL,Link1 varchar(5) NULL,RecordSelect2 varchar(100) NULL,Oper2 varchar(5) NULL,RecordValue2 varchar(100) NULL,Link2 varchar(5) NULL,RecordSelect3 varchar(100) NULL,Oper3 varchar(5) NULL,RecordValue3 varchar(100) NULL,Link3 varchar(5) NULL,RecordSelect4 varchar(100) NULL,Oper4 varchar(5) NULL,RecordValue4 varchar(100) NULL,Variable1 varchar(100) NULL,Variable2 varchar(100) NULL,Variable3 varchar(100) NULL,Variable4 varchar(100) NULL,Variable5 varchar(100) NULL,Variable6 varchar(100) NULL,Variable7 varchar(100) NULL,Variable8 varchar(100) NULL,Variable9 varchar(100) NULL,Variable10 varchar(100) NULL,CompletionField1 varchar(100) NULL,CompletionValue1 varchar(100) NULL,CompletionField2 varchar(100) NULL,CompletionValue2 varchar(100) NULL,CompletionField3 varchar(100) NULL,CompletionValue3 varchar(100) NULL)"
                                        comm.ExecuteNonQuery()
                                        ' ON DELETE CASCADE removes a job's Syrotor_ProGrp_Job_Mass
                                        ' rows when the job is deleted.
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Job_Mass ADD CONSTRAINT 	FK_Syrotor_ProGrp_Job_Mass_To_Syrotor_ProGrp_Job FOREIGN KEY (JobIDNum)	REFERENCES Syrotor_ProGrp_Job (JobIDNum) ON UPDATE  NO ACTION ON DELETE  CASCADE "
                                        comm.ExecuteNonQuery()
                                        NextPatchLevel = 4
                                        trans.Commit()
                                    Catch ex As Exception
                                        trans.Rollback()
                                        Return False
                                    End Try
                                End If
                            Catch ex As Exception
                                Return False
                            End Try
                        Case 4  'QS00160
                            Try
                                ' NoRecordExport appears only through the rebuild below, so its
                                ' presence marks step 4 as done.
                                comm.CommandText = "select * from [INFORMATION_SCHEMA].[COLUMNS] where [TABLE_NAME] = 'Syrotor_ProGrp_Item' and COLUMN_NAME = 'NoRecordExport'"
                                reader = comm.ExecuteReader()
                                If reader.HasRows = True Then
                                    NextPatchLevel = 5
                                    reader.Close()
                                Else
                                    reader.Close()
                                    trans = conn.BeginTransaction()
                                    comm.Transaction = trans
                                    Try
                                        ' All three keys touching Syrotor_ProGrp_Item are dropped
                                        ' before the table is dropped and restored after the
                                        ' rename. This includes the one from
                                        ' Syrotor_ProGrp_Item_Parameter that points at it.
                                        comm.CommandText = "ALTER TABLE dbo.Syrotor_ProGrp_Item DROP CONSTRAINT FK_Syrotor_ProGrp_Item_To_Syrotor_ProGrp_Job"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE dbo.Syrotor_ProGrp_Item DROP CONSTRAINT FK_Syrotor_ProGrp_Item_To_Syrotor_RPT"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE dbo.Syrotor_ProGrp_Item_Parameter DROP CONSTRAINT FK_Syrotor_ProGrp_Paramters_To_Syrotor_ProGrp_Item"
                                        comm.ExecuteNonQuery()
                                        ' The rebuilt layout places NoRecordExport after
                                        ' Description. It keeps the three error columns that step
                                        ' 1 appended to Syrotor_ProGrp_Item, still at the end.
                                        comm.CommandText = "CREATE TABLE dbo.Tmp_Syrotor_ProGrp_Item(ItemIDNum int NOT NULL,JobIDNum int NOT NULL,RptIDNum int NULL,Name varchar(25) NULL,Description varchar(300) NULL,NoRecordExport tinyint NULL,LastProcessTime int NULL,TotalProcessTime int NULL,NumberOfRuns int NULL,EncryptAttachments tinyint NULL,PasswordType tinyint NULL,Password varchar(200) NULL,AttachmentType tinyint NULL,ErrorType tinyint NULL,ErrorPause int NULL,ErrorRetry int NULL)"
                                        comm.ExecuteNonQuery()
                                        ' Every column of the new table is copied except
                                        ' NoRecordExport, which starts NULL for each existing
                                        ' item. No update in this step sets it.
                                        comm.CommandText = "IF EXISTS(SELECT * FROM dbo.Syrotor_ProGrp_Item) EXEC('INSERT INTO dbo.Tmp_Syrotor_ProGrp_Item (ItemIDNum, JobIDNum, RptIDNum, Name, Description, LastProcessTime, TotalProcessTime, NumberOfRuns, EncryptAttachments, PasswordType, Password, AttachmentType, ErrorType, ErrorPause, ErrorRetry) SELECT ItemIDNum, JobIDNum, RptIDNum, Name, Description, LastProcessTime, TotalProcessTime, NumberOfRuns, EncryptAttachments, PasswordType, Password, AttachmentType, ErrorType, ErrorPause, ErrorRetry FROM dbo.Syrotor_ProGrp_Item WITH (HOLDLOCK TABLOCKX)')"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "DROP TABLE dbo.Syrotor_ProGrp_Item"
                                        comm.ExecuteNonQuery()
                                        ' The old name given to sp_rename may be schema-qualified,
                                        ' but the new name must be bare, or the dots would become
                                        ' part of the table's name.
                                        comm.CommandText = "EXECUTE sp_rename N'dbo.Tmp_Syrotor_ProGrp_Item', N'Syrotor_ProGrp_Item', 'OBJECT'"
                                        comm.ExecuteNonQuery()
                                        ' The primary key must exist before the key from
                                        ' Syrotor_ProGrp_Item_Parameter is restored, since that
                                        ' key references ItemIDNum.
                                        comm.CommandText = "ALTER TABLE dbo.Syrotor_ProGrp_Item ADD CONSTRAINT PK_Syrotor_Process_Group_Items PRIMARY KEY CLUSTERED (ItemIDNum) "
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE dbo.Syrotor_ProGrp_Item ADD CONSTRAINT FK_Syrotor_ProGrp_Item_To_Syrotor_RPT FOREIGN KEY (RptIDNum) REFERENCES dbo.Syrotor_RPT (RptIDNum) ON UPDATE  NO ACTION ON DELETE  NO ACTION "
                                        comm.ExecuteNonQuery()
                                        ' Deleting a job cascades to its items. By the NO ACTION
                                        ' key just above, deleting a report is blocked while any
                                        ' item still refers to it.
                                        comm.CommandText = "ALTER TABLE dbo.Syrotor_ProGrp_Item ADD CONSTRAINT FK_Syrotor_ProGrp_Item_To_Syrotor_ProGrp_Job FOREIGN KEY (JobIDNum) REFERENCES dbo.Syrotor_ProGrp_Job (JobIDNum) ON UPDATE NO ACTION ON DELETE CASCADE"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE dbo.Syrotor_ProGrp_Item_Parameter ADD CONSTRAINT FK_Syrotor_ProGrp_Paramters_To_Syrotor_ProGrp_Item FOREIGN KEY (ItemIDNum) REFERENCES dbo.Syrotor_ProGrp_Item (ItemIDNum) ON UPDATE  NO ACTION ON DELETE  CASCADE "
                                        comm.ExecuteNonQuery()
                                        NextPatchLevel = 5
                                        trans.Commit()
                                    Catch ex As Exception
                                        trans.Rollback()
                                        Return False
                                    End Try
                                End If
                            Catch ex As Exception
                                Return False
                            End Try
                        Case 5  'QS00296
                            Try
                                ' Tests for the lookup table created below. Because it commits in
                                ' the same transaction as every other change in this step, its
                                ' presence means the whole step is in place.
                                comm.CommandText = "select * from [INFORMATION_SCHEMA].[COLUMNS] where [TABLE_NAME] = 'Syrotor_Lookup_Group_Status'"
                                reader = comm.ExecuteReader()
                                If reader.HasRows = True Then
                                    NextPatchLevel = 6
                                    reader.Close()
                                Else
                                    reader.Close()
                                    trans = conn.BeginTransaction()
                                    comm.Transaction = trans
                                    Try
                                        ' WITH NOCHECK adds the key without checking existing
                                        ' Syrotor_ProGrp_Item_Export rows, so rows already lacking a
                                        ' matching item do not fail the step; only later inserts
                                        ' and updates are checked.
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Item_Export WITH NOCHECK ADD CONSTRAINT [FK_Syrotor_ProGrp_Item_Export_To_Syrotor_ProGrp_Item] FOREIGN KEY (ItemIDNum) REFERENCES Syrotor_ProGrp_Item (ItemIDNum) ON UPDATE  NO ACTION ON DELETE  CASCADE "
                                        comm.ExecuteNonQuery()
                                        ' The lookup holds six values, 0 to 5, with 'Paused' at 3
                                        ' and 'Failed' at 4. The primary key on Value rejects any
                                        ' duplicate value.
                                        comm.CommandText = "CREATE TABLE Syrotor_Lookup_Group_Status ([Value] tinyint NOT NULL,[Description] varchar(50) NOT NULL CONSTRAINT [PK_Syrotor_Lookup_Group_Status] PRIMARY KEY CLUSTERED ([Value]))"
                                        comm.ExecuteNonQuery()
                                        ' Positional VALUES fill Value and then Description, the
                                        ' column order the CREATE just gave.
                                        comm.CommandText = "INSERT INTO Syrotor_Lookup_Group_Status VALUES (0,'Normal')"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "INSERT INTO Syrotor_Lookup_Group_Status VALUES (1,'Processing')"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "INSERT INTO Syrotor_Lookup_Group_Status VALUES (2,'Had Error')"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "INSERT INTO Syrotor_Lookup_Group_Status VALUES (3,'Paused')"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "INSERT INTO Syrotor_Lookup_Group_Status VALUES (4,'Failed')"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "INSERT INTO Syrotor_Lookup_Group_Status VALUES (5,'On Hold')"
                                        comm.ExecuteNonQuery()
                                        ' Syrotor_Lookup_ErrorStatus from step 1 is replaced by the
                                        ' table above and removed in the same transaction.
                                        comm.CommandText = "DROP TABLE Syrotor_Lookup_ErrorStatus"
                                        comm.ExecuteNonQuery()
                                        ' Adds four nullable text columns to Syrotor_Config.
                                        ' Existing rows get NULL in each.
                                        comm.CommandText = "ALTER TABLE Syrotor_Config ADD Data1 VarChar(500) NULL, Data2 VarChar(700) NULL, Data3 VarChar(700) NULL, Data4 VarChar(500) NULL"
                                        comm.ExecuteNonQuery()
                                        ' The four HTML options start NULL on every existing job,
                                        ' and no update in this step gives them a value.
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Job ADD HTMLType TinyInt NULL, AddHeader TinyInt NULL, AttachImages TinyInt NULL, StripHTML TinyInt NULL"
                                        comm.ExecuteNonQuery()
                                        ' Only the descriptions change, so rows storing 6 or 7
                                        ' keep their numbers. An update that matches no row
                                        ' changes nothing and raises no error.
                                        comm.CommandText = "Update Syrotor_Lookup_Attachment Set Description = 'HTML 4.0 (HTM)' where Value = 6"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "Update Syrotor_Lookup_Attachment Set Description = 'HTML 3.2 (HTM)' where Value = 7"
                                        comm.ExecuteNonQuery()
                                        NextPatchLevel = 6
                                        trans.Commit()
                                    Catch ex As Exception
                                        trans.Rollback()
                                        Return False
                                    End Try
                                End If
                            Catch ex As Exception
                                Return False
                            End Try
                        Case 6  'QS00351 & QS00347
                            Try
                                ' ImportType is the first of the nine columns this step adds to
                                ' Syrotor_ProGrp_Item, so finding it marks the step as done.
                                comm.CommandText = "select * from [INFORMATION_SCHEMA].[COLUMNS] where [TABLE_NAME] = 'Syrotor_ProGrp_Item' and COLUMN_NAME = 'ImportType'"
                                reader = comm.ExecuteReader()
                                If reader.HasRows = True Then
                                    NextPatchLevel = 7
                                    reader.Close()
                                Else
                                    reader.Close()
                                    trans = conn.BeginTransaction()
                                    comm.Transaction = trans
                                    Try
                                        ' Only ImportType gets a value, set to 0 for every item
                                        ' just below. The other eight import columns stay NULL.
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Item ADD	ImportType tinyint NULL,ImportDsn varchar(100) NULL,ImportUID varchar(100) NULL,ImportPassword varchar(100) NULL,ImportTable varchar(100) NULL,ImportField varchar(100) NULL,ImportSelectField varchar(100) NULL,ImportSelectCondition varchar(5) NULL,ImportSelectFilter varchar(100) NULL"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "update Syrotor_ProGrp_Item set ImportType = 0"
                                        comm.ExecuteNonQuery()
                                        ' No key ties this log table to Syrotor_ProGrp_Job in this
                                        ' step, and it has no primary key.
                                        comm.CommandText = "CREATE TABLE Syrotor_ProGrp_Job_MassLog(JobIDNum int NOT NULL,ProcessDate datetime NULL,Field varchar(100) NULL,StartDateTime datetime NULL,CompleteDateTime datetime NULL,FailedDateTime datetime NULL,Status varchar(100) NULL) "
                                        comm.ExecuteNonQuery()
                                        ' The key from the mass-job table is dropped so the old
                                        ' table can be dropped. It is recreated on the rebuilt
                                        ' table after the rename.
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Job_Mass DROP CONSTRAINT FK_Syrotor_ProGrp_Job_Mass_To_Syrotor_ProGrp_Job"
                                        comm.ExecuteNonQuery()
                                        ' The new layout puts EnableLogging before
                                        ' CompletionField1 and has no CompletionField2 or
                                        ' CompletionField3 columns.
                                        comm.CommandText = "CREATE TABLE Tmp_Syrotor_ProGrp_Job_Mass(JobIDNum int NOT NULL,SQLMode tinyint NOT NULL,DSNName varchar(100) NOT NULL,UserID varchar(100) NULL,Password varchar(100) NULL,SelectedTableName varchar(100) NOT NULL,SQLText varchar(2000) NULL,RecordSelect1 varchar(100) NULL,Oper1 varchar(5) NULL,RecordValue1 varchar(100) NULL,Link1 varchar(5) NULL,RecordSelect2 varchar(100) NULL,Oper2 varchar(5) NULL,RecordValue2 varchar(100) NULL,Link2 varchar(5) NULL,RecordSelect3 varchar(100) NULL,Oper3 varchar(5) NULL,RecordValue3 varchar(100) NULL,Link3 varchar(5) NULL,RecordSelect4 varchar(100) NULL,Oper4 varchar(5) NULL,RecordValue4 varchar(100) NULL,Variable1 varchar(100) NULL,Variable2 varchar(100) NULL,Variable3 varchar(100) NULL,Variable4 varchar(100) NULL,Variable5 varchar(100) NULL,Variable6 varchar(100) NULL,Variable7 varchar(100) NULL,Variable8 varchar(100) NULL,Variable9 varchar(100) NULL,Variable10 varchar(100) NULL,EnableLogging tinyint NULL,CompletionField1 varchar(100) NULL,CompletionValue1 varchar(100) NULL,CompletionValue2 varchar(100) NULL,CompletionValue3 varchar(100) NULL)"
                                        comm.ExecuteNonQuery()
                                        ' The copy lists every column both layouts share. Values
                                        ' in the old CompletionField2 and CompletionField3 have no
                                        ' target and are not carried over. EnableLogging starts
                                        ' NULL until the update after the rename.
                                        comm.CommandText = "IF EXISTS(SELECT * FROM Syrotor_ProGrp_Job_Mass) EXEC('INSERT INTO dbo.Tmp_Syrotor_ProGrp_Job_Mass (JobIDNum, SQLMode, DSNName, UserID, Password, SelectedTableName, SQLText, RecordSelect1, Oper1, RecordValue1, Link1, RecordSelect2, Oper2, RecordValue2, Link2, RecordSelect3, Oper3, RecordValue3, Link3, RecordSelect4, Oper4, RecordValue4, Variable1, Variable2, Variable3, Variable4, Variable5, Variable6, Variable7, Variable8, Variable9, Variable10, CompletionField1, CompletionValue1, CompletionValue2, CompletionValue3) SELECT JobIDNum, SQLMode, DSNName, UserID, Password, SelectedTableName, SQLText, RecordSelect1, Oper1, RecordValue1, Link1, RecordSelect2, Oper2, RecordValue2, Link2, RecordSelect3, Oper3, RecordValue3, Link3, RecordSelect4, Oper4, RecordValue4, Variable1, Variable2, Variable3, Variable4, Variable5, Variable6, Variable7, Variable8, Variable9, Variable10, CompletionField1, CompletionValue1, CompletionValue2, CompletionValue3 FROM dbo.Syrotor_ProGrp_Job_Mass WITH (HOLDLOCK TABLOCKX)')"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "DROP TABLE Syrotor_ProGrp_Job_Mass"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "EXECUTE sp_rename N'Tmp_Syrotor_ProGrp_Job_Mass', N'Syrotor_ProGrp_Job_Mass', 'OBJECT' "
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Job_Mass ADD CONSTRAINT FK_Syrotor_ProGrp_Job_Mass_To_Syrotor_ProGrp_Job FOREIGN KEY(JobIDNum) REFERENCES Syrotor_ProGrp_Job(JobIDNum) ON UPDATE  NO ACTION  ON DELETE  CASCADE "
                                        comm.ExecuteNonQuery()
                                        ' Turns logging off, with 0, for every mass job, including
                                        ' those copied from the old table.
                                        comm.CommandText = "UPDATE  Syrotor_ProGrp_Job_Mass  SET  EnableLogging = 0"
                                        comm.ExecuteNonQuery()
                                        NextPatchLevel = 7
                                        trans.Commit()
                                    Catch ex As Exception
                                        trans.Rollback()
                                        Return False
                                    End Try
                                End If
                            Catch ex As Exception
                                Return False
                            End Try
                        Case 7  'QS00419
                            Try
                                ' Probes for the Syrotor_ProGrp_Job_AddFiles table that this step
                                ' creates near its end.
                                comm.CommandText = "select * from [INFORMATION_SCHEMA].[COLUMNS] where [TABLE_NAME] = 'Syrotor_ProGrp_Job_AddFiles'"
                                reader = comm.ExecuteReader()
                                If reader.HasRows = True Then
                                    NextPatchLevel = 8
                                    reader.Close()
                                Else
                                    reader.Close()
                                    trans = conn.BeginTransaction()
                                    comm.Transaction = trans
                                    Try
                                        comm.CommandText = "ALTER TABLE Syrotor_RPT_Conn DROP CONSTRAINT FK_Syrotor_RPT_Conn_To_Syrotor_RPT"
                                        comm.ExecuteNonQuery()
                                        ' The rebuilt table has exactly the eleven columns copied
                                        ' below. Each of them must exist in the old table, or the
                                        ' INSERT fails and the step rolls back.
                                        comm.CommandText = "CREATE TABLE Tmp_Syrotor_RPT_Conn(RptIDNum int NOT NULL,TempRecord tinyint NULL,Source char(1) NULL,ConnName varchar(300) NULL,ConnNum tinyint NULL,ServerName varchar(300) NULL,DBName varchar(300) NULL,IntSec tinyint NULL,UserID varchar(50) NULL,Password varchar(100) NULL,Type varchar(50) NULL)"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "IF EXISTS(SELECT * FROM Syrotor_RPT_Conn) EXEC('INSERT INTO Tmp_Syrotor_RPT_Conn (RptIDNum, TempRecord, Source, ConnName, ConnNum, ServerName, DBName, IntSec, UserID, Password, Type) SELECT RptIDNum, TempRecord, Source, ConnName, ConnNum, ServerName, DBName, IntSec, UserID, Password, Type FROM Syrotor_RPT_Conn WITH (HOLDLOCK TABLOCKX)')"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "DROP TABLE Syrotor_RPT_Conn"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "EXECUTE sp_rename N'Tmp_Syrotor_RPT_Conn', N'Syrotor_RPT_Conn', 'OBJECT' "
                                        comm.ExecuteNonQuery()
                                        ' Deleting a report cascades to its connection rows.
                                        comm.CommandText = "ALTER TABLE Syrotor_RPT_Conn ADD CONSTRAINT	FK_Syrotor_RPT_Conn_To_Syrotor_RPT FOREIGN KEY (RptIDNum) REFERENCES Syrotor_RPT (RptIDNum) ON UPDATE  NO ACTION ON DELETE  CASCADE "
                                        comm.ExecuteNonQuery()
                                        ' These updates shift each description up one value. Value
                                        ' 1 becomes 'In Queue', 2 'Processing', 3 'Had Error', 4
                                        ' 'Paused', 5 'Failed', and 6 'On Hold' is added. Stored
                                        ' status numbers elsewhere are not changed, so a row
                                        ' holding 2 read 'Had Error' before this step and reads
                                        ' 'Processing' after.
                                        comm.CommandText = "update Syrotor_Lookup_Group_Status set Description = 'In Queue' where Value = 1"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "update Syrotor_Lookup_Group_Status set Description = 'Processing' where Value = 2"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "update Syrotor_Lookup_Group_Status set Description = 'Had Error' where Value = 3"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "update Syrotor_Lookup_Group_Status set Description = 'Paused' where Value = 4"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "update Syrotor_Lookup_Group_Status set Description = 'Failed' where Value = 5"
                                        comm.ExecuteNonQuery()
                                        ' Value 6 is free because step 5 filled only 0 to 5. A
                                        ' second insert of 6 would break the primary key, which
                                        ' the probe prevents by skipping this step once the
                                        ' AddFiles table exists.
                                        comm.CommandText = "insert into Syrotor_Lookup_Group_Status Values (6, 'On Hold')"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Job ADD Archive tinyint NULL"
                                        comm.ExecuteNonQuery()
                                        ' The new Archive column starts at 0 for every existing
                                        ' job.
                                        comm.CommandText = "update Syrotor_ProGrp_Job set Archive = 0"
                                        comm.ExecuteNonQuery()
                                        ' IDENTITY (1, 1) numbers AddIDNum from 1 upward in steps
                                        ' of 1, so inserts do not supply it. The first path added
                                        ' gets 1.
                                        comm.CommandText = "CREATE TABLE Syrotor_ProGrp_Job_AddFiles ([AddIDNum] int NOT NULL IDENTITY (1, 1),[JobIDNum] int NOT NULL,[Path] varchar(1000) NULL,[AllFiles] Tinyint NULL, CONSTRAINT [PK_Syrotor_AddFiles] PRIMARY KEY CLUSTERED ([AddIDNum] ))"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Job_AddFiles ADD CONSTRAINT	FK_Syrotor_ProGrp_Job_AddFiles_To_Syrotor_ProGrp_Job FOREIGN KEY (JobIDNum)	REFERENCES Syrotor_ProGrp_Job (JobIDNum) ON UPDATE  NO ACTION ON DELETE  CASCADE "
                                        comm.ExecuteNonQuery()
                                        NextPatchLevel = 8
                                        trans.Commit()
                                    Catch ex As Exception
                                        trans.Rollback()
                                        Return False
                                    End Try
                                End If
                            Catch ex As Exception
                                Return False
                            End Try
                        Case 8  'QS00408
                            Try
                                comm.CommandText = "select * from [INFORMATION_SCHEMA].[COLUMNS] " & _
                                "where [TABLE_NAME] = 'Syrotor_Config_EmailAccounts' and [COLUMN_NAME] = 'SSLTSL'"
                                ' Checks for the SSLTSL column on Syrotor_Config_EmailAccounts,
                                ' which this step adds first.
                                reader = comm.ExecuteReader()
                                If reader.HasRows = True Then
                                    NextPatchLevel = 9
                                    reader.Close()
                                Else
                                    reader.Close()
                                    trans = conn.BeginTransaction()
                                    comm.Transaction = trans
                                    Try
                                        ' DEFAULT(0) applies only to rows inserted later that
                                        ' leave SSLTSL out. Existing rows get NULL because the
                                        ' column is nullable and WITH VALUES is not given, so an
                                        ' update near the end of this step sets them to 0.
                                        comm.CommandText = "ALTER TABLE Syrotor_Config_EmailAccounts ADD SSLTSL int DEFAULT(0) NULL"
                                        comm.ExecuteNonQuery()
                                        ' Both Syrotor_ProGrp and Syrotor_RPT are rebuilt in this step.
                                        ' Every key touching either table is dropped first and
                                        ' restored after its rename.
                                        comm.CommandText = "ALTER TABLE dbo.Syrotor_ProGrp 	DROP CONSTRAINT FK_Syrotor_ProGrp_To_Syrotor_Users"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE dbo.Syrotor_ProGrp_Job DROP CONSTRAINT FK_Syrotor_ProGrp_Job_To_Syrotor_ProGrp"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE dbo.Syrotor_ProGrp_Schedule DROP CONSTRAINT Syrotor_ProGrp_Schedule_To_Syrotor_ProGrp"
                                        comm.ExecuteNonQuery()
                                        ' Compared with the step-1 layout, Name widens from 25 to
                                        ' 100 characters, and the error columns now follow the
                                        ' three process counters.
                                        comm.CommandText = "CREATE TABLE dbo.Tmp_Syrotor_ProGrp (ProGrpIDNum int NOT NULL,Name varchar(100) NULL,Description varchar(300) NULL,UserIDNum int NOT NULL,Status tinyint NULL,RunNow tinyint NULL,NextRunDate datetime NULL,Priority tinyint NULL,LastProcessTime int NULL,TotalProcessTime int NULL,NumberOfRuns int NULL,ErrorType tinyint NULL,ErrorPause int NULL,ErrorRetry int NULL,ErrorCount int NULL)"
                                        comm.ExecuteNonQuery()
                                        ' All fifteen columns are copied, so no value is lost. If
                                        ' the old Name is varchar(25), as step 1 creates it,
                                        ' widening it to 100 cannot truncate anything.
                                        comm.CommandText = "IF EXISTS(SELECT * FROM dbo.Syrotor_ProGrp) EXEC('INSERT INTO dbo.Tmp_Syrotor_ProGrp (ProGrpIDNum, Name, Description, UserIDNum, Status, RunNow, NextRunDate, Priority, LastProcessTime, TotalProcessTime, NumberOfRuns, ErrorType, ErrorPause, ErrorRetry, ErrorCount)	SELECT ProGrpIDNum, Name, Description, UserIDNum, Status, RunNow, NextRunDate, Priority, LastProcessTime, TotalProcessTime, NumberOfRuns, ErrorType, ErrorPause, ErrorRetry, ErrorCount FROM dbo.Syrotor_ProGrp WITH (HOLDLOCK TABLOCKX)')"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "DROP TABLE dbo.Syrotor_ProGrp"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "EXECUTE sp_rename N'dbo.Tmp_Syrotor_ProGrp', N'Syrotor_ProGrp', 'OBJECT' "
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE dbo.Syrotor_ProGrp ADD CONSTRAINT PK_Syrotor_ProGrp PRIMARY KEY CLUSTERED (ProGrpIDNum)"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE dbo.Syrotor_ProGrp ADD CONSTRAINT FK_Syrotor_ProGrp_To_Syrotor_Users FOREIGN KEY (UserIDNum) REFERENCES dbo.Syrotor_Config_Users (UserIDNum) ON UPDATE  NO ACTION ON DELETE  NO ACTION "
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE dbo.Syrotor_ProGrp_Schedule ADD CONSTRAINT Syrotor_ProGrp_Schedule_To_Syrotor_ProGrp FOREIGN KEY (ProGrpIDNum) REFERENCES dbo.Syrotor_ProGrp (ProGrpIDNum) ON UPDATE  NO ACTION ON DELETE  CASCADE "
                                        comm.ExecuteNonQuery()
                                        ' Restored with cascade, so deleting a group again removes
                                        ' its jobs.
                                        comm.CommandText = "ALTER TABLE dbo.Syrotor_ProGrp_Job ADD CONSTRAINT FK_Syrotor_ProGrp_Job_To_Syrotor_ProGrp FOREIGN KEY (ProGrpIDNum) REFERENCES dbo.Syrotor_ProGrp (ProGrpIDNum)ON UPDATE  NO ACTION ON DELETE  CASCADE "
                                        comm.ExecuteNonQuery()
                                        ' Syrotor_RPT is referenced by Syrotor_ProGrp_Item and
                                        ' Syrotor_RPT_Conn, and it references Syrotor_RPT_Group itself.
                                        ' All three keys must go before the drop below.
                                        comm.CommandText = "ALTER TABLE Syrotor_RPT DROP CONSTRAINT FK_Syrotor_RPT_To_Syrotor_RPT_Group"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Item DROP CONSTRAINT FK_Syrotor_ProGrp_Item_To_Syrotor_RPT"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE Syrotor_RPT_Conn DROP CONSTRAINT FK_Syrotor_RPT_Conn_To_Syrotor_RPT"
                                        comm.ExecuteNonQuery()
                                        ' Tmp_Syrotor_RPT has seven columns, all copied below.
                                        ' RptIDNum gets its primary key after the rename, and
                                        ' patch 2 later appends ConnType by ALTER.
                                        comm.CommandText = "CREATE TABLE Tmp_Syrotor_RPT (RptIDNum int NOT NULL,RPTGrpIDNum int NULL,TempRecord tinyint NULL,LocalPath varchar(300) NULL,ClientPath varchar(300) NULL,Name varchar(100) NULL,Description varchar(300) NULL)  "
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "IF EXISTS(SELECT * FROM Syrotor_RPT) EXEC('INSERT INTO dbo.Tmp_Syrotor_RPT (RptIDNum, RPTGrpIDNum, TempRecord, LocalPath, ClientPath, Name, Description) SELECT RptIDNum, RPTGrpIDNum, TempRecord, LocalPath, ClientPath, Name, Description FROM dbo.Syrotor_RPT WITH (HOLDLOCK TABLOCKX)')"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "DROP TABLE Syrotor_RPT"
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "EXECUTE sp_rename N'Tmp_Syrotor_RPT', N'Syrotor_RPT', 'OBJECT' "
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE Syrotor_RPT ADD CONSTRAINT PK_Syrotor_RPT PRIMARY KEY CLUSTERED (RptIDNum) "
                                        comm.ExecuteNonQuery()
                                        ' RPTGrpIDNum is nullable, so a report with no group
                                        ' passes this key. A new key is checked against existing
                                        ' rows by default, so each copied non-NULL group number
                                        ' must exist in Syrotor_RPT_Group.
                                        comm.CommandText = "ALTER TABLE Syrotor_RPT ADD CONSTRAINT FK_Syrotor_RPT_To_Syrotor_RPT_Group FOREIGN KEY (RPTGrpIDNum) REFERENCES dbo.Syrotor_RPT_Group (RPTGrpIDNum) ON UPDATE  NO ACTION ON DELETE  NO ACTION "
                                        comm.ExecuteNonQuery()
                                        ' Deleting a report cascades to its connection rows. By
                                        ' the next key, though, the delete is blocked while an
                                        ' item refers to that report.
                                        comm.CommandText = "ALTER TABLE Syrotor_RPT_Conn ADD CONSTRAINT FK_Syrotor_RPT_Conn_To_Syrotor_RPT FOREIGN KEY (RptIDNum) REFERENCES dbo.Syrotor_RPT (RptIDNum) ON UPDATE  NO ACTION ON DELETE  CASCADE "
                                        comm.ExecuteNonQuery()
                                        comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Item ADD CONSTRAINT FK_Syrotor_ProGrp_Item_To_Syrotor_RPT FOREIGN KEY (RptIDNum) REFERENCES dbo.Syrotor_RPT (RptIDNum) ON UPDATE  NO ACTION ON DELETE  NO ACTION "
                                        comm.ExecuteNonQuery()
                                        ' Level 2 is written in the same transaction as step 8's
                                        ' schema changes, so the stored level and those changes
                                        ' commit or roll back together.
                                        comm.CommandText = "Update Syrotor_Config set PatchLevel = 2"
                                        comm.ExecuteNonQuery()
                                        ' Gives every existing account an SSLTSL of 0, since the
                                        ' column's default applied to none of them.
                                        comm.CommandText = "Update Syrotor_Config_EmailAccounts set SSLTSL = 0"
                                        comm.ExecuteNonQuery()
                                        ' Setting the label and the local level lets the outer
                                        ' loop test, and the next pass's branch, see level 2.
                                        ' Setting NextPatchLevel to 9 ends the inner loop.
                                        lblDatabasePatchLevel.Text = "2"
                                        DatabasePatchLevel = 2
                                        NextPatchLevel = 9
                                        trans.Commit()
                                    Catch ex As Exception
                                        trans.Rollback()
                                        Return False
                                    End Try
                                End If
                            Catch ex As Exception
                                Return False
                            End Try
                    End Select

                Loop While NextPatchLevel <> 9
                'END PATCH 1

                'BEGIN PATCH 2
            ElseIf DatabasePatchLevel = 2 Then
                ' Patches 2 and 3 have no probe. Each runs as one transaction that also writes
                ' Syrotor_Config.PatchLevel, so every change and the new level commit together or none
                ' do. A rerun then starts the patch from the top.
                trans = conn.BeginTransaction()
                comm.Transaction = trans
                Try
                    ' Adds nine encryption columns to items. Only EncryptEmailIDNum gets a key
                    ' below; EncryptAltEmailIDNum gets none.
                    comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Item ADD EncryptEmailIDNum INT NULL, EncryptAltEmailIDNum INT NULL, EncryptEmailAddress VarChar(1500) NULL, EncryptEmailcc VarChar(1500) NULL, EncryptEmailbcc VarChar(1500) NULL, EncryptEmailSubject VarChar(150) NULL, EncryptEmailBody VarChar(3000) NULL, EncryptPause INT NULL, EncryptType INT NULL"
                    comm.ExecuteNonQuery()
                    ' NULL in EncryptEmailIDNum passes the key, so every existing item, which
                    ' holds NULL there, satisfies it when the key is created.
                    comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Item ADD CONSTRAINT FK_Syrotor_ProGrp_Item_To_Syrotor_Config_EmailAccounts FOREIGN KEY (EncryptEmailIDNum	) REFERENCES Syrotor_Config_EmailAccounts (EmailIDNum) ON UPDATE  NO ACTION  ON DELETE  NO ACTION "
                    comm.ExecuteNonQuery()
                    ' Jobs get the same nine columns plus AltEmailIDNum and CombineExcelExports.
                    ' Of these eleven, only EncryptEmailIDNum gets a key, added next.
                    comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Job ADD EncryptEmailIDNum INT NULL, EncryptAltEmailIDNum INT NULL, EncryptEmailAddress VarChar(1500) NULL, EncryptEmailcc VarChar(1500) NULL, EncryptEmailbcc VarChar(1500) NULL, EncryptEmailSubject VarChar(150) NULL, EncryptEmailBody VarChar(3000) NULL, EncryptPause INT NULL, EncryptType INT NULL, AltEmailIDNum INT NULL, CombineExcelExports TinyINT NULL "
                    comm.ExecuteNonQuery()
                    comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Job ADD CONSTRAINT FK_Syrotor_ProGrp_Job_Encryption_To_Syrotor_Config_EmailAccounts FOREIGN KEY(EncryptEmailIDNum) REFERENCES Syrotor_Config_EmailAccounts(EmailIDNum) ON UPDATE  NO ACTION ON DELETE  NO ACTION "
                    comm.ExecuteNonQuery()
                    comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Item_Export ADD ExcelSheetName VarChar(50) NULL"
                    comm.ExecuteNonQuery()
                    ' HeartBeat here, and ConnType on Syrotor_RPT next, both start NULL on
                    ' existing rows.
                    comm.CommandText = "ALTER TABLE Syrotor_Config ADD HeartBeat INT NULL"
                    comm.ExecuteNonQuery()
                    comm.CommandText = "ALTER TABLE Syrotor_RPT ADD	ConnType tinyint NULL"
                    comm.ExecuteNonQuery()
                    ' Syrotor_RPT_User has no primary key. Only UserIDNum gets a foreign key here;
                    ' RPTIDNum gets none.
                    comm.CommandText = "CREATE TABLE Syrotor_RPT_User (UserIDNum int NOT NULL, RPTIDNum int NOT NULL) "
                    comm.ExecuteNonQuery()
                    comm.CommandText = "ALTER TABLE Syrotor_RPT_User ADD CONSTRAINT FK_Syrotor_RPT_User_To_Syrotor_Config_Users FOREIGN KEY (UserIDNum) REFERENCES Syrotor_Config_Users(UserIDNum) ON UPDATE  NO ACTION ON DELETE  NO ACTION "
                    comm.ExecuteNonQuery()
                    comm.CommandText = "CREATE TABLE Syrotor_RPT_ConnProps (RPTIDNum INT NOT NULL, Source Char(1) NULL, SubName Varchar(100) NULL, ConnNum INT NULL, Prop Varchar(100) NULL, PropValue Varchar(100) NULL )"
                    comm.ExecuteNonQuery()
                    ' ON DELETE NO ACTION means a Syrotor_RPT row that has connection properties
                    ' cannot be deleted until those rows are removed.
                    comm.CommandText = "ALTER TABLE Syrotor_RPT_ConnProps ADD CONSTRAINT FK_Syrotor_RPT_ConnProps_To_Syrotor_RPT FOREIGN KEY (RPTIDNum) REFERENCES Syrotor_RPT(RPTIDNum) ON UPDATE  NO ACTION ON DELETE  NO ACTION"
                    comm.ExecuteNonQuery()
                    ' Adds seven external-logging columns. Only EnableExternalLogging is given a
                    ' value, 0 for every row, and the other six stay NULL.
                    comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Job_Mass ADD EnableExternalLogging tinyint NULL, ExtStartField varchar(100) NULL, ExtCompleteField varchar(100) NULL, ExtFailedField varchar(100) NULL, ExtStartValue varchar(100) NULL, ExtCompletedValue varchar(100) NULL, ExtFailedValue varchar(100) NULL "
                    comm.ExecuteNonQuery()
                    comm.CommandText = "Update Syrotor_ProGrp_Job_Mass Set EnableExternalLogging = 0"
                    comm.ExecuteNonQuery()
                    ' Writes level 3 in the same transaction as every change above, so a rollback
                    ' leaves the stored level at 2.
                    comm.CommandText = "Update Syrotor_Config set PatchLevel = 3"
                    comm.ExecuteNonQuery()
                    ' With the level now 3, the next outer pass takes the patch-3 branch if the
                    ' software level is higher. If the software level is 3, the loop ends.
                    lblDatabasePatchLevel.Text = "3"
                    DatabasePatchLevel = 3
                    trans.Commit()
                Catch ex As Exception
                    ' Unlike patch 1, a failure here tells the user which level failed, with the
                    ' server's message on the next line.
                    MessageBox.Show("Failed to upgrade to patch level 3" & Chr(10) & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    trans.Rollback()
                    Return False
                End Try
                'End Patch 2

                'Begin Patch 3
            ElseIf DatabasePatchLevel = 3 Then
                trans = conn.BeginTransaction()
                comm.Transaction = trans
                Try
                    ' Every column is NOT NULL, so each insert into this table must supply all
                    ' eleven values. The table gets no key.
                    comm.CommandText = "CREATE TABLE Syrotor_Config_Custom_Period (	SeqNum int NOT NULL,PreAdd smallint NOT NULL,PreChange smallint NOT NULL,StartMonth int NOT NULL,StartDay int NOT NULL,EndMonth int NOT NULL,EndDay int NOT NULL,PostAdd smallint NOT NULL,PostChange smallint NOT NULL,Value varchar(20) NOT NULL,PeriodStart smallint NOT NULL	)"
                    comm.ExecuteNonQuery()
                    ' A three-value lookup, 0 'None', 1 'Two' and 2 'Four'. Like the change lookup
                    ' after it, it has no primary key.
                    comm.CommandText = "CREATE TABLE Syrotor_Lookup_Cust_Prd_Add (Value int NOT NULL,[Description] varchar(20) NOT NULL ) "
                    comm.ExecuteNonQuery()
                    comm.CommandText = "INSERT INTO Syrotor_Lookup_Cust_Prd_Add VALUES ( 0, 'None')"
                    comm.ExecuteNonQuery()
                    comm.CommandText = "INSERT INTO Syrotor_Lookup_Cust_Prd_Add VALUES ( 1, 'Two')"
                    comm.ExecuteNonQuery()
                    comm.CommandText = "INSERT INTO Syrotor_Lookup_Cust_Prd_Add VALUES ( 2, 'Four')"
                    comm.ExecuteNonQuery()
                    comm.CommandText = "CREATE TABLE Syrotor_Lookup_Cust_Prd_Chng (Value int NOT NULL,[Description] varchar(20) NOT NULL )  "
                    comm.ExecuteNonQuery()
                    comm.CommandText = "INSERT INTO Syrotor_Lookup_Cust_Prd_Chng VALUES ( 0, 'None')"
                    comm.ExecuteNonQuery()
                    comm.CommandText = "INSERT INTO Syrotor_Lookup_Cust_Prd_Chng VALUES ( 1, 'Subtract')"
                    comm.ExecuteNonQuery()
                    comm.CommandText = "INSERT INTO Syrotor_Lookup_Cust_Prd_Chng VALUES ( 2, 'Add') "
                    comm.ExecuteNonQuery()
                    ' SeqNum starts NULL for every existing job.
                    comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Job ADD SeqNum int NULL"
                    comm.ExecuteNonQuery()
                    ' Adds fifteen nullable secure-PDF columns. Only SecPDFEmailIDNum gets a key,
                    ' added after the lookup insert.
                    comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Item_Export ADD SecPDFMasterType Tinyint NULL, SecPDFMasterPassword Varchar(100) NULL, SecPDFPreSendMaster Tinyint NULL, SecPDFUserType Tinyint NULL, SecPDFUserPassword Varchar(100) NULL, SecPDFPreSendUser Tinyint NULL, SecPDFAllowPrint Tinyint NULL, SecPDFAllowModify Tinyint NULL, SecPDFAllowFill Tinyint NULL, SecPDFTo Varchar(150) NULL, SecPDFCC Varchar(150) NULL, SecPDFBcc Varchar(150) NULL, SecPDFSubject Varchar(150) NULL, SecPDFBody Varchar(1500) NULL,   SecPDFEmailIDNum INT NULL "
                    comm.ExecuteNonQuery()
                    ' Positional VALUES put 9 in the first column and the text in the second. This
                    ' insert therefore depends on Syrotor_Lookup_Attachment having those two
                    ' columns in that order.
                    comm.CommandText = "INSERT INTO Syrotor_Lookup_Attachment VALUES (9,'Secure Portable Document Format (PDF)')"
                    comm.ExecuteNonQuery()
                    ' WITH CHECK validates existing rows. All of them hold NULL in the new
                    ' SecPDFEmailIDNum column, so all of them pass.
                    comm.CommandText = "ALTER TABLE Syrotor_ProGrp_Item_Export WITH CHECK ADD CONSTRAINT Syrotor_ProGrp_Item_Export_To_Syrotor_Config_EmailAccounts FOREIGN KEY(SecPDFEmailIDNum) REFERENCES Syrotor_Config_EmailAccounts(EmailIDNum)"
                    comm.ExecuteNonQuery()
                    ' Level 4 is stored in the same transaction as patch 3's changes, so the two
                    ' commit or roll back together.
                    comm.CommandText = "Update Syrotor_Config set PatchLevel = 4"
                    comm.ExecuteNonQuery()
                    lblDatabasePatchLevel.Text = "4"
                    DatabasePatchLevel = 4
                    trans.Commit()
                Catch ex As Exception
                    ' Names the failing level, as patch 2 does. The rollback then leaves the
                    ' stored level at 3.
                    MessageBox.Show("Failed to upgrade to patch level 4" & Chr(10) & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    trans.Rollback()
                    Return False
                End Try
                'End Patch 3
            End If

        Loop While DatabasePatchLevel <> Convert.ToInt16(Me.lblSoftwarePatchLevel.Text)
        ' Reached only when the levels match. Disabling the button keeps this upgrade from being
        ' started again from this form.
        btnUpgradeV6.Enabled = False
        Return True
    End Function

End Class
