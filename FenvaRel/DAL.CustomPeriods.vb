' Keeps the Syrotor_Config_Custom_Period table in SeqNum order and turns its rows into a period
' string, all through the shared clsSQLCommand1. Each routine clears and refills that command's
' parameters itself, so callers need not reset it between calls. When a routine fails, it logs
' through LogEvent, raises ErrorHasHappened and returns False or Nothing instead of throwing.
' Option Strict Off lets raw reader values be compared with SDL enum members and lets Double
' results be stored in an Integer.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class DAL

#Region "Custom Period crap"

    ''' <summary>
    ''' Runs three UPDATE statements in turn, moving SeqNum values among SeqNum, SeqNum+1 and
    ''' SeqNum+10. It returns True once all three have run. If a later statement throws, the earlier
    ''' updates stay applied and the method returns False.
    ''' </summary>
    Public Function MoveCustomPeriodDown(ByVal SeqNum As Integer) As Boolean
        ' EventID tags every log entry and error message from this method.
        Dim EventID As Short = 2650

        ' Entry and exit trace entries are written only when the debug level reaches OMG. The exit
        ' entry sits in Finally, so it is logged on success and on failure alike.
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", EventID, "Entering proceedure", "")
        End If

        Try
            clsSQLCommand1.Parameters.Clear()
            clsSQLCommand1.Parameters.AddWithValue("@SeqNum", SeqNum)
            clsSQLCommand1.CommandText = "Update Syrotor_Config_Custom_Period set SeqNum = SeqNum +1 where SeqNum = @SeqNum"
            clsSQLCommand1.ExecuteNonQuery()
            ' Parameters are never removed between statements, so each later statement still sees
            ' every value added before it. The collection is cleared again only on success; after
            ' a failure, the next call's opening Clear resets it.
            clsSQLCommand1.Parameters.AddWithValue("@SeqNumPlus10", SeqNum + 10)
            clsSQLCommand1.CommandText = "Update Syrotor_Config_Custom_Period set SeqNum = @SeqNum Where SeqNum = @SeqNumPlus10"
            clsSQLCommand1.ExecuteNonQuery()
            clsSQLCommand1.Parameters.AddWithValue("@SeqNumPlus1", SeqNum + 1)
            clsSQLCommand1.CommandText = "Update Syrotor_Config_Custom_Period set SeqNum =@SeqNumPlus10 where SeqNum = @SeqNumPlus1"
            clsSQLCommand1.ExecuteNonQuery()
            clsSQLCommand1.Parameters.Clear()
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", EventID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error loading custom period SeqNum:" & EventID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", EventID, "Exiting proceedure", "")
            End If
        End Try

    End Function
    ''' <summary>
    ''' Takes SeqNum as Single and deletes every row with that value. It returns True even when no
    ''' row matched, because the ExecuteNonQuery row count is ignored. Only the exit trace entry is
    ''' written here.
    ''' </summary>
    Public Function DeleteCustomPeriod(ByVal SeqNum As Single) As Boolean
        Dim EventID As Short = 2660

        Try
            clsSQLCommand1.Parameters.Clear()
            clsSQLCommand1.Parameters.AddWithValue("@SeqNum", SeqNum)
            clsSQLCommand1.CommandText = "delete Syrotor_Config_Custom_Period where SeqNum =@SeqNum"
            clsSQLCommand1.ExecuteNonQuery()
            clsSQLCommand1.Parameters.Clear()
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", EventID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error calculating custom period ID:" & EventID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", EventID, "Exiting proceedure", "")
            End If
        End Try

    End Function

    Public Function CalcCustomPeriod() As String
        Dim Year As Integer
        Dim EventID As Short = 2670

        Dim clsReader As SqlDataReader = Nothing
        ' temp is set only for a matching row, so finding no row returns Nothing, the same as an
        ' error.
        Dim temp As String = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", EventID, "Entering proceedure", "")
        End If

        Try
            clsSQLCommand1.CommandText = "Select * from Syrotor_Config_Custom_Period order by SeqNum"
            clsReader = clsSQLCommand1.ExecuteReader
            While clsReader.Read
                ' The first row in SeqNum order whose range holds today wins. Ranges are built in
                ' the current year; one that runs past the year end, with an end before its
                ' start, is stretched across the year boundary. A 29 February day falls back to
                ' 28 February outside leap years.
                Dim StartDate As DateTime = New Date(Now.Year, CType(clsReader.Item("StartMonth"), Integer), Math.Min(CType(clsReader.Item("StartDay"), Integer), Date.DaysInMonth(Now.Year, CType(clsReader.Item("StartMonth"), Integer))))
                Dim EndDate As DateTime = New Date(Now.Year, CType(clsReader.Item("EndMonth"), Integer), Math.Min(CType(clsReader.Item("EndDay"), Integer), Date.DaysInMonth(Now.Year, CType(clsReader.Item("EndMonth"), Integer))))
                ' Worked example: a range from 1 Nov to 31 Jan, checked on 15 Dec 2024, starts as
                ' Start 2024-11-01 and End 2024-01-31. Today is after the start, so End becomes
                ' 2025-01-31. Checked on 10 Jan 2024 instead, today is before the start, so Start
                ' becomes 2023-11-01.
                If EndDate < StartDate Then
                    If DateDiff(DateInterval.Day, StartDate, Now) >= 0 Then
                        EndDate = EndDate.AddYears(1)
                    Else
                        StartDate = StartDate.AddYears(-1)
                    End If
                End If
                ' DateDiff by day truncates any partial day. The range therefore includes all of
                ' its start day and all of its end day.
                If DateDiff(DateInterval.Day, StartDate, Now) >= 0 Then
                    If DateDiff(DateInterval.Day, EndDate, Now) <= 0 Then
                        ' A year prefix is built from the row's settings. Two uses the last two
                        ' characters of the year: "2024" gives 24, or 25 with Add. Four uses the
                        ' full year: with Subtract it gives 2023. If PreChange matches none of the
                        ' three cases, Year keeps its earlier value.
                        If clsReader.Item("PreAdd") <> SDL.AddDigits.None Then
                            If clsReader.Item("PreAdd") = SDL.AddDigits.Two Then
                                If clsReader.Item("PreChange") = SDL.ChangeDigit.Add Then
                                    Year = CDbl(Now.Year.ToString.Substring(2)) + 1
                                ElseIf clsReader.Item("PreChange") = SDL.ChangeDigit.Subtract Then
                                    Year = CDbl(Now.Year.ToString.Substring(2)) - 1
                                ElseIf clsReader.Item("PreChange") = SDL.ChangeDigit.None Then
                                    Year = CInt(Now.Year.ToString.Substring(2))
                                End If
                            ElseIf clsReader.Item("PreAdd") = SDL.AddDigits.Four Then
                                If clsReader.Item("PreChange") = SDL.ChangeDigit.Add Then
                                    Year = Now.Year + 1
                                ElseIf clsReader.Item("PreChange") = SDL.ChangeDigit.Subtract Then
                                    Year = Now.Year - 1
                                ElseIf clsReader.Item("PreChange") = SDL.ChangeDigit.None Then
                                    Year = Now.Year
                                End If
                            End If
                            temp = Year.ToString
                        End If
                        ' The row's Value always follows the prefix. For example, prefix 25 and
                        ' Value Q1 give 25Q1. With no prefix, temp is Nothing, and VB
                        ' concatenation treats it as empty.
                        temp += clsReader.Item("Value")
                        ' The suffix follows the same Two/Four and Add/Subtract/None rules as the
                        ' prefix and is appended after Value.
                        If clsReader.Item("PostAdd") <> SDL.AddDigits.None Then
                            If clsReader.Item("PostAdd") = SDL.AddDigits.Two Then
                                If clsReader.Item("PostChange") = SDL.ChangeDigit.Add Then
                                    Year = CDbl(Now.Year.ToString.Substring(2)) + 1
                                ElseIf clsReader.Item("PostChange") = SDL.ChangeDigit.Subtract Then
                                    Year = CDbl(Now.Year.ToString.Substring(2)) - 1
                                ElseIf clsReader.Item("PostChange") = SDL.ChangeDigit.None Then
                                    Year = CInt(Now.Year.ToString.Substring(2))
                                End If
                            ElseIf clsReader.Item("PostAdd") = SDL.AddDigits.Four Then
                                If clsReader.Item("PostChange") = SDL.ChangeDigit.Add Then
                                    Year = Now.Year + 1
                                ElseIf clsReader.Item("PostChange") = SDL.ChangeDigit.Subtract Then
                                    Year = Now.Year - 1
                                ElseIf clsReader.Item("PostChange") = SDL.ChangeDigit.None Then
                                    Year = Now.Year
                                End If
                            End If
                            temp += Year.ToString
                        End If
                        ' Leaving at the first match means that when ranges overlap, the row with
                        ' the lower SeqNum wins.
                        Exit While
                    End If
                End If
            End While
            ' The reader is closed before returning so the shared command's connection is free for
            ' the next query. The Catch block closes it as well.
            clsReader.Close()
            Return temp
        Catch ex As Exception
            If clsReader IsNot Nothing Then
                If clsReader.IsClosed = False Then
                    clsReader.Close()
                End If
            End If
            LogEvent(0, "DAL", EventID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error calculating custom period ID:" & EventID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", EventID, "Exiting proceedure", "")
            End If
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Signature of ErrorHasHappened: a headline message, the exception message, the stack trace
    ''' and a Halt flag. Every raise in this class passes False for Halt.
    ''' </summary>
    Public Delegate Sub ErrorHasHappenedEventHandler(ByVal MSG As String, ByVal MSG2 As String, ByVal Stack As String, ByVal Halt As Boolean)
End Class
