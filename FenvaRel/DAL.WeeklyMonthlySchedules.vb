' Works out when a process group's weekly or monthly schedule should next run, and handles the
' database side of run failures and job numbering. The two private calculators take the current
' time from the database server or the local clock, depending on
' clsCurrentSoftwareSettings.TimeFrom. They walk candidate days forward from the schedule's start
' and return a ScheduleInfo holding NextRunDate, or Nothing after logging and raising
' ErrorHasHappened. ErrorReschedule, UpdateScheduleStatus and GetNextJobNumber run their SQL
' through the shared clsSQLCommand1, and clear its parameters around each parameterised statement.
' GetNextJobNumber also binds that command to a serializable transaction on clsSQLConn1.
Imports System.Data.SqlClient
Imports SDL

Partial Public Class DAL

#Region "Scheduling"
    ''' <summary>
    ''' Finds the first run time that is at least one whole minute after now and falls on a day
    ''' flagged in WeeklyDays. It starts from the week holding DurStartDate and steps in blocks of
    ''' WeeklyRecursEvery weeks. If the result lies past the DurEnding day, NextRunDate is cleared.
    ''' For a schedule that runs several times a day, a run due today is advanced by DailyEveryInc
    ''' steps within the DailyStarting to DailyEnding window.
    ''' </summary>
    Private Function CalculateScheduleWeekly(ByVal SchedObject As SDL.Schedule) As SDL.ScheduleInfo
        ' MethodID tags every log entry and error event this method raises.
        Dim MethodID As Short = 2364
        ' Entry and exit are logged only at the most verbose debug level.
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", MethodID, "Entering proceedure", "")

        Try


            Dim CurrentSChedInfoObject As New ScheduleInfo 'the return object
            Dim dNextScheduled, dCurrentDate, dStarting As Date
            Dim iDay As Short
            Dim dEndDateTime As Date
            Dim SchedDayLoop As Short

            iDay = 0
            ' When the settings say so, now is read from the database server, so schedule
            ' comparisons use its clock rather than this machine's.
            If clsCurrentSoftwareSettings.TimeFrom = TimeAs.Database Then
                dCurrentDate = GetDatabaseDateTime()
            Else
                dCurrentDate = Now

            End If


            ' The start date supplies the day and the daily time supplies hour and minute. Seconds
            ' are zero, so the minute comparisons below work on whole minutes.
            If SchedObject.DailyFreqOption = ScheduleDailyOccurs.OnceADay Then
                dNextScheduled = New System.DateTime(SchedObject.DurStartDate.Year, SchedObject.DurStartDate.Month, SchedObject.DurStartDate.Day, CDate(SchedObject.DailyOnceAt).Hour, CDate(SchedObject.DailyOnceAt).Minute, 0)
            ElseIf SchedObject.DailyFreqOption = ScheduleDailyOccurs.Muliple Then
                dNextScheduled = New System.DateTime(SchedObject.DurStartDate.Year, SchedObject.DurStartDate.Month, SchedObject.DurStartDate.Day, CDate(SchedObject.DailyStarting).Hour, CDate(SchedObject.DailyStarting).Minute, 0)
                ' The end time is built on today's date because it is only compared in the branch
                ' where the candidate day is today.
                dEndDateTime = New System.DateTime(dCurrentDate.Year, dCurrentDate.Month, dCurrentDate.Day, CDate(SchedObject.DailyEnding).Hour, CDate(SchedObject.DailyEnding).Minute, 0)
            End If

            ' Backs up to the Sunday of the start week. With Sunday first, DatePart gives 1 to 7,
            ' so a Wednesday gives 4, iDay becomes 3 and three days are subtracted. At each For
            ' pass dNextScheduled is this Sunday at the start time, and each candidate day is that
            ' Sunday plus SchedDayLoop-1.
            iDay = DatePart(DateInterval.Weekday, dNextScheduled, FirstDayOfWeek.Sunday) - 1
            dNextScheduled = dNextScheduled.AddDays(-iDay)
            ' Each pass scans one week. When no flagged day qualifies, the Sunday base jumps
            ' WeeklyRecursEvery weeks ahead and the scan repeats, so with a value of 2 only every
            ' other week is tried.
            Do
                'now we got sunday we can check each day
                For SchedDayLoop = 1 To 7

                    ' WeeklyDays is read as seven flags from Sunday to Saturday. For "0100010",
                    ' only Monday (position 2) and Friday (position 6) are checked.
                    If Mid(SchedObject.WeeklyDays, SchedDayLoop, 1) = "1" Then
                        ' Gives the calendar-day difference from today to the candidate day, with
                        ' times stripped by the short-date round trip. A negative value means the
                        ' day is already past, so Case Is < 0 does nothing and the loop moves on
                        ' to the next flagged day.
                        iDay = CInt(DateDiff(DateInterval.Day, CDate(dCurrentDate.ToShortDateString), CDate(dNextScheduled.ToShortDateString).AddDays(SchedDayLoop - 1), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))

                        Select Case iDay
                            Case Is < 0
                            Case 0 'if it is for today
                                If SchedObject.DailyFreqOption = ScheduleDailyOccurs.OnceADay Then 'if it only onces target time
                                    ' A run set for today counts only if it is at least one whole
                                    ' minute ahead of now. Otherwise the day is skipped and a
                                    ' later flagged day or week is tried.
                                    If DateDiff(DateInterval.Minute, dCurrentDate, dNextScheduled.AddDays(SchedDayLoop - 1)) >= 1 Then 'check if time has passed
                                        dNextScheduled = dNextScheduled.AddDays(SchedDayLoop - 1) 'not yet
                                        Exit Do
                                    End If


                                ElseIf SchedObject.DailyFreqOption = ScheduleDailyOccurs.Muliple Then 'if it happens many times then get reruning time in cycle
                                    If DateDiff(DateInterval.Minute, dCurrentDate, dNextScheduled.AddDays(SchedDayLoop - 1)) >= 1 Then 'check if time has passed
                                        dNextScheduled = dNextScheduled.AddDays(SchedDayLoop - 1) 'not yet
                                        Exit Do
                                    ElseIf DateDiff(DateInterval.Minute, dEndDateTime, dCurrentDate) <= 1 Then 'check that the time has not nexted out of the period.

                                        ' Reached when today's start time has passed but now is no
                                        ' more than one minute after DailyEnding, so the run is
                                        ' stepped forward from the start time.
                                        dNextScheduled = dNextScheduled.AddDays(SchedDayLoop - 1) 'yes so run it again

                                        ' dStarting keeps the candidate day's start, so a step
                                        ' into the next day or past the window can be detected and
                                        ' undone.
                                        dStarting = dNextScheduled

                                        ' Steps from the start time rather than from now, so runs
                                        ' stay on the start-time grid. For example, start 08:00,
                                        ' every 45 minutes and now 09:10 gives 08:45, then 09:30.
                                        Do Until DateDiff(DateInterval.Minute, dCurrentDate, dNextScheduled) >= 1 'keep adding until it is in the future
                                            If SchedObject.DailyEveryUnit = DailyEveryUnit.Minutes Then
                                                dNextScheduled = dNextScheduled.AddMinutes(SchedObject.DailyEveryInc) 'increment if in the past
                                            ElseIf SchedObject.DailyEveryUnit = DailyEveryUnit.Hours Then
                                                dNextScheduled = dNextScheduled.AddHours(SchedObject.DailyEveryInc) 'increment if in the past
                                            End If
                                        Loop


                                        ' If the stepping crossed midnight or passed the daily ending
                                        ' time, the run can no longer be on the day being checked.
                                        If DatePart(DateInterval.Weekday, dNextScheduled) <> DatePart(DateInterval.Weekday, dStarting) OrElse dNextScheduled > dEndDateTime Then
                                            'we have hit a new day so we need to quit and break to a new day. (we know that we have counted to far)
                                            dNextScheduled = New System.DateTime(dStarting.Year, dStarting.Month, dStarting.Day, CDate(SchedObject.DailyStarting).Hour, CDate(SchedObject.DailyStarting).Minute, 0)

                                            ' Subtracting the same day offset puts dNextScheduled
                                            ' back on the week's Sunday at the start time. That
                                            ' restores the loop invariant, so later flagged days
                                            ' and the week jump work from the right base.
                                            dNextScheduled = dNextScheduled.AddDays(-(SchedDayLoop - 1))
                                        Else
                                            ' The stepped time is in the future and still inside
                                            ' today's window, so it is the answer.
                                            Exit Do
                                        End If
                                    Else
                                        'we have past the time so set it to the begignning of next cycle tommorrow
                                        dNextScheduled = New System.DateTime(dNextScheduled.Year, dNextScheduled.Month, dNextScheduled.Day, CDate(SchedObject.DailyStarting).Hour, CDate(SchedObject.DailyStarting).Minute, 0)

                                    End If

                                End If
                            Case Is >= 1
                                ' A flagged day later in the week is at least a day ahead, so it
                                ' is taken at its start or once time with no time check.
                                dNextScheduled = dNextScheduled.AddDays(SchedDayLoop - 1)
                                Exit Do
                        End Select


                    End If
                Next SchedDayLoop
                'we need to jump to next occurance
                dNextScheduled = dNextScheduled.AddDays(SchedObject.WeeklyRecursEvery * 7)  'this pushes to next day +

            Loop
            'set weekly
            If SchedObject.DurEndingOption = ScheduleDurationEnding.EndAt Then
                ' The cutoff is one minute past midnight after the DurEnding day. Runs on the end
                ' day itself are kept, and runs from 00:02 the next day onward are dropped.
                ' Assigning Nothing gives NextRunDate the Date default value.
                If dNextScheduled > DateAdd(DateInterval.Minute, 1, DateAdd(DateInterval.Day, 1, CDate(SchedObject.DurEnding.ToShortDateString))) Then 'We have past it so return nothing
                    dNextScheduled = Nothing
                End If
            End If
            CurrentSChedInfoObject.NextRunDate = dNextScheduled


            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", MethodID, "Exiting proceedure", "")
            Return CurrentSChedInfoObject
        Catch ex As Exception
            ' On any exception, Nothing is returned instead of a ScheduleInfo, so callers must
            ' check for it before reading NextRunDate.
            LogEvent(0, "DAL", MethodID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error calculating Schedule weekly ID:" & MethodID.ToString(), ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Follows the same contract as the weekly calculation, but candidates are days within months.
    ''' A candidate is a fixed day number, or the nth or last matching weekday, weekday, weekend day
    ''' or day of the month. The search starts in DurStartDate's month and steps MonthlyEvery
    ''' months.
    ''' </summary>
    Private Function CalculateScheduleMonthly(ByVal SchedObject As SDL.Schedule) As SDL.ScheduleInfo
        Dim MethodID As Short = 2365
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", MethodID, "Entering proceedure", "")
        Try


            Dim CurrentSChedInfoObject As New ScheduleInfo 'the return object
            Dim dNextScheduled, dCurrentDate, dStarting As Date
            Dim iDay As Short
            Dim dEndDateTime As Date

            Dim MonthDayCount As Short

            iDay = 0
            If clsCurrentSoftwareSettings.TimeFrom = TimeAs.Database Then
                dCurrentDate = GetDatabaseDateTime()
            Else
                dCurrentDate = Now

            End If
            If SchedObject.DailyFreqOption = ScheduleDailyOccurs.OnceADay Then
                ' Starts on day 1 of the start month. Each loop pass moves from the first of a
                ' month to the target day, and the end of the pass resets to day 1 before adding
                ' months.
                dNextScheduled = New System.DateTime(SchedObject.DurStartDate.Year, SchedObject.DurStartDate.Month, 1, CDate(SchedObject.DailyOnceAt).Hour, CDate(SchedObject.DailyOnceAt).Minute, 0)
            ElseIf SchedObject.DailyFreqOption = ScheduleDailyOccurs.Muliple Then
                dNextScheduled = New System.DateTime(SchedObject.DurStartDate.Year, SchedObject.DurStartDate.Month, 1, CDate(SchedObject.DailyStarting).Hour, CDate(SchedObject.DailyStarting).Minute, 0)
                ' As in the weekly calculation, the end time sits on today's date because it is
                ' only used when the candidate day is today.
                dEndDateTime = New System.DateTime(dCurrentDate.Year, dCurrentDate.Month, dCurrentDate.Day, CDate(SchedObject.DailyEnding).Hour, CDate(SchedObject.DailyEnding).Minute, 0)
            End If

            Do
                If SchedObject.MonthlyOccursOption = ScheduleMonthOccurs.OnADay Then

                    Try
                        ' DateTime throws when MonthlyDay does not exist in the month, so the
                        ' catch falls back to the month's last day. For example, MonthlyDay 31 in
                        ' a 30-day month yields day 30.
                        dNextScheduled = New System.DateTime(dNextScheduled.Year, dNextScheduled.Month, CInt(SchedObject.MonthlyDay), dNextScheduled.Hour, dNextScheduled.Minute, 0)
                    Catch ex As Exception
                        'can not set the day capture the error get the last day of the month.
                        dNextScheduled = New System.DateTime(dNextScheduled.Year, dNextScheduled.Month, 1, dNextScheduled.Hour, dNextScheduled.Minute, 0)
                        ' Moving from the 1st to the 1st of the next month and then back one day
                        ' lands on the last day of the current month.
                        dNextScheduled = DateAdd(DateInterval.Month, 1, dNextScheduled)
                        dNextScheduled = DateAdd(DateInterval.Day, -1, dNextScheduled)
                    End Try

                ElseIf SchedObject.MonthlyOccursOption = ScheduleMonthOccurs.CalcDay Then
                    ' For unit values up to Fourth, matches are counted from the 1st and the count
                    ' stops at MonthlyUnit + 1. So a unit value of 0 takes the first match and 3
                    ' takes the fourth.
                    If SchedObject.MonthlyUnit <= ScheduleMonthUnit.Fourth Then 'just counting off days
                        MonthDayCount = 0

                        ' For values up to Saturday, MonthlySelected is compared numerically with
                        ' DayOfWeek, which runs from Sunday = 0 to Saturday = 6.
                        Dim MonthsDayOneNum As Short = SchedObject.MonthlySelected 'need to cast

                        If SchedObject.MonthlySelected <= ScheduleMonthSelected.Saturday Then
                            Do
                                ' For example, with unit value 1 and Tuesday selected, the walk
                                ' counts the first Tuesday and stops on the second. DateAdd by
                                ' days keeps the time of day.
                                If dNextScheduled.DayOfWeek() = MonthsDayOneNum Then
                                    MonthDayCount += 1
                                End If
                                If MonthDayCount = SchedObject.MonthlyUnit + 1 Then
                                    Exit Do
                                End If
                                dNextScheduled = DateAdd(DateInterval.Day, 1, dNextScheduled)
                            Loop

                        ElseIf SchedObject.MonthlySelected = ScheduleMonthSelected.Weekday Then
                            Do
                                ' DayOfWeek values 1 to 5 are Monday to Friday.
                                If dNextScheduled.DayOfWeek() > 0 And dNextScheduled.DayOfWeek() < 6 Then
                                    MonthDayCount += 1
                                End If
                                If MonthDayCount = SchedObject.MonthlyUnit + 1 Then
                                    Exit Do
                                End If
                                dNextScheduled = DateAdd(DateInterval.Day, 1, dNextScheduled)
                            Loop

                        ElseIf SchedObject.MonthlySelected = ScheduleMonthSelected.Weekend Then
                            Do
                                If dNextScheduled.DayOfWeek() = DayOfWeek.Sunday Or dNextScheduled.DayOfWeek() = DayOfWeek.Saturday Then
                                    MonthDayCount += 1
                                End If
                                If MonthDayCount = SchedObject.MonthlyUnit + 1 Then
                                    Exit Do
                                End If
                                dNextScheduled = DateAdd(DateInterval.Day, 1, dNextScheduled)
                            Loop

                        ElseIf SchedObject.MonthlySelected = ScheduleMonthSelected.Day Then
                            Do
                                ' Every day counts, so unit value n lands on day n+1 of the month.
                                MonthDayCount += 1

                                If MonthDayCount = SchedObject.MonthlyUnit + 1 Then
                                    Exit Do
                                End If
                                dNextScheduled = DateAdd(DateInterval.Day, 1, dNextScheduled)
                            Loop

                        End If

                    ElseIf SchedObject.MonthlyUnit = ScheduleMonthUnit.Last Then
                        'first get next month
                        dNextScheduled = DateAdd(DateInterval.Month, 1, dNextScheduled)
                        ' Adding a month to the 1st and subtracting a day gives this month's last
                        ' day. The loops below then walk backward to the last matching day, while
                        ' Day selected keeps the last day itself.
                        dNextScheduled = DateAdd(DateInterval.Day, -1, dNextScheduled)

                        If SchedObject.MonthlySelected <= ScheduleMonthSelected.Saturday Then
                            Do While dNextScheduled.DayOfWeek() <> SchedObject.MonthlySelected
                                dNextScheduled = DateAdd(DateInterval.Day, -1, dNextScheduled)
                            Loop
                        ElseIf SchedObject.MonthlySelected = ScheduleMonthSelected.Weekday Then
                            Do While Not (dNextScheduled.DayOfWeek() > 0 And dNextScheduled.DayOfWeek() < 6)
                                dNextScheduled = DateAdd(DateInterval.Day, -1, dNextScheduled)
                            Loop
                        ElseIf SchedObject.MonthlySelected = ScheduleMonthSelected.Weekend Then
                            Do While Not (dNextScheduled.DayOfWeek() = DayOfWeek.Sunday Or dNextScheduled.DayOfWeek() = DayOfWeek.Saturday)
                                dNextScheduled = DateAdd(DateInterval.Day, -1, dNextScheduled)
                            Loop
                        ElseIf SchedObject.MonthlySelected = ScheduleMonthSelected.Day Then


                        End If
                    End If
                End If

                ' Compares calendar days as in the weekly calculation. A past day falls through to
                ' the month jump.
                iDay = CInt(DateDiff(DateInterval.Day, CDate(dCurrentDate.ToShortDateString), CDate(dNextScheduled.ToShortDateString), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))

                Select Case iDay
                    Case Is < 0
                    Case 0 'if it is for today
                        If SchedObject.DailyFreqOption = ScheduleDailyOccurs.OnceADay Then 'if it only onces target time
                            ' The target day is today, so it counts only if its time is at least
                            ' one whole minute ahead of now.
                            If DateDiff(DateInterval.Minute, dCurrentDate, dNextScheduled) >= 1 Then 'check if time has passed
                                Exit Do
                            End If


                        ElseIf SchedObject.DailyFreqOption = ScheduleDailyOccurs.Muliple Then 'if it happens many times then get reruning time in cycle
                            If DateDiff(DateInterval.Minute, dCurrentDate, dNextScheduled) >= 1 Then 'check if time has passed
                                Exit Do
                            ElseIf DateDiff(DateInterval.Minute, dEndDateTime, dCurrentDate) < 1 Then 'check that the time has not nexted out of the period.

                                ' Steps from the target day's start time until it is past now,
                                ' keeping runs on the DailyEveryInc grid.
                                dStarting = dNextScheduled
                                Do Until DateDiff(DateInterval.Minute, dCurrentDate, dNextScheduled) >= 1 'keep adding until it is in the future
                                    If SchedObject.DailyEveryUnit = DailyEveryUnit.Minutes Then
                                        dNextScheduled = dNextScheduled.AddMinutes(SchedObject.DailyEveryInc) 'increment if in the past
                                    ElseIf SchedObject.DailyEveryUnit = DailyEveryUnit.Hours Then
                                        dNextScheduled = dNextScheduled.AddHours(SchedObject.DailyEveryInc) 'increment if in the past
                                    End If
                                Loop

                                If DatePart(DateInterval.Weekday, dNextScheduled) <> DatePart(DateInterval.Weekday, dStarting) OrElse dNextScheduled > dEndDateTime Then
                                    'we have hit a new day so we need to quit and break to a new day. (we know that we have counted to far)
                                    ' The reset keeps the day checked, so the month jump below
                                    ' starts from the same month. Past days and passed times both
                                    ' fall through to that jump.
                                    dNextScheduled = New System.DateTime(dStarting.Year, dStarting.Month, dStarting.Day, CDate(SchedObject.DailyStarting).Hour, CDate(SchedObject.DailyStarting).Minute, 0)
                                Else
                                    Exit Do
                                End If
                            Else
                                'we have past the time so set it to the begignning of next cycle tommorrow
                                dNextScheduled = New System.DateTime(dNextScheduled.Year, dNextScheduled.Month, dNextScheduled.Day, CDate(SchedObject.DailyStarting).Hour, CDate(SchedObject.DailyStarting).Minute, 0)
                            End If
                        End If
                    Case Is >= 1
                        ' A later day this month is accepted at its start or once time.
                        Exit Do
                End Select
                'loop back
                dNextScheduled = New System.DateTime(dNextScheduled.Year, dNextScheduled.Month, 1, dNextScheduled.Hour, dNextScheduled.Minute, 0)
                ' Returns to the 1st before adding months, so AddMonths never has to clamp a day
                ' such as the 31st. With MonthlyEvery 3, every third month from the start month is
                ' tried.
                dNextScheduled = dNextScheduled.AddMonths(SchedObject.MonthlyEvery)

            Loop


            'set weekly
            If SchedObject.DurEndingOption = ScheduleDurationEnding.EndAt Then
                ' Uses the same cutoff as the weekly calculation: runs through the DurEnding day
                ' plus the first minute of the next day are kept.
                If dNextScheduled > DateAdd(DateInterval.Minute, 1, DateAdd(DateInterval.Day, 1, CDate(SchedObject.DurEnding.ToShortDateString))) Then 'We have past it so return nothing
                    dNextScheduled = Nothing
                End If
            End If
            CurrentSChedInfoObject.NextRunDate = dNextScheduled
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", MethodID, "Exiting proceedure", "")
            Return CurrentSChedInfoObject


        Catch ex As Exception
            LogEvent(0, "DAL", MethodID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            ' Raises the error with ErrorHasHappened and returns Nothing, the same as the weekly
            ' calculation.
            RaiseEvent ErrorHasHappened("Error calculating Schedule monthly ID:" & MethodID.ToString(), ex.Message, ex.StackTrace.ToString, False)

            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Handles a failed run of a process group. Below the retry limit it records the error and
    ''' pushes the next run of both the group and its schedule ErrorPause minutes past now. At the
    ''' limit it marks the group Failed instead. Returns True in both cases and False only when an
    ''' exception is caught.
    ''' </summary>
    Public Function ErrorReschedule(ByVal SchedIDNum As Short, ByVal ProGrpIDNum As Short, ByVal ErrorMode As ErrorMode) As Boolean
        Dim MethodID As Short = 2370
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", MethodID, "Entering proceedure", "")
        Try
            Dim dCurrentDateTime As DateTime
            If clsCurrentSoftwareSettings.TimeFrom = TimeAs.Database Then
                dCurrentDateTime = GetDatabaseDateTime()
            Else
                dCurrentDateTime = Now

            End If
            ' Seconds are dropped so the retry lands on a whole minute. For example, now 14:07:39
            ' with ErrorPause 5 gives 14:12:00.
            Dim MyRescheduleDateTime As DateTime = New System.DateTime(dCurrentDateTime.Year, dCurrentDateTime.Month, dCurrentDateTime.Day, dCurrentDateTime.Hour, dCurrentDateTime.Minute, 0)
            MyRescheduleDateTime = MyRescheduleDateTime.AddMinutes(ErrorMode.ErrorPause)
            Dim MyProcessGroup As New ProcessGroup

            MyProcessGroup = GetProcessGrpDetails(ProGrpIDNum)

            ' ErrorCount is checked before it is incremented. With ErrorRetry 3, counts 0, 1 and 2
            ' each schedule a retry, and the next error, at count 3, marks the group Failed. With
            ' ErrorRetry 0, the first error fails the group.
            If MyProcessGroup.ErrorCount >= ErrorMode.ErrorRetry Then
                UpdateGrpStatus(ProGrpIDNum, GroupStatus.Failed, False)
            Else
                MyProcessGroup.Status = GroupStatus.HadError
                MyProcessGroup.ErrorCount += 1
                ' The group's status and error count are saved before the next-run updates.
                PutProcessGrpMain(MyProcessGroup)
                ' Clears any parameters left on the shared command by earlier calls before this
                ' statement's parameters are added.
                clsSQLCommand1.Parameters.Clear()
                clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Schedule set NextRunDate = @NextRunDate Where SchedIDNum = @SchedIDNum"
                clsSQLCommand1.Parameters.AddWithValue("@NextRunDate", MyRescheduleDateTime)
                clsSQLCommand1.Parameters.AddWithValue("@SchedIDNum", SchedIDNum)
                clsSQLCommand1.ExecuteNonQuery()
                clsSQLCommand1.Parameters.Clear()

                ' The same retry time is written to the group row as well as the schedule row, so
                ' both tables hold the same next run.
                clsSQLCommand1.CommandText = "Update Syrotor_ProGrp set NextRunDate = @NextRunDate Where ProGrpIDNum = @ProGrpIDNum"
                clsSQLCommand1.Parameters.AddWithValue("@NextRunDate", MyRescheduleDateTime)
                clsSQLCommand1.Parameters.AddWithValue("@ProGrpIDNum", ProGrpIDNum)
                clsSQLCommand1.ExecuteNonQuery()
                clsSQLCommand1.Parameters.Clear()
            End If

            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", MethodID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error updating error reschedule ID:" & MethodID.ToString(), ex.Message, ex.StackTrace.ToString, False)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the status as its integer value into the schedule row. Returns True on success, or
    ''' False after logging and raising ErrorHasHappened.
    ''' </summary>
    Public Function UpdateScheduleStatus(ByVal SchedIDNum As Short, ByVal Status As GroupStatus) As Boolean
        Dim MethodID As Short = 2375
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", MethodID, "Entering proceedure", "")

        Try

            clsSQLCommand1.Parameters.Clear()
            clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Schedule Set Status = @Status Where SchedIDNum = @SchedIDNum"
            clsSQLCommand1.Parameters.AddWithValue("@Status", CInt(Status))
            clsSQLCommand1.Parameters.AddWithValue("@SchedIDNum", SchedIDNum)
            clsSQLCommand1.ExecuteNonQuery()
            clsSQLCommand1.Parameters.Clear()

            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", MethodID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error updating schedule status ID:" & MethodID.ToString(), ex.Message, ex.StackTrace.ToString, False)

            Return False
        End Try
    End Function

#End Region
    ''' <summary>
    ''' Hands out the next job number by incrementing Syrotor_Config.NextJobIDNum and returning the
    ''' incremented value. For example, a stored 41 becomes 42 and 42 is returned.
    ''' </summary>
    Public Function GetNextJobNumber() As Short
        Dim MethodID As Short = 2400

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", MethodID, "Entering proceedure", "")
        Dim MyTrans As SqlClient.SqlTransaction
        Dim MyDR As SqlClient.SqlDataReader = Nothing
        Dim LastNextJobIDNum, NextJobIDNum As Short
        ' The transaction begins before the Try, so a failure to begin it reaches the caller.
        ' Serializable isolation makes the read, increment and re-read behave as if no other
        ' transaction ran between them.
        MyTrans = clsSQLConn1.BeginTransaction(IsolationLevel.Serializable)
        ' The shared command must carry the transaction, because SqlClient rejects commands on a
        ' connection with a pending local transaction unless they are bound to it.
        clsSQLCommand1.Transaction = MyTrans

        Try
            clsSQLCommand1.CommandText = "Select NextJobIDNum from Syrotor_Config"
            MyDR = clsSQLCommand1.ExecuteReader
            ' Only the first row the query returns is read.
            MyDR.Read()
            LastNextJobIDNum = CShort(MyDR.Item("NextJobIDNum"))
            ' The reader is closed before the same command is reused for the update.
            MyDR.Close()
            clsSQLCommand1.CommandText = "update Syrotor_Config set NextJobIDNum = NextJobIDNum + 1"


            clsSQLCommand1.ExecuteNonQuery()
            clsSQLCommand1.CommandText = "Select NextJobIDNum from Syrotor_Config"
            MyDR = clsSQLCommand1.ExecuteReader
            MyDR.Read()
            ' CShort throws for values above 32767, and the catch turns that into a rollback.
            NextJobIDNum = CShort(MyDR.Item("NextJobIDNum"))
            MyDR.Close()
            ' The re-read confirms the update added exactly one. On a mismatch the transaction is
            ' rolled back and Nothing is returned, which is 0 for a Short, so callers see 0 as the
            ' failure value.
            If NextJobIDNum = LastNextJobIDNum + 1 Then
                MyTrans.Commit()
                If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", MethodID, "Exiting proceedure", "")
                Return NextJobIDNum
            Else
                MyTrans.Rollback()
                If MyDR.IsClosed = False Then MyDR.Close()
                LogEvent(0, "DAL", 2400, "Error in proceedure: Miss match number", "")
                RaiseEvent ErrorHasHappened("Error retrieving next job ID number ID:" & MethodID.ToString() & ".1", "", "miss match number", False)
                Return Nothing
            End If
        Catch ex As Exception
            ' The reader may still be open if the failure came between ExecuteReader and Close, so
            ' it is closed before the rollback.
            If MyDR IsNot Nothing AndAlso Not MyDR.IsClosed Then MyDR.Close()
            MyTrans.Rollback()
            LogEvent(0, "DAL", 2400, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving next job ID number ID:" & MethodID.ToString() & ".2", ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function
End Class
