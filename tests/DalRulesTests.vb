' FenvaRel rules that need no database: CalculateSchedule's next-run rules.
Public Class DalRulesTests

    ''' <summary>
    ''' Sets TimeFrom to Local so the DAL's schedule arithmetic lines up with Today and Now, which
    ''' the tests below use to build their expected dates.
    ''' </summary>
    Private Function LocalDal() As DAL
        Dim Dal As New DAL
        Dal.clsCurrentSoftwareSettings.TimeFrom = SDL.TimeAs.Local
        Return Dal
    End Function

    <Fact>
    Public Sub DailyScheduleRunsOnTheNextDayOfItsCycle()
        Dim Sched As New SDL.Schedule
        Sched.SchedType = SDL.ScheduleType.Recurring
        Sched.Frequency = SDL.ScheduleFreq.Daily
        Sched.DayRecursEvery = 3
        Sched.DailyFreqOption = SDL.ScheduleDailyOccurs.OnceADay
        Sched.DailyOnceAt = "03:15"
        Sched.DurStartDate = Today.AddDays(-10)
        Dim Expected As Date = Sched.DurStartDate.AddHours(3).AddMinutes(15)
        ' Steps the 3-day cycle on from its first run until it is later than Now plus one minute.
        ' Starting 10 days back at 03:15, it visits days -10, -7, -4 and -1, all past, and stops
        ' at 03:15 two days from today, which CalculateSchedule has to give.
        Do While Expected <= Now.AddMinutes(1)
            Expected = Expected.AddDays(3)
        Loop
        Dim Info As SDL.ScheduleInfo = LocalDal().CalculateSchedule(Sched, False)
        Assert.Equal(Expected, Info.NextRunDate)
        Assert.False(String.IsNullOrEmpty(Info.ScheduleText))
    End Sub

    <Fact>
    Public Sub MonthlyScheduleOnDay31TakesTheLastDayOfShortMonths()
        Dim Sched As New SDL.Schedule
        Sched.SchedType = SDL.ScheduleType.Recurring
        Sched.Frequency = SDL.ScheduleFreq.Monthly
        Sched.MonthlyOccursOption = SDL.ScheduleMonthOccurs.OnADay
        Sched.MonthlyDay = 31
        Sched.MonthlyEvery = 1
        Sched.DailyFreqOption = SDL.ScheduleDailyOccurs.OnceADay
        Sched.DailyOnceAt = "00:00"
        ' Starting on the first of this month a year ago puts the whole past year behind the
        ' schedule, so the next run falls in this month or the next.
        Sched.DurStartDate = New Date(Today.Year - 1, Today.Month, 1)
        Dim Month As New Date(Today.Year, Today.Month, 1)
        ' Day 31 is taken as the month's last day: in April, the first of May less a day gives 30
        ' April at 00:00. Once that midnight is within a minute of Now, the expected run moves to
        ' the last day of the following month.
        Dim Expected As Date = Month.AddMonths(1).AddDays(-1)
        If Expected <= Now.AddMinutes(1) Then Expected = Month.AddMonths(2).AddDays(-1)
        Assert.Equal(Expected, LocalDal().CalculateSchedule(Sched, True).NextRunDate)
    End Sub

End Class
