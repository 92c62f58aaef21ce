' Loads, saves, deletes and recalculates rows of the Syrotor_ProGrp_Schedule table as schedule
' objects. Every statement runs through the shared command clsSQLCommand1, with its SQL built by
' string concatenation. GetScheduleDetails reads one row into a schedule, and the first
' CalculateSchedule overload dispatches on type and frequency to per-frequency calculators. The
' second overload ties these together: it loads a schedule, calculates it, compares the next run
' time with the local or database clock, and writes the result back with UpdateSchedule.
' CalculateAllSchedules runs that for each schedule in a group and then sets the group's
' NextRunDate to the earliest enabled upcoming schedule. Every public method traces entry and exit
' when DebugLevel reaches OMG, and on failure logs, raises ErrorHasHappened and returns Nothing or
' False instead of throwing.
Imports System.Security.Cryptography
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Partial Public Class DAL
#Region "Events"
#Region "ErrorHasHappened Event"
#End Region
#End Region
#Region "Variables"
#Region "Objects"
#End Region
#End Region
#Region "Methods"
    ''' <summary>
    ''' Returns a schedule built from the row with this ID. When no row matches, the result is the
    ''' empty default object, not Nothing. Nothing comes back only when the query or a conversion
    ''' throws, for example when a column the chosen branch reads holds NULL, since CStr, CShort and
    ''' CDate do not accept DBNull.
    ''' </summary>
    Public Function GetScheduleDetails(ByVal SchedIDNum As Short) As SDL.Schedule
        ' ProcedureNum tags every log entry and error event from this method; each method in this
        ' file has its own number, from 2354 to 2360.
        Const ProcedureNum As Short = 2354
        Dim SQLReader As SqlDataReader = Nothing
        Dim ErrDetails As Exception
        Dim ReturnValue As New SDL.Schedule
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcedureNum, "Entering proceedure", "")
        Try
            ' clsSQLCommand1 is shared by every method in this file, so its CommandText is
            ' overwritten on each call and calls must not overlap on it.
            clsSQLCommand1.CommandText = "Select * from Syrotor_ProGrp_Schedule where SchedIDNum =" & SchedIDNum.ToString
            SQLReader = clsSQLCommand1.ExecuteReader
            ' Read is called once before HasRows, so only the first row is used; HasRows guards
            ' the field reads when the ID matched nothing.
            SQLReader.Read()
            If SQLReader.HasRows Then
                ReturnValue.IDNum = CShort(SQLReader("SchedIDNum"))
                ReturnValue.Name = CStr(SQLReader("Name"))
                ReturnValue.ProGrpIDNum = CShort(SQLReader("ProGrpIDNum"))
                ReturnValue.Enabled = CShort(SQLReader("Enabled"))
                ReturnValue.NextRunDate = CDate(SQLReader("NextRunDate"))
                ReturnValue.SchedType = CType(SQLReader("SchedType"), SDL.ScheduleType)
                ' A Once schedule carries only OnceDateTime and its recurring fields stay at their
                ' defaults; a recurring schedule reads its frequency-specific columns first, then
                ' the daily-time and duration columns common to all frequencies.
                If SQLReader("SchedType") = SDL.ScheduleType.Once Then
                    ReturnValue.OnceDateTime = CDate(SQLReader("OnceDateTime"))
                Else
                    ReturnValue.Frequency = CType(SQLReader("Frequency"), SDL.ScheduleFreq)
                    If SQLReader("Frequency") = SDL.ScheduleFreq.Daily Then
                        ReturnValue.DayRecursEvery = CShort(SQLReader("DayRecursEvery"))
                    ElseIf SQLReader("Frequency") = SDL.ScheduleFreq.Weekly Then
                        ReturnValue.WeeklyRecursEvery = CShort(SQLReader("WeeklyRecursEvery"))
                        ReturnValue.WeeklyDays = CStr(SQLReader("WeeklyDays"))
                    ElseIf SQLReader("Frequency") = SDL.ScheduleFreq.Monthly Then
                        ReturnValue.MonthlyOccursOption = CType(SQLReader("MonthlyOccursOption"), SDL.ScheduleMonthOccurs)
                        ReturnValue.MonthlyDay = CShort(SQLReader("MonthlyDay"))
                        ' Column names differ from property names here and for DurStartingDate and
                        ' DurEndingDate below; UpdateSchedule writes the same column names, so a
                        ' rename has to be made in both methods.
                        ReturnValue.MonthlyEvery = CShort(SQLReader("MonthlyEveryMonths"))
                        ReturnValue.MonthlyUnit = CType(SQLReader("MonthlyUnit"), SDL.ScheduleMonthUnit)
                        ReturnValue.MonthlySelected = CType(SQLReader("MonthlySelected"), SDL.ScheduleMonthSelected)
                    End If
                    ' Read for every recurring frequency, matching the columns that each recurring
                    ' branch of UpdateSchedule writes.
                    ReturnValue.DailyFreqOption = CType(SQLReader("DailyFreqOption"), SDL.ScheduleDailyOccurs)
                    ReturnValue.DailyOnceAt = CStr(SQLReader("DailyOnceAt"))
                    ReturnValue.DailyEveryInc = CShort(SQLReader("DailyEveryInc"))
                    ReturnValue.DailyEveryUnit = CType(SQLReader("DailyEveryUnit"), SDL.DailyEveryUnit)
                    ReturnValue.DailyStarting = CStr(SQLReader("DailyStarting"))
                    ReturnValue.DailyEnding = CStr(SQLReader("DailyEnding"))
                    ReturnValue.DurStartDate = CDate(SQLReader("DurStartingDate"))
                    ReturnValue.DurEndingOption = CType(SQLReader("DurEndingOption"), SDL.ScheduleDurationEnding)
                    ReturnValue.DurEnding = CDate(SQLReader("DurEndingDate"))
                End If
            End If
            ' The reader has to be closed before clsSQLCommand1 can run another command on the
            ' same connection, which the ID-based CalculateSchedule does right after calling this
            ' method.
            SQLReader.Close()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcedureNum, "Exiting proceedure", "")
            Return ReturnValue
        Catch Ex As Exception
            ' Closes the reader if the failure happened while it was open, so the next command on
            ' clsSQLCommand1 can run.
            If SQLReader IsNot Nothing AndAlso SQLReader.IsClosed = False Then SQLReader.Close()
            ErrDetails = Ex
            LogEvent(0, "DAL", ProcedureNum, "Error in proceedure: " & ErrDetails.Message, ErrDetails.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error loading Schedule object ID:" & ProcedureNum.ToString, ErrDetails.Message, ErrDetails.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Deletes the schedule with this ID and returns True even when no row matched, because the
    ''' affected-row count from ExecuteNonQuery is not checked.
    ''' </summary>
    Public Function DeleteSchedule(ByVal SchedIDNum As Short) As Boolean
        Const ProcedureNum As Short = 2355
        Dim ErrDetails As Exception
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcedureNum, "Entering proceedure", "")
        Try
            clsSQLCommand1.CommandText = "Delete from Syrotor_ProGrp_Schedule where SchedIdNum = " & SchedIDNum.ToString.Trim
            clsSQLCommand1.ExecuteNonQuery()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcedureNum, "Exiting proceedure", "")
            Return True
        Catch Ex As Exception
            ErrDetails = Ex
            LogEvent(0, "DAL", ProcedureNum, "Error in proceedure: " & ErrDetails.Message, ErrDetails.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error deleting schedule object ID:" & ProcedureNum.ToString, ErrDetails.Message, ErrDetails.StackTrace.ToString, False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes the schedule's fields back to its row by IDNum and resets Status to 0. The SET list
    ''' is chosen by type and, for recurring schedules, by frequency. Dates are sent in the sortable
    ''' "s" format (yyyy-MM-ddTHH:mm:ss) and enums as their integer values.
    ''' </summary>
    Public Function UpdateSchedule(ByVal SchedInfo As SDL.Schedule) As Boolean
        Const ProcedureNum As Short = 2356
        Dim ErrDetails As Exception
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcedureNum, "Entering proceedure", "")
        Try
            If SchedInfo.SchedType = SDL.ScheduleType.Once Then
                ' Name goes through CleanUserString, while the free-text time and day fields in
                ' the recurring branches go through SQLQuoted.
                clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Schedule set Name = '" & CleanUserString(SchedInfo.Name) & "',Status =0," & _
                                             "NextRunDate = '" & SchedInfo.NextRunDate.ToString("s") & "',Enabled = " & SchedInfo.Enabled.ToString & _
                                             ",SchedType = " & CInt(SchedInfo.SchedType).ToString & ",OnceDateTime = '" & SchedInfo.OnceDateTime.ToString("s") & _
                                             "', Frequency = ''Where SchedIDNum = " & SchedInfo.IDNum.ToString
            ElseIf SchedInfo.SchedType = SDL.ScheduleType.Recurring Then
                If SchedInfo.Frequency = SDL.ScheduleFreq.Daily Then
                    ' The daily, weekly and monthly statements share the same Daily* and Dur*
                    ' assignments and differ only in their final columns, so a new common column
                    ' has to be added to all three.
                    clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Schedule Set Name = '" & CleanUserString(SchedInfo.Name) & "',Status =0," & _
                                                 "NextRunDate = '" & SchedInfo.NextRunDate.ToString("s") & "',Enabled = " & SchedInfo.Enabled.ToString & _
                                                 ",SchedType = " & CInt(SchedInfo.SchedType).ToString & ",Frequency = " & CInt(SchedInfo.Frequency).ToString & _
                                                 ",DailyFreqOption =" & CInt(SchedInfo.DailyFreqOption).ToString & ",DailyOnceAt = '" & SQLQuoted(SchedInfo.DailyOnceAt) & "',DailyEveryInc = " & _
                                                 SchedInfo.DailyEveryInc.ToString & ",DailyEveryUnit = " & CInt(SchedInfo.DailyEveryUnit).ToString & ",DailyStarting = '" & _
                                                 SQLQuoted(SchedInfo.DailyStarting) & "',DailyEnding = '" & SQLQuoted(SchedInfo.DailyEnding) & "',DurStartingDate = '" & _
                                                 SchedInfo.DurStartDate.ToString("s") & "',DurEndingOption = " & CInt(SchedInfo.DurEndingOption).ToString & _
                                                 ",DurEndingDate = '" & SchedInfo.DurEnding.ToString("s") & "',DayRecursEvery = " & SchedInfo.DayRecursEvery.ToString & _
                                                 " Where SchedIDNum = " & SchedInfo.IDNum.ToString
                ElseIf SchedInfo.Frequency = SDL.ScheduleFreq.Weekly Then
                    clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Schedule Set Name = '" & CleanUserString(SchedInfo.Name) & "',status =0," & _
                                                 "NextRunDate = '" & SchedInfo.NextRunDate.ToString("s") & "',Enabled = " & SchedInfo.Enabled.ToString & _
                                                 ",SchedType = " & CInt(SchedInfo.SchedType).ToString & ",Frequency = " & CInt(SchedInfo.Frequency).ToString & _
                                                 ",DailyFreqOption = " & CInt(SchedInfo.DailyFreqOption).ToString & ",DailyOnceAt = '" & SQLQuoted(SchedInfo.DailyOnceAt) & "',DailyEveryInc = " & _
                                                 SchedInfo.DailyEveryInc.ToString & ",DailyEveryUnit = " & CInt(SchedInfo.DailyEveryUnit).ToString & ",DailyStarting = '" & _
                                                 SQLQuoted(SchedInfo.DailyStarting) & "',DailyEnding = '" & SQLQuoted(SchedInfo.DailyEnding) & "',DurStartingDate = '" & _
                                                 SchedInfo.DurStartDate.ToString("s") & "',DurEndingOption = " & CInt(SchedInfo.DurEndingOption).ToString & _
                                                 ",DurEndingDate = '" & SchedInfo.DurEnding.ToString("s") & "',WeeklyRecursEvery = " & SchedInfo.WeeklyRecursEvery.ToString & _
                                                 ",WeeklyDays = '" & SQLQuoted(SchedInfo.WeeklyDays) & "' Where SchedIDNum = " & SchedInfo.IDNum.ToString
                ElseIf SchedInfo.Frequency = SDL.ScheduleFreq.Monthly Then
                    clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Schedule Set Name = '" & CleanUserString(SchedInfo.Name) & "',status =0," & _
                                                 "NextRunDate = '" & SchedInfo.NextRunDate.ToString("s") & "',Enabled = " & SchedInfo.Enabled.ToString & _
                                                 ",SchedType = " & CInt(SchedInfo.SchedType).ToString & ",Frequency = " & CInt(SchedInfo.Frequency).ToString & _
                                                 ",DailyFreqOption = " & CInt(SchedInfo.DailyFreqOption).ToString & ",DailyOnceAt = '" & SQLQuoted(SchedInfo.DailyOnceAt) & "',DailyEveryInc = " & _
                                                 SchedInfo.DailyEveryInc.ToString & ",DailyEveryUnit = " & CInt(SchedInfo.DailyEveryUnit).ToString & ",DailyStarting = '" & _
                                                 SQLQuoted(SchedInfo.DailyStarting) & "',DailyEnding = '" & SQLQuoted(SchedInfo.DailyEnding) & "',DurStartingDate = '" & _
                                                 SchedInfo.DurStartDate.ToString("s") & "',DurEndingOption = " & CInt(SchedInfo.DurEndingOption).ToString & _
                                                 ",DurEndingDate = '" & SchedInfo.DurEnding.ToString("s") & "',MonthlyOccursOption = " & CInt(SchedInfo.MonthlyOccursOption).ToString & _
                                                 ",MonthlyDay = " & CInt(SchedInfo.MonthlyDay).ToString & ",MonthlyEveryMonths = " & SchedInfo.MonthlyEvery.ToString & _
                                                 ",MonthlyUnit = " & CInt(SchedInfo.MonthlyUnit).ToString & ",MonthlySelected = " & CInt(SchedInfo.MonthlySelected).ToString & _
                                                 " Where SchedIDNum = " & SchedInfo.IDNum.ToString
                End If
            End If
            ' Runs whichever statement the branches above built; True reports only that no
            ' exception occurred.
            clsSQLCommand1.ExecuteNonQuery()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcedureNum, "Exiting proceedure", "")
            Return True
        Catch Ex As Exception
            ErrDetails = Ex
            LogEvent(0, "DAL", ProcedureNum, "Error in proceedure: " & ErrDetails.Message, ErrDetails.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error updating schedule object ID:" & ProcedureNum.ToString, ErrDetails.Message, ErrDetails.StackTrace.ToString, False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, for example it's
    ''' becomes it''s; Nothing passes through unchanged and concatenates as an empty string.
    ''' </summary>
    Private Shared Function SQLQuoted(ByVal Value As String) As String
        If Value Is Nothing Then Return Value
        Return Value.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Removes every schedule of the process group in one statement; True means the statement ran,
    ''' not that any rows existed.
    ''' </summary>
    Public Function DeleteAllSchedules(ByVal ProGrpIDNum As Short) As Boolean
        Const ProcedureNum As Short = 2357
        Dim ErrDetails As Exception
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcedureNum, "Entering proceedure", "")
        Try
            clsSQLCommand1.CommandText = "Delete from Syrotor_ProGrp_Schedule where ProGrpIdNum = " & ProGrpIDNum.ToString.Trim
            clsSQLCommand1.ExecuteNonQuery()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcedureNum, "Exiting proceedure", "")
            Return True
        Catch Ex As Exception
            ErrDetails = Ex
            LogEvent(0, "DAL", ProcedureNum, "Error in proceedure: " & ErrDetails.Message, ErrDetails.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error deleting schedule object ID:" & ProcedureNum.ToString, ErrDetails.Message, ErrDetails.StackTrace.ToString, False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Dispatches to the Once, Daily, Weekly or Monthly calculator and fills ScheduleText only when
    ''' Reschedule is False. A type or frequency outside these leaves the fresh ScheduleInfo created
    ''' above as the result.
    ''' </summary>
    Public Function CalculateSchedule(ByVal SchedObject As SDL.Schedule, ByVal Reschedule As Boolean) As SDL.ScheduleInfo
        Const ProcedureNum As Short = 2358
        Dim ErrDetails As Exception
        Dim ReturnValue As New SDL.ScheduleInfo
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcedureNum, "Entering proceedure", "")
        Try
            If SchedObject.SchedType = SDL.ScheduleType.Once Then
                ReturnValue = CalculateScheduleOnce(SchedObject)
                If Reschedule = False Then ReturnValue.ScheduleText = CalculateScheduleText(SchedObject)
            ElseIf SchedObject.SchedType = SDL.ScheduleType.Recurring Then
                If SchedObject.Frequency = SDL.ScheduleFreq.Daily Then
                    ReturnValue = CalculateScheduleDaily(SchedObject)
                    If Reschedule = False Then ReturnValue.ScheduleText = CalculateScheduleText(SchedObject)
                ElseIf SchedObject.Frequency = SDL.ScheduleFreq.Weekly Then
                    ReturnValue = CalculateScheduleWeekly(SchedObject)
                    If Reschedule = False Then ReturnValue.ScheduleText = CalculateScheduleText(SchedObject)
                ElseIf SchedObject.Frequency = SDL.ScheduleFreq.Monthly Then
                    ReturnValue = CalculateScheduleMonthly(SchedObject)
                    If Reschedule = False Then ReturnValue.ScheduleText = CalculateScheduleText(SchedObject)
                End If
            End If
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcedureNum, "Exiting proceedure", "")
            Return ReturnValue
        Catch Ex As Exception
            ErrDetails = Ex
            LogEvent(0, "DAL", ProcedureNum, "Error in proceedure: " & ErrDetails.Message, ErrDetails.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error Calculating Schedule object ID:" & ProcedureNum.ToString, ErrDetails.Message, ErrDetails.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Recomputes one stored schedule: it loads the schedule, calculates it with its text, and
    ''' stores the new NextRunDate together with any change to Enabled.
    ''' </summary>
    Public Function CalculateSchedule(ByVal SchedIDNum As Short) As Boolean
        Const ProcedureNum As Short = 2359
        Dim NewSchedInfo As SDL.ScheduleInfo
        Dim NewSchedObject As SDL.Schedule
        Dim ErrDetails As Exception
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcedureNum, "Entering proceedure", "")
        Try
            NewSchedObject = GetScheduleDetails(SchedIDNum)
            NewSchedInfo = CalculateSchedule(NewSchedObject, False)
            If clsCurrentSoftwareSettings.TimeFrom = SDL.TimeAs.Local Then
                ' Takes the difference in minutes from the chosen clock to the next run. Zero or
                ' less means the calculated time is not in the future; for example, a next run two
                ' minutes ago gives -2, so the schedule is disabled while its NextRunDate is still
                ' stored.
                If DateDiff(DateInterval.Minute, Now, NewSchedInfo.NextRunDate) <= 0 Then
                    ' next run date is already past, disable the schedule
                    NewSchedObject.Enabled = 0
                    NewSchedObject.NextRunDate = NewSchedInfo.NextRunDate
                Else
                    NewSchedObject.NextRunDate = NewSchedInfo.NextRunDate
                End If
            ElseIf clsCurrentSoftwareSettings.TimeFrom = SDL.TimeAs.Database Then
                If DateDiff(DateInterval.Minute, GetDatabaseDateTime(), NewSchedInfo.NextRunDate) <= 0 Then
                    ' next run date is already past, disable the schedule
                    NewSchedObject.Enabled = 0
                    NewSchedObject.NextRunDate = NewSchedInfo.NextRunDate
                Else
                    NewSchedObject.NextRunDate = NewSchedInfo.NextRunDate
                End If
            End If
            ' The Boolean from UpdateSchedule is not used, so this method returns True even when
            ' that write reports failure; UpdateSchedule still logs and raises that failure
            ' itself.
            UpdateSchedule(NewSchedObject)
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcedureNum, "Exiting proceedure", "")
            Return True
        Catch Ex As Exception
            ErrDetails = Ex
            LogEvent(0, "DAL", ProcedureNum, "Error in proceedure: " & ErrDetails.Message, ErrDetails.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error recalculating Schedule object ID:" & ProcedureNum.ToString, ErrDetails.Message, ErrDetails.StackTrace.ToString, False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Recalculates every schedule of the group, then sets the group's NextRunDate to the earliest
    ''' enabled schedule time not before now; a group with no schedules gets NULL.
    ''' </summary>
    Public Function CalculateAllSchedules(ByVal GrpIDNum As Short) As Boolean
        Const ProcedureNum As Short = 2360
        Dim SQLReader As SqlDataReader = Nothing
        Dim TempString As String
        Dim NextRunDateTime As Date
        Dim SchedIDNumArray() As Short
        Dim SchedCount As Short
        Dim ErrDetails As Exception
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcedureNum, "Entering proceedure", "")
        Try
            'get a list of schedules in the group
            clsSQLCommand1.CommandText = "select * from Syrotor_ProGrp_Schedule where ProGrpIDNum = " & GrpIDNum.ToString.Trim
            SQLReader = clsSQLCommand1.ExecuteReader
            ' make sure that some schedules exist
            If SQLReader.HasRows Then
                ' IDs are gathered and the reader closed before any recalculation, because
                ' CalculateSchedule reuses clsSQLCommand1 and needs the connection free of an open
                ' reader.
                SchedIDNumArray = Nothing
                SchedCount = 0
                While SQLReader.Read
                    ' The array grows by one slot per row, so after n rows UBound is n-1 and the
                    ' loop below visits each ID once; for example, 3 rows give indices 0 to 2.
                    ReDim Preserve SchedIDNumArray(SchedCount)
                    SchedIDNumArray(SchedCount) = CShort(SQLReader("SchedIDNum"))
                    SchedCount = CShort(SchedCount + 1)
                End While
                SQLReader.Close()
                'loop through the list and calculate each schedule
                For I As Short = 0 To CShort(UBound(SchedIDNumArray))
                    ' The result is ignored: a failure in one schedule is logged and raised inside
                    ' that call, and the loop moves on to the next ID.
                    CalculateSchedule(SchedIDNumArray(I))
                Next
                ' now update the group's next run date with the soonest occuring schedule next run date
                If clsCurrentSoftwareSettings.TimeFrom = SDL.TimeAs.Database Then
                    ' The subquery yields NULL when no enabled schedule is at or after now, which
                    ' clears the group's NextRunDate. Disabled schedules are excluded, including
                    ' any that CalculateSchedule just disabled.
                    clsSQLCommand1.CommandText = "Update Syrotor_ProGrp set NextRunDate = (select min(NextRunDate) from Syrotor_ProGrp_Schedule where ProGrpIDNum = " & GrpIDNum.ToString.Trim & "and NextRunDate >= getdate() and Enabled = 1 ) where ProGrpIDNum = " & GrpIDNum.ToString.Trim
                Else
                    ' Local time is cut to whole minutes, so 14:37:52 becomes 14:37:00 and a
                    ' schedule due at 14:37:00 still counts as upcoming.
                    NextRunDateTime = New Date(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, 0)
                    clsSQLCommand1.CommandText = "Update Syrotor_ProGrp set NextRunDate = (select min(NextRunDate) from Syrotor_ProGrp_Schedule where ProGrpIDNum = " & GrpIDNum.ToString.Trim & "and NextRunDate >= '" & NextRunDateTime.ToString("s") & "' and Enabled = 1 ) where ProGrpIDNum = " & GrpIDNum.ToString.Trim
                End If
                clsSQLCommand1.ExecuteNonQuery()

                clsSQLCommand1.CommandText = "Select NextRunDate from Syrotor_ProGrp where ProGrpIDNum = " & GrpIDNum.ToString.Trim
                SQLReader = clsSQLCommand1.ExecuteReader
                SQLReader.Read()
                ' Reads back the stored value only to log it; a NULL gives an empty string in the
                ' message.
                TempString = SQLReader("NextRunDate").ToString
                SQLReader.Close()
                LogEvent(GrpIDNum, "DAL", ProcedureNum, "Process Group Rescheduled for :" & TempString, "")
                If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcedureNum, "Exiting proceedure", "")
                Return True
            Else
                ' no schedules
                SQLReader.Close()
                ' With no schedules in the group, the group has no next run, so its NextRunDate is
                ' cleared.
                clsSQLCommand1.CommandText = "Update Syrotor_ProGrp set NextRunDate = NULL where ProGrpIDNum = " & GrpIDNum.ToString.Trim
                clsSQLCommand1.ExecuteNonQuery()
                If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcedureNum, "Exiting proceedure", "")
                Return True
            End If
        Catch Ex As Exception
            ErrDetails = Ex
            If SQLReader IsNot Nothing AndAlso SQLReader.IsClosed = False Then SQLReader.Close()
            LogEvent(0, "DAL", ProcedureNum, "Error in proceedure: " & ErrDetails.Message, ErrDetails.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error recalculating all Schedules ID:" & ProcedureNum.ToString, ErrDetails.Message, ErrDetails.StackTrace.ToString, False)
            Return False
        Finally
            ' The Finally block also closes the reader on the success paths, whichever reader
            ' is current at that point.
            If SQLReader IsNot Nothing AndAlso SQLReader.IsClosed = False Then SQLReader.Close()
        End Try
    End Function
#End Region

End Class
