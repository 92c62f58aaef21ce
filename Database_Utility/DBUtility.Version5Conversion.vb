' Converts stored version 5 jobs into version 6 objects from a Windows Forms screen, logging each
' step to lstImportDetails. cmdStartConversion_Click checks the patch level and the master client,
' then loads the V5 FTP servers, email setting, grouped reports, parameters, mass distributions,
' custom schedules and jobs. For each job it runs a fixed chain: process group, schedule, job,
' report item, parameters, optional export and then schedule recalculation. Each step needs the
' object the step before returned, so a failed step skips the rest of that job's chain.
' CreateParameterObjects is the parameter step; it saves each V5 parameter that matches the job as
' a separate V6 parameter.
Imports FenvaRel.SDL, FenvaRel, System.IO, System.Xml, System.Text, System.Object
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports V5Encryption


Imports System.Security.Permissions


Partial Public Class DBUtility
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves each V5 parameter whose IDNum matches the V5 job, attaching it to the given report
    ''' item's IDNum. It returns CreatedOK = True when there is nothing to load and when the loop
    ''' finishes, and False only when an exception escapes. Parameters saved before an exception
    ''' stay saved.
    ''' </summary>
    Function CreateParameterObjects(ByVal V5JobObject As V5Jobs, _
                               ByVal ItemInfo As FenvaRel.SDL.ItemDetail, _
                               ByVal AllV5Parms() As V5Parms) As CheckParameter
        Dim FuncReturn As New CheckParameter
        Dim AllParmObjects() As FenvaRel.SDL.ParameterObject = Nothing
        ' A one-element array is built before the null check, so the array is never empty at any
        ' later point.
        ReDim AllParmObjects(0)
        ReDim AllParmObjects(0).StoredValues(0)

        ' No parameters at all counts as success, so the caller logs "Added parameters" even
        ' though nothing was written.
        If AllV5Parms Is Nothing = True Then
            'No V5 parms loaded
            lstImportDetails.Items.Add("No stored parms found")
            FuncReturn.CreatedOK = True
            Return FuncReturn
        End If

        'Load all parms from V5Parms table
        Try
            Dim TestParm As V5Parms
            lstImportDetails.Items.Add("Adding Parms")

            ' The whole V5 parameter list is scanned once per job, and the IDNum test picks only
            ' that job's rows.
            For Each TestParm In AllV5Parms
                If TestParm.IDNum = V5JobObject.IDNum Then
                    'V5 job matchs V6 job, add parameter
                    ReDim AllParmObjects(0)
                    ReDim AllParmObjects(0).StoredValues(0)
                    With AllParmObjects(0)
                        .Name = TestParm.ParmName
                    End With
                    ' The mass distribution check is tested first, so the named parameter on a
                    ' multi-destination job gets these fixed values whatever its ParmType is.
                    ' ParmKind is not set in this branch.
                    If (V5JobObject.MultiDestination = 1) And (TestParm.ParmName = MassParmName) Then
                        AllParmObjects(0).StoredValues(0).DiscreteValue = "1234"
                        AllParmObjects(0).StoredValues(0).VariStartType = "Mass Distrubution 1"
                        AllParmObjects(0).StoredValues(0).VariStartAmount = 0
                        AllParmObjects(0).StoredValues(0).Apply = SDL.ParmApply.Normal
                    ElseIf TestParm.ParmType.Trim = "D" Then
                        AllParmObjects(0).ParmKind = SDL.ParmKind.Discrete
                        AllParmObjects(0).StoredValues(0).DiscreteValue = TestParm.ParmValue.Trim
                        'Add the new variable to the discrete parm
                        If TestParm.VariType.ToLower.Trim = "currdate" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "CurrentDate"
                        ElseIf TestParm.VariType.ToLower.Trim = "curryear" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "CurrentYear"
                        ElseIf TestParm.VariType.ToLower.Trim = "monthfirst" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "MonthFirst"
                        ElseIf TestParm.VariType.ToLower.Trim = "monthlast" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "MonthLast"
                        ElseIf TestParm.VariType.ToLower.Trim = "space" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "Space"
                        ElseIf TestParm.VariType.ToLower.Trim = "isnull" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "IsNull"
                        ElseIf TestParm.VariType.ToLower.Trim = "sunday" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "Sunday"
                        ElseIf TestParm.VariType.ToLower.Trim = "monday" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "Monday"
                        ElseIf TestParm.VariType.ToLower.Trim = "tuesday" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "Tuesday"
                        ElseIf TestParm.VariType.ToLower.Trim = "wednesday" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "Wednesday"
                        ElseIf TestParm.VariType.ToLower.Trim = "thursday" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "Thursday"
                        ElseIf TestParm.VariType.ToLower.Trim = "friday" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "Friday"
                        ElseIf TestParm.VariType.ToLower.Trim = "saturday" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "Saturday"
                        Else
                            AllParmObjects(0).StoredValues(0).VariStartType = TestParm.VariType
                        End If
                        ' This assignment replaces the trimmed value set above with the untrimmed
                        ' ParmValue, so the stored discrete value keeps any surrounding spaces.
                        AllParmObjects(0).StoredValues(0).DiscreteValue = TestParm.ParmValue
                        AllParmObjects(0).StoredValues(0).VariStartAmount = TestParm.VariAmount
                        AllParmObjects(0).StoredValues(0).Apply = SDL.ParmApply.Normal
                    ElseIf TestParm.ParmType.Trim = "R" Then
                        AllParmObjects(0).ParmKind = SDL.ParmKind.Range
                        ' Range bounds are stored trimmed, as text.
                        AllParmObjects(0).StoredValues(0).RangeStart = TestParm.RStart.Trim
                        AllParmObjects(0).StoredValues(0).RangeEnd = TestParm.REnd.Trim
                        ' RType is decoded as bit flags by subtracting from the highest value
                        ' down: 8 and 2 each mark the start bound inclusive, and 4 and 1 each mark
                        ' the end bound inclusive. For example, RType 13 passes the 8 test (start
                        ' inclusive, 5 left), then the 4 test (end inclusive, 1 left), skips the 2
                        ' test and matches 1. A bound whose flag is absent keeps whatever default
                        ' RangeStartType or RangeEndType has.
                        If TestParm.RType >= 8 Then
                            ' The subtraction writes back to TestParm.RType itself, which the
                            ' later tests depend on.
                            TestParm.RType = TestParm.RType - 8
                            AllParmObjects(0).StoredValues(0).RangeStartType = SDL.RangeType.BoundInclusive
                        End If
                        If TestParm.RType >= 4 Then
                            TestParm.RType = TestParm.RType - 4
                            AllParmObjects(0).StoredValues(0).RangeEndType = SDL.RangeType.BoundInclusive
                        End If
                        If TestParm.RType >= 2 Then
                            TestParm.RType = TestParm.RType - 2
                            AllParmObjects(0).StoredValues(0).RangeStartType = SDL.RangeType.BoundInclusive
                        End If
                        If TestParm.RType = 1 Then
                            AllParmObjects(0).StoredValues(0).RangeEndType = SDL.RangeType.BoundInclusive
                        End If
                        ' The start variable type uses the same case-insensitive mapping as the
                        ' discrete branch.
                        If TestParm.VariType.ToLower.Trim = "currdate" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "CurrentDate"
                        ElseIf TestParm.VariType.ToLower.Trim = "curryear" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "CurrentYear"
                        ElseIf TestParm.VariType.ToLower.Trim = "monthfirst" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "MonthFirst"
                        ElseIf TestParm.VariType.ToLower.Trim = "monthlast" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "MonthLast"
                        ElseIf TestParm.VariType.ToLower.Trim = "space" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "Space"
                        ElseIf TestParm.VariType.ToLower.Trim = "isnull" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "IsNull"
                        ElseIf TestParm.VariType.ToLower.Trim = "sunday" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "Sunday"
                        ElseIf TestParm.VariType.ToLower.Trim = "monday" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "Monday"
                        ElseIf TestParm.VariType.ToLower.Trim = "tuesday" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "Tuesday"
                        ElseIf TestParm.VariType.ToLower.Trim = "wednesday" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "Wednesday"
                        ElseIf TestParm.VariType.ToLower.Trim = "thursday" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "Thursday"
                        ElseIf TestParm.VariType.ToLower.Trim = "friday" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "Friday"
                        ElseIf TestParm.VariType.ToLower.Trim = "saturday" Then
                            AllParmObjects(0).StoredValues(0).VariStartType = "Saturday"
                        Else
                            AllParmObjects(0).StoredValues(0).VariStartType = TestParm.VariType
                        End If
                        'END
                        If TestParm.VariType.ToLower.Trim = "currdate" Then
                            AllParmObjects(0).StoredValues(0).VariEndType = "CurrentDate"
                        ElseIf TestParm.VariType.ToLower.Trim = "curryear" Then
                            AllParmObjects(0).StoredValues(0).VariEndType = "CurrentYear"
                        ElseIf TestParm.VariType.ToLower.Trim = "monthfirst" Then
                            AllParmObjects(0).StoredValues(0).VariEndType = "MonthFirst"
                        ElseIf TestParm.VariType.ToLower.Trim = "monthlast" Then
                            AllParmObjects(0).StoredValues(0).VariEndType = "MonthLast"
                        ElseIf TestParm.VariType.ToLower.Trim = "space" Then
                            AllParmObjects(0).StoredValues(0).VariEndType = "Space"
                        ElseIf TestParm.VariType.ToLower.Trim = "isnull" Then
                            AllParmObjects(0).StoredValues(0).VariEndType = "IsNull"
                        ElseIf TestParm.VariType.ToLower.Trim = "sunday" Then
                            AllParmObjects(0).StoredValues(0).VariEndType = "Sunday"
                        ElseIf TestParm.VariType.ToLower.Trim = "monday" Then
                            AllParmObjects(0).StoredValues(0).VariEndType = "Monday"
                        ElseIf TestParm.VariType.ToLower.Trim = "tuesday" Then
                            AllParmObjects(0).StoredValues(0).VariEndType = "Tuesday"
                        ElseIf TestParm.VariType.ToLower.Trim = "wednesday" Then
                            AllParmObjects(0).StoredValues(0).VariEndType = "Wednesday"
                        ElseIf TestParm.VariType.ToLower.Trim = "thursday" Then
                            AllParmObjects(0).StoredValues(0).VariEndType = "Thursday"
                        ElseIf TestParm.VariType.ToLower.Trim = "friday" Then
                            AllParmObjects(0).StoredValues(0).VariEndType = "Friday"
                        ElseIf TestParm.VariType.ToLower.Trim = "saturday" Then
                            AllParmObjects(0).StoredValues(0).VariEndType = "Saturday"
                        Else
                            AllParmObjects(0).StoredValues(0).VariEndType = TestParm.VariType
                        End If
                        AllParmObjects(0).StoredValues(0).VariStartAmount = TestParm.VariAmount
                        AllParmObjects(0).StoredValues(0).VariEndAmount = TestParm.VariAmount2
                        AllParmObjects(0).StoredValues(0).Apply = SDL.ParmApply.Normal
                    End If
                    ' Each parameter is written as soon as it is built. A False result is only
                    ' logged and the loop moves on to the next parameter.
                    If BelrotroSettings.PutParameterData(AllParmObjects, ItemInfo.IDNum, False) = True Then
                        lstImportDetails.Items.Add("Added Parm: " & AllParmObjects(0).Name)
                    Else
                        lstImportDetails.Items.Add("Failed to added Parm: " & AllParmObjects(0).Name)
                    End If
                End If
            Next TestParm
            lstImportDetails.Items.Add("Paramaters completed")
            FuncReturn.CreatedOK = True
            Return FuncReturn
        Catch ex As Exception
            FuncReturn.CreatedOK = False
            lstImportDetails.Items.Add("Error:" & ex.Message)
            Return FuncReturn
        End Try
    End Function

    ''' <summary>
    ''' Runs the whole import on the UI thread. Load failures are logged and the run goes on with
    ''' whatever loaded, and per-job failures are logged without stopping the other jobs.
    ''' </summary>
    Private Sub cmdStartConversion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartConversion.Click
        ' Val reads the leading number of the patch text, so empty or non-numeric text gives 0 and
        ' also shows the patch-upgrade panel instead of converting.
        If Val(txtPatchNum.Text) < 15 Then
            'Ver 5 patch upgrade has not been installed!
            grpVer5PatchUpgrade.Location = New Point(17, 164)
            grpVer5PatchUpgrade.Size = New Point(594, 348)
            grpVer5PatchUpgrade.Visible = True
            grpStartConversion.Visible = False
            Exit Sub
        End If

        Dim Encrpt As New V5Encryption.Main
        ' A result of 0 means no master client exists. Every process group created below is tied
        ' to this ID, so the import cannot start without it.
        Dim MasterClientID As Short = FindMasterClientID()
        If MasterClientID = 0 Then
            'Master Client not found, exit
            MessageBox.Show("Unable to find a master client ID number. The conversion can not continue." & vbLf & _
                            "Please open Belrotro V6 to have one created automatically.", "Error", _
                            System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End If

        grpImportDetails.Visible = True
        grpImportOptions.Visible = False
        ' The start button stays disabled after the run, because nothing in this handler turns it
        ' back on.
        cmdStartConversion.Enabled = False
        Dim ReportEmail As V5EmailSettings
        ' FTP servers are loaded once here and handed to every CreateJobOject call.
        Dim AllV5FTPServers() As V5FtpServers = LoadV5FTPServers()

        Dim TestArray As FenvaRel.SDL.DBConfig = BelrotroSettings.GetDBConfig

        ' A DefaultEmailAccount of 0 means V6 has no default account, so the V5 email setting is
        ' loaded without asking.
        If TestArray.DefaultEmailAccount = 0 Then
            ReportEmail = LoadV5EmailSetting()
        ElseIf TestArray.DefaultEmailAccount <> 0 Then
            Dim Answer As DialogResult = MessageBox.Show("I see you have an default email accont configured in V6." & vbLf & _
                                                         "Do you wish to use it for the selected V5 jobs?" & vbLf & _
                                                         "Selecting NO will create a new email account using V5 settings.", _
                                                         "Select Email Account", _
                                                         System.Windows.Forms.MessageBoxButtons.YesNo, _
                                                         System.Windows.Forms.MessageBoxIcon.Question)
            If Answer = Windows.Forms.DialogResult.Yes Then
                ' Choosing Yes only points the email settings at the existing V6 account ID and
                ' loads nothing from V5.
                ReportEmail.V6IdNum = TestArray.DefaultEmailAccount
            ElseIf Answer = Windows.Forms.DialogResult.No Then
                ReportEmail = LoadV5EmailSetting()
            End If
        End If

        'Load grouped reports
        Dim RepInfo() As V5Reports = LoadAndAddV5Reports()

        'Load parms
        Dim AllV5Parms() As V5Parms = Nothing
        ' Each of these loads is wrapped on its own, so a failure leaves that array as Nothing,
        ' logs the error and lets the remaining loads and the import continue. A Nothing parameter
        ' list later makes CreateParameterObjects return success with nothing added.
        Try
            lstImportDetails.Items.Add("Loading all parameters")
            AllV5Parms = GetAllVersion5Parameters()
        Catch ex As Exception
            lstImportDetails.Items.Add("Error loading parameters:" & ex.Message)
        Finally
            lstImportDetails.Items.Add("Parameters loading completed")
        End Try

        'Load all mass distrubtions
        Dim AllMassData() As V5MassDistribution = Nothing
        Try
            lstImportDetails.Items.Add("Loading all mass distribution info")
            AllMassData = GetAllVersion5MassDistribution()
        Catch ex As Exception
            lstImportDetails.Items.Add("Error loading mass distribution:" & ex.Message)
        Finally
            lstImportDetails.Items.Add("Mass loading completed")
        End Try

        'Load all users created schedules
        Dim AllVersion5UserCreatedSchedules() As V5CustomSchedule = Nothing
        Try
            lstImportDetails.Items.Add("Loading all custom schedule")
            AllVersion5UserCreatedSchedules = GetAllCustomDates()
        Catch ex As Exception
            lstImportDetails.Items.Add("Error loading custom schedules:" & ex.Message)
        Finally
            lstImportDetails.Items.Add("Custom schedules completed")
        End Try

        Dim AllVersion5Jobs() As V5Jobs = Nothing
        Try
            ' The option buttons change only the log text here, and GetAllVersion5Jobs is called
            ' the same way for both.
            If optImportAllJobs.Checked = True Then
                lstImportDetails.Items.Add("Loading all jobs")
            ElseIf optImportSelectedJobs.Checked = True Then
                lstImportDetails.Items.Add("Loading selected jobs")
            End If
            AllVersion5Jobs = GetAllVersion5Jobs()
        Catch ex As Exception
            lstImportDetails.Items.Add("Error loading jobs:" & ex.Message)
        Finally
            lstImportDetails.Items.Add("Jobs loading completed")
        End Try

        ' A failed or empty job load ends the run here, before any process group, schedule or job
        ' is created.
        If AllVersion5Jobs Is Nothing = True Then
            MessageBox.Show("No jobs were found to import!", "Import", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Exit Sub
        End If

        'Now create the V6 jobs
        If chkImportGroupReports.Checked = False Then
            ' Ungrouped mode gives every V5 job its own process group, schedule, job, report item,
            ' parameters and export.
            For Each V5Jobs As V5Jobs In AllVersion5Jobs
                'Create the new process group
                Dim ProcessGroupObject As CheckProcessGroup = CreateProcessGroup(V5Jobs, MasterClientID, Nothing)
                Dim NewPG As ProcessGroup = Nothing
                If ProcessGroupObject.CreatedOK = True Then
                    NewPG = ProcessGroupObject.ProcessGroup

                    'Create the schedule object
                    Dim NewSchedules As CheckSchedule = CreateScheduleObject(V5Jobs, NewPG, AllVersion5UserCreatedSchedules)
                    Dim NewSchedule As Schedule = Nothing
                    ' A failed schedule step only changes the log message and does not stop the
                    ' job. Both branches log text, and the real recalculation happens after the
                    ' export step.
                    If NewSchedules.CreatedOK = True Then
                        lstImportDetails.Items.Add("All schedules added")
                    Else
                        'Calc schedules if all schedules not setup
                        lstImportDetails.Items.Add("All schedules recalculated")
                    End If

                    'Now create the V6 job
                    Dim CheckJob As CheckJob = CreateJobOject(V5Jobs, NewPG, ReportEmail, AllV5FTPServers, AllMassData)
                    Dim JobObject As JobDetail = Nothing
                    ' Later steps need the returned JobDetail and ItemDetail, so each failure
                    ' skips the rest of this job's chain and logs which step failed.
                    If CheckJob.CreatedOK = True Then
                        JobObject = CheckJob.JobObject

                        'Now add report to be emailed or printed
                        Dim CheckReportItem As CheckReportItem = CreateReportItem(JobObject, RepInfo, V5Jobs)
                        Dim ReportItem As ItemDetail = Nothing
                        If CheckReportItem.CreatedOK = True Then
                            ReportItem = CheckReportItem.ReportItem

                            'Add paramaters
                            Dim CheckParms As CheckParameter = CreateParameterObjects(V5Jobs, ReportItem, AllV5Parms)
                            If CheckParms.CreatedOK = True Then
                                lstImportDetails.Items.Add("Added parameters")
                            Else
                                lstImportDetails.Items.Add("Failed to add parameters")
                            End If


                            'Create the export object
                            If V5Jobs.OutputTo <> 1 Then
                                Dim CheckExportItem As CheckExportItem = CreateExportObject(V5Jobs, ReportItem)
                                If CheckExportItem.CreatedOK = True Then
                                    'Recalculate Schedules
                                    BelrotroSettings.CalculateAllSchedules(NewPG.IDNum)
                                    lstImportDetails.Items.Add("All schedules recalculated")
                                Else
                                    ' When the export fails, the schedules for this process group
                                    ' are not recalculated.
                                    lstImportDetails.Items.Add("Failed to calc schedules")
                                End If
                            Else
                                'Recalculate Schedules
                                BelrotroSettings.CalculateAllSchedules(NewPG.IDNum)
                                lstImportDetails.Items.Add("All schedules recalculated")
                            End If
                        Else
                            lstImportDetails.Items.Add("Failed to create report item")
                        End If
                    Else
                        lstImportDetails.Items.Add("Failed to create V6 job")
                    End If
                Else
                    lstImportDetails.Items.Add("Failed to create process group")
                End If
            Next V5Jobs
        Else
            'We must place all the reports in one process group
            Dim FirstV5Job As V5Jobs = AllVersion5Jobs(0)

            'Create the new process group
            Dim AllReportsTogether As String = Nothing
            ' The job IDs are joined with backslashes, e.g. IDs 12, 15 and 20 give "12\15\20". VB
            ' treats an empty string as equal to Nothing, so the first ID starts the list.
            For Each V5Jobs As V5Jobs In AllVersion5Jobs
                If AllReportsTogether = Nothing Then
                    'We have a new report list, start it off
                    AllReportsTogether = V5Jobs.IDNum
                Else
                    'The report list is started and we are adding another report
                    AllReportsTogether = AllReportsTogether & "\" & V5Jobs.IDNum.ToString
                End If
            Next V5Jobs
            'Create the new process group
            Dim ProcessGroupObject As CheckProcessGroup = CreateProcessGroup(FirstV5Job, MasterClientID, AllReportsTogether)
            Dim NewPG As ProcessGroup = Nothing
            If ProcessGroupObject.CreatedOK = True Then
                NewPG = ProcessGroupObject.ProcessGroup

                'Create the schedule object
                Dim NewSchedules As CheckSchedule = CreateScheduleObject(FirstV5Job, NewPG, AllVersion5UserCreatedSchedules)
                Dim NewSchedule As Schedule = Nothing
                If NewSchedules.CreatedOK = True Then
                    lstImportDetails.Items.Add("All schedules added")
                Else
                    'Calc schedules if all schedules not setup
                    lstImportDetails.Items.Add("All schedules recalculated")
                End If
                'Import all jobs
                For Each V5Jobs As V5Jobs In AllVersion5Jobs
                    'Now create the V6 job
                    Dim CheckJob As CheckJob = CreateJobOject(V5Jobs, NewPG, ReportEmail, AllV5FTPServers, AllMassData)
                    Dim JobObject As JobDetail = Nothing
                    If CheckJob.CreatedOK = True Then
                        JobObject = CheckJob.JobObject

                        'Now add report to be emailed or printed
                        Dim CheckReportItem As CheckReportItem = CreateReportItem(JobObject, RepInfo, V5Jobs)
                        Dim ReportItem As ItemDetail = Nothing
                        If CheckReportItem.CreatedOK = True Then
                            ReportItem = CheckReportItem.ReportItem

                            'Add paramaters
                            Dim CheckParms As CheckParameter = CreateParameterObjects(V5Jobs, ReportItem, AllV5Parms)
                            If CheckParms.CreatedOK = True Then
                                lstImportDetails.Items.Add("Added parameters")
                            Else
                                lstImportDetails.Items.Add("Failed to add parameters")
                            End If


                            'Create the export object
                            If V5Jobs.OutputTo <> 1 Then
                                Dim CheckExportItem As CheckExportItem = CreateExportObject(V5Jobs, ReportItem)
                                If CheckExportItem.CreatedOK = True Then
                                    'Recalculate Schedules
                                    BelrotroSettings.CalculateAllSchedules(NewPG.IDNum)
                                    lstImportDetails.Items.Add("All schedules recalculated")
                                Else
                                    lstImportDetails.Items.Add("Failed to calc schedules")
                                End If
                            Else
                                'Recalculate Schedules
                                BelrotroSettings.CalculateAllSchedules(NewPG.IDNum)
                                lstImportDetails.Items.Add("All schedules recalculated")
                            End If
                        Else
                            lstImportDetails.Items.Add("Failed to create report item")
                        End If
                    Else
                        lstImportDetails.Items.Add("Failed to create V6 job")
                    End If
                Next V5Jobs
            Else
                ' If the shared process group cannot be created, no job in the group is imported.
                lstImportDetails.Items.Add("Failed to create process group")
            End If
        End If

        ' The completion message appears whenever the handler gets this far, even if some jobs
        ' failed. The import log holds the per-step results.
        MessageBox.Show("Import Completed", "Import", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
    End Sub

End Class
