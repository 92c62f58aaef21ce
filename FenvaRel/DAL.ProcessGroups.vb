' Data access for process groups: it lists groups that are due, late, on hold or owned by one
' user, loads one group's details, deletes a group, changes a group's status, and picks the next
' scheduled run and records its wait in a status line. Every method goes through the shared
' connection clsSQLConn1, and the reader-based methods also use the shared command clsSQLCommand1,
' whose text each call overwrites before it runs. The time-sensitive queries compare either
' against the database clock (GETDATE()) or against the local clock cut down to the whole minute,
' depending on clsCurrentSoftwareSettings.TimeFrom. Failures are logged, raised through
' ErrorHasHappened, and turned into a return value of Nothing, False or an "Error" activity rather
' than passed on as exceptions.
Imports System.Data.SqlClient
Partial Public Class DAL

#Region "Process Groups"
    ''' <summary>
    ''' Returns groups whose NextRunDate is not yet past, measured in minutes, and whose status is
    ''' below 6, latest NextRunDate first and then highest Priority. A ClientID of zero or less
    ''' lists every user's groups; a positive value limits the list to that UserIDNum.
    ''' </summary>
    Public Function GetOnTimeProcessGroups(Optional ByVal ClientID As Int16 = 0) As DataSet
        ' The number goes into every LogEvent call and error message of this method, so log lines
        ' can be traced back to it.
        Const CurrentProcessID As Int16 = 2302
        Dim clsSQLDataAdapter As SqlDataAdapter = Nothing
        Dim clsDSDatabase As DataSet = Nothing
        Dim LocalNowTime As Date
        ' Entry and exit are only logged when the debug level is at least OMG, so normal runs only
        ' write the error entries.
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CurrentProcessID, "Entering proceedure")
        End If
        Try
            ' Database mode lets GETDATE() supply "now" from the server clock; the other mode
            ' sends the local time as a string literal, so the two modes can disagree when the
            ' clocks differ.
            If clsCurrentSoftwareSettings.TimeFrom = SDL.TimeAs.Database Then
                If ClientID > 0 Then
                    ' DATEDIFF(n, NextRunDate, GETDATE()) counts minute boundaries from the run
                    ' date to now, so it is zero or negative when the run is in this minute or
                    ' later. Example: NextRunDate 10:05 and now 10:03 gives -2, so the row is
                    ' kept; NextRunDate 10:02 gives 1, so it is dropped.
                    clsSQLDataAdapter = New SQLClient.SqlDataAdapter("Select Syrotor_ProGrp.ProGrpIDNum as [ID No], Syrotor_Lookup_Group_Status.Description as Status, Syrotor_ProGrp.Name, Syrotor_ProGrp.Description, Syrotor_ProGrp.NextRunDate, Syrotor_ProGrp.Priority " & _
                        " FROM Syrotor_ProGrp, Syrotor_Lookup_Group_Status" & _
                        " Where Syrotor_ProGrp.UserIDNum =" & ClientID.ToString.Trim & _
                        " AND Syrotor_Lookup_Group_Status.Value = Syrotor_ProGrp.Status" & _
                        " and DATEDIFf(n,  Syrotor_ProGrp.NextRunDate ,GETDATE() ) <=0" & _
                        " and Syrotor_ProGrp.Status < 6" & _
                        " order by Syrotor_ProGrp.NextRunDate DESC, Syrotor_ProGrp.Priority DESC ", clsSQLConn1)
                Else
                    clsSQLDataAdapter = New SQLClient.SqlDataAdapter("Select Syrotor_ProGrp.ProGrpIDNum as [ID No], Syrotor_Lookup_Group_Status.Description as Status, Syrotor_ProGrp.Name, Syrotor_ProGrp.Description, Syrotor_ProGrp.NextRunDate, Syrotor_ProGrp.Priority " & _
                        " FROM Syrotor_ProGrp, Syrotor_Lookup_Group_Status" & _
                        " Where Syrotor_Lookup_Group_Status.Value = Syrotor_ProGrp.Status" & _
                        " and DATEDIFf(n,  Syrotor_ProGrp.NextRunDate ,GETDATE() ) <=0" & _
                        " and Syrotor_ProGrp.Status < 6" & _
                        " order by Syrotor_ProGrp.NextRunDate DESC, Syrotor_ProGrp.Priority DESC ", clsSQLConn1)
                End If
            Else
                ' Seconds are set to zero so this matches the minute-level comparison in the
                ' query, and ToString("s") formats it as yyyy-MM-ddTHH:mm:ss, which SQL Server
                ' reads the same way under any language setting.
                LocalNowTime = New Date(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, 0)
                If ClientID > 0 Then
                    ' Same filter and order as the database-clock query, with the local
                    ' minute-truncated time inserted where GETDATE() stood.
                    clsSQLDataAdapter = New SQLClient.SqlDataAdapter("Select Syrotor_ProGrp.ProGrpIDNum as [ID No], Syrotor_Lookup_Group_Status.Description as Status, Syrotor_ProGrp.Name, Syrotor_ProGrp.Description, Syrotor_ProGrp.NextRunDate, Syrotor_ProGrp.Priority " & _
                        " FROM Syrotor_ProGrp, Syrotor_Lookup_Group_Status" & _
                        " Where Syrotor_ProGrp.UserIDNum =" & ClientID.ToString.Trim & _
                        " AND Syrotor_Lookup_Group_Status.Value = Syrotor_ProGrp.Status" & _
                        " and DATEDIFf(n,  Syrotor_ProGrp.NextRunDate ,'" & LocalNowTime.ToString("s") & "' ) <=0" & _
                        " and Syrotor_ProGrp.Status < 6" & _
                        " order by Syrotor_ProGrp.NextRunDate DESC, Syrotor_ProGrp.Priority DESC ", clsSQLConn1)
                Else
                    clsSQLDataAdapter = New SQLClient.SqlDataAdapter("Select Syrotor_ProGrp.ProGrpIDNum as [ID No], Syrotor_Lookup_Group_Status.Description as Status, Syrotor_ProGrp.Name, Syrotor_ProGrp.Description, Syrotor_ProGrp.NextRunDate, Syrotor_ProGrp.Priority " & _
                        " FROM Syrotor_ProGrp, Syrotor_Lookup_Group_Status" & _
                        " Where Syrotor_Lookup_Group_Status.Value = Syrotor_ProGrp.Status" & _
                        " and DATEDIFf(n,  Syrotor_ProGrp.NextRunDate ,'" & LocalNowTime.ToString("s") & "' ) <=0" & _
                        " and Syrotor_ProGrp.Status < 6" & _
                        " order by Syrotor_ProGrp.NextRunDate DESC, Syrotor_ProGrp.Priority DESC ", clsSQLConn1)
                End If
            End If
            clsDSDatabase = New DataSet
            ' The DataTable is named Syrotor_Config_Users although the rows come from Syrotor_ProGrp.
            ' Callers that look the table up by name depend on this exact string.
            clsSQLDataAdapter.Fill(clsDSDatabase, "Syrotor_Config_Users")

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CurrentProcessID, "Exiting proceedure")
            End If
            Return clsDSDatabase
        Catch ex As System.Exception
            clsSQLDataAdapter.Dispose()
            clsDSDatabase.Dispose()
            ' On failure the error is logged with its stack trace and raised with a final False
            ' argument, and the caller receives Nothing instead of a DataSet, so callers must test
            ' for Nothing before they bind or read the result.
            LogEvent(0, "DAL", CurrentProcessID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving process groups ID:" & CurrentProcessID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Loads one Syrotor_ProGrp row into a new SDL.ProcessGroup, including its error-handling
    ''' settings. On any exception the reader is closed and Nothing is returned.
    ''' </summary>
    Public Function GetProcessGrpDetails(ByVal IDNum As Int16) As SDL.ProcessGroup
        Const CurrentProcessID As Int16 = 2303
        Dim clsSQLReader As SqlDataReader = Nothing
        Dim ReturnProcessGrp As New SDL.ProcessGroup
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CurrentProcessID, "Entering proceedure")
        End If
        Try

            ' The command is shared with the other methods, so its text is replaced here before
            ' each use.
            clsSQLCommand1.CommandText = "Select * from Syrotor_ProGrp where ProGrpIDNum = " & IDNum.ToString

            clsSQLReader = clsSQLCommand1.ExecuteReader
            ' Only the first row is read; ProGrpIDNum is expected to pick out at most one group.
            clsSQLReader.Read()
            ' When no row matches, the core fields stay as the new ProcessGroup created them, and
            ' the error-mode block below still reads the reader.
            If clsSQLReader.HasRows Then
                ReturnProcessGrp.Name = clsSQLReader.Item("Name")
                ReturnProcessGrp.Status = clsSQLReader.Item("Status")
                ReturnProcessGrp.Description = clsSQLReader.Item("Description")
                ReturnProcessGrp.Priority = clsSQLReader.Item("Priority")
                ReturnProcessGrp.IDNum = clsSQLReader.Item("ProGrpIDNum")
                ReturnProcessGrp.LastProcessTime = clsSQLReader.Item("LastProcessTime")
                ReturnProcessGrp.TotalProcessTime = clsSQLReader.Item("TotalProcessTime")
                ReturnProcessGrp.TotalRuns = clsSQLReader.Item("NumberOfRuns")

            End If

            ' A NULL ErrorType means no error settings were stored for this group, so the whole
            ' error mode falls back to fixed defaults instead of reading the pause, retry and
            ' count columns.
            If IsDBNull(clsSQLReader.Item("ErrorType")) Then

                ' Default error handling: Fail, with a pause of 5 and a retry count of 3, and an
                ' error count that starts at zero.
                ReturnProcessGrp.ErrorMode.ErrorType = SDL.ErrorType.Fail
                ReturnProcessGrp.ErrorMode.ErrorPause = 5
                ReturnProcessGrp.ErrorMode.ErrorRetry = 3
                ReturnProcessGrp.ErrorCount = 0
            Else
                ' With an ErrorType present, ErrorPause and ErrorRetry are read directly, so these
                ' columns are expected to be non-NULL together with ErrorType.
                ReturnProcessGrp.ErrorMode.ErrorPause = clsSQLReader.Item("ErrorPause")
                ReturnProcessGrp.ErrorMode.ErrorRetry = clsSQLReader.Item("ErrorRetry")
                ' ErrorCount may be NULL on its own and is treated as zero.
                If IsDBNull(clsSQLReader.Item("ErrorCount")) Then
                    ReturnProcessGrp.ErrorCount = 0
                Else
                    ReturnProcessGrp.ErrorCount = clsSQLReader.Item("ErrorCount")
                End If
                ' The stored number is compared with each of the four ErrorType values in turn; a
                ' number that matches none leaves ErrorType at whatever the new ProcessGroup
                ' already held.
                If clsSQLReader.Item("ErrorType") = SDL.ErrorType.Proceed Then
                    ReturnProcessGrp.ErrorMode.ErrorType = SDL.ErrorType.Proceed

                ElseIf clsSQLReader.Item("ErrorType") = SDL.ErrorType.Fail Then
                    ReturnProcessGrp.ErrorMode.ErrorType = SDL.ErrorType.Fail
                ElseIf clsSQLReader.Item("ErrorType") = SDL.ErrorType.Pause Then
                    ReturnProcessGrp.ErrorMode.ErrorType = SDL.ErrorType.Pause
                ElseIf clsSQLReader.Item("ErrorType") = SDL.ErrorType.Reschedule Then
                    ReturnProcessGrp.ErrorMode.ErrorType = SDL.ErrorType.Reschedule
                End If
            End If
            ' The reader must be closed before the shared command runs again on this connection,
            ' unless the connection allows multiple active result sets.
            clsSQLReader.Close()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CurrentProcessID, "Exiting proceedure")
            End If
            Return ReturnProcessGrp
        Catch ex As System.Exception
            ' The reader is closed only if it was created and is still open, because the exception
            ' may have come before ExecuteReader or after Close.
            If clsSQLReader Is Nothing = False Then
                If clsSQLReader.IsClosed = False Then
                    clsSQLReader.Close()
                End If
            End If
            LogEvent(0, "DAL", CurrentProcessID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error loading process group object ID:" & CurrentProcessID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Deletes one process group inside a Serializable transaction on the shared connection. It
    ''' returns True even when no row matched the ID, because the affected-row count is not checked.
    ''' </summary>
    Public Function DeleteProcessGrp(ByVal ProGrpIDNum As Int16) As Boolean
        Const CurrentProcessID As Int16 = 2304
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CurrentProcessID, "Entering proceedure")
        End If
        Dim clsSQLTrans As SqlTransaction
        ' The transaction must be attached to the shared command before it executes; a command on
        ' a connection with an open transaction must take part in that transaction.
        clsSQLTrans = clsSQLConn1.BeginTransaction(Data.IsolationLevel.Serializable)
        clsSQLCommand1.Transaction = clsSQLTrans
        Try
            clsSQLCommand1.CommandText = "Delete from Syrotor_ProGrp where ProGrpIDNum = " & ProGrpIDNum.ToString.Trim
            clsSQLCommand1.ExecuteNonQuery()
            ' Commit comes only after the delete has run, so any failure in it reaches the
            ' Rollback in the handler.
            clsSQLTrans.Commit()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CurrentProcessID, "Exiting proceedure")
            End If
            Return True
        Catch ex As System.Exception
            ' Rollback undoes the delete before the error is logged and raised, and the caller
            ' gets False.
            clsSQLTrans.Rollback()

            LogEvent(0, "DAL", CurrentProcessID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error deleting process group object ID:" & CurrentProcessID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Finds the earliest enabled, unstarted schedule entry (sch.Status = 0) whose group is not at
    ''' status 6, fills a CurrentActivity with it, builds a readable countdown text and passes that
    ''' text to UpdateDBActivity. Without StartingDate it looks from now onward; with StartingDate
    ''' it looks at runs between that date and now.
    ''' </summary>
    Public Function FindNextProcessGroupToRun(Optional ByVal StartingDate As Date = Nothing) As SDL.CurrentActivity
        Const CurrentProcessID As Int16 = 2305
        Dim clsSQLReader As SqlDataReader = Nothing
        Dim LocalNowTime As Date
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CurrentProcessID, "Entering proceedure")
        End If
        Dim ReturnData As New SDL.CurrentActivity

        Try
            If clsCurrentSoftwareSettings.TimeFrom = SDL.TimeAs.Database Then
                ' A Date cannot be Nothing; comparing with Nothing tests for the default DateTime
                ' value, so passing that value explicitly also counts as "no starting date".
                If StartingDate = Nothing Then
                    'construct the SQL command
                    clsSQLCommand1.CommandText = "select sch.NextRunDate, sch.ProGrpIDNum, sch.SchedIDNum from Syrotor_ProGrp_Schedule sch " & _
                    " inner join Syrotor_ProGrp on sch.ProGrpIDNum = Syrotor_ProGrp.ProGrpIDNum" & _
                    " Where datediff(mi,getdate(),sch.NextRunDate) >= 0 and sch.enabled = 1 and sch.Status = 0 and Syrotor_ProGrp.Status <> 6 " & _
                    " order by sch.NextRunDate"
                Else
                    ' Between includes both ends, so a run exactly at StartingDate or exactly at
                    ' now is found; ascending order makes the earliest run the one that is read.
                    clsSQLCommand1.CommandText = "select sch.NextRunDate, sch.ProGrpIDNum, sch.SchedIDNum from Syrotor_ProGrp_Schedule sch " & _
                    " inner join Syrotor_ProGrp on sch.ProGrpIDNum = Syrotor_ProGrp.ProGrpIDNum" & _
                    " Where sch.NextRunDate Between '" & StartingDate.ToString("s") & "' and getdate() and sch.enabled = 1 and sch.Status = 0 and Syrotor_ProGrp.Status <> 6 " & _
                    " order by sch.NextRunDate"
                End If
            Else
                ' Truncated to the minute so it lines up with the minute-based datediff in the
                ' query.
                LocalNowTime = New Date(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, 0)
                If StartingDate = Nothing Then

                    'construct the SQL command
                    clsSQLCommand1.CommandText = "select sch.NextRunDate, sch.ProGrpIDNum, sch.SchedIDNum from Syrotor_ProGrp_Schedule sch " & _
                    " inner join Syrotor_ProGrp on sch.ProGrpIDNum = Syrotor_ProGrp.ProGrpIDNum" & _
                    " Where datediff(mi,'" & LocalNowTime.ToString("s") & "',sch.NextRunDate) >= 0 and sch.enabled = 1 and sch.Status = 0 and Syrotor_ProGrp.Status <> 6 " & _
                    " order by sch.NextRunDate"
                Else
                    ' Same range query as the database-clock version, with both ends sent as local
                    ' "s"-formatted literals.
                    clsSQLCommand1.CommandText = "select sch.NextRunDate, sch.ProGrpIDNum, sch.SchedIDNum from Syrotor_ProGrp_Schedule sch " & _
                    " inner join Syrotor_ProGrp on sch.ProGrpIDNum = Syrotor_ProGrp.ProGrpIDNum" & _
                    " Where sch.NextRunDate Between '" & StartingDate.ToString("s") & "' and '" & LocalNowTime.ToString("s") & "' and sch.enabled = 1 and sch.Status = 0 and Syrotor_ProGrp.Status <> 6 " & _
                    " order by sch.NextRunDate"
                End If
            End If
            clsSQLReader = clsSQLCommand1.ExecuteReader

            ' Only the first row, the earliest NextRunDate, is used; any further due schedules are
            ' left for later calls.
            clsSQLReader.Read()

            'find out if there are any processed groups scheduled
            If clsSQLReader.HasRows Then
                'if so then load the data into the ReturnData Object
                ReturnData.FoundProGrp = True
                ReturnData.TextData = "Next group to be processed in :"
                ' NextRunDate, ProGrpIDNum and SchedIDNum are copied straight from the columns, so
                ' a NULL in any of them throws and ends in the error handler.
                ReturnData.NextRun = clsSQLReader.Item("NextRunDate")
                ReturnData.NextProGrp = clsSQLReader.Item("ProGrpIDNum")
                ReturnData.NextScheduleID = clsSQLReader.Item("SchedIDNum")
            Else
                'otherwise just load dummy data, just incase
                ReturnData.FoundProGrp = False
                ReturnData.TextData = "No process groups found to run."
                ' With nothing found NextRun is the default Date, which still lets the
                ' minute-truncated copy below be built without error.
                ReturnData.NextRun = Nothing
            End If
            clsSQLReader.Close()
            'find out if nextrun is in the future or past
            LocalNowTime = New Date(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, 0)
            ' Both times are cut to the whole minute so the minute differences below count whole
            ' minutes, not minute boundaries shifted by leftover seconds.
            Dim ComparevalueTime As New Date(ReturnData.NextRun.Year, ReturnData.NextRun.Month, ReturnData.NextRun.Day, ReturnData.NextRun.Hour, ReturnData.NextRun.Minute, 0)
            If ReturnData.FoundProGrp = True Then
                ' The wait is shown in seconds, minutes or hours by its size. Example: now
                ' 10:03:20 and run 10:04:00 gives a 1-minute difference, so the seconds branch
                ' shows "40 seconds"; a run at 10:30 shows "27 minutes".
                If DateDiff(DateInterval.Minute, LocalNowTime, ComparevalueTime) < 60 Then

                    ' Runs found through StartingDate lie in the past, so their difference is zero
                    ' or negative, this branch is taken, and the seconds figure comes out
                    ' negative.
                    If DateDiff(DateInterval.Minute, LocalNowTime, ComparevalueTime) <= 1 Then
                        ' The seconds are measured from the untruncated Now, so the figure falls
                        ' within the current minute instead of jumping by whole minutes.
                        ReturnData.TextData &= DateDiff(DateInterval.Second, Now, ComparevalueTime).ToString.Trim & " seconds at " & ReturnData.NextRun.ToString & ".    Process Group ID:" & ReturnData.NextProGrp.ToString.Trim
                    Else
                        ReturnData.TextData &= DateDiff(DateInterval.Minute, LocalNowTime, ComparevalueTime).ToString.Trim & " minutes at " & ReturnData.NextRun.ToString & ".    Process Group ID:" & ReturnData.NextProGrp.ToString.Trim
                    End If
                Else
                    ' From 60 minutes up the minutes are divided by 60 and formatted with at most
                    ' two decimals. Example: 90 minutes gives "1.5 hour(s)", and 100 minutes gives
                    ' "1.67 hour(s)".
                    ReturnData.TextData &= Format((DateDiff(DateInterval.Minute, LocalNowTime, ComparevalueTime) / 60), "####.##").ToString.Trim & " hour(s) at " & ReturnData.NextRun.ToString & ".    Process Group ID:" & ReturnData.NextProGrp.ToString.Trim
                End If
                ' The finished text is stored through UpdateDBActivity in both cases, so the
                ' recorded activity also changes when nothing is scheduled.
                UpdateDBActivity(ReturnData.TextData)
            Else
                UpdateDBActivity(ReturnData.TextData)
            End If
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CurrentProcessID, "Exiting proceedure")
            End If
            Return ReturnData
        Catch ex As System.Exception
            If clsSQLReader Is Nothing = False Then
                If clsSQLReader.IsClosed = False Then
                    clsSQLReader.Close()
                End If
            End If
            LogEvent(0, "DAL", CurrentProcessID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving next process group to run. ID:" & CurrentProcessID.ToString, ex.Message, ex.StackTrace.ToString, False)

            ' Unlike the other methods, this one returns a filled object on failure, with
            ' FoundProGrp False and the text "Error", so callers can read the result without
            ' testing for Nothing.
            ReturnData.TextData = "Error"
            ReturnData.NextRun = Nothing
            ReturnData.FoundProGrp = False
            Return ReturnData
        End Try
    End Function
    ''' <summary>
    ''' Lists only groups whose status is exactly 6, which is the value the other queries here
    ''' exclude. A positive ClientID limits the list to one user; the query has no date condition
    ''' and no ORDER BY.
    ''' </summary>
    Public Function FindHoldProcessGroup(Optional ByVal ClientID As Int16 = 0) As DataSet
        Const CurrentProcessID As Int16 = 2307
        Dim clsSQLDataAdapter As SqlDataAdapter = Nothing
        Dim clsDSDatabase As DataSet = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CurrentProcessID, "Entering proceedure")
        End If
        Try
            ' A ClientID of zero or less drops the user filter, the same rule as in the other list
            ' methods.
            If ClientID > 0 Then
                ' The inner join drops any group whose status value has no row in the lookup
                ' table.
                clsSQLDataAdapter = New SQLClient.SqlDataAdapter("Select Syrotor_ProGrp.ProGrpIDNum as [ID No], Syrotor_Lookup_Group_Status.Description as Status, Syrotor_ProGrp.Name, Syrotor_ProGrp.Description, Syrotor_ProGrp.NextRunDate, Syrotor_ProGrp.Priority" & _
                " FROM Syrotor_ProGrp inner join Syrotor_Lookup_Group_Status on Syrotor_ProGrp.Status = Syrotor_Lookup_Group_Status.Value" & _
                " Where Syrotor_ProGrp.UserIDNum =" & ClientID.ToString.Trim & _
                " AND Syrotor_ProGrp.Status = 6 ", clsSQLConn1)
            Else
                clsSQLDataAdapter = New SQLClient.SqlDataAdapter("Select Syrotor_ProGrp.ProGrpIDNum as [ID No], Syrotor_Lookup_Group_Status.Description as Status, Syrotor_ProGrp.Name, Syrotor_ProGrp.Description, Syrotor_ProGrp.NextRunDate, Syrotor_ProGrp.Priority" & _
                " FROM Syrotor_ProGrp inner join Syrotor_Lookup_Group_Status on Syrotor_ProGrp.Status = Syrotor_Lookup_Group_Status.Value" & _
                " Where Syrotor_ProGrp.Status = 6 ", clsSQLConn1)
            End If
            clsDSDatabase = New DataSet
            clsSQLDataAdapter.Fill(clsDSDatabase, "Syrotor_Config_Users")
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CurrentProcessID, "Exiting proceedure")
            End If
            Return clsDSDatabase
        Catch ex As System.Exception
            clsSQLDataAdapter.Dispose()
            clsDSDatabase.Dispose()
            LogEvent(0, "DAL", CurrentProcessID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving process groups ID:" & CurrentProcessID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Lists groups whose NextRunDate has passed by at least one minute boundary, or that have no
    ''' NextRunDate at all, excluding status 6. A positive ClientID limits the list to one user, and
    ''' the result has no set order.
    ''' </summary>
    Public Function GetAllLateProcessGroups(Optional ByVal ClientID As Int16 = 0) As DataSet
        Const CurrentProcessID As Int16 = 2309
        Dim clsSQLDataAdapter As SqlDataAdapter = Nothing
        Dim clsDSDatabase As DataSet = Nothing
        Dim LocalNowTime As Date
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CurrentProcessID, "Entering proceedure")
        End If
        Try
            ' Database mode compares against GETDATE(); otherwise the local time cut to the minute
            ' is inserted as an "s"-formatted literal.
            If clsCurrentSoftwareSettings.TimeFrom = SDL.TimeAs.Database Then
                If ClientID > 0 Then
                    ' DateDiff(n, NextRunDate, now) > 0 is the exact opposite of the due test in
                    ' GetOnTimeProcessGroups. Example: NextRunDate 10:02 and now 10:03 gives 1, so
                    ' the row counts as late. The IS NULL test is needed because DATEDIFF with
                    ' NULL gives NULL, which fails the comparison.
                    clsSQLDataAdapter = New SQLClient.SqlDataAdapter("Select Syrotor_ProGrp.ProGrpIDNum as [ID No], Syrotor_Lookup_Group_Status.Description as Status, Syrotor_ProGrp.Name, Syrotor_ProGrp.Description, Syrotor_ProGrp.NextRunDate, Syrotor_ProGrp.Priority" & _
                    " FROM Syrotor_ProGrp inner join Syrotor_Lookup_Group_Status on Syrotor_ProGrp.Status = Syrotor_Lookup_Group_Status.Value" & _
                    " Where Syrotor_ProGrp.UserIDNum =" & ClientID.ToString.Trim & _
                    " AND (DateDiff(n, Syrotor_ProGrp.NextRunDate, GETDATE()) > 0 Or Syrotor_ProGrp.NextRunDate Is null)" & _
                    " and Syrotor_ProGrp.Status <> 6 ", clsSQLConn1)
                Else
                    clsSQLDataAdapter = New SQLClient.SqlDataAdapter("Select Syrotor_ProGrp.ProGrpIDNum as [ID No], Syrotor_Lookup_Group_Status.Description as Status, Syrotor_ProGrp.Name, Syrotor_ProGrp.Description, Syrotor_ProGrp.NextRunDate, Syrotor_ProGrp.Priority" & _
                    " FROM Syrotor_ProGrp inner join Syrotor_Lookup_Group_Status on Syrotor_ProGrp.Status = Syrotor_Lookup_Group_Status.Value" & _
                    " Where (DateDiff(n, Syrotor_ProGrp.NextRunDate, GETDATE()) > 0 Or Syrotor_ProGrp.NextRunDate Is null)" & _
                    " and Syrotor_ProGrp.Status <> 6 ", clsSQLConn1)
                End If
            Else
                ' Truncation to the minute keeps the local comparison in line with the
                ' database-clock branch.
                LocalNowTime = New Date(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, 0)
                If ClientID > 0 Then
                    clsSQLDataAdapter = New SQLClient.SqlDataAdapter("Select Syrotor_ProGrp.ProGrpIDNum as [ID No], Syrotor_Lookup_Group_Status.Description as Status, Syrotor_ProGrp.Name, Syrotor_ProGrp.Description, Syrotor_ProGrp.NextRunDate, Syrotor_ProGrp.Priority" & _
                    " FROM Syrotor_ProGrp inner join Syrotor_Lookup_Group_Status on Syrotor_ProGrp.Status = Syrotor_Lookup_Group_Status.Value" & _
                    " Where Syrotor_ProGrp.UserIDNum =" & ClientID.ToString.Trim & _
                    " AND (DateDiff(n, Syrotor_ProGrp.NextRunDate, '" & LocalNowTime.ToString("s") & "' ) > 0 Or Syrotor_ProGrp.NextRunDate Is null)" & _
                    " and Syrotor_ProGrp.Status <> 6 ", clsSQLConn1)
                Else
                    clsSQLDataAdapter = New SQLClient.SqlDataAdapter("Select Syrotor_ProGrp.ProGrpIDNum as [ID No], Syrotor_Lookup_Group_Status.Description as Status, Syrotor_ProGrp.Name, Syrotor_ProGrp.Description, Syrotor_ProGrp.NextRunDate, Syrotor_ProGrp.Priority" & _
                    " FROM Syrotor_ProGrp inner join Syrotor_Lookup_Group_Status on Syrotor_ProGrp.Status = Syrotor_Lookup_Group_Status.Value" & _
                    " Where (DateDiff(n, Syrotor_ProGrp.NextRunDate, '" & LocalNowTime.ToString("s") & "' ) > 0 Or Syrotor_ProGrp.NextRunDate Is null)" & _
                    " and Syrotor_ProGrp.Status <> 6 ", clsSQLConn1)
                End If
            End If
            ' The DataTable gets the same name as in the other list methods, so callers can read
            ' any of these results the same way.
            clsDSDatabase = New DataSet
            clsSQLDataAdapter.Fill(clsDSDatabase, "Syrotor_Config_Users")
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CurrentProcessID, "Exiting proceedure")
            End If
            Return clsDSDatabase
        Catch ex As System.Exception
            clsSQLDataAdapter.Dispose()
            clsDSDatabase.Dispose()
            LogEvent(0, "DAL", CurrentProcessID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving process groups ID:" & CurrentProcessID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes a new status to one group. By default a group already at status 6 is left unchanged;
    ''' ForceUpdate skips that guard so status 6 can also be overwritten, which is the way to move a
    ''' group out of that state.
    ''' </summary>
    Public Sub UpdateGrpStatus(ByVal GrpIDNum As Int16, ByVal Status As SDL.GroupStatus, Optional ByVal ForceUpdate As Boolean = False)
        Const CurrentProcessID As Int16 = 2310
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CurrentProcessID, "Entering proceedure")
        End If
        Try
            If ForceUpdate = False Then
                ' The enum is sent as its integer value, the number stored in
                ' Syrotor_ProGrp.Status.
                clsSQLCommand1.CommandText = "Update Syrotor_ProGrp set Status =" & CInt(Status).ToString & " Where ProGrpIDNum =" & GrpIDNum.ToString & " and status <> 6"
            Else
                clsSQLCommand1.CommandText = "Update Syrotor_ProGrp set Status =" & CInt(Status).ToString & " Where ProGrpIDNum =" & GrpIDNum.ToString
            End If
            ' The affected-row count is ignored, so a missing ID or a group held at status 6 gives
            ' no signal to the caller.
            clsSQLCommand1.ExecuteNonQuery()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CurrentProcessID, "Exiting proceedure")
            End If
        Catch ex As System.Exception
            ' Errors are only logged and raised; nothing is returned, so callers cannot tell from
            ' the call itself whether the update took place.
            LogEvent(0, "DAL", CurrentProcessID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving next process group to run. ID:" & CurrentProcessID.ToString, ex.Message, ex.StackTrace.ToString, False)
        End Try
    End Sub
    ''' <summary>
    ''' Lists all of one user's groups, whatever their status or run date, with no set order. UserID
    ''' is passed ByRef but is only read.
    ''' </summary>
    Public Function GetUsersProcessGroups(ByRef UserID As Int16) As DataSet
        Const CurrentProcessID As Int16 = 2311
        Dim clsSQLDataAdapter As SqlDataAdapter = Nothing
        Dim clsDSDatabase As DataSet = Nothing

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CurrentProcessID, "Entering proceedure")
        End If
        Try
            ' Here zero is not treated as "all users" as it is in the other list methods; the
            ' value is always placed in the filter.
            clsSQLDataAdapter = New SQLClient.SqlDataAdapter("Select Syrotor_ProGrp.ProGrpIDNum as [ID No], Syrotor_Lookup_Group_Status.Description as Status, Syrotor_ProGrp.Name, Syrotor_ProGrp.Description, Syrotor_ProGrp.NextRunDate, Syrotor_ProGrp.Priority " & _
                       " FROM Syrotor_ProGrp, Syrotor_Lookup_Group_Status" & _
                       " Where Syrotor_Lookup_Group_Status.Value = Syrotor_ProGrp.Status" & _
                       " and UserIdNum = " & UserID.ToString, clsSQLConn1)
            clsDSDatabase = New DataSet
            ' Same DataTable name as the other list queries, so screens that read one of these
            ' results can read this one the same way.
            clsSQLDataAdapter.Fill(clsDSDatabase, "Syrotor_Config_Users")
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CurrentProcessID, "Exiting proceedure")
            End If
            Return clsDSDatabase
        Catch ex As System.Exception
            clsSQLDataAdapter.Dispose()
            clsDSDatabase.Dispose()
            LogEvent(0, "DAL", CurrentProcessID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving process groups ID:" & CurrentProcessID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function

#End Region
End Class
