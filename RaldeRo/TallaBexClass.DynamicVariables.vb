' Turns the keyword stored on a report parameter into a concrete value. VariStartType decides
' DiscreteValue and RangeStart, and the optional VariEndType decides RangeEnd. Values come from
' the shared CLS_MassCurrentVariableLinks array, from the current clock with a signed offset, or
' from SyrotorDataAccess.CalcCustomPeriod. Entry and exit are logged only at a high enough
' CLS_SystemLogLevel, but failures are always logged and raised. Option Strict Off is what lets
' the same properties take strings, integers, Date values and Nothing below without explicit
' casts.
Option Strict Off
Imports FenvaRel.SDL
Imports System.IO.Path
Imports System.Runtime.InteropServices


Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class TallaBexClass




    ''' <summary>
    ''' Changes StoredValue in place and returns that same instance. It returns Nothing when the
    ''' user has stopped or when any step throws, so callers must check for Nothing before using the
    ''' result.
    ''' </summary>
    Public Function ApplyDynamicVariables(ByVal StoredValue As DBParameterObject) As DBParameterObject
        ' This stop check runs before any logging, so a stopped run leaves no entry record for
        ' this routine.
        If CLS_UserStopped = True Then Return Nothing
        ' Every log entry and the error event from this routine carry this number, which lets it
        ' be told apart from others in the log.
        Dim SyrotorIDnumber As Int16 = 3230

        ' Entry is logged only when the configured level is at or above OMG.
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", SyrotorIDnumber, "Entering proceedure", "")
        End If
        Try
            ' ToLower makes the keyword match case-insensitive. A keyword that matches no case
            ' leaves DiscreteValue and RangeStart as they were. A Nothing VariStartType throws
            ' here, which sends control to the Catch block and makes the function return Nothing.
            Select Case StoredValue.VariStartType.ToLower
                ' Keyword "mass distrubution n" reads index n-1 of CLS_MassCurrentVariableLinks,
                ' so "...10" needs at least ten entries. A shorter array throws and is caught
                ' below. The stored text must use exactly this spelling to match.
                Case "mass distrubution 1"
                    StoredValue.DiscreteValue = CLS_MassCurrentVariableLinks(0)
                    StoredValue.RangeStart = CLS_MassCurrentVariableLinks(0)
                Case "mass distrubution 2"
                    StoredValue.DiscreteValue = CLS_MassCurrentVariableLinks(1)
                    StoredValue.RangeStart = CLS_MassCurrentVariableLinks(1)
                Case "mass distrubution 3"
                    StoredValue.DiscreteValue = CLS_MassCurrentVariableLinks(2)
                    StoredValue.RangeStart = CLS_MassCurrentVariableLinks(2)
                Case "mass distrubution 4"
                    StoredValue.DiscreteValue = CLS_MassCurrentVariableLinks(3)
                    StoredValue.RangeStart = CLS_MassCurrentVariableLinks(3)
                Case "mass distrubution 5"
                    StoredValue.DiscreteValue = CLS_MassCurrentVariableLinks(4)
                    StoredValue.RangeStart = CLS_MassCurrentVariableLinks(4)
                Case "mass distrubution 6"
                    StoredValue.DiscreteValue = CLS_MassCurrentVariableLinks(5)
                    StoredValue.RangeStart = CLS_MassCurrentVariableLinks(5)
                Case "mass distrubution 7"
                    StoredValue.DiscreteValue = CLS_MassCurrentVariableLinks(6)
                    StoredValue.RangeStart = CLS_MassCurrentVariableLinks(6)
                Case "mass distrubution 8"
                    StoredValue.DiscreteValue = CLS_MassCurrentVariableLinks(7)
                    StoredValue.RangeStart = CLS_MassCurrentVariableLinks(7)
                Case "mass distrubution 9"
                    StoredValue.DiscreteValue = CLS_MassCurrentVariableLinks(8)
                    StoredValue.RangeStart = CLS_MassCurrentVariableLinks(8)
                Case "mass distrubution 10"
                    StoredValue.DiscreteValue = CLS_MassCurrentVariableLinks(9)
                    StoredValue.RangeStart = CLS_MassCurrentVariableLinks(9)
                ' VariStartAmount is a day offset, so -1 gives yesterday. The result is a short
                ' date string whose format follows the current culture.
                Case "currentdate"
                    StoredValue.DiscreteValue = Now.AddDays(StoredValue.VariStartAmount).ToShortDateString
                    StoredValue.RangeStart = Now.AddDays(StoredValue.VariStartAmount).ToShortDateString
                ' These three cases use plain integer addition, not date arithmetic, so nothing
                ' rolls over. Day 30 plus 5 gives 35, and month 11 plus 3 gives 14.
                Case "currentday"
                    StoredValue.DiscreteValue = Now.Day + StoredValue.VariStartAmount
                    StoredValue.RangeStart = Now.Day + (StoredValue.VariStartAmount)
                Case "currentmonth"
                    StoredValue.DiscreteValue = Now.Month + StoredValue.VariStartAmount
                    StoredValue.RangeStart = Now.Month + StoredValue.VariStartAmount
                Case "currentyear"
                    StoredValue.DiscreteValue = Now.Year + StoredValue.VariStartAmount
                    StoredValue.RangeStart = Now.Year + StoredValue.VariStartAmount
                ' Starts from the first of the current month and moves by VariStartAmount months.
                ' For example, on 15 March with an amount of -1 this gives 1 February as a string.
                Case "monthfirst"
                    StoredValue.DiscreteValue = DateSerial(Now.Year, Now.Month, 1).AddMonths(StoredValue.VariStartAmount).ToShortDateString
                    StoredValue.RangeStart = DateSerial(Now.Year, Now.Month, 1).AddMonths(StoredValue.VariStartAmount).ToShortDateString
                ' Starting from the 1st means AddMonths never clamps a day. The steps shift by the
                ' amount, move to the next month's first day, then step back one day. For example,
                ' in January with an amount of 1: 1 Jan becomes 1 Feb, then 1 Mar, then 28 or 29
                ' Feb.
                Case "monthlast"
                    Dim tmpdate As DateTime
                    tmpdate = DateSerial(Now.Year, Now.Month, 1)
                    tmpdate = tmpdate.AddMonths(StoredValue.VariStartAmount)
                    tmpdate = tmpdate.AddMonths(1)
                    tmpdate = tmpdate.AddDays(-1)
                    ' In this branch DiscreteValue and RangeStart get a Date value, while the
                    ' matching end branch below stores a short date string.
                    StoredValue.DiscreteValue = DateSerial(tmpdate.Year, tmpdate.Month, tmpdate.Day)
                    StoredValue.RangeStart = DateSerial(tmpdate.Year, tmpdate.Month, tmpdate.Day)
                ' "space" stores a single blank, and "isnull" clears both values to Nothing.
                Case "space"
                    StoredValue.DiscreteValue = " "
                    StoredValue.RangeStart = " "
                Case "isnull"
                    StoredValue.DiscreteValue = Nothing
                    StoredValue.RangeStart = Nothing
                ' DayOfWeek runs from 0 for Sunday to 6 for Saturday, so subtracting it lands on
                ' Sunday of the current week. Each weekday case then adds its own 0–6 offset plus
                ' 7 days per unit of VariStartAmount. For example, on a Wednesday (3), "monday"
                ' with amount 0 gives -3+1 = -2 days, which is this week's Monday. With amount -1
                ' it gives -9 days, which is the previous Monday.
                Case "sunday"
                    StoredValue.DiscreteValue = Now.AddDays(0 - Now.DayOfWeek + (StoredValue.VariStartAmount * 7)).ToShortDateString
                    StoredValue.RangeStart = Now.AddDays(0 - Now.DayOfWeek + (StoredValue.VariStartAmount * 7)).ToShortDateString
                Case "monday"
                    StoredValue.DiscreteValue = Now.AddDays(0 - Now.DayOfWeek + 1 + (StoredValue.VariStartAmount * 7)).ToShortDateString
                    StoredValue.RangeStart = Now.AddDays(0 - Now.DayOfWeek + 1 + (StoredValue.VariStartAmount * 7)).ToShortDateString
                Case "tuesday"
                    StoredValue.DiscreteValue = Now.AddDays(0 - Now.DayOfWeek + 2 + (StoredValue.VariStartAmount * 7)).ToShortDateString
                    StoredValue.RangeStart = Now.AddDays(0 - Now.DayOfWeek + 2 + (StoredValue.VariStartAmount * 7)).ToShortDateString
                Case "wednesday"
                    StoredValue.DiscreteValue = Now.AddDays(0 - Now.DayOfWeek + 3 + (StoredValue.VariStartAmount * 7)).ToShortDateString
                    StoredValue.RangeStart = Now.AddDays(0 - Now.DayOfWeek + 3 + (StoredValue.VariStartAmount * 7)).ToShortDateString
                Case "thursday"
                    StoredValue.DiscreteValue = Now.AddDays(0 - Now.DayOfWeek + 4 + (StoredValue.VariStartAmount * 7)).ToShortDateString
                    StoredValue.RangeStart = Now.AddDays(0 - Now.DayOfWeek + 4 + (StoredValue.VariStartAmount * 7)).ToShortDateString
                Case "friday"
                    StoredValue.DiscreteValue = Now.AddDays(0 - Now.DayOfWeek + 5 + (StoredValue.VariStartAmount * 7)).ToShortDateString
                    StoredValue.RangeStart = Now.AddDays(0 - Now.DayOfWeek + 5 + (StoredValue.VariStartAmount * 7)).ToShortDateString
                Case "saturday"
                    StoredValue.DiscreteValue = Now.AddDays(0 - Now.DayOfWeek + 6 + (StoredValue.VariStartAmount * 7)).ToShortDateString
                    StoredValue.RangeStart = Now.AddDays(0 - Now.DayOfWeek + 6 + (StoredValue.VariStartAmount * 7)).ToShortDateString
                ' CalcCustomPeriod is called once for each property, so the two properties each
                ' hold the result of a separate call.
                Case "customperiod"
                    StoredValue.DiscreteValue = SyrotorDataAccess.CalcCustomPeriod()
                    StoredValue.RangeStart = SyrotorDataAccess.CalcCustomPeriod()

            End Select
            ' The end keyword is optional. When it is Nothing, RangeEnd keeps its existing value.
            ' The cases mirror the start block but use VariEndAmount as the offset.
            If Not StoredValue.VariEndType Is Nothing Then
                Select Case StoredValue.VariEndType.ToLower
                    Case "mass distrubution 1"
                        ' This uses the same n-1 index rule as the start block.
                        StoredValue.RangeEnd = CLS_MassCurrentVariableLinks(0)
                    Case "mass distrubution 2"
                        StoredValue.RangeEnd = CLS_MassCurrentVariableLinks(1)
                    Case "mass distrubution 3"
                        StoredValue.RangeEnd = CLS_MassCurrentVariableLinks(2)
                    Case "mass distrubution 4"
                        StoredValue.RangeEnd = CLS_MassCurrentVariableLinks(3)
                    Case "mass distrubution 5"
                        StoredValue.RangeEnd = CLS_MassCurrentVariableLinks(4)
                    Case "mass distrubution 6"
                        StoredValue.RangeEnd = CLS_MassCurrentVariableLinks(5)
                    Case "mass distrubution 7"
                        StoredValue.RangeEnd = CLS_MassCurrentVariableLinks(6)
                    Case "mass distrubution 8"
                        StoredValue.RangeEnd = CLS_MassCurrentVariableLinks(7)
                    Case "mass distrubution 9"
                        StoredValue.RangeEnd = CLS_MassCurrentVariableLinks(8)
                    Case "mass distrubution 10"
                        StoredValue.RangeEnd = CLS_MassCurrentVariableLinks(9)
                    Case "currentdate"
                        StoredValue.RangeEnd = Now.AddDays(StoredValue.VariEndAmount).ToShortDateString
                    Case "currentday"
                        ' Plain integer addition again, so values can fall outside the normal day,
                        ' month or year range.
                        StoredValue.RangeEnd = Now.Day + StoredValue.VariEndAmount
                    Case "currentmonth"
                        StoredValue.RangeEnd = Now.Month + StoredValue.VariEndAmount
                    Case "currentyear"
                        StoredValue.RangeEnd = Now.Year + StoredValue.VariEndAmount
                    Case "monthfirst"
                        StoredValue.RangeEnd = DateSerial(Now.Year, Now.Month, 1).AddMonths(StoredValue.VariEndAmount).ToShortDateString
                    Case "monthlast"
                        ' This is the same month-end chain as the start block, but here the result
                        ' is a short date string rather than a Date.
                        StoredValue.RangeEnd = DateSerial(Now.Year, Now.Month, 1).AddMonths(StoredValue.VariEndAmount).AddMonths(1).AddDays(-1).ToShortDateString
                    Case "space"
                        StoredValue.RangeEnd = " "
                    Case "isnull"
                        StoredValue.RangeEnd = Nothing
                    Case "sunday"
                        ' This is the same Sunday-based weekday arithmetic as the start block,
                        ' scaled by VariEndAmount weeks.
                        StoredValue.RangeEnd = Now.AddDays(0 - Now.DayOfWeek + (StoredValue.VariEndAmount * 7)).ToShortDateString
                    Case "monday"
                        StoredValue.RangeEnd = Now.AddDays(0 - Now.DayOfWeek + 1 + (StoredValue.VariEndAmount * 7)).ToShortDateString
                    Case "tuesday"
                        StoredValue.RangeEnd = Now.AddDays(0 - Now.DayOfWeek + 2 + (StoredValue.VariEndAmount * 7)).ToShortDateString
                    Case "wednesday"
                        StoredValue.RangeEnd = Now.AddDays(0 - Now.DayOfWeek + 3 + (StoredValue.VariEndAmount * 7)).ToShortDateString
                    Case "thursday"
                        StoredValue.RangeEnd = Now.AddDays(0 - Now.DayOfWeek + 4 + (StoredValue.VariEndAmount * 7)).ToShortDateString
                    Case "friday"
                        StoredValue.RangeEnd = Now.AddDays(0 - Now.DayOfWeek + 5 + (StoredValue.VariEndAmount * 7)).ToShortDateString
                    Case "saturday"
                        StoredValue.RangeEnd = Now.AddDays(0 - Now.DayOfWeek + 6 + (StoredValue.VariEndAmount * 7)).ToShortDateString
                    Case "customperiod"
                        ' This is a separate CalcCustomPeriod call from the ones made for
                        ' DiscreteValue and RangeStart.
                        StoredValue.RangeEnd = SyrotorDataAccess.CalcCustomPeriod()
                End Select
            End If


            ' Exit is logged under the same level condition as entry, and only when no exception
            ' occurred.
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", SyrotorIDnumber, "Exiting proceedure", "")
            End If
            Return StoredValue
        Catch ex As Exception
            ' Errors are logged whatever the configured level. The message and stack trace are
            ' recorded before ErrorHasHappened is raised with this routine's ID, and then Nothing
            ' is returned to the caller.
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", SyrotorIDnumber, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString())
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & SyrotorIDnumber.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return Nothing
        End Try
    End Function

End Class
