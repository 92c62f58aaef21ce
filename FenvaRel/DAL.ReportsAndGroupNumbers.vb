' Stores and copies report definitions and their connection rows, issues counters kept in
' Syrotor_Config, and reads and writes process-group and per-user report data, all through the
' shared clsSQLConn1 connection and clsSQLCommand1 command. xGetNextRptTempNum, GetNextRptNumber
' and GetNextProcessGroupNumber each open a serializable transaction, read a counter, step it,
' read it back and return 0 when no number is issued. CopyRpt and the connection setter join a
' transaction already attached to clsSQLCommand1, and DeleteRPTNumber simply runs on it. That is
' how MoveRpt wraps a delete, a copy and a second delete in one unit of work. Most methods catch
' errors and report them through LogEvent and the ErrorHasHappened event, returning False, 0 or
' Nothing; the connection getter has no handler.
Imports System.Data.SqlClient
Partial Public Class DAL

    ''' <summary>
    ''' Keyed by RPTIDNum plus Source, ConnectionName and ConnectionNum: the Get fills the remaining
    ''' fields of the passed ConnInfo from the stored row, while the Set takes its key values from
    ''' Value, not from ConnInfo.
    ''' </summary>
    Public Property xConnectionData(ByVal RPTIDNum As Short, ByVal ConnInfo As SDL.CRConnectionInfo) As SDL.CRConnectionInfo
        Get
            ' The two numbers are formatted into the SQL and the two strings go in trimmed as
            ' parameters; for example RPTIDNum 12 and ConnectionNum 3 give "RPTIdNum = 12 ...
            ' ConnNum =3".
            clsSQLCommand1.CommandText = "Select * from Syrotor_RPT_Conn where RPTIdNum = " & RPTIDNum.ToString.Trim & " and Source = @Source and ConnName = @ConnName and ConnNum =" & ConnInfo.ConnectionNum.ToString.Trim
            clsSQLCommand1.Parameters.Clear()
            clsSQLCommand1.Parameters.AddWithValue("@Source", ConnInfo.Source.Trim)
            clsSQLCommand1.Parameters.AddWithValue("@ConnName", ConnInfo.ConnectionName.Trim)
            Dim SQLReader As SqlDataReader = clsSQLCommand1.ExecuteReader
            ' The command has already been sent by ExecuteReader, so clearing here leaves
            ' clsSQLCommand1 without stale parameters for the next method that uses it.
            clsSQLCommand1.Parameters.Clear()
            ' If no row matches, ConnInfo comes back holding only the values passed in; if several
            ' match, each row overwrites the previous one, so the last row read wins.
            While SQLReader.Read = True
                ConnInfo.ConnectionName = CType(SQLReader.Item("ConnName"), String)
                ConnInfo.ConnectionNum = CType(SQLReader.Item("ConnNum"), Short)
                ConnInfo.Source = CType(SQLReader.Item("Source"), String)
                ConnInfo.ServerName = CType(SQLReader.Item("ServerName"), String)
                ConnInfo.DatabaseName = CType(SQLReader.Item("DBName"), String)
                ConnInfo.IntegradedSecurity = CType(SQLReader.Item("IntSec"), Short)
                ConnInfo.UserName = CType(SQLReader.Item("UserID"), String)
                ConnInfo.Password = CType(SQLReader.Item("Password"), String)
            End While
            ' The reader is closed before returning so the shared connection can run its next
            ' command; an exception while reading propagates to the caller because the getter has
            ' no Try.
            SQLReader.Close()
            Return ConnInfo
        End Get
        Set(ByVal Value As SDL.CRConnectionInfo)
            Dim TempTrans As SqlTransaction = Nothing
            ' A transaction is opened only when the command has none, so a caller's transaction is
            ' joined and only one begun here is committed or rolled back here.
            If clsSQLCommand1.Transaction Is Nothing Then
                TempTrans = clsSQLConn1.BeginTransaction()
                clsSQLCommand1.Transaction = TempTrans
            End If
            Try
                ' Delete followed by insert replaces the row for this key. When the transaction is
                ' this setter's own, a failed insert also undoes the delete.
                clsSQLCommand1.CommandText = "Delete from Syrotor_RPT_Conn where RPTIdNum = " & RPTIDNum.ToString.Trim & " and Source = @Source and ConnName = @ConnName and ConnNum =" & Value.ConnectionNum.ToString.Trim
                clsSQLCommand1.Parameters.Clear()
                clsSQLCommand1.Parameters.AddWithValue("@Source", Value.Source.Trim)
                clsSQLCommand1.Parameters.AddWithValue("@ConnName", Value.ConnectionName.Trim)
                clsSQLCommand1.ExecuteNonQuery()
                ' @Source and @ConnName from the delete are still on the command and are reused by
                ' the insert, so only the four new parameters are added. The Type column is always
                ' written as an empty string.
                clsSQLCommand1.CommandText = "Insert into Syrotor_RPT_Conn (RptIDNum,Source,ConnName,ConnNum,ServerName,DBName,IntSec,UserID,Password,Type) Values(" & RPTIDNum.ToString.Trim & ",@Source,@ConnName," & Value.ConnectionNum.ToString.Trim & ",@ServerName,@DBName," & Value.IntegradedSecurity.ToString.Trim & ",@UserID,@Password,'')"
                clsSQLCommand1.Parameters.AddWithValue("@ServerName", Value.ServerName.Trim)
                clsSQLCommand1.Parameters.AddWithValue("@DBName", Value.DatabaseName.Trim)
                clsSQLCommand1.Parameters.AddWithValue("@UserID", Value.UserName.Trim)
                clsSQLCommand1.Parameters.AddWithValue("@Password", Value.Password.Trim)
                clsSQLCommand1.ExecuteNonQuery()
                clsSQLCommand1.Parameters.Clear()
                If TempTrans IsNot Nothing Then TempTrans.Commit()
            Catch ex As Exception
                clsSQLCommand1.Parameters.Clear()
                ' A committed or rolled-back SqlTransaction has no Connection, so the check avoids
                ' a second rollback. The failure reaches callers only through ErrorHasHappened,
                ' not as an exception.
                If TempTrans IsNot Nothing AndAlso TempTrans.Connection IsNot Nothing Then TempTrans.Rollback()
                RaiseEvent ErrorHasHappened("Error saving report connection", ex.Message, ex.StackTrace.ToString, False)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Issues temporary report numbers by counting down: the counter is decremented and the new
    ''' value returned, so a stored 10 becomes 9 and 9 is returned.
    ''' </summary>
    Public Function xGetNextRptTempNum() As Short
        'Returns and new number and sets on in the table
        Dim TempTrans As SqlTransaction = clsSQLConn1.BeginTransaction(IsolationLevel.Serializable)
        ' SqlClient will not run a command on a connection with a pending transaction unless the
        ' command is enlisted in it, so every later step here uses this transaction.
        clsSQLCommand1.Transaction = TempTrans
        Dim SQLReader As SqlDataReader = Nothing

        Try
            ' Syrotor_Config is expected to hold one row. Read is not checked, so an empty table makes
            ' Item throw, and the catch rolls back and returns 0.
            clsSQLCommand1.CommandText = "Select NextTempRptIDNum from Syrotor_Config"
            SQLReader = clsSQLCommand1.ExecuteReader
            Dim TmpTemp As Short
            SQLReader.Read()
            ' A stored value that does not fit in a Short makes the conversion throw, which the
            ' catch turns into a rollback and a return of 0.
            TmpTemp = CType(SQLReader.Item("NextTempRptIDNum"), Short)
            SQLReader.Close()

            ' The database computes the new value itself, so the read-back below compares what was
            ' actually stored with the value expected from TmpTemp.
            clsSQLCommand1.CommandText = "update Syrotor_Config set NextTempRptIDNum = NextTempRptIDNum - 1"
            clsSQLCommand1.ExecuteNonQuery()

            'Read back the value to make sure nothing changed it

            clsSQLCommand1.CommandText = "Select NextTempRptIDNum from Syrotor_Config"
            SQLReader = clsSQLCommand1.ExecuteReader
            Dim TmpTempFinal As Short
            SQLReader.Read()
            TmpTempFinal = CType(SQLReader.Item("NextTempRptIDNum"), Short)
            SQLReader.Close()

            ' With a first read of 10, only 9 passes. Any other value means the counter moved
            ' between the steps, and the rollback leaves it as it was.
            If TmpTempFinal = (TmpTemp - 1) Then
                TempTrans.Commit()
                Return TmpTempFinal
            Else
                TempTrans.Rollback()
                RaiseEvent ErrorHasHappened("Error retrieving next temp report ID number ID:" & "2023", "", "miss match number", False)
                Return 0
            End If
        Catch ex As Exception
            ' Closing any open reader here leaves the shared connection free for the rollback and
            ' for later commands.
            If SQLReader IsNot Nothing AndAlso Not SQLReader.IsClosed Then
                SQLReader.Close()
            End If
            TempTrans.Rollback()
            RaiseEvent ErrorHasHappened("Error retrieving next temp report ID number ID:" & "2023", ex.Message, ex.StackTrace.ToString, False)
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' Issues permanent report numbers by counting up: the counter is incremented and the new value
    ''' returned, so a stored 41 becomes 42 and 42 is returned.
    ''' </summary>
    Public Function GetNextRptNumber() As Short
        ' CallingObjID is passed to LogEvent and appended to error messages, with ".1" for a
        ' read-back mismatch and ".2" for an exception, so the two failures can be told apart.
        Dim CallingObjID As Short = 2207
        'Returns the next number and sets one in the table

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            ' Entry and exit traces are written only at the OMG debug level or above; the error
            ' logging further down runs at any level.
            LogEvent(0, "DAL", CallingObjID, "Entering proceedure", "")
        End If

        ' Serializable isolation holds locks on Syrotor_Config until commit or rollback. If the
        ' read-back still differs, the check below rolls back and returns 0, so 0 always means no
        ' number was issued.
        Dim TempTrans As SqlTransaction = clsSQLConn1.BeginTransaction(IsolationLevel.Serializable)
        clsSQLCommand1.Transaction = TempTrans
        Dim SQLReader As SqlDataReader = Nothing
        Dim TmpTemp As Short

        Try
            clsSQLCommand1.CommandText = "Select NextRPTIDNum from Syrotor_Config"
            SQLReader = clsSQLCommand1.ExecuteReader
            ' The result of Read is not checked, so an empty Syrotor_Config makes Item throw and
            ' the catch returns 0.
            SQLReader.Read()
            ' SqlDataReader looks up column names without regard to case when no exact match
            ' exists, so "NextRptIDNum" finds the NextRPTIDNum column selected above.
            TmpTemp = CType(SQLReader.Item("NextRptIDNum"), Short)
            SQLReader.Close()

            clsSQLCommand1.CommandText = "update Syrotor_Config set NextRptIDNum = NextRptIDNum + 1"
            clsSQLCommand1.ExecuteNonQuery()

            'Read back the value to make sure nothing changed it

            clsSQLCommand1.CommandText = "Select NextRPTIDNum from Syrotor_Config"
            SQLReader = clsSQLCommand1.ExecuteReader
            Dim TmpTempFinal As Short
            SQLReader.Read()
            TmpTempFinal = CType(SQLReader.Item("NextRptIDNum"), Short)
            SQLReader.Close()

            ' For a first read of 41 this requires 42; commit happens only when the stored value
            ' moved by exactly one.
            If TmpTempFinal = (TmpTemp + 1) Then
                TempTrans.Commit()
                If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                    LogEvent(0, "DAL", CallingObjID, "Exiting proceedure", "")
                End If
                ' Assigning to the function name and then Exit Function returns the value the same
                ' way Return would.
                GetNextRptNumber = TmpTempFinal
                Exit Function
            Else
                TempTrans.Rollback()
                Call LogEvent(0, "DAL", 2207, "Error in proceedure: miss match number", "")
                RaiseEvent ErrorHasHappened("Error retrieving next report ID number ID:" & CallingObjID.ToString & ".1", "", "miss match number", False)
                ' No Return runs on this path, so the function ends with 0 as its result.
                GetNextRptNumber = 0
            End If
        Catch ex As Exception
            TempTrans.Rollback()
            If SQLReader IsNot Nothing AndAlso Not SQLReader.IsClosed Then
                SQLReader.Close()
            End If
            Call LogEvent(0, "DAL", 2207, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving next report ID number ID:" & CallingObjID.ToString & ".2", ex.Message, ex.StackTrace.ToString, False)
            GetNextRptNumber = 0
        End Try

    End Function

    ''' <summary>
    ''' Duplicates every Syrotor_RPT and Syrotor_RPT_Conn row of OrgJobNum under NewJobNum, copying
    ''' all other columns by name, then sets TempRecord on the copies from SetNewAsTemp.
    ''' </summary>
    Public Function CopyRpt(ByVal OrgJobNum As Short, ByVal NewJobNum As Short, ByVal SetNewAsTemp As Boolean) As Boolean
        Dim CallingObjID As Short = 2208

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CallingObjID, "Entering proceedure", "")
        End If

        Dim SQLReader As SqlDataReader = Nothing
        Dim FieldList As String
        Dim TempTrans As SqlTransaction = Nothing
        ' Reusing an open transaction lets MoveRpt's deletes and this copy commit or roll back
        ' together; a transaction is begun here only when none is attached.
        If clsSQLCommand1.Transaction Is Nothing Then
            TempTrans = clsSQLConn1.BeginTransaction()
            clsSQLCommand1.Transaction = TempTrans
        End If
        Try
            'first get a list of fields to insert!
            clsSQLCommand1.CommandText = "SELECT Name FROM syscolumns WHERE id=OBJECT_ID(N'dbo.Syrotor_RPT') ORDER BY colid"
            FieldList = Nothing
            SQLReader = clsSQLCommand1.ExecuteReader()
            While SQLReader.Read
                If SQLReader.Item("Name").ToString <> "RptIDNum" Then
                    ' In Visual Basic a String compared to Nothing is equal when it is Nothing or
                    ' empty, so the first name starts the list without a leading comma.
                    If FieldList = Nothing Then
                        FieldList = SQLReader.Item("Name").ToString
                    Else
                        FieldList = FieldList & "," & SQLReader.Item("Name").ToString
                    End If
                End If
            End While
            ' For columns RptIDNum, Name and TempRecord the list is "Name,TempRecord", and copying
            ' 5 to 9 selects 9,Name,TempRecord from the rows of 5. A source with no rows inserts
            ' nothing and the method still returns True.
            SQLReader.Close()

            'Insert the values
            clsSQLCommand1.CommandText = "insert into Syrotor_RPT (RptIDNum," & FieldList & ") select " & NewJobNum.ToString.Trim & "," & FieldList & " From Syrotor_RPT where RptIDNum =" & OrgJobNum.ToString.Trim
            ' The copy runs in a transaction (the caller's if one is open), so a failure after
            ' this insert returns False and the Syrotor_RPT copy is rolled back.
            clsSQLCommand1.ExecuteNonQuery()

            'Set Temp flag if requested
            If SetNewAsTemp = True Then
                ' The TempRecord value just copied from the source is overwritten, so the copy's
                ' flag depends only on SetNewAsTemp.
                clsSQLCommand1.CommandText = "Update Syrotor_RPT set TempRecord = 1 where RptIDNum =" & NewJobNum.ToString.Trim
            Else
                clsSQLCommand1.CommandText = "Update Syrotor_RPT set TempRecord = 0 where RptIDNum =" & NewJobNum.ToString.Trim
            End If
            clsSQLCommand1.ExecuteNonQuery()

            'Now repeate for Connection table
            'first get a list of fields to insert!
            clsSQLCommand1.CommandText = "SELECT Name FROM syscolumns WHERE id=OBJECT_ID(N'dbo.Syrotor_RPT_conn') ORDER BY colid"
            SQLReader = clsSQLCommand1.ExecuteReader()
            FieldList = Nothing
            While SQLReader.Read
                If SQLReader.Item("Name").ToString <> "RptIDNum" Then
                    If FieldList = Nothing Then
                        FieldList = SQLReader.Item("Name").ToString
                    Else
                        FieldList = FieldList & "," & SQLReader.Item("Name").ToString
                    End If
                End If
            End While
            SQLReader.Close()

            'Insert the values
            clsSQLCommand1.CommandText = "insert into Syrotor_RPT_Conn (RptIDNum," & FieldList & ") select " & NewJobNum.ToString.Trim & "," & FieldList & " From Syrotor_RPT_Conn where RptIDNum =" & OrgJobNum.ToString.Trim
            clsSQLCommand1.ExecuteNonQuery()

            'Set Temp flag if requested
            If SetNewAsTemp = True Then
                clsSQLCommand1.CommandText = "Update Syrotor_RPT_conn set TempRecord = 1 where RptIDNum =" & NewJobNum.ToString.Trim
            Else
                clsSQLCommand1.CommandText = "Update Syrotor_RPT_conn set TempRecord = 0 where RptIDNum =" & NewJobNum.ToString.Trim
            End If
            clsSQLCommand1.ExecuteNonQuery()
            ' Only a transaction begun in this method is committed; a caller's transaction stays
            ' open for the caller to finish.
            If TempTrans IsNot Nothing Then TempTrans.Commit()

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CallingObjID, "Exiting proceedure", "")
            End If
            Return True

        Catch ex As Exception
            If SQLReader IsNot Nothing AndAlso Not SQLReader.IsClosed Then
                SQLReader.Close()
            End If
            ' Only this method's own transaction is rolled back here; with a caller's transaction
            ' the caller gets False and decides, as MoveRpt does.
            If TempTrans IsNot Nothing AndAlso TempTrans.Connection IsNot Nothing Then TempTrans.Rollback()
            LogEvent(0, "DAL", CallingObjID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error copying report object ID:" & CallingObjID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Deletes OrgJobNum, copies the rows stored under NewJobNum into OrgJobNum as non-temporary,
    ''' then deletes NewJobNum. For MoveRpt(5, 9), report 5 is replaced by the content of 9, and 9
    ''' no longer exists.
    ''' </summary>
    Public Function MoveRpt(ByVal OrgJobNum As Short, ByVal NewJobNum As Short) As Boolean
        Dim CallingObjID As Short = 2209

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CallingObjID, "Entering proceedure", "")
        End If

        ' Attaching the transaction to the shared command makes DeleteRPTNumber run inside it and
        ' makes CopyRpt join it rather than open and commit its own.
        Dim TempTrans As SqlTransaction = clsSQLConn1.BeginTransaction()
        clsSQLCommand1.Transaction = TempTrans
        Try
            ' Each helper catches its own errors, raises its own ErrorHasHappened and returns
            ' False, so failures arrive in the Else branches here rather than in the Catch.
            If DeleteRPTNumber(OrgJobNum) Then
                If CopyRpt(NewJobNum, OrgJobNum, False) Then
                    ' If this delete fails, the changes are rolled back, no Return runs and the
                    ' function returns False, its default.
                    If DeleteRPTNumber(NewJobNum) Then
                        TempTrans.Commit()
                        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                            LogEvent(0, "DAL", CallingObjID, "Exiting proceedure", "")
                        End If
                        Return True
                    End If
                    TempTrans.Rollback()
                Else
                    TempTrans.Rollback()
                    If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                        LogEvent(0, "DAL", CallingObjID, "Exiting proceedure", "")
                    End If
                    Return False
                End If
            Else
                TempTrans.Rollback()
                If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                    LogEvent(0, "DAL", CallingObjID, "Exiting proceedure", "")
                End If
                Return False
            End If
        Catch ex As Exception
            ' The Connection check skips a rollback when the transaction has already been
            ' committed or rolled back before the exception.
            If TempTrans.Connection IsNot Nothing Then TempTrans.Rollback()
            LogEvent(0, "DAL", CallingObjID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error moving report ID:" & CallingObjID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Removes connection rows and then report rows for JobNum without a transaction of its own.
    ''' Under a caller's transaction, as in MoveRpt, both deletes can be undone; with none, each
    ''' delete stands on its own. It returns True even when no rows match.
    ''' </summary>
    Public Function DeleteRPTNumber(ByVal JobNum As Short) As Boolean

        Dim CallingObjID As Short = 2210

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CallingObjID, "Entering proceedure", "")
        End If

        Try
            clsSQLCommand1.CommandText = "Delete from Syrotor_RPT_Conn where RptIDNum =" & JobNum.ToString.Trim
            clsSQLCommand1.ExecuteNonQuery()
            clsSQLCommand1.CommandText = "Delete from Syrotor_RPT where RptIDNum =" & JobNum.ToString.Trim
            clsSQLCommand1.ExecuteNonQuery()

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CallingObjID, "Exiting proceedure", "")
            End If
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", CallingObjID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error deleting report ID:" & CallingObjID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns one row per item of each process group tied to the report. The comma-separated
    ''' tables with equality tests act as inner joins, so a job without items or an item without a
    ''' matching job and group yields no row.
    ''' </summary>
    Public Function GetGroupsForReport(ByVal RptIdNum As Short) As DataSet

        Dim CallingObjID As Short = 2220

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CallingObjID, "Entering proceedure", "")
        End If

        Dim clsSQLAdapter As SqlDataAdapter = Nothing
        Dim clsMyDataSet As DataSet = Nothing
        Try
            ' Job and Item both have a Name column, so they are renamed [Job Name] and [Item
            ' Name], and callers read those names. The DataSet table is called Syrotor_ProGrp although
            ' it holds the joined rows.
            clsSQLAdapter = New SqlDataAdapter("select Syrotor_ProGrp_job.ProGrpIDNum, Syrotor_ProGrp.Name, Syrotor_ProGrp_Item.JobIDNum, Syrotor_ProGrp_Job.Name as [Job Name], Syrotor_ProGrp_Item.ItemIDNum, Syrotor_ProGrp_Item.Name as [Item Name] from Syrotor_ProGrp_Item,Syrotor_ProGrp_Job ,Syrotor_ProGrp where Syrotor_ProGrp_Item.JobIDNum = Syrotor_ProGrp_Job.JobIDNum and Syrotor_ProGrp_Job.ProGrpIDNum = Syrotor_ProGrp.ProGrpIDNum and RptIDNum =" & RptIdNum.ToString, clsSQLConn1)
            clsMyDataSet = New DataSet
            ' Fill opens the connection if it is closed and leaves it as it found it. A report
            ' with no groups gives a table with columns and no rows, not Nothing.
            clsSQLAdapter.Fill(clsMyDataSet, "Syrotor_ProGrp")

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CallingObjID, "Exiting proceedure", "")
            End If
            ' The caller owns the returned DataSet; Nothing comes back only after an error.
            Return clsMyDataSet
        Catch ex As Exception
            clsSQLAdapter.Dispose()
            clsMyDataSet.Dispose()
            Call LogEvent(0, "DAL", CallingObjID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving process groups ID:" & CallingObjID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try


    End Function
    ''' <summary>
    ''' Returns a table named Syrotor_RPT_User holding the RptIDNum of every report granted to the
    ''' user; no rows means no grants.
    ''' </summary>
    Public Function GetUsersAllowedRPT(ByVal UserIDNum As Integer) As DataSet

        Dim CallingObjID As Short = 2225
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CallingObjID, "Entering proceedure", "")
        End If

        Dim clsSQLAdapter As SqlDataAdapter = Nothing
        Dim clsMyDataSet As DataSet = Nothing
        Try
            clsSQLAdapter = New SqlDataAdapter("Select RptIDNum FROM Syrotor_RPT_User where UserIDNum =" & UserIDNum.ToString, clsSQLConn1)
            clsMyDataSet = New DataSet
            clsSQLAdapter.Fill(clsMyDataSet, "Syrotor_RPT_User")
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CallingObjID, "Exiting proceedure", "")
            End If
            Return clsMyDataSet
        Catch ex As Exception
            clsSQLAdapter.Dispose()
            clsMyDataSet.Dispose()
            Call LogEvent(0, "DAL", CallingObjID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving reports ID:" & CallingObjID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Removes every report grant for the user and returns True even when there were none. With
    ''' AddUserRPT, which adds one grant per call, a user's list is replaced by removing all grants
    ''' and adding each again.
    ''' </summary>
    Public Function RemoveUsersAllowedRPT(ByVal UserIDNum As Integer) As Boolean

        Dim CallingObjID As Short = 2226
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CallingObjID, "Entering proceedure", "")
        End If

        Try
            clsSQLCommand1.CommandText = "DELETE FROM Syrotor_RPT_User where UserIDNum =" & UserIDNum.ToString
            clsSQLCommand1.ExecuteNonQuery()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CallingObjID, "Exiting proceedure", "")
            End If
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", CallingObjID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error remove users allowed reports ID:" & CallingObjID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try


    End Function
    Public Function AddUserRPT(ByVal UserIDNum As Integer, ByVal RptIDNum As Integer) As Boolean

        Dim CallingObjID As Short = 2227
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CallingObjID, "Entering proceedure", "")
        End If

        Try
            ' The pair is inserted without checking whether it already exists, so duplicates
            ' depend on the table's constraints, and any insert error returns False.
            clsSQLCommand1.CommandText = "INSERT INTO Syrotor_RPT_User (UserIDNum,RPTIDNum) VALUES(" & UserIDNum.ToString & "," & RptIDNum.ToString & ")"
            clsSQLCommand1.ExecuteNonQuery()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CallingObjID, "Exiting proceedure", "")
            End If
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", CallingObjID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error adding report to users allowed reports. ID:" & CallingObjID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Uses the same read, increment and read-back steps as GetNextRptNumber on NextProGrpIDNum: a
    ''' stored 7 becomes 8 and 8 is returned, while 0 means no number was issued.
    ''' </summary>
    Public Function GetNextProcessGroupNumber() As Short

        Dim CallingObjID As Short = 2300

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CallingObjID, "Entering proceedure", "")
        End If

        Dim SQLReader As SqlDataReader = Nothing
        Dim TmpVal As Short
        'Returns and new number and sets on in the table

        Dim TempTrans As SqlTransaction = clsSQLConn1.BeginTransaction(IsolationLevel.Serializable)
        ' The command must be enlisted in the pending transaction for SqlClient to run it on this
        ' connection.
        clsSQLCommand1.Transaction = TempTrans
        Try
            clsSQLCommand1.CommandText = "Select NextProGrpIDNum from Syrotor_Config"
            SQLReader = clsSQLCommand1.ExecuteReader
            SQLReader.Read()
            TmpVal = CType(SQLReader.Item("NextProGrpIDNum"), Short)
            SQLReader.Close()

            clsSQLCommand1.CommandText = "update Syrotor_Config set NextProGrpIDNum = NextProGrpIDNum + 1"
            clsSQLCommand1.ExecuteNonQuery()

            'Read back the value to make sure nothing changed it
            clsSQLCommand1.CommandText = "Select NextProGrpIDNum from Syrotor_Config"
            SQLReader = clsSQLCommand1.ExecuteReader
            Dim TmpTempFinal As Short
            SQLReader.Read()
            TmpTempFinal = CType(SQLReader.Item("NextProGrpIDNum"), Short)
            SQLReader.Close()
            ' Commit happens only when the stored counter moved by exactly one from the first
            ' read; otherwise the rollback leaves it unchanged.
            If TmpTempFinal = (TmpVal + 1) Then
                TempTrans.Commit()
                If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                    LogEvent(0, "DAL", CallingObjID, "Exiting proceedure", "")
                End If
                Return TmpTempFinal
            Else
                TempTrans.Rollback()
                Call LogEvent(0, "DAL", 2300, "Error in proceedure: miss match number", "")
                RaiseEvent ErrorHasHappened("Error retrieving next Process Group ID number ID:" & CallingObjID.ToString & ".1", "", "miss match number", False)
                Return 0
            End If
        Catch ex As Exception
            TempTrans.Rollback()
            If SQLReader IsNot Nothing AndAlso Not SQLReader.IsClosed Then
                SQLReader.Close()
            End If
            Call LogEvent(0, "DAL", 2300, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving next Process Group ID number ID:" & CallingObjID.ToString & ".2", ex.Message, ex.StackTrace.ToString, False)
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Updates the group's row when one exists. Otherwise it inserts only ProGrpIDNum and
    ''' UserIDNum, so a new group's other fields are stored by a second call once the row exists,
    ''' and UserIDNum is written only on that insert.
    ''' </summary>
    Public Function PutProcessGrpMain(ByVal ProGrpInfo As SDL.ProcessGroup) As Boolean

        Dim CallingObjID As Short = 2301

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CallingObjID, "Entering proceedure", "")
        End If

        Dim SQLReader As SqlDataReader = Nothing

        Try
            ' Only HasRows is used, to decide between update and insert; the rows themselves are
            ' never read.
            clsSQLCommand1.CommandText = "Select * from Syrotor_ProGrp where ProGrpIDNum = " & ProGrpInfo.IDNum.ToString
            SQLReader = clsSQLCommand1.ExecuteReader
            If SQLReader.HasRows Then
                ' Status and ErrorMode.ErrorType are written as their Integer values, numbers are
                ' formatted inline, and Name and Description pass through CleanUserString before
                ' being placed in single quotes.
                clsSQLCommand1.CommandText = "update Syrotor_ProGrp set Status =" & CType(ProGrpInfo.Status, Integer).ToString & ",Name = '" & CleanUserString(ProGrpInfo.Name) & "',Description = '" & CleanUserString(ProGrpInfo.Description) & "',Priority = " & ProGrpInfo.Priority.ToString & ",LastProcessTime =" & ProGrpInfo.LastProcessTime.ToString & ",TotalProcessTime =" & ProGrpInfo.TotalProcessTime.ToString & ",NumberOfRuns =" & ProGrpInfo.TotalRuns.ToString & ",ErrorType =" & CType(ProGrpInfo.ErrorMode.ErrorType, Integer).ToString & ",ErrorPause =" & ProGrpInfo.ErrorMode.ErrorPause.ToString & ",ErrorRetry =" & ProGrpInfo.ErrorMode.ErrorRetry.ToString & ", ErrorCount =" & ProGrpInfo.ErrorCount.ToString & " Where ProGrpIDNum = " & ProGrpInfo.IDNum.ToString
            Else
                'Must be a new record
                clsSQLCommand1.CommandText = "Insert into Syrotor_ProGrp (ProGrpIDNum,UserIDNum) Values (" & ProGrpInfo.IDNum.ToString & "," & ProGrpInfo.UserIDNum.ToString & ")"
            End If
            ' The reader is closed before ExecuteNonQuery because SqlClient allows only one open
            ' reader per connection unless multiple active result sets are enabled.
            SQLReader.Close()
            clsSQLCommand1.ExecuteNonQuery()

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CallingObjID, "Exiting proceedure", "")
            End If
            Return True
        Catch ex As Exception
            SQLReader = Nothing
            Call LogEvent(0, "DAL", CallingObjID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error updating process group ID:" & CallingObjID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
    End Function

End Class
