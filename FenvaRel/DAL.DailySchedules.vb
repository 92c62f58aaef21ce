' Builds a readable description of a schedule and works out when a one-time or daily schedule
' should next run, from the SDL.Schedule fields. CalculateScheduleText puts sentences together
' from the schedule type, the frequency and the duration options. CalculateScheduleOnce and
' CalculateScheduleDaily take "now" from the database or from the local clock, as
' clsCurrentSoftwareSettings.TimeFrom chooses, and return an SDL.ScheduleInfo holding NextRunDate.
' Each method logs entry and exit when DebugLevel is at least OMG. On an exception each one logs
' the error, raises ErrorHasHappened and returns Nothing.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Exception
Partial Public Class DAL
#Region "Public Events"

#End Region

#Region "Private Declarations"

#End Region

#Region "Public Variables"

#End Region

#Region "Private Routines"

#Region "Schedule"

    ''' <summary>
    ''' Creates text describing the schedule
    ''' </summary>
    ''' <param name="SchedObject">Object containing infroamtion about the schedule text to create for</param>
    ''' <returns>Text describing how often the schedule occurs</returns>
    Private Function CalculateScheduleText(ByVal SchedObject As SDL.Schedule) As String
        Const strProcName As String = "CalculateScheduleText"
        ' The error ID appears in every log entry and in the ErrorHasHappened message, so each
        ' method can be told apart in the log.
        Const intErrorID As Short = 2361
        Dim strScheduleText As String
        Dim strDays As String

        ' The entry log sits outside the Try, and the exit log runs only on success, so a failed
        ' call shows an entry with no matching exit.
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(Nothing, "DAL", intErrorID, "Entering proceedure", "")
        End If

        Try

            ' Starting from Nothing means that a SchedType other than Once or Recurring, or a
            ' frequency not handled below, returns Nothing rather than text.
            strScheduleText = Nothing

            If SchedObject.SchedType = SDL.ScheduleType.Once Then
                ' The date and time formats come from the current culture, so the wording of the
                ' date follows the machine's regional settings.
                strScheduleText = "Occurs once on " & SchedObject.OnceDateTime.ToLongDateString & " at " & SchedObject.OnceDateTime.ToShortTimeString
            ElseIf SchedObject.SchedType = SDL.ScheduleType.Recurring Then

                'add schedule frequency text
                Select Case SchedObject.Frequency

                    Case SDL.ScheduleFreq.Daily
                        ' If DailyFreqOption is neither OnceADay nor Muliple, no frequency text is
                        ' built, and the duration sentence below is appended to Nothing.
                        If SchedObject.DailyFreqOption = SDL.ScheduleDailyOccurs.OnceADay Then
                            If SchedObject.DayRecursEvery = 1 Then
                                strScheduleText = "Occurs every day at " & SchedObject.DailyOnceAt & "."
                            Else
                                ' For example, DayRecursEvery 3 with DailyOnceAt "08:00" gives
                                ' "Occurs every 3 days at 08:00."
                                strScheduleText = "Occurs every " & SchedObject.DayRecursEvery.ToString & " days at " & SchedObject.DailyOnceAt & "."
                            End If
                        ElseIf SchedObject.DailyFreqOption = SDL.ScheduleDailyOccurs.Muliple Then
                            If SchedObject.DayRecursEvery = 1 Then
                                strScheduleText = "Occurs every day every "
                            Else
                                strScheduleText = "Occurs every " & SchedObject.DayRecursEvery.ToString & " days every "
                            End If

                        ' This line is inside the Muliple branch and finishes the prefix from
                        ' above. For example, 15 with the Minutes unit between 08:00 and 17:00
                        ' gives "...every 15 Minutes Between 08:00 and 17:00."
                        strScheduleText = strScheduleText & SchedObject.DailyEveryInc.ToString & " " & SchedObject.DailyEveryUnit.ToString & " Between " & SchedObject.DailyStarting & " and " & SchedObject.DailyEnding & "."

                        End If

                        ' Only Noend and EndAt add a duration sentence; any other ending option
                        ' leaves the text as it is.
                        If SchedObject.DurEndingOption = SDL.ScheduleDurationEnding.Noend Then
                            strScheduleText = strScheduleText & " Schedule will be used starting on " & SchedObject.DurStartDate.ToLongDateString & "."
                        ElseIf SchedObject.DurEndingOption = SDL.ScheduleDurationEnding.EndAt Then
                            strScheduleText = strScheduleText & " Schedule will be used starting on " & SchedObject.DurStartDate.ToLongDateString & " until " & SchedObject.DurEnding.ToLongDateString & "."
                        End If
                    Case SDL.ScheduleFreq.Weekly

                        ' WeeklyDays is read as positional flags, where characters 1 to 7 stand
                        ' for Sunday to Saturday and only "1" selects a day. For example,
                        ' "0100010" yields "Monday,Friday". Positions past the end of a shorter
                        ' string read as empty, so those days stay unselected.
                        strDays = Nothing
                        If Mid$(SchedObject.WeeklyDays, 1, 1) = "1" Then
                            ' In VB, comparing a string to Nothing also matches an empty string,
                            ' so the first selected day is written without a leading comma.
                            If strDays = Nothing Then
                                strDays = "Sunday"
                            Else
                                strDays = strDays & ",Sunday"
                            End If
                        End If
                        If Mid$(SchedObject.WeeklyDays, 2, 1) = "1" Then
                            If strDays = Nothing Then
                                strDays = "Monday"
                            Else
                                strDays = strDays & ",Monday"
                            End If
                        End If
                        If Mid$(SchedObject.WeeklyDays, 3, 1) = "1" Then
                            If strDays = Nothing Then
                                strDays = "Tuesday"
                            Else
                                strDays = strDays & ",Tuesday"
                            End If
                        End If
                        If Mid$(SchedObject.WeeklyDays, 4, 1) = "1" Then
                            If strDays = Nothing Then
                                strDays = "Wednesday"
                            Else
                                strDays = strDays & ",Wednesday"
                            End If
                        End If
                        If Mid$(SchedObject.WeeklyDays, 5, 1) = "1" Then
                            If strDays = Nothing Then
                                strDays = "Thursday"
                            Else
                                strDays = strDays & ",Thursday"
                            End If
                        End If
                        If Mid$(SchedObject.WeeklyDays, 6, 1) = "1" Then
                            If strDays = Nothing Then
                                strDays = "Friday"
                            Else
                                strDays = strDays & ",Friday"
                            End If
                        End If
                        If Mid$(SchedObject.WeeklyDays, 7, 1) = "1" Then
                            If strDays = Nothing Then
                                strDays = "Saturday"
                            Else
                                strDays = strDays & ",Saturday"
                            End If
                        End If

                        ' When no day is flagged, strDays stays Nothing and joins as empty text,
                        ' so the sentence ends "on  at ...".
                        If SchedObject.DailyFreqOption = SDL.ScheduleDailyOccurs.OnceADay Then
                            If SchedObject.WeeklyRecursEvery = 1 Then
                                strScheduleText = "Occurs every week on "
                            Else
                                ' The weekly text uses WeeklyRecursEvery, not DayRecursEvery, for
                                ' the repeat count. The once-a-day or multiple-times choice still
                                ' comes from DailyFreqOption.
                                strScheduleText = "Occurs every " & SchedObject.WeeklyRecursEvery.ToString & " weeks on "
                            End If
                            strScheduleText = strScheduleText & strDays & " at " & SchedObject.DailyOnceAt & "."
                        ElseIf SchedObject.DailyFreqOption = SDL.ScheduleDailyOccurs.Muliple Then
                            If SchedObject.WeeklyRecursEvery = 1 Then
                                strScheduleText = "Occurs every week every " & SchedObject.DailyEveryInc.ToString & " " & SchedObject.DailyEveryUnit.ToString & " between " & SchedObject.DailyStarting & " and " & SchedObject.DailyEnding & " on "
                            Else
                                strScheduleText = "Occurs every " & SchedObject.WeeklyRecursEvery.ToString & " weeks every " & SchedObject.DailyEveryInc.ToString & " " & SchedObject.DailyEveryUnit.ToString & " between " & SchedObject.DailyStarting & " and " & SchedObject.DailyEnding & " on "
                            End If
                            strScheduleText = strScheduleText & strDays & "."
                        End If

                        If SchedObject.DurEndingOption = SDL.ScheduleDurationEnding.Noend Then
                            strScheduleText = strScheduleText & " Schedule will be used starting on " & SchedObject.DurStartDate.ToLongDateString & "."
                        ElseIf SchedObject.DurEndingOption = SDL.ScheduleDurationEnding.EndAt Then
                            strScheduleText = strScheduleText & " Schedule will be used starting on " & SchedObject.DurStartDate.ToLongDateString & " until " & SchedObject.DurEnding.ToLongDateString & "."
                        End If
                    Case SDL.ScheduleFreq.Monthly
                        If SchedObject.MonthlyOccursOption = SDL.ScheduleMonthOccurs.OnADay Then
                            ' The ordinal suffix comes from the last digit, and 11, 12 and 13 are
                            ' excluded. So 1 and 21 give "st", 22 gives "nd", 3 gives "rd", and
                            ' 11, 12 and 13 fall through to "th" because they are above 3.
                            If SchedObject.MonthlyDay Mod 10 = 1 AndAlso SchedObject.MonthlyDay <> 11 Then
                                strScheduleText = "Occurs on the " & SchedObject.MonthlyDay.ToString & "st day of "
                            ElseIf SchedObject.MonthlyDay Mod 10 = 2 AndAlso SchedObject.MonthlyDay <> 12 Then
                                strScheduleText = "Occurs on the " & SchedObject.MonthlyDay.ToString & "nd day of "
                            ElseIf SchedObject.MonthlyDay Mod 10 = 3 AndAlso SchedObject.MonthlyDay <> 13 Then
                                strScheduleText = "Occurs on the " & SchedObject.MonthlyDay.ToString & "rd day of "
                            ElseIf SchedObject.MonthlyDay > 3 Then
                                strScheduleText = "Occurs on the " & SchedObject.MonthlyDay.ToString & "th day of "
                            End If
                            If SchedObject.MonthlyEvery = 1 Then
                                strScheduleText = strScheduleText & "the month"
                            Else
                                strScheduleText = strScheduleText & "every " & SchedObject.MonthlyEvery.ToString & " months"
                            End If
                        ElseIf SchedObject.MonthlyOccursOption = SDL.ScheduleMonthOccurs.CalcDay Then

                            ' For the calculated-day option, MonthlyUnit and MonthlySelected are
                            ' inserted with their ToString text, after the month interval. For
                            ' example: "Occurs every 2 months on the <unit> <selected>".
                            If SchedObject.MonthlyEvery > 1 Then
                                strScheduleText = "Occurs every " & SchedObject.MonthlyEvery.ToString & " months"
                            Else
                                strScheduleText = "Occurs every month"
                            End If
                            strScheduleText = strScheduleText & " on the " & SchedObject.MonthlyUnit.ToString & " " & SchedObject.MonthlySelected.ToString

                        End If
                        ' The monthly time-of-day part is appended after the month wording, in the
                        ' same form as the daily and weekly cases.
                        If SchedObject.DailyFreqOption = SDL.ScheduleDailyOccurs.OnceADay Then
                            strScheduleText = strScheduleText & " at " & SchedObject.DailyOnceAt & "."
                        ElseIf SchedObject.DailyFreqOption = SDL.ScheduleDailyOccurs.Muliple Then
                            strScheduleText = strScheduleText & " every " & SchedObject.DailyEveryInc.ToString & " " & SchedObject.DailyEveryUnit.ToString & " between " & SchedObject.DailyStarting & " and " & SchedObject.DailyEnding & "."
                        End If

                        ' The monthly duration sentence says "starting" with no "on", unlike the
                        ' daily and weekly wording.
                        If SchedObject.DurEndingOption = SDL.ScheduleDurationEnding.Noend Then
                            strScheduleText = strScheduleText & " Schedule will be used starting " & SchedObject.DurStartDate.ToLongDateString & "."
                        ElseIf SchedObject.DurEndingOption = SDL.ScheduleDurationEnding.EndAt Then
                            strScheduleText = strScheduleText & " Schedule will be used starting " & SchedObject.DurStartDate.ToLongDateString & " until " & SchedObject.DurEnding.ToLongDateString & "."
                        End If
                End Select

            End If

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(Nothing, "DAL", intErrorID, "Exiting proceedure", "")
            End If
            ' The result is assigned only after the exit log, which keeps the logging order the
            ' same on every successful path.
            CalculateScheduleText = strScheduleText

        Catch ex As System.Exception
            LogEvent(Nothing, "DAL", intErrorID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)

            ' The final False argument is passed to every ErrorHasHappened call in this file. The
            ' caller then receives Nothing, the same value as for an unhandled type.
            RaiseEvent ErrorHasHappened("Error calculating Schedule text ID:" & intErrorID.ToString, ex.Message, ex.StackTrace.ToString, False)
            CalculateScheduleText = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Calculates the Schedule occurances for once
    ''' </summary>
    ''' <param name="SchedObject">Object containing infroamtion about the schedule to calculate times for</param>
    Private Function CalculateScheduleOnce(ByVal SchedObject As SDL.Schedule) As SDL.ScheduleInfo
        Const strProcName As String = "CalculateScheduleOnce"
        Const intErrorID As Short = 2362
        Dim dteCurrentTime As DateTime
        Dim dteRunNext As SDL.ScheduleInfo

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(Nothing, "DAL", intErrorID, "Entering proceedure", "")
        End If

        Try

            dteRunNext = Nothing
            dteCurrentTime = Nothing
            ' "Now" comes from the database clock or the local clock, depending on the settings.
            ' Comparisons below are therefore relative to whichever source is configured.
            If clsCurrentSoftwareSettings.TimeFrom = SDL.TimeAs.Database Then
                dteCurrentTime = GetDatabaseDateTime()
            Else
                dteCurrentTime = Now
            End If

            ' DateDiff in minutes counts minute boundaries crossed, not elapsed time. With now at
            ' 10:00, a run time of 10:05 gives 5 and is used, while 10:01 gives 1 and is not.
            If DateDiff(DateInterval.Minute, dteCurrentTime, SchedObject.OnceDateTime) > 1 Then
                dteRunNext.NextRunDate = SchedObject.OnceDateTime
            Else
                ' When the one-time moment is not more than one minute boundary ahead, the
                ' NextRunDate already stored on the schedule is returned unchanged.
                dteRunNext.NextRunDate = SchedObject.NextRunDate
            End If

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(Nothing, "DAL", intErrorID, "Exiting proceedure", "")
            End If
            CalculateScheduleOnce = dteRunNext

        Catch ex As System.Exception
            LogEvent(Nothing, "DAL", intErrorID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)

            RaiseEvent ErrorHasHappened("Error calculating Schedule once ID:" & intErrorID.ToString, ex.Message, ex.StackTrace.ToString, False)
            CalculateScheduleOnce = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Calculates the Schedule occurances for daily
    ''' </summary>
    ''' <param name="SchedObject">Object containing infroamtion about the schedule to calculate times for</param>
    Private Function CalculateScheduleDaily(ByVal SchedObject As SDL.Schedule) As SDL.ScheduleInfo
        Const strProcName As String = "CalculateScheduleDaily"
        Const intErrorID As Short = 2363
        Dim intDayDiff As Short
        Dim dteCurrentTime As DateTime
        Dim dteRunNext As SDL.ScheduleInfo
        Dim dteEveryEnd As DateTime
        Dim dteEndResault As DateTime

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(Nothing, "DAL", intErrorID, "Entering proceedure", "")
        End If

        Try

            dteRunNext = Nothing
            dteCurrentTime = Nothing
            If clsCurrentSoftwareSettings.TimeFrom = SDL.TimeAs.Database Then
                dteCurrentTime = GetDatabaseDateTime()
            Else
                dteCurrentTime = Now
            End If

            'If schedule frequency is daily then determine days that the schedule should run.
            If SchedObject.DailyFreqOption = SDL.ScheduleDailyOccurs.OnceADay Then
                ' The first candidate is the duration start date at the DailyOnceAt hour and
                ' minute, with seconds set to zero. The loop below steps it forward in
                ' DayRecursEvery-day jumps, which keeps runs aligned to the start date.
                dteEndResault = New DateTime(SchedObject.DurStartDate.Year, SchedObject.DurStartDate.Month, SchedObject.DurStartDate.Day, CDate(SchedObject.DailyOnceAt).Hour, CDate(SchedObject.DailyOnceAt).Minute, 0)

            ElseIf SchedObject.DailyFreqOption = SDL.ScheduleDailyOccurs.Muliple Then
                dteEndResault = New DateTime(SchedObject.DurStartDate.Year, SchedObject.DurStartDate.Month, SchedObject.DurStartDate.Day, CDate(SchedObject.DailyStarting).Hour, CDate(SchedObject.DailyStarting).Minute, 0)
                ' The window end is built on today's date, not the candidate's. That is enough
                ' because it is only used when the candidate falls on today.
                dteEveryEnd = New DateTime(dteCurrentTime.Year, dteCurrentTime.Month, dteCurrentTime.Day, CDate(SchedObject.DailyEnding).Hour, CDate(SchedObject.DailyEnding).Minute, 0)
            End If

            ' The loop ends only when the candidate falls on a future day, or on today and still
            ' ahead of now. It moves forward only if DayRecursEvery is at least 1. For example,
            ' with a start 10 days ago and DayRecursEvery 3, candidates fall at -10, -7, -4 and -1
            ' days, and the loop stops at +2 days.
            Do While True

                ' Round-tripping both values through ToShortDateString drops the time, so the
                ' difference counts whole calendar days only.
                intDayDiff = CShort(DateDiff(DateInterval.Day, CDate(dteCurrentTime.ToShortDateString), CDate(dteEndResault.ToShortDateString)))
                Select Case intDayDiff
                    ' A candidate on a past day does nothing here and falls through to the
                    ' DayRecursEvery step at the bottom of the loop.
                    Case Is < 0
                    Case 0


                        If SchedObject.DailyFreqOption = SDL.ScheduleDailyOccurs.OnceADay Then

                            ' A candidate on today is accepted only if it is at least one minute
                            ' boundary after now. Otherwise today's run has passed, and the
                            ' candidate moves on by the recurrence.
                            If DateDiff(DateInterval.Minute, dteCurrentTime, dteEndResault) >= 1 Then
                                Exit Do
                            End If

                        ElseIf SchedObject.DailyFreqOption = SDL.ScheduleDailyOccurs.Muliple Then
                            If DateDiff(DateInterval.Minute, dteCurrentTime, dteEndResault) >= 1 Then
                                Exit Do
                            ElseIf DateDiff(DateInterval.Minute, dteEveryEnd, dteCurrentTime) < 1 Then
                                Dim dteLast As DateTime

                                dteLast = dteEndResault
                                ' The candidate steps in DailyEveryInc minutes or hours until it
                                ' lies at least one minute boundary after now. For example, with a
                                ' start of 08:00, every 2 hours and now at 11:30, it steps through
                                ' 10:00 to 12:00.
                                Do While DateDiff(DateInterval.Minute, dteCurrentTime, dteEndResault) < 1
                                    If SchedObject.DailyEveryUnit = SDL.DailyEveryUnit.Minutes Then
                                        dteEndResault = dteEndResault.AddMinutes(CDbl(SchedObject.DailyEveryInc))
                                    ElseIf SchedObject.DailyEveryUnit = SDL.DailyEveryUnit.Hours Then
                                        dteEndResault = dteEndResault.AddHours(CDbl(SchedObject.DailyEveryInc))
                                    End If
                                Loop

                                ' A different weekday means the stepping crossed midnight. The
                                ' candidate is reset to the start time on the previous date, so
                                ' the DayRecursEvery step below lands on the first slot of the
                                ' next recurrence day.
                                If DatePart(DateInterval.Weekday, dteEndResault) <> DatePart(DateInterval.Weekday, dteLast) Then
                                    'if the day is different us the start time of the last day
                                    dteEndResault = New DateTime(dteEndResault.Year, dteEndResault.Month, dteEndResault.Day, CDate(SchedObject.DailyStarting).Hour, CDate(SchedObject.DailyStarting).Minute, 0).AddDays(-1)

                                ElseIf DateDiff(DateInterval.Minute, dteEndResault, dteEveryEnd) < 0 Then
                                    ' The stepped slot is later than the window end, as when now
                                    ' is 16:30 with 2-hour steps, giving 18:00 past a 17:00 end.
                                    ' It is reset to today's start time and then moved by the
                                    ' recurrence below.
                                    dteEndResault = New DateTime(dteEndResault.Year, dteEndResault.Month, dteEndResault.Day, CDate(SchedObject.DailyStarting).Hour, CDate(SchedObject.DailyStarting).Minute, 0)
                                Else
                                    ' The stepped slot is on the same day and inside the window,
                                    ' so it becomes the next run. In the 11:30 example, that is
                                    ' 12:00.
                                    Exit Do
                                End If
                            Else
                                ' Now is already past today's window end, so the candidate goes
                                ' back to today's start time and the recurrence step moves it to
                                ' the next run day.
                                dteEndResault = New DateTime(dteEndResault.Year, dteEndResault.Month, dteEndResault.Day, CDate(SchedObject.DailyStarting).Hour, CDate(SchedObject.DailyStarting).Minute, 0)
                            End If
                        End If
                    Case Is >= 1
                        Exit Do
                End Select
                ' Every path through the Select that does not exit advances the candidate by
                ' DayRecursEvery days, keeping the time of day it has at this point.
                dteEndResault = dteEndResault.AddDays(CDbl(SchedObject.DayRecursEvery))
            Loop

            If SchedObject.DurEndingOption = SDL.ScheduleDurationEnding.EndAt Then
                ' With EndAt, a candidate later than 00:01 on the day after DurEnding is cleared.
                ' A run at any time on the DurEnding day still passes. Nothing for a DateTime is
                ' DateTime.MinValue, and that value is returned as NextRunDate.
                If dteEndResault > DateAdd(DateInterval.Minute, 1, DateAdd(DateInterval.Day, 1, CDate(SchedObject.DurEnding.ToShortDateString))) Then
                    dteEndResault = Nothing
                End If
            End If

            ' NextRunDate gets either the found run time or MinValue once the schedule's end has
            ' passed. Callers must tell these two cases apart.
            dteRunNext.NextRunDate = dteEndResault
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(Nothing, "DAL", intErrorID, "Exiting proceedure", "")
            End If
            CalculateScheduleDaily = dteRunNext

        Catch ex As System.Exception
            LogEvent(Nothing, "DAL", intErrorID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error calculating Schedule daily ID:" & intErrorID.ToString, ex.Message, ex.StackTrace.ToString, False)
            CalculateScheduleDaily = Nothing
        End Try
    End Function

#End Region

#End Region

End Class
