' Holds the data-access routines for process groups, their run-now flag and their schedules. All
' of them use the class's shared connection clsSQLConn1, and most use the shared command
' clsSQLCommand1, whose CommandText and Parameters each method overwrites. Reads return a filled
' DataSet or a scalar, and writes return a Boolean or an ID. Failures are mostly turned into a log
' entry, an ErrorHasHappened event and a Nothing, False or 0 result rather than an exception.
' SetRunNow, GetNextRunNow and ClearRunNow form a set, poll and clear cycle over the RunNow
' column, and GetNextSchedIDNumber advances the schedule counter kept in Syrotor_Config.
Option Strict Off
Imports SDL
Imports System.Data
Imports System.Data.SqlClient
Imports Chilkat
Imports System.Xml.XPath

Partial Public Class DAL
#Region "Variable Declaration"
    ' Local class Declarations


#Region "Proccess Groups"


#End Region

#End Region

    ''' <summary>
    ''' Returns every process group joined to its status description, in a DataSet whose single
    ''' table is named Syrotor_Config_Users, so callers reading by name must use that name. The
    ''' where clause acts as an inner join, so a group whose Status has no row in
    ''' Syrotor_Lookup_Group_Status is left out. IDName is built for display: str() pads the number
    ''' and ltrim/rtrim strip the padding, so group 12 named Backup becomes (12) followed by two
    ''' spaces and Backup.
    ''' </summary>
    Public Function GetAllProcessGroups() As DataSet
        'This will return all Process groups
        'ID = 2312

        Const clngThisProceedureID As Int16 = 2312

        Dim clsSQLDA As System.Data.SqlClient.SqlDataAdapter = Nothing
        Dim clsDS As Data.DataSet = Nothing
        ' Entry and exit tracing is written only at the OMG debug level, while errors are logged
        ' at any level.
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", clngThisProceedureID, "Entering proceedure", "")
        End If

        Try

            clsSQLDA = New data.SqlClient.SqlDataAdapter("Select Syrotor_ProGrp.ProGrpIDNum as [ID No], Syrotor_Lookup_Group_Status.Description as Status,'(' + rtrim(ltrim(str(Syrotor_ProGrp.ProGrpIDNum))) +')  '+  Syrotor_ProGrp.Name as IDName,   Syrotor_ProGrp.Name, Syrotor_ProGrp.Description, Syrotor_ProGrp.NextRunDate, Syrotor_ProGrp.Priority  FROM Syrotor_ProGrp, Syrotor_Lookup_Group_Status Where Syrotor_Lookup_Group_Status.Value = Syrotor_ProGrp.Status", clsSQLConn1)
            clsDS = New DataSet
            clsSQLDA.Fill(clsDS, "Syrotor_Config_Users")
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", clngThisProceedureID, "Exiting proceedure", "")
            End If
            Return clsDS
        Catch ex As Exception
            clsSQLDA.Dispose()
            clsDS.Dispose()
            LogEvent(0, "DAL", clngThisProceedureID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving process groups ID:" & clngThisProceedureID.ToString, ex.Message, ex.StackTrace.ToString, False)

            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The single UPDATE runs in a Serializable transaction attached to the shared command, so it
    ''' either commits whole or is rolled back in the catch. True is returned even when no group had
    ''' OldIdnum as owner, because the affected row count is not checked.
    ''' </summary>
    Public Function ChangeProcessGrpOwner(ByVal OldIdnum As Int16, ByVal NewIdNum As Int16) As Boolean
        ' Reassigns the process groups owned by OldIdnum to NewIdNum
        'PrgID = 2313

        Const clngThisProceedureID As Int16 = 2313
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", clngThisProceedureID, "Entering proceedure", "")
        End If
        Dim clsTran As SqlClient.SqlTransaction

        clsTran = clsSQLConn1.BeginTransaction(IsolationLevel.Serializable)
        clsSQLCommand1.Transaction = clsTran
        Try
            clsSQLCommand1.CommandText = "Update Syrotor_ProGrp Set UserIdNum = " & NewIdNum.ToString & "  where UserIdNum = " & OldIdnum.ToString.Trim
            clsSQLCommand1.ExecuteNonQuery()
            clsTran.Commit()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", clngThisProceedureID, "Exiting proceedure", "")
            End If
            Return True
        Catch ex As Exception
            clsTran.Rollback()
            LogEvent(0, "DAL", clngThisProceedureID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error deleting process group object ID:" & clngThisProceedureID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' DATEDIFF(mi) counts minute boundaries crossed, so with NextRunDate at 10:05:20 a schedule at
    ''' 10:05:59 gives 0 and matches, while one at 10:04:59 gives 1 and does not. Only enabled
    ''' schedules with Status 0 whose group Status is not 5 are returned. Rows come earliest first
    ''' and, within the same time, highest Priority first. A failure here is logged but raises no
    ''' event, and the caller just gets Nothing.
    ''' </summary>
    Public Function GetProcessGroupsForNextRunTime(ByVal NextRunDate As DateTime) As DataSet
        ' Returns the active groups ID number and the Schdule ID number of all of the process groups 
        '  that has at least one active schedule with a NextRunDate in the same minute as NextRunDate 
        'ID = 2320

        Const clngThisProceedureID As Int16 = 2320

        Dim clsSQLDA As System.Data.SqlClient.SqlDataAdapter = Nothing
        Dim clsDS As Data.DataSet = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", clngThisProceedureID, "Entering proceedure", "")
        End If

        Try

            ' ToString("s") writes the sortable year-month-dayThh:mm:ss form, which SQL Server
            ' reads the same way regardless of its language setting.
            clsSQLDA = New data.SqlClient.SqlDataAdapter("select Syrotor_ProGrp_Schedule.NextRunDate, Syrotor_ProGrp_Schedule.ProGrpIDNum, Syrotor_ProGrp_Schedule.SchedIDNum from Syrotor_ProGrp_Schedule inner join Syrotor_ProGrp on Syrotor_ProGrp_Schedule.ProGrpIDNum = Syrotor_ProGrp.ProGrpIDNum Where datediff(mi,'" & NextRunDate.ToString("s") & "',Syrotor_ProGrp_Schedule.NextRunDate) = 0 and Syrotor_ProGrp_Schedule.enabled = 1 and Syrotor_ProGrp_Schedule.Status = 0 and Syrotor_ProGrp.Status <> 5  order by Syrotor_ProGrp_Schedule.NextRunDate, Syrotor_ProGrp.Priority desc", clsSQLConn1)
            clsDS = New DataSet
            ' The table is named Syrotor_ProGrp, although its rows are schedule rows.
            clsSQLDA.Fill(clsDS, "Syrotor_ProGrp")
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", clngThisProceedureID, "Exiting proceedure", "")
            End If
            Return clsDS
        Catch ex As Exception
            clsSQLDA.Dispose()
            clsDS.Dispose()
            LogEvent(0, "DAL", clngThisProceedureID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Flags the group so that GetNextRunNow can find it. A failure is neither logged nor raised as
    ''' an event, so False is the only signal. An ID with no matching group still returns True,
    ''' since updating zero rows is not an error.
    ''' </summary>
    Public Function SetRunNow(ByVal GrpIDNum As Integer) As Boolean
        ' Set the RunNow field for group GrpIDNum to 1
        ' PrgID = 2323

        Const clngThisProceedureID As Int16 = 2323
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", clngThisProceedureID, "Entering proceedure", "")
        End If

        Try
            clsSQLCommand1.CommandText = "Update Syrotor_ProGrp set RunNow =1 Where ProGrpIDNum =" & GrpIDNum.ToString
            clsSQLCommand1.ExecuteNonQuery()

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", clngThisProceedureID, "Exiting proceedure", "")
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' If several groups have RunNow = 1, only the first row the server returns is read. The query
    ''' has no ORDER BY, so which group comes back is not fixed. A result of 0 means either that no
    ''' group is flagged or that an error occurred. The exit trace sits in Finally, so it is written
    ''' on both paths.
    ''' </summary>
    Public Function GetNextRunNow() As Integer
        ' Returns the ID number of a process group flagged to run now, or 0 if there is none
        'ID = 2320

        Const clngThisProceedureID As Int16 = 2320


        Dim clsSQLDR As SqlClient.SqlDataReader = Nothing
        Dim intGrpIDNum As Integer = 0
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", clngThisProceedureID, "Entering proceedure", "")
        End If

        Try
            clsSQLCommand1.CommandText = "select ProGrpIDNum from Syrotor_ProGrp Where RunNow = 1 "


            clsSQLDR = clsSQLCommand1.ExecuteReader
            ' HasRows guards Read, so an empty result leaves intGrpIDNum at 0.
            If clsSQLDR.HasRows = True Then
                clsSQLDR.Read()
                ' Option Strict Off lets the Object from the reader convert to Integer implicitly.
                intGrpIDNum = clsSQLDR("ProGrpIDNum")
            End If
            ' The reader is closed before returning so that the shared command and connection can
            ' run the next call's statement.
            clsSQLDR.Close()
            Return intGrpIDNum
        Catch ex As Exception
            If clsSQLDR IsNot Nothing AndAlso clsSQLDR.IsClosed = False Then
                clsSQLDR.Close()
            End If
            LogEvent(0, "DAL", clngThisProceedureID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return 0

        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", clngThisProceedureID, "Exiting proceedure", "")
            End If
        End Try

    End Function
    ''' <summary>
    ''' Resets the flag set by SetRunNow, so that GetNextRunNow stops returning this group. Failures
    ''' are logged and raised as ErrorHasHappened.
    ''' </summary>
    Public Function ClearRunNow(ByVal GrpIDNum As Integer) As Boolean
        ' Set the RunNow field for group GrpIDNum to 0
        ' PrgID = 2329

        Const clngThisProceedureID As Int16 = 2329
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", clngThisProceedureID, "Entering proceedure", "")
        End If

        Try
            clsSQLCommand1.CommandText = "Update Syrotor_ProGrp set RunNow =0 Where ProGrpIDNum =" & GrpIDNum.ToString
            clsSQLCommand1.ExecuteNonQuery()

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", clngThisProceedureID, "Exiting proceedure", "")
            End If
        Catch ex As Exception
            LogEvent(0, "DAL", clngThisProceedureID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)

            RaiseEvent ErrorHasHappened("Error setting clearing run now for process group. ID:" & clngThisProceedureID.ToString, ex.Message, ex.StackTrace.ToString, False)
        End Try
    End Function

    ''' <summary>
    ''' The read, increment and re-read all happen inside one Serializable transaction, so
    ''' concurrent callers wait on the lock instead of both reading the same counter. The value
    ''' returned is the counter after the increment: a stored 41 becomes 42 and 42 is returned, and
    ''' the next call returns 43. Any failure, or a re-read that is not old plus one, rolls back and
    ''' returns 0, so 0 means that no ID was handed out.
    ''' </summary>
    Public Function GetNextSchedIDNumber() As Int16
        ' Returns the next in sequence schedule ID number
        'ID = 2350

        Const clngThisProceedureID As Int16 = 2350
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", clngThisProceedureID, "Entering proceedure", "")
        End If
        Dim intOldUserNum As Int16
        Dim intUserNum As Int16
        Dim clsSQLDR As SqlClient.SqlDataReader = Nothing
        Dim clsTran As SqlClient.SqlTransaction

        clsTran = clsSQLConn1.BeginTransaction(IsolationLevel.Serializable)
        clsSQLCommand1.Transaction = clsTran
        Try

            clsSQLCommand1.CommandText = "Select NextSchedIDNum from Syrotor_Config"
            clsSQLDR = clsSQLCommand1.ExecuteReader
            ' This expects Syrotor_Config to have a row. With no row, reading the column throws and
            ' the caller gets 0.
            clsSQLDR.Read()
            intOldUserNum = clsSQLDR("NextSchedIDNum")
            ' The reader has to be closed before the UPDATE below, because SqlClient will not run
            ' another command on the connection while a reader is still open on it, unless
            ' multiple active result sets are enabled.
            clsSQLDR.Close()

            clsSQLCommand1.CommandText = "update Syrotor_Config set NextSchedIDNum = NextSchedIDNum + 1"
            clsSQLCommand1.ExecuteNonQuery()

            clsSQLCommand1.CommandText = "Select NextSchedIDNum from Syrotor_Config"
            clsSQLDR = clsSQLCommand1.ExecuteReader
            clsSQLDR.Read()
            ' The target is Int16, so once the counter passes 32767 this implicit conversion
            ' throws an OverflowException, the catch rolls back and the caller gets 0.
            intUserNum = clsSQLDR("NextSchedIDNum")
            clsSQLDR.Close()

            ' A re-read that is not exactly one more than the first read takes the else branch,
            ' which rolls back and leaves the stored counter unchanged.
            If intUserNum = intOldUserNum + 1 Then
                clsTran.Commit()
                If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                    LogEvent(0, "DAL", clngThisProceedureID, "Exiting proceedure", "")
                End If
                Return intUserNum
            Else
                clsTran.Rollback()
                LogEvent(0, "DAL", 2350, "Error in proceedure: Miss match number", "")
                RaiseEvent ErrorHasHappened("Error retrieving next Schedule ID number ID:" & clngThisProceedureID.ToString & ".1", "", "miss match number", False)
                Return 0
            End If

        Catch ex As Exception
            clsTran.Rollback()
            ' The failure may have come from a read, in which case the reader is still open and is
            ' closed here so the shared connection can be used again.
            If clsSQLDR IsNot Nothing AndAlso clsSQLDR.IsClosed = False Then
                clsSQLDR.Close()
            End If
            LogEvent(0, "DAL", 2350, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)

            RaiseEvent ErrorHasHappened("Error retrieving next Schedule ID number ID:" & clngThisProceedureID.ToString & ".2", ex.Message, ex.StackTrace.ToString, False)
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' The SchedIDNum written comes from SchedInfo.IDNum as given, and this method does not
    ''' allocate it. Status is always written as 0, the value that GetProcessGroupsForNextRunTime
    ''' requires. The five text fields go in as parameters, while numbers, enum values (through
    ''' CInt) and dates (through ToString("s")) are concatenated into the SQL text. A Once schedule
    ''' stores OnceDateTime with Frequency 0. A Recurring schedule adds the daily and duration
    ''' columns plus DayRecursEvery for Daily, WeeklyRecursEvery and WeeklyDays for Weekly, or the
    ''' Monthly columns for Monthly.
    ''' </summary>
    Public Function PutSchedule(ByVal SchedInfo As Schedule) As Boolean
        ' Adds a new schedule to the database of the selected schedule.
        ' ID = 2351

        Const clngThisProceedureID As Int16 = 2351
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", clngThisProceedureID, "Entering proceedure", "")
        End If


        Try
            ' Clearing first drops any parameters an earlier call left on the shared command, so
            ' the AddWithValue calls cannot meet a duplicate name.
            clsSQLCommand1.Parameters.Clear()
            ' If(x, "") replaces Nothing with an empty string, so each parameter always carries a
            ' value.
            clsSQLCommand1.Parameters.AddWithValue("@DailyOnceAt", If(SchedInfo.DailyOnceAt, ""))
            clsSQLCommand1.Parameters.AddWithValue("@DailyStarting", If(SchedInfo.DailyStarting, ""))
            clsSQLCommand1.Parameters.AddWithValue("@DailyEnding", If(SchedInfo.DailyEnding, ""))
            clsSQLCommand1.Parameters.AddWithValue("@WeeklyDays", If(SchedInfo.WeeklyDays, ""))
            clsSQLCommand1.Parameters.AddWithValue("@Name", If(SchedInfo.Name, ""))

            If SchedInfo.SchedType = ScheduleType.Once Then
                clsSQLCommand1.CommandText = "insert into Syrotor_ProGrp_Schedule (SchedIDNum,ProGrpIDNum,Name,Status,NextRunDate,Enabled,SchedType,Frequency,OnceDateTime) Values (" & SchedInfo.IDNum.ToString.Trim & "," & SchedInfo.ProGrpIDNum.ToString & ",@Name,0,'" & SchedInfo.NextRunDate.ToString("s") & "'," & SchedInfo.Enabled.ToString & "," & CInt(SchedInfo.SchedType).ToString & ",0,'" & SchedInfo.OnceDateTime.ToString("s") & "')"
            ElseIf SchedInfo.SchedType = ScheduleType.Recurring Then
                If SchedInfo.Frequency = ScheduleFreq.Daily Then
                    clsSQLCommand1.CommandText = "insert into Syrotor_ProGrp_Schedule (SchedIDNum,ProGrpIDNum,Name,Status,NextRunDate,Enabled,SchedType,Frequency,DayRecursEvery,DailyFreqOption,DailyOnceAt,DailyEveryInc,DailyEveryUnit,DailyStarting,DailyEnding,DurStartingDate,DurEndingOption,DurEndingDate)Values (" & SchedInfo.IDNum.ToString.Trim & "," & SchedInfo.ProGrpIDNum.ToString & ",@Name,0,'" & SchedInfo.NextRunDate.ToString("s") & "'," & SchedInfo.Enabled.ToString & "," & CInt(SchedInfo.SchedType).ToString & "," & CInt(SchedInfo.Frequency).ToString & "," & SchedInfo.DayRecursEvery.ToString & "," & CInt(SchedInfo.DailyFreqOption).ToString & ",@DailyOnceAt," & SchedInfo.DailyEveryInc.ToString & "," & CInt(SchedInfo.DailyEveryUnit).ToString & ",@DailyStarting,@DailyEnding,'" & SchedInfo.DurStartDate.ToString("s") & "'," & CInt(SchedInfo.DurEndingOption).ToString & ",'" & SchedInfo.DurEnding.ToString("s") & "')"
                ElseIf SchedInfo.Frequency = ScheduleFreq.Weekly Then
                    clsSQLCommand1.CommandText = "insert into Syrotor_ProGrp_Schedule (SchedIDNum,ProGrpIDNum,Name,Status,NextRunDate,Enabled,SchedType,Frequency,DailyFreqOption,DailyOnceAt,DailyEveryInc,DailyEveryUnit,DailyStarting,DailyEnding,DurStartingDate,DurEndingOption,DurEndingDate,WeeklyRecursEvery,WeeklyDays)Values (" & SchedInfo.IDNum.ToString.Trim & "," & SchedInfo.ProGrpIDNum.ToString & ",@Name,0,'" & SchedInfo.NextRunDate.ToString("s") & "'," & SchedInfo.Enabled.ToString & "," & CInt(SchedInfo.SchedType).ToString & "," & CInt(SchedInfo.Frequency).ToString & "," & CInt(SchedInfo.DailyFreqOption).ToString & ",@DailyOnceAt," & SchedInfo.DailyEveryInc.ToString & "," & CInt(SchedInfo.DailyEveryUnit).ToString & ",@DailyStarting,@DailyEnding,'" & SchedInfo.DurStartDate.ToString("s") & "'," & CInt(SchedInfo.DurEndingOption).ToString & ",'" & SchedInfo.DurEnding.ToString("s") & "'," & SchedInfo.WeeklyRecursEvery.ToString & ",@WeeklyDays)"
                ElseIf SchedInfo.Frequency = ScheduleFreq.Monthly Then
                    clsSQLCommand1.CommandText = "insert into Syrotor_ProGrp_Schedule (SchedIDNum,ProGrpIDNum,Name,Status,NextRunDate,Enabled,SchedType,Frequency,DailyFreqOption,DailyOnceAt,DailyEveryInc,DailyEveryUnit,DailyStarting,DailyEnding,DurStartingDate,DurEndingOption,DurEndingDate,MonthlyOccursOption,MonthlyDay,MonthlyEveryMonths,MonthlyUnit,MonthlySelected)Values (" & SchedInfo.IDNum.ToString.Trim & "," & SchedInfo.ProGrpIDNum.ToString & ",@Name,0,'" & SchedInfo.NextRunDate.ToString("s") & "'," & SchedInfo.Enabled.ToString & "," & CInt(SchedInfo.SchedType).ToString & "," & CInt(SchedInfo.Frequency).ToString & "," & CInt(SchedInfo.DailyFreqOption).ToString & ",@DailyOnceAt," & SchedInfo.DailyEveryInc.ToString & "," & CInt(SchedInfo.DailyEveryUnit).ToString & ",@DailyStarting,@DailyEnding,'" & SchedInfo.DurStartDate.ToString("s") & "'," & CInt(SchedInfo.DurEndingOption).ToString & ",'" & SchedInfo.DurEnding.ToString("s") & "'," & CInt(SchedInfo.MonthlyOccursOption).ToString & "," & SchedInfo.MonthlyDay.ToString & "," & SchedInfo.MonthlyEvery.ToString & "," & CInt(SchedInfo.MonthlyUnit).ToString & "," & CInt(SchedInfo.MonthlySelected).ToString & ")"

                End If
            End If
            clsSQLCommand1.ExecuteNonQuery()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", clngThisProceedureID, "Exiting proceedure", "")
            End If
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", clngThisProceedureID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)

            RaiseEvent ErrorHasHappened("Error add schedule object ID:" & clngThisProceedureID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        Finally
            ' The parameters are cleared again in Finally, whatever the outcome, so they do not
            ' linger on the shared command for the next method.
            clsSQLCommand1.Parameters.Clear()
        End Try
    End Function

    ''' <summary>
    ''' Lists a group's schedules with display captions and lookup descriptions. Frequency is joined
    ''' with LEFT OUTER JOIN, so a schedule whose Frequency value has no lookup row still appears,
    ''' with a null Frequency. Type and enabled state are matched in the where clause, so a schedule
    ''' that lacks either lookup row is dropped.
    ''' </summary>
    Public Function GetAllSchedules(ByVal ProGrpIDNum As Int16) As DataSet
        ' Returns all the Schedules associated with the ProGrpIDNum
        'ID = 2352

        Const clngThisProceedureID As Int16 = 2352

        Dim clsSQLDA As System.Data.SqlClient.SqlDataAdapter = Nothing
        Dim clsDS As Data.DataSet = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", clngThisProceedureID, "Entering proceedure", "")
        End If

        Try

            clsSQLDA = New data.SqlClient.SqlDataAdapter("Select Syrotor_ProGrp_Schedule.SchedIDNum as [ID No], Syrotor_ProGrp_Schedule.Name, Syrotor_ProGrp_Schedule.NextRunDate as [Next Run Date], Syrotor_Lookup_ScheduleEnabled.Description as Status, Syrotor_Lookup_ScheduleType.Description as Type, Syrotor_Lookup_ScheduleFreq.Description as Frequency FROM Syrotor_ProGrp_Schedule LEFT OUTER JOIN Syrotor_Lookup_ScheduleFreq ON Syrotor_ProGrp_Schedule.Frequency = Syrotor_Lookup_ScheduleFreq.Value, Syrotor_Lookup_ScheduleType, Syrotor_Lookup_ScheduleEnabled   where Syrotor_Lookup_ScheduleType.value = Syrotor_ProGrp_Schedule.SchedType and Syrotor_Lookup_ScheduleEnabled.Value = Syrotor_ProGrp_Schedule.Enabled and  ProGrpIDNum =" & ProGrpIDNum.ToString, clsSQLConn1)
            clsDS = New DataSet
            clsSQLDA.Fill(clsDS, "Syrotor_ProGrp_Schedule")
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", clngThisProceedureID, "Exiting proceedure", "")
            End If
            Return clsDS
        Catch ex As Exception
            clsSQLDA.Dispose()
            clsDS.Dispose()
            LogEvent(0, "DAL", clngThisProceedureID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving Schedules ID:" & clngThisProceedureID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Duplicates a schedule row under the SchedIDNum TempNum, then sets that row's TempRecord to 1
    ''' when SetNewAsTemp is True and to 0 when it is False.
    ''' </summary>
    Public Function xCopySchedule(ByVal OrgNum As Int16, ByVal TempNum As Int16, ByVal SetNewAsTemp As Boolean) As Boolean
        ' Copies the Schedule string from the OrgNum record to the TempNum record.
        ' PrgID = 2353

        Const clngThisProceedureID As Int16 = 2353
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", clngThisProceedureID, "Entering proceedure", "")
        End If

        Dim clsSQLDR As SqlClient.SqlDataReader = Nothing
        Try
            ' The column list is read from syscolumns at run time in colid order, so columns added
            ' to the table later are included without changing this code.
            clsSQLCommand1.CommandText = "SELECT Name FROM syscolumns WHERE id=OBJECT_ID(N'dbo.Syrotor_ProGrp_Schedule') ORDER BY colid"
            Dim strSQLColString As String = Nothing

            clsSQLDR = clsSQLCommand1.ExecuteReader()
            While clsSQLDR.Read
                ' SchedIDNum is skipped because the copy supplies TempNum in its place. For the
                ' columns SchedIDNum, ProGrpIDNum and Name, the list becomes ProGrpIDNum,Name.
                If Not (clsSQLDR("Name").ToString = "SchedIDNum") Then
                    ' In VB, comparing a String to Nothing with = is also true for an empty
                    ' string, so this test picks out the first column added.
                    If strSQLColString = Nothing Then
                        strSQLColString = clsSQLDR("Name").ToString
                    Else
                        strSQLColString = strSQLColString & "," & clsSQLDR("Name").ToString
                    End If
                End If
            End While
            clsSQLDR.Close()
            If OrgNum > 0 Then
                clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Schedule (SchedIDNum," & strSQLColString & ") select " & TempNum.ToString.Trim & "," & strSQLColString & " From Syrotor_ProGrp_Schedule where SchedIDNum =" & OrgNum.ToString.Trim()
                clsSQLCommand1.ExecuteNonQuery()
            Else
                ' INSERT ... SELECT writes TempNum followed by the source row's other columns. If
                ' no row has SchedIDNum = OrgNum, nothing is inserted and the method carries on.
                clsSQLCommand1.CommandText = "insert into Syrotor_ProGrp_Schedule (SchedIDNum," & strSQLColString & ") select " & TempNum.ToString.Trim & "," & strSQLColString & " From Syrotor_ProGrp_Schedule where SchedIDNum =" & OrgNum.ToString.Trim()
                clsSQLCommand1.ExecuteNonQuery()
            End If

            ' This step runs after either branch. If TempNum has no row, the update changes
            ' nothing and True is still returned.
            If SetNewAsTemp Then
                clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Schedule set TempRecord = 1 where SchedIDNum =" & TempNum.ToString.Trim
            Else
                clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Schedule set TempRecord = 0 where SchedIDNum =" & TempNum.ToString.Trim
            End If
            clsSQLCommand1.ExecuteNonQuery()


            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", clngThisProceedureID, "Exiting proceedure", "")
            End If
            Return True
        Catch ex As Exception
            If clsSQLDR IsNot Nothing AndAlso clsSQLDR.IsClosed = False Then
                clsSQLDR.Close()
            End If
            LogEvent(0, "DAL", clngThisProceedureID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)

            RaiseEvent ErrorHasHappened("Error copying Schedule object ID:" & clngThisProceedureID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
    End Function

End Class
