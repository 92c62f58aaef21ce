' Wraps one Crystal Reports document that is loaded from a report file, has its data source
' connections rewired from stored connection data, and exposes its main-report parameters to the
' caller. The constructor unlocks and connects the data access object and can show a progress
' form. Callers then set an export folder, either directly or through a group load, and call
' LoadRPTIDNum, which opens the report and applies connection settings. GetDatasourceConnections
' and GetAllParameterInfo read from whichever report was last loaded into the shared document, so
' they need a successful load first. A stop request from the progress form sets a flag that makes
' most loading methods return True at once. Failures are logged and reported through the
' ErrorHasHappened event instead of being thrown.
Imports System
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports FenvaRel
Imports System.Net.Mail
Imports System.IO
Imports System.Data.Odbc
Imports TechnoScribe.bcl.jsn
Imports TechnoScribe.bcl.xcel

Partial Public Class TallaBexClass
    ''' <summary>
    ''' Raised from every catch block with a title built from the method's ErrNum, the exception
    ''' message, its stack trace and True. Callers learn of failures here because the methods catch
    ''' the exceptions and return False or Nothing.
    ''' </summary>
    Public Event ErrorHasHappened As ErrorHasHappenedEventHandler
    Private SyrotorDataAccess As FenvaRel.DAL
    Private SyrotorStructDef As FenvaRel.SDL

    ''' <summary>
    ''' The single report instance every method works on. OpenReport loads into it in place, so
    ''' connection and parameter reads reflect the last file loaded.
    ''' </summary>
    Public CLS_CrystalReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument

    ''' <summary>
    ''' Stored by SetScheduleID and zero until that is called.
    ''' </summary>
    Dim CLS_CurrentScheduleIDNum As Int16 = 0
    Dim CLS_ProcessInfo As FenvaRel.SDL.ProcessInfo
    Dim CLS_TimerMultipler As Int16 = 60
    Dim CLS_MasterExportPath As String = Nothing
    Dim CLS_RescheduleGroup As Boolean = False
    ''' <summary>
    ''' Compared with the OMG level before each entering and exiting trace. It keeps its default
    ''' value until the constructor reads DebugLevel from the software settings.
    ''' </summary>
    Dim CLS_SystemLogLevel As SDL.SystemLogLevel
    Dim CLS_DisplayProgress As Boolean
    Dim WithEvents CLS_FormProgress As frmProgress
    ''' <summary>
    ''' Set by the progress form's stop event. Once it is True, most loading methods return True
    ''' immediately. Nothing in this class sets it back to False, so a caller must reset it to reuse
    ''' the object.
    ''' </summary>
    Public CLS_UserStopped As Boolean = False

    Dim CLS_DatabaseConnection As New OdbcConnection
    ''' <summary>
    ''' Upper bound 10, so the array holds eleven strings.
    ''' </summary>
    Dim CLS_MassCurrentVariableLinks(10) As String
    Dim CLS_MassIdString As String

    ''' <summary>
    ''' Creates the data access objects before anything else because even the entering trace logs
    ''' through them. Unlock and connect failures are raised with ErrNum, then caught, logged and
    ''' reported through the event. Construction therefore still completes, and only the
    ''' ErrorHasHappened event tells a caller that the object is not connected.
    ''' </summary>
    Public Sub New(ByVal ShowPrgress As Boolean, ByVal LoadLocalUserSettings As Boolean)
        Dim ErrNum As Int16 = 3015
        'Version : 1001
        'E: Beginning Code

        'A: Module Objects
        SyrotorDataAccess = New DAL
        SyrotorStructDef = New SDL
        'E: Module Objects

        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
            ' The log level still holds the field's default here, since it is loaded from settings
            ' further down, so whether this trace appears depends on that default.
            SyrotorDataAccess.LogEvent(0, "CR12", ErrNum, "Entering proceedure")
        End If
        Try
            'VersionMarker 1003

            If SyrotorDataAccess.Unlock("YOUR-UNLOCK-CODE") = True Then

                'E: Establish Database Connection
                If SyrotorDataAccess.Connect(LoadLocalUserSettings) = True Then

                    'A: Show Progress
                    If ShowPrgress = True Then
                        ' Recorded so that later methods such as LoadGrpIDNum touch the form only
                        ' when it exists.
                        CLS_DisplayProgress = True
                        CLS_FormProgress = New frmProgress
                        CLS_FormProgress.Show()
                    End If
                    'E: Show Progress

                    'A:Get System Settings
                    CLS_SystemLogLevel = SyrotorDataAccess.clsCurrentSoftwareSettings.DebugLevel

                    'E:Get System Settings
                    'E: Set Global Objects
                Else
                    ' Raising inside the Try sends control to the catch block below, which logs
                    ' and raises ErrorHasHappened instead of letting the constructor throw.
                    Err.Raise(ErrNum, , "registration failed")
                End If
            Else
                Err.Raise(ErrNum, , "unlock failed")
            End If

        Catch ex As Exception
            SyrotorDataAccess.LogEvent(0, "CR12", ErrNum, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrNum.ToString, ex.Message, ex.StackTrace.ToString, True)
        Finally
            ' By now the log level may have been loaded from settings, so the exiting trace can
            ' appear even when the entering one did not.
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                SyrotorDataAccess.LogEvent(0, "CR12", ErrNum, "Exiting proceedure")
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Only copies the number into a field. Unlike the loading methods, it does not check the stop
    ''' flag.
    ''' </summary>
    Public Sub SetScheduleID(ByVal SchedIDNum As Int16)
        Dim ErrNum As Int16 = 3014
        'Version : 1000
        'E: Beginning Code
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
            SyrotorDataAccess.LogEvent(0, "CR12", ErrNum, "Entering proceedure")
        End If
        Try
            CLS_CurrentScheduleIDNum = SchedIDNum
        Catch ex As Exception
            SyrotorDataAccess.LogEvent(0, "CR12", ErrNum, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrNum.ToString, ex.Message, ex.StackTrace.ToString, True)
        End Try
    End Sub
    Public Function SetMasterExportPath(ByVal MasterExportPath As String) As Boolean
        ' Returns True without creating anything once the user has stopped, so True does not prove
        ' that the folder exists.
        If CLS_UserStopped = True Then Return True
        Dim ErrNum As Int16 = 3020
        'Version : 1000
        'E: Beginning Code
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
            SyrotorDataAccess.LogEvent(0, "CR12", ErrNum, "Entering proceedure")
        End If
        Try
            ' Builds the folder under the user temp directory, whose path ends in a separator. For
            ' example, with a temp path of C:\Temp\ and an argument of Batch7, the result is
            ' C:\Temp\PCS Programming\Batch7.
            CLS_MasterExportPath = Path.GetTempPath() & "PCS Programming\" & MasterExportPath
            ' Creates any missing parent folders and does nothing when the folder already exists,
            ' so repeated calls with the same name succeed.
            Directory.CreateDirectory(CLS_MasterExportPath)

            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                SyrotorDataAccess.LogEvent(0, "CR12", ErrNum, "Exiting proceedure")
            End If
            Return True
        Catch ex As Exception
            SyrotorDataAccess.LogEvent(0, "CR12", ErrNum, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrNum.ToString, ex.Message, ex.StackTrace.ToString, True)
            ' The field may already hold the new path even though creating the folder failed.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' RPTIDNum is passed ByRef but only read. Viewer mode tries the report's public path first and
    ''' falls back to its regular path only when OpenReport reports failure; normal mode uses the
    ''' regular path alone. Connection settings are applied only after a successful open, and the
    ''' result is True only when both steps succeed.
    ''' </summary>
    Public Function LoadRPTIDNum(ByRef RPTIDNum As Int16, Optional ByVal ViewerMode As Boolean = False) As Boolean
        If CLS_UserStopped = True Then
            Return True
        End If
        Dim ErrNum As Int16 = 3015
        'Version : 1003
        'E: Beginning Code
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
            SyrotorDataAccess.LogEvent(RPTIDNum, "CR12", ErrNum, "Entering proceedure")
        End If
        ' Recorded before the Try so that every later trace and error log, including those written
        ' by OpenReport and ApplyConnectionProperties, carries this report number.
        CLS_ProcessInfo.CurrentRptIdNum = RPTIDNum

        Try

            If ViewerMode = True Then
                ' GetRptMain is called again for each path tried, so the fallback makes a second
                ' lookup.
                If OpenReport(SyrotorDataAccess.GetRptMain(RPTIDNum).PublicPath) = True Then
                    If ApplyConnectionProperties(RPTIDNum) = True Then
                        Return True
                    Else
                        Return False
                    End If
                ElseIf OpenReport(SyrotorDataAccess.GetRptMain(RPTIDNum).Path) = True Then
                    If ApplyConnectionProperties(RPTIDNum) = True Then
                        Return True
                    Else
                        Return False
                    End If
                End If
                ' Reached when neither the public path nor the regular path opened.
                Return False
            Else
                If OpenReport(SyrotorDataAccess.GetRptMain(RPTIDNum).Path) = True Then
                    If ApplyConnectionProperties(RPTIDNum) = True Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            End If

        Catch ex As Exception
            SyrotorDataAccess.LogEvent(RPTIDNum, "CR12", ErrNum, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrNum.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        Finally
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                SyrotorDataAccess.LogEvent(RPTIDNum, "CR12", ErrNum, "Exiting proceedure")
            End If
        End Try
    End Function
    ''' <summary>
    ''' Sets up a processing group. It stores the group number and reschedule flag, builds the same
    ''' temp-based export folder as SetMasterExportPath, and shows the group number on the progress
    ''' form when one is displayed.
    ''' </summary>
    Public Function LoadGrpIDNum(ByVal ProGrpNum As Int16, ByVal MasterExportPath As String, ByVal Reschedule As Boolean) As Boolean
        If CLS_UserStopped = True Then Return True
        Dim ErrNum As Int16 = 3025
        'Version : 1002
        'E: Beginning Code
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
            SyrotorDataAccess.LogEvent(ProGrpNum, "CR12", ErrNum, "Entering proceedure")
        End If
        Try

            CLS_ProcessInfo.ProGrpID = ProGrpNum
            CLS_RescheduleGroup = Reschedule
            'VersionMarker 1003 </fix>
            CLS_MasterExportPath = Path.GetTempPath() & "PCS Programming\" & MasterExportPath
            Directory.CreateDirectory(CLS_MasterExportPath)

            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                SyrotorDataAccess.LogEvent(ProGrpNum, "CR12", ErrNum, "Set master export path to: " & CLS_MasterExportPath)
            End If


            ' The form exists only when the constructor was asked to show progress, which is why
            ' the display flag is checked first.
            If CLS_DisplayProgress = True Then CLS_FormProgress.txtGroupNumber.Text = ProGrpNum.ToString
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                SyrotorDataAccess.LogEvent(ProGrpNum, "CR12", ErrNum, "Exiting proceedure")
            End If
            Return True

        Catch ex As Exception
            SyrotorDataAccess.LogEvent(ProGrpNum, "CR12", ErrNum, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrNum.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        End Try
    End Function
    Public Function CloseProgress() As Boolean
        ' Disposes the progress form if one was created. The function sets no result, so it
        ' returns False.
        If CLS_FormProgress IsNot Nothing Then CLS_FormProgress.Dispose()
    End Function
    Public Function CloseReportDocument() As Boolean
        ' Disposes the shared report document. The field still refers to the disposed document
        ' afterwards, and the function returns the default False.
        CLS_CrystalReport.Dispose()
    End Function
    ''' <summary>
    ''' Runs when the progress form raises UserWantsToStop and always logs, whatever the log level.
    ''' Work already underway finishes its current step, because the flag is checked only at the
    ''' start of methods.
    ''' </summary>
    Public Sub UserWantsToStopProcessing() Handles CLS_FormProgress.UserWantsToStop
        Dim ErrNum As Int16 = 3200

        CLS_UserStopped = True
        SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "User requested to stop processing.")
    End Sub
    ''' <summary>
    ''' Flattens the connections of the loaded report and its subreports into one array. Main
    ''' entries come first with Source M, numbered by position and named by server name. Each
    ''' subreport's entries follow with Source S, numbered from zero within that subreport and named
    ''' by the subreport. For example, two main connections and a subreport Sub1 with one connection
    ''' give M/0, M/1 and S/0/Sub1. ApplyConnectionProperties relies on these numbers and names to
    ''' find each connection again.
    ''' </summary>
    Public Function GetDatasourceConnections() As SDL.CRConnectionInfo()
        Dim ErrNum As Int16 = 3120
        Dim IncreaseIndex As Int16
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Entering proceedure")
        End If
        Try
            Dim ConnectionInfo() As SDL.CRConnectionInfo
            ' Sized exactly to the main connection count. With no main connections the upper bound
            ' is -1, which yields an empty array that the subreport loop can still grow.
            ReDim ConnectionInfo(CLS_CrystalReport.DataSourceConnections.Count - 1)
            For Each ConInfo As CrystalDecisions.Shared.IConnectionInfo In CLS_CrystalReport.DataSourceConnections
                ConnectionInfo(IncreaseIndex).Source = "M"
                ConnectionInfo(IncreaseIndex).ConnectionNum = IncreaseIndex
                ConnectionInfo(IncreaseIndex).ConnectionName = ConInfo.ServerName
                ConnectionInfo(IncreaseIndex).ServerName = ConInfo.ServerName
                ConnectionInfo(IncreaseIndex).DatabaseName = ConInfo.DatabaseName
                ConnectionInfo(IncreaseIndex).IntegradedSecurity = ConInfo.IntegratedSecurity
                ConnectionInfo(IncreaseIndex).UserName = ConInfo.UserID
                IncreaseIndex += 1
            Next
            If CLS_CrystalReport.Subreports.Count > 0 Then
                Dim SUBCount As Single

                For Each CRSubRPt As CrystalDecisions.CrystalReports.Engine.ReportDocument In CLS_CrystalReport.Subreports
                    ' Reset for each subreport so that its connection numbers start at zero,
                    ' matching the subreport's own DataSourceConnections index.
                    SUBCount = 0
                    For Each ConInfo As CrystalDecisions.Shared.IConnectionInfo In CRSubRPt.DataSourceConnections
                        ' Grows the array by one slot at a time and keeps the entries already
                        ' filled.
                        ReDim Preserve ConnectionInfo(IncreaseIndex)
                        ConnectionInfo(IncreaseIndex).Source = "S"
                        ConnectionInfo(IncreaseIndex).ConnectionNum = SUBCount
                        ConnectionInfo(IncreaseIndex).ConnectionName = CRSubRPt.Name
                        ConnectionInfo(IncreaseIndex).ServerName = ConInfo.ServerName
                        ConnectionInfo(IncreaseIndex).DatabaseName = ConInfo.DatabaseName
                        ConnectionInfo(IncreaseIndex).IntegradedSecurity = ConInfo.IntegratedSecurity
                        ConnectionInfo(IncreaseIndex).UserName = ConInfo.UserID
                        IncreaseIndex += 1
                        SUBCount += 1
                    Next
                Next
            End If
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Exiting proceedure")
            End If
            Return ConnectionInfo
        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrNum.ToString, ex.Message, ex.StackTrace.ToString, True)
            ' A Nothing result makes the For Each in ApplyConnectionProperties throw, which that
            ' method catches and turns into False.
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Collects prompts for the parameters the caller must fill. Only main-report parameters whose
    ''' usage value is not 2 and whose name does not start with pm- in any letter case are kept.
    ''' Each kept parameter gets its name, prompt, value type, prompting type, multi-value flag and
    ''' default values as strings. The array grows by one per kept parameter and stays Nothing when
    ''' none qualify, so callers must handle Nothing as well as errors.
    ''' </summary>
    Public Function GetAllParameterInfo() As FenvaRel.SDL.ParameterObject()
        Dim ErrNum As Int16 = 3130
        'Version : 1000
        'E: Beginning Code
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Entering proceedure")
        End If
        Dim ReturnObject() As FenvaRel.SDL.ParameterObject = Nothing
        Dim ObjectCount As Int16
        'A:discreet variables
        Dim CRValues As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim CRValueRange As New CrystalDecisions.Shared.ParameterRangeValue
        Try
            For Each CRParameter As CrystalDecisions.Shared.ParameterField In CLS_CrystalReport.ParameterFields
                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                    SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Found Parm:" & CRParameter.Name)
                End If
                ' An empty report name marks a parameter of the main report; subreport parameters
                ' are only logged.
                If CRParameter.ReportName = "" Then
                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                        SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Parm is in main report")
                    End If
                    If CRParameter.ParameterFieldUsage2 <> 2 Then
                        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Parm found is in use.")
                        End If
                        ' Left and ToLower make the pm- test case-insensitive, so PM-Date and
                        ' pm-date are both skipped. Names shorter than three characters are
                        ' compared whole.
                        If Left(CRParameter.Name, 3).ToLower <> "pm-" Then
                            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Parm is not pm-")
                            End If
                            ' ObjectCount advances only for kept parameters, so the array has no
                            ' gaps.
                            ReDim Preserve ReturnObject(ObjectCount)

                            ReturnObject(ObjectCount).Name = CRParameter.Name
                            ReturnObject(ObjectCount).Prompt = CRParameter.PromptText
                            ReturnObject(ObjectCount).ParmType = CRParameter.ParameterValueType
                            ReturnObject(ObjectCount).ParmKind = CRParameter.PromptingType
                            ReturnObject(ObjectCount).AllowMultiValues = CRParameter.EnableAllowMultipleValue
                            ReturnObject(ObjectCount).ReportName = CRParameter.ReportName

                            ' Prompting type 0 is logged as discrete and 1 as range. Any other
                            ' value keeps the parameter but leaves its DefaultValues unset.
                            If CRParameter.PromptingType = 0 Then

                                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                                    SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Found Discrete")
                                End If

                                ' A parameter with no default values gets an upper bound of -1,
                                ' which is an empty array.
                                ReDim ReturnObject(ObjectCount).DefaultValues(CRParameter.DefaultValues.Count - 1)

                                Dim p1 As Int16
                                For p1 = 0 To CRParameter.DefaultValues.Count - 1
                                    CRValues = CRParameter.DefaultValues(p1)
                                    ReturnObject(ObjectCount).DefaultValues(p1) = Convert.ToString(CRValues.Value)
                                Next
                            ElseIf CRParameter.PromptingType = 1 Then

                                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                                    SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Found Range")
                                End If

                                ' Copies the defaults the same way as the discrete branch.
                                ReDim ReturnObject(ObjectCount).DefaultValues(CRParameter.DefaultValues.Count - 1)

                                Dim p1 As Int16
                                For p1 = 0 To CRParameter.DefaultValues.Count - 1
                                    CRValues = CRParameter.DefaultValues(p1)
                                    ReturnObject(ObjectCount).DefaultValues(p1) = Convert.ToString(CRValues.Value)
                                Next
                            End If
                            ObjectCount += 1
                        Else
                            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Parm is pm-")
                            End If
                        End If
                    Else
                        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Parm not in use")
                        End If
                    End If
                Else
                    If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                        SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Parm is in sub report:" & CRParameter.ReportName)
                    End If
                End If
                If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                    SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Moving to next parm")
                End If
            Next
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Exiting proceedure")
            End If
            Return ReturnObject
        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrNum.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Loads the file into the shared document, replacing whatever report it held, then turns off
    ''' saving data and preview pictures in the report options.
    ''' </summary>
    Public Function OpenReport(ByVal FileName As String) As Boolean
        If CLS_UserStopped = True Then Return True
        Dim ErrNum As Int16 = 3200


        'Version : 1002
        'E: Beginning Code
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Entering proceedure (Load Report:" & FileName & ")")
        End If

        Try

            'VersionMarker 1002 </fix>
            CLS_CrystalReport.Load(FileName)

            CLS_CrystalReport.ReportOptions.EnableSaveDataWithReport = False
            CLS_CrystalReport.ReportOptions.EnableSavePreviewPicture = False
            Return True
        Catch ThreadAbort As Threading.ThreadAbortException
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Thread Aborting", Nothing)
        Catch ThreadInterrupted As Threading.ThreadInterruptedException
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Thread Aborting", Nothing)
        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Error in proceedure: (Load Report:" & FileName & ")" & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrNum.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        Finally
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Exiting proceedure")
            End If
        End Try
    End Function
    ''' <summary>
    ''' Points every connection of the loaded report at the settings stored for ReportIDNum. It
    ''' takes the current list from GetDatasourceConnections and looks each entry up with
    ''' GetConnectionData, passing the report number, source letter, name and number. It then
    ''' applies the returned server, database and security settings. Main-report entries are set
    ''' directly on the document, while subreport entries first open the subreport by the returned
    ''' name.
    ''' </summary>
    Public Function ApplyConnectionProperties(ByVal ReportIDNum As Int16) As Boolean
        If CLS_UserStopped = True Then Return True
        Dim ErrNum As Int16 = 3205
        'Version : 1001
        'E: Beginning Code
        If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Entering proceedure")
        End If
        Try
            Dim CurrentRptConnectionInfo As SDL.CRConnectionInfo
            Dim Datasource As SDL.CRConnectionInfo

            Dim Subreport As CrystalDecisions.CrystalReports.Engine.ReportDocument
            For Each CurrentRptConnectionInfo In GetDatasourceConnections()
                ' Comparing a string with Nothing in Visual Basic treats an empty name as equal to
                ' Nothing, so entries with no name are skipped as well.
                If CurrentRptConnectionInfo.ConnectionName <> Nothing Then
                    Datasource = SyrotorDataAccess.GetConnectionData(ReportIDNum, CurrentRptConnectionInfo.Source, CurrentRptConnectionInfo.ConnectionName, CurrentRptConnectionInfo.ConnectionNum)
                    ' The returned record's Source and ConnectionNum, not the enumerated entry's,
                    ' decide which connection is changed.
                    If Datasource.Source = "M" Then
                        ' With integrated security off, the connection is set first and the user
                        ' name and password are applied afterwards; with it on, no logon is set.
                        If Datasource.IntegradedSecurity = False Then
                            CLS_CrystalReport.DataSourceConnections(Datasource.ConnectionNum).SetConnection(Datasource.ServerName, Datasource.DatabaseName, False)

                            CLS_CrystalReport.DataSourceConnections(Datasource.ConnectionNum).IntegratedSecurity = False
                            CLS_CrystalReport.DataSourceConnections(Datasource.ConnectionNum).SetLogon(Datasource.UserName, Datasource.Password)
                        Else
                            CLS_CrystalReport.DataSourceConnections(Datasource.ConnectionNum).SetConnection(Datasource.ServerName, Datasource.DatabaseName, True)
                            CLS_CrystalReport.DataSourceConnections(Datasource.ConnectionNum).IntegratedSecurity = True
                        End If
                    ElseIf Datasource.Source = "S" Then
                        ' This name is the subreport name that GetDatasourceConnections stored for
                        ' S entries.
                        Subreport = CLS_CrystalReport.OpenSubreport(Datasource.ConnectionName)
                        If Datasource.IntegradedSecurity = False Then
                            Subreport.DataSourceConnections(Datasource.ConnectionNum).SetConnection(Datasource.ServerName, Datasource.DatabaseName, False)

                            Subreport.DataSourceConnections(Datasource.ConnectionNum).IntegratedSecurity = False
                            Subreport.DataSourceConnections(Datasource.ConnectionNum).SetLogon(Datasource.UserName, Datasource.Password)
                        Else
                            Subreport.DataSourceConnections(Datasource.ConnectionNum).SetConnection(Datasource.ServerName, Datasource.DatabaseName, True)
                            Subreport.DataSourceConnections(Datasource.ConnectionNum).IntegratedSecurity = True
                        End If
                    End If
                End If
            Next
            If CLS_SystemLogLevel >= SDL.SystemLogLevel.OMG Then
                SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Exiting proceedure")
            End If
            ' Also True when the report has no connections, because the loop then does nothing.
            Return True
        Catch ex As Exception
            SyrotorDataAccess.LogEvent(CLS_ProcessInfo.CurrentRptIdNum, "CR12", ErrNum, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error CRXI Engine ID:" & ErrNum.ToString, ex.Message, ex.StackTrace.ToString, True)
            Return False
        End Try
    End Function

End Class
