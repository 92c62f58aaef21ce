Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared handler for both side-menu buttons. It picks the panel from sender.ToString, so these
    ''' cases must equal exactly what each button's ToString returns. Any other value matches no
    ''' case and leaves both panels as they were.
    ''' </summary>
    Private Sub MainMenuSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOverview.Click, cmdSchedule.Click
        Dim buttonName As String = sender.ToString
        Select Case buttonName
            Case "Overview"
                ' Both panels get the same spot right of the side menu, 143 pixels in, and the
                ' same 840 by 564 size. Whichever one is shown covers the area the other used.
                tabOverview.Location = New Point(143, 0)
                tabOverview.Size = New Point(840, 564)
                tabOverview.Visible = True
                ' Hiding the other panel keeps only one panel visible at a time.
                tabSchedule.Visible = False
            Case "Schedules"
                tabSchedule.Location = New Point(143, 0)
                tabSchedule.Size = New Point(840, 564)
                tabSchedule.Visible = True
                tabOverview.Visible = False
        End Select
    End Sub

#Region " Schedule editor "

    ''' <summary>
    ''' Form2 is the Schedule dialog that frmProcessGroup opens: its schedule editor panel
    ''' (TabControlPanel2, which no container held) is shown on its own and reads and writes one
    ''' SDL.Schedule of the process group GrpIDNum. SchedIDNum 0 makes a new schedule.
    ''' </summary>
    Public Event ScheduleSaved()
    Private SyrotorDataAccess As FenvaRel.DAL
    Private cls_Schedule As SDL.Schedule
    Private WithEvents cmdSave As New Button
    Private cmdCancel As New Button

    ''' <summary>
    ''' GrpIDNum is used only when SchedIDNum is 0. An existing schedule keeps the group stored in
    ''' its own record. The panel and buttons are set up before the schedule is filled in, and
    ''' LoadSchedule runs last on both paths.
    ''' </summary>
    Public Sub New(ByVal SyrotorDAL As FenvaRel.DAL, ByVal GrpIDNum As Int16, ByVal SchedIDNum As Int16)
        InitializeComponent()
        SyrotorDataAccess = SyrotorDAL
        Text = "Schedule"
        NavigationPane1.Visible = False
        Controls.Add(TabControlPanel2)
        ' The panel is added straight to the form and brought to the front, so it draws over the
        ' form's other controls, including the hidden navigation pane.
        TabControlPanel2.BringToFront()
        ' The designer adds the editor's frames to TabControlPanel2 but not their controls, and
        ' leaves their labels blank: each control goes into the frame its position was given in.
        GroupBox7.Controls.AddRange(New Control() {chkEnabled, Label11, txtName, Label10, optOneTime, optRecurring})
        frmOneTime.Controls.AddRange(New Control() {Label13, dtOnceDate, Label12, tmOnceTime})
        frmFreq.Controls.AddRange(New Control() {optFreqDaily, optFreqWeekly, optFreqMonthly})
        frmDaily.Controls.AddRange(New Control() {Label22, cntDayInc, Label21})
        frmWeekly.Controls.AddRange(New Control() {Label20, cntWeeklyInc, Label19, chkSunday, chkMonday, chkTuesday, chkWednesday, chkThursday, chkFriday, chkSaturday})
        frmMonthly.Controls.AddRange(New Control() {optMonthDay, cntMonthlyDay, optMonthThe, cmbMonthUnit, cmbMonthDay, Label18, cntMonthInc, Label17})
        frmDailyFeq.Controls.AddRange(New Control() {optDailyOnce, tmDailyOnceAt, optDailyEvery, cntDailyEveryInc, cmbDailyEveryUnit, Label14, tmDailyStart, Label15, tmDailyEnd})
        frmDuration.Controls.AddRange(New Control() {Label16, dtDurationStartDate, optDurationNoEndDate, optDurationEndDate, dtDurationEndDate})
        GroupBox9.Controls.AddRange(New Control() {Label7, txtDescription, txtNextRunDateTime, lblError})
        Label11.Text = "Name" : Label10.Text = "Type" : Label13.Text = "Date" : Label12.Text = "Time"
        Label22.Text = "Recurs every" : Label21.Text = "day(s)" : Label20.Text = "Every" : Label19.Text = "week(s) on"
        Label18.Text = "of every" : Label17.Text = "month(s)" : Label14.Text = "Starting" : Label15.Text = "Ending"
        Label16.Text = "Start" : Label7.Text = "Next run date and time"
        cmdSave.Text = "Save"
        ' Save and Cancel sit on one row 6 pixels apart: Save ends at 652 + 75 = 727, and Cancel
        ' starts at 733.
        cmdSave.SetBounds(652, 510, 75, 25)
        cmdCancel.Text = "Cancel"
        cmdCancel.SetBounds(733, 510, 75, 25)
        ' In a modal dialog this DialogResult closes the form with no handler. CancelButton also
        ' makes Esc press this button.
        cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        TabControlPanel2.Controls.AddRange(New Control() {cmdSave, cmdCancel})
        CancelButton = cmdCancel
        ' A new schedule gets these defaults. Fields not set here keep the values the Schedule
        ' starts with, and LoadSchedule raises zero counters to their minimum of 1.
        If SchedIDNum = 0 Then
            cls_Schedule.ProGrpIDNum = GrpIDNum
            cls_Schedule.Enabled = 1
            cls_Schedule.SchedType = SDL.ScheduleType.Once
            cls_Schedule.Frequency = SDL.ScheduleFreq.Daily
            ' The one-time run starts one hour from now, so it is not already past when first
            ' shown.
            cls_Schedule.OnceDateTime = Now.AddHours(1)
            cls_Schedule.DurStartDate = Today
            ' AddMonths clamps to the month's length. For example, the 31st of a 30-day month's
            ' predecessor ends on the 30th.
            cls_Schedule.DurEnding = Today.AddMonths(1)
            cls_Schedule.DailyOnceAt = "09:00"
            cls_Schedule.DailyStarting = "09:00"
            cls_Schedule.DailyEnding = "17:00"
            ' Seven flags, Sunday first, in the same order LoadSchedule and ReadSchedule use.
            ' "0100000" means Monday only.
            cls_Schedule.WeeklyDays = "0100000"
        Else
            cls_Schedule = SyrotorDataAccess.GetScheduleDetails(SchedIDNum)
        End If
        LoadSchedule()
    End Sub

    ''' <summary>
    ''' DateTimePicker rejects a Value below MinimumDateTime. An unset Date lies below that minimum,
    ''' so today is shown instead of throwing.
    ''' </summary>
    Private Shared Function PickerDate(ByVal Value As Date) As Date
        If Value < DateTimePicker.MinimumDateTime Then Return Today
        Return Value
    End Function

    ''' <summary>
    ''' An empty or unparsable time shows 09:00 today. Otherwise only the time of day is kept on
    ''' today's date, so "17:00" becomes today at 17:00.
    ''' </summary>
    Private Shared Function PickerTime(ByVal Value As String) As Date
        If Value = "" OrElse Not IsDate(Value) Then Return Today.AddHours(9)
        Return Today.Add(CDate(Value).TimeOfDay)
    End Function

    ''' <summary>
    ''' Copies each schedule field into its control. Counters are clamped into range; for example, a
    ''' stored MonthlyDay of 0 shows as 1, and 40 shows as 31.
    ''' </summary>
    Private Sub LoadSchedule()
        With cls_Schedule
            txtName.Text = .Name
            chkEnabled.Checked = (.Enabled <> 0)
            ' Any type other than Recurring is shown as one-time.
            optOneTime.Checked = (.SchedType <> SDL.ScheduleType.Recurring)
            optRecurring.Checked = (.SchedType = SDL.ScheduleType.Recurring)
            dtOnceDate.Value = PickerDate(.OnceDateTime)
            ' Both pickers get the same value. ReadSchedule later takes the date from dtOnceDate
            ' and the time from tmOnceTime.
            tmOnceTime.Value = PickerDate(.OnceDateTime)
            ' Any frequency other than Weekly or Monthly is shown as daily.
            optFreqDaily.Checked = (.Frequency <> SDL.ScheduleFreq.Weekly And .Frequency <> SDL.ScheduleFreq.Monthly)
            optFreqWeekly.Checked = (.Frequency = SDL.ScheduleFreq.Weekly)
            optFreqMonthly.Checked = (.Frequency = SDL.ScheduleFreq.Monthly)
            cntDayInc.Value = Math.Max(1, CInt(.DayRecursEvery))
            cntWeeklyInc.Value = Math.Max(1, CInt(.WeeklyRecursEvery))
            ' A null string becomes "", and short strings are padded with "0". For example, "01"
            ' becomes "0100000". Only the first seven characters are read.
            Dim Days As String = If(.WeeklyDays, "").PadRight(7, "0"c)
            Dim DayBoxes As CheckBox() = {chkSunday, chkMonday, chkTuesday, chkWednesday, chkThursday, chkFriday, chkSaturday}
            For i As Integer = 0 To 6
                DayBoxes(i).Checked = (Days.Chars(i) = "1"c)
            Next
            optMonthDay.Checked = (.MonthlyOccursOption = SDL.ScheduleMonthOccurs.OnADay)
            optMonthThe.Checked = (.MonthlyOccursOption = SDL.ScheduleMonthOccurs.CalcDay)
            cntMonthlyDay.Value = Math.Min(31, Math.Max(1, CInt(.MonthlyDay)))
            cntMonthInc.Value = Math.Min(12, Math.Max(1, CInt(.MonthlyEvery)))
            ' The stored value is used directly as an index, so it must be -1 or within the
            ' combo's item count.
            cmbMonthUnit.SelectedIndex = CInt(.MonthlyUnit)
            cmbMonthDay.SelectedIndex = CInt(.MonthlySelected)
            optDailyOnce.Checked = (.DailyFreqOption = SDL.ScheduleDailyOccurs.OnceADay)
            optDailyEvery.Checked = (.DailyFreqOption = SDL.ScheduleDailyOccurs.Muliple)
            tmDailyOnceAt.Value = PickerTime(.DailyOnceAt)
            cntDailyEveryInc.Value = Math.Min(60, Math.Max(1, CInt(.DailyEveryInc)))
            cmbDailyEveryUnit.SelectedIndex = CInt(.DailyEveryUnit)
            tmDailyStart.Value = PickerTime(.DailyStarting)
            tmDailyEnd.Value = PickerTime(.DailyEnding)
            dtDurationStartDate.Value = PickerDate(.DurStartDate)
            dtDurationEndDate.Value = PickerDate(.DurEnding)
            optDurationEndDate.Checked = (.DurEndingOption = SDL.ScheduleDurationEnding.EndAt)
            optDurationNoEndDate.Checked = (.DurEndingOption = SDL.ScheduleDurationEnding.Noend)
            ' The next run is shown only for a schedule already saved. A new one stays blank until
            ' Save computes it.
            If .IDNum <> 0 Then txtNextRunDateTime.Text = .NextRunDate.ToString
        End With
        ' Called directly because setting Checked to the value it already has raises no
        ' CheckedChanged, so the frames would otherwise keep their designer visibility.
        ShowScheduleFrames()
    End Sub

    ''' <summary>Shows the frames of the chosen schedule type and frequency.</summary>
    Private Sub ShowScheduleFrames() Handles optOneTime.CheckedChanged, optRecurring.CheckedChanged, optFreqDaily.CheckedChanged, optFreqWeekly.CheckedChanged, optFreqMonthly.CheckedChanged
        frmOneTime.Visible = optOneTime.Checked
        frmFreq.Visible = optRecurring.Checked
        frmDaily.Visible = optRecurring.Checked And optFreqDaily.Checked
        frmWeekly.Visible = optRecurring.Checked And optFreqWeekly.Checked
        frmMonthly.Visible = optRecurring.Checked And optFreqMonthly.Checked
        ' The daily-frequency and duration frames show for every recurring frequency, not only for
        ' daily.
        frmDailyFeq.Visible = optRecurring.Checked
        frmDuration.Visible = optRecurring.Checked
    End Sub

    ''' <summary>
    ''' Writes every field back whatever the type and frequency, so values in hidden frames are
    ''' saved too.
    ''' </summary>
    Private Sub ReadSchedule()
        With cls_Schedule
            .Name = txtName.Text.Trim
            .Enabled = If(chkEnabled.Checked, 1S, 0S)
            .SchedType = If(optRecurring.Checked, SDL.ScheduleType.Recurring, SDL.ScheduleType.Once)
            ' For example, a date picker on some day and a time picker at 14:30 give that day at
            ' 14:30.
            .OnceDateTime = dtOnceDate.Value.Date.Add(tmOnceTime.Value.TimeOfDay)
            .Frequency = If(optFreqWeekly.Checked, SDL.ScheduleFreq.Weekly, If(optFreqMonthly.Checked, SDL.ScheduleFreq.Monthly, SDL.ScheduleFreq.Daily))
            .DayRecursEvery = CShort(cntDayInc.Value)
            .WeeklyRecursEvery = CShort(cntWeeklyInc.Value)
            ' Rebuilt from empty, so the result is always seven characters. For example, Monday
            ' and Friday checked give "0100010".
            .WeeklyDays = ""
            For Each Day As CheckBox In New CheckBox() {chkSunday, chkMonday, chkTuesday, chkWednesday, chkThursday, chkFriday, chkSaturday}
                .WeeklyDays &= If(Day.Checked, "1", "0")
            Next
            .MonthlyOccursOption = If(optMonthThe.Checked, SDL.ScheduleMonthOccurs.CalcDay, SDL.ScheduleMonthOccurs.OnADay)
            .MonthlyDay = CShort(cntMonthlyDay.Value)
            .MonthlyEvery = CShort(cntMonthInc.Value)
            ' With nothing selected, SelectedIndex is -1, which is stored as 0.
            .MonthlyUnit = Math.Max(0, cmbMonthUnit.SelectedIndex)
            .MonthlySelected = Math.Max(0, cmbMonthDay.SelectedIndex)
            .DailyFreqOption = If(optDailyEvery.Checked, SDL.ScheduleDailyOccurs.Muliple, SDL.ScheduleDailyOccurs.OnceADay)
            ' The 24-hour HH:mm form is what PickerTime parses back. For example, 2:05 PM is
            ' stored as "14:05".
            .DailyOnceAt = tmDailyOnceAt.Value.ToString("HH:mm")
            .DailyEveryInc = CShort(cntDailyEveryInc.Value)
            .DailyEveryUnit = Math.Max(0, cmbDailyEveryUnit.SelectedIndex)
            .DailyStarting = tmDailyStart.Value.ToString("HH:mm")
            .DailyEnding = tmDailyEnd.Value.ToString("HH:mm")
            .DurStartDate = dtDurationStartDate.Value.Date
            .DurEndingOption = If(optDurationEndDate.Checked, SDL.ScheduleDurationEnding.EndAt, SDL.ScheduleDurationEnding.Noend)
            ' The end date is saved even when no end date is chosen; DurEndingOption decides
            ' whether it applies.
            .DurEnding = dtDurationEndDate.Value.Date
        End With
    End Sub

    ''' <summary>
    ''' Saves the schedule with its next run time, then recalculates the group's schedules; a new
    ''' one gets the next schedule number. A schedule needs a name and, when weekly, a day.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The form is read before validation, so cls_Schedule holds the edited values even when a
        ' check fails and Save returns early.
        ReadSchedule()
        ' The label is shown first and hidden again only after both checks pass, so it shows the
        ' latest error.
        lblError.Visible = True
        If cls_Schedule.Name = "" Then
            lblError.Text = "The schedule needs a name."
            Return
        ElseIf cls_Schedule.SchedType = SDL.ScheduleType.Recurring And cls_Schedule.Frequency = SDL.ScheduleFreq.Weekly And cls_Schedule.WeeklyDays.IndexOf("1") < 0 Then
            lblError.Text = "Choose at least one day of the week."
            Return
        End If
        lblError.Visible = False
        ' The next run date is set on the schedule before it is stored, so the saved record
        ' includes it.
        Dim Info As SDL.ScheduleInfo = SyrotorDataAccess.CalculateSchedule(cls_Schedule, False)
        cls_Schedule.NextRunDate = Info.NextRunDate
        txtDescription.Text = Info.ScheduleText
        txtNextRunDateTime.Text = Info.NextRunDate.ToString
        Dim Saved As Boolean
        If cls_Schedule.IDNum = 0 Then
            ' A number of 0 counts as failure. On any failure IDNum goes back to 0, so the next
            ' Save again creates the schedule as new.
            cls_Schedule.IDNum = SyrotorDataAccess.GetNextSchedIDNumber()
            Saved = cls_Schedule.IDNum <> 0 AndAlso SyrotorDataAccess.PutSchedule(cls_Schedule)
            If Not Saved Then cls_Schedule.IDNum = 0
        Else
            Saved = SyrotorDataAccess.UpdateSchedule(cls_Schedule)
        End If
        ' When saving fails, the dialog stays open with no message shown.
        If Saved Then
            ' After a successful save, all of the group's schedules are recalculated, then
            ' listeners are notified, then the OK result closes the modal dialog.
            SyrotorDataAccess.CalculateAllSchedules(cls_Schedule.ProGrpIDNum)
            RaiseEvent ScheduleSaved()
            DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

#End Region

End Class
