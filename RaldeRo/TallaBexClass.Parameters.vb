' Loads stored parameter values into the shared CLS_CrystalReport, and can then show that report
' in a preview window or refresh its saved data. ApplyParameters goes through the report's
' parameter fields. It takes the values stored for one item from SyrotorDataAccess, or for ODBC
' import rows reads them from an external data source, and replaces each field's CurrentValues.
' ShowPreview and RefreshReport then work on that same report instance. When CLS_UserStopped is
' set, all three methods return True at once. On an exception each one logs it, raises
' ErrorHasHappened and returns False.
Imports System.Data.Odbc
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports PDFTechLib

Partial Public Class TallaBexClass

    ''' <summary>
    ''' Returns True when every qualifying parameter was set, or when the user has stopped. Returns
    ''' False after any exception, and fields handled before the failure keep their new values.
    ''' </summary>
    Public Function ApplyParameters(ByVal ItemIDNum As Int16) As Boolean
        ' An early return here comes before the Try, so neither the entry nor the exit trace is
        ' written.
        If CLS_UserStopped = True Then Return True
        ' Each method has its own ID (3208, 3210, 3220), which tags its log entries and error
        ' messages.
        Dim UpdateID As Int16 = 3208
        ' Trace entries are written only at OMG level or above.
        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Entering proceedure", "")
        Try
            ' Only main-report fields are filled (blank ReportName), and only if they are in use,
            ' are not named with a "pm-" prefix, and are discrete or range kind. Every other field
            ' keeps whatever values it already had.
            For Each ReportParm As ParameterField In CLS_CrystalReport.ParameterFields
                If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Found parm in report:" & ReportParm.Name, "")

                If ReportParm.ReportName = "" Then
                    If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Parm has no report name", "")
                    If Not ReportParm.ParameterFieldUsage2 = ParameterFieldUsage2.NotInUse Then
                        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Parm in use", "")
                        ' The comparison ignores case. For example, "PM-Total" gives Left "PM-",
                        ' which lowers to "pm-", so the field is skipped. A name shorter than
                        ' three characters, such as "Pm", never matches.
                        If Not Left(ReportParm.Name, 3).ToLower = "pm-" Then
                            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Parm is not pm-", "")
                            If ReportParm.DiscreteOrRangeKind = DiscreteOrRangeKind.DiscreteValue Then
                                If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Found discrete parm", "")
                                ' Each row returned for this item and parameter name adds zero or
                                ' more values to one collection. After the loop, that collection
                                ' replaces the field's current values in full.
                                Dim ThisParameterData() As FenvaRel.SDL.DBParameterObject = SyrotorDataAccess.GetParameterData(ItemIDNum, ReportParm.Name, FenvaRel.SDL.ParmKind.Discrete)
                                Dim CRParmNewValue As New ParameterValues
                                For Each ParmValueResult As FenvaRel.SDL.DBParameterObject In ThisParameterData
                                    ' Rows marked "ODBC Import" ignore their own stored value.
                                    ' Instead they take one discrete value per row from the item's
                                    ' import source.
                                    If ParmValueResult.VariStartType.Trim = "ODBC Import" Then
                                        ' Because of Using, the connection is disposed even when
                                        ' the query throws and control jumps to the Catch.
                                        Using SourceConnection As New System.Data.Odbc.OdbcConnection
                                            Dim ThisItem As FenvaRel.SDL.ItemDetail = SyrotorDataAccess.GetItemObject(ItemIDNum)
                                            ' The connection is built from the item's DSN, user
                                            ' name and password, fetched again for each import
                                            ' row.
                                            SourceConnection.ConnectionString = "DSN=" & ThisItem.ImportDSNName & ";UID=" & ThisItem.ImportUserName & ";PWD=" & ThisItem.ImportPassword & ";"
                                            SourceConnection.Open()

                                            Dim SourceCommand As Data.Odbc.OdbcCommand
                                            Dim SourceReader As Data.Odbc.OdbcDataReader
                                            Dim SQLCode As String = Nothing
                                            ' IndexOf finds "SP:" anywhere in the text, not only
                                            ' at the start, and Replace removes every occurrence.
                                            ' For example, "SP:GetCodes" runs "EXEC [GetCodes]".
                                            If ThisItem.ImportTable.IndexOf("SP:") >= 0 Then
                                                'execute a stored proc to return data
                                                SourceReader = Nothing
                                                SourceCommand = New Odbc.OdbcCommand("", SourceConnection)
                                                ' Doubling any "]" keeps the procedure name inside
                                                ' one bracketed identifier.
                                                SourceCommand.CommandText = "EXEC [" & ThisItem.ImportTable.Replace("SP:", "").Replace("]", "]]") & "]"
                                                SourceReader = SourceCommand.ExecuteReader()

                                                While SourceReader.Read()
                                                    Dim CRNewParm As New ParameterDiscreteValue
                                                    ' The value is read by column name from each result
                                                    ' row. A missing ImportField column therefore throws
                                                    ' and ends the whole method with False.
                                                    CRNewParm.Value = SourceReader(ThisItem.ImportField)
                                                    CRParmNewValue.Add(CRNewParm)
                                                End While
                                                SourceReader.Close()
                                            Else
                                                'otherwise build SQL from the table, field and optional filter
                                                Dim UseFilterParm As Boolean = False
                                                SQLCode = "SELECT [" & ThisItem.ImportField.Replace("]", "]]") & "] FROM [" & ThisItem.ImportTable.Replace("]", "]]") & "] "
                                                ' The WHERE clause is added only when the filter
                                                ' field, condition and value are all non-empty. For
                                                ' example, field "Region", condition "=" and value
                                                ' "West" on table "Sales", field "Code" give SELECT
                                                ' [Code] FROM [Sales] WHERE [Region] = ? with "West"
                                                ' bound to the marker.
                                                If Not ThisItem.ImportFilterField = "" Then
                                                    If Not ThisItem.ImportFilterCondition = "" Then
                                                        If Not ThisItem.ImportFilter = "" Then
                                                            SQLCode = SQLCode & "WHERE [" & ThisItem.ImportFilterField.Replace("]", "]]") & "] " & ThisItem.ImportFilterCondition & " ?"
                                                            UseFilterParm = True
                                                        End If
                                                    End If
                                                End If

                                                SourceReader = Nothing
                                                SourceCommand = New Odbc.OdbcCommand(SQLCode, SourceConnection)
                                                ' ODBC binds parameters by position to the "?"
                                                ' marker, so the "@Filter" name has no effect on
                                                ' matching.
                                                If UseFilterParm Then SourceCommand.Parameters.AddWithValue("@Filter", ThisItem.ImportFilter)
                                                SourceReader = SourceCommand.ExecuteReader()

                                                While SourceReader.Read()
                                                    Dim CRNewParm As New ParameterDiscreteValue
                                                    CRNewParm.Value = SourceReader(ThisItem.ImportField)
                                                    CRParmNewValue.Add(CRNewParm)
                                                End While
                                                SourceReader.Close()

                                            End If


                                            SourceConnection.Close()
                                        End Using
                                    Else
                                        Dim CRNewParm As New ParameterDiscreteValue
                                        ' Non-import rows pass through ApplyDynamicVariables, and
                                        ' the discrete value of the returned object is used.
                                        Dim ParmResult As FenvaRel.SDL.DBParameterObject = ApplyDynamicVariables(ParmValueResult)
                                        Dim ParmFinal As String = ParmResult.DiscreteValue
                                        ' A Nothing result adds no value. Instead it flags the
                                        ' whole collection as having no value, even if other rows
                                        ' added values.
                                        If ParmFinal Is Nothing Then
                                            CRParmNewValue.IsNoValue = True
                                        Else
                                            CRNewParm.Value = ParmFinal.ToString()
                                            CRParmNewValue.Add(CRNewParm)
                                        End If
                                    End If


                                Next

                                ReportParm.CurrentValues = CRParmNewValue
                            Else
                                If ReportParm.DiscreteOrRangeKind = DiscreteOrRangeKind.RangeValue Then
                                    If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Found range parm", "")
                                    ' Range rows are fetched with ParmKind.Range, and each row
                                    ' becomes one ParameterRangeValue.
                                    Dim ThisParameterData() As FenvaRel.SDL.DBParameterObject = SyrotorDataAccess.GetParameterData(ItemIDNum, ReportParm.Name, FenvaRel.SDL.ParmKind.Range)
                                    Dim CRParmNewValue As New ParameterValues
                                    For Each ParmValueResult As FenvaRel.SDL.DBParameterObject In ThisParameterData
                                        Dim CRNewParm As New ParameterRangeValue
                                        ' ApplyDynamicVariables is called once here for the start
                                        ' and again below for the end, each time with the same
                                        ' original row.
                                        Dim ParmResultStart As FenvaRel.SDL.DBParameterObject = ApplyDynamicVariables(ParmValueResult)
                                        Dim ParmFinalStart As String = ParmResultStart.RangeStart
                                        ' A Nothing start leaves the lower end open by using
                                        ' NoBound. Any value it has is ignored.
                                        If ParmFinalStart Is Nothing Then
                                            CRNewParm.LowerBoundType = RangeBoundType.NoBound
                                        Else
                                            ' When the stored start type is NoBound, no start
                                            ' value is set. The bound type is still copied across.
                                            If Not ParmValueResult.RangeStartType = FenvaRel.SDL.RangeType.NoBound Then
                                                CRNewParm.StartValue = ParmFinalStart.ToString()
                                            End If
                                            ' The stored RangeType is assigned straight to
                                            ' Crystal's RangeBoundType, so it is converted by its
                                            ' underlying value.
                                            CRNewParm.LowerBoundType = ParmValueResult.RangeStartType
                                        End If

                                        Dim ParmResultEnd As FenvaRel.SDL.DBParameterObject = ApplyDynamicVariables(ParmValueResult)
                                        Dim ParmFinalEnd As String = ParmResultEnd.RangeEnd
                                        ' Unlike a missing start, a missing end does not open the
                                        ' upper bound. It marks the whole collection as having no
                                        ' value, and the range is still added.
                                        If ParmFinalEnd Is Nothing Then
                                            CRParmNewValue.IsNoValue = True
                                        Else
                                            If Not ParmValueResult.RangeEndType = FenvaRel.SDL.RangeType.NoBound Then
                                                CRNewParm.EndValue = ParmFinalEnd.ToString()
                                            End If
                                            CRNewParm.UpperBoundType = ParmValueResult.RangeEndType
                                        End If

                                        CRParmNewValue.Add(CRNewParm)

                                    Next
                                    ReportParm.CurrentValues = CRParmNewValue
                                Else

                                End If
                            End If
                        Else
                            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Parm has PM-", "")
                        End If
                    Else
                        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Parm not in use", "")
                    End If
                Else
                    If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Parm belongs to report:" & ReportParm.ReportName, "")
                End If
            Next
            Return True
        Catch ex As Exception
            ' Errors are logged whatever the log level, with the stack trace as detail.
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString())
            ' The True flag is passed to every error raised in this class's methods.
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & UpdateID.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        Finally
            ' Because this is in Finally, the exit trace is written after both a successful return
            ' and an error return.
            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Exiting proceedure", "")
        End Try
    End Function

    ''' <summary>
    ''' Returns True once the window is shown, or at once when the user has stopped.
    ''' </summary>
    Public Function ShowPreview() As Boolean
        If CLS_UserStopped = True Then Return True
        Dim UpdateID As Int16 = 3210
        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Entering proceedure", "")
        Try
            ' Show is not modal, so the method returns while the window stays open. The viewer
            ' holds the same CLS_CrystalReport that ApplyParameters filled.
            Dim F1 As New frmPreview
            F1.CrystalReportViewer1.ReportSource = CLS_CrystalReport
            F1.Show()

            ' Unlike ApplyParameters, the exit trace is written only on the success path, not
            ' after an exception.
            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Exiting proceedure", "")
            Return True
        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString())
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & UpdateID.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True even when nothing was refreshed, and False only after an exception.
    ''' </summary>
    Public Function RefreshReport() As Boolean
        If CLS_UserStopped = True Then Return True
        Dim UpdateID As Int16 = 3220
        If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Entering proceedure", "")
        Try
            ' Refresh runs only when the report has saved data. Otherwise the report is left
            ' untouched.
            If CLS_CrystalReport.HasSavedData = True Then
                CLS_CrystalReport.Refresh()
            End If

            If CLS_SystemLogLevel >= FenvaRel.SDL.SystemLogLevel.OMG Then SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Exiting proceedure", "")
            Return True
        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", UpdateID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString())
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & UpdateID.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        End Try
    End Function


End Class
