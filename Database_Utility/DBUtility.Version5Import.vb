' Imports SQL-stored Version 5 settings into the Version 6 configuration held by BelrotroSettings,
' writing a progress line to lstImportDetails at each step. The SMTP account and the report list
' are converted first, and each records its new V6 ID on the V5 record so later steps can refer to
' it. Each V5 job is then rebuilt as a chain in which every call takes the object made by the one
' before: CreateProcessGroup feeds CreateScheduleObject and CreateJobOject, the job feeds
' CreateReportItem, and that item feeds CreateExportObject. BelrotroSettings both hands out the
' next free ID for each record type and stores the record, and each Create method wraps its result
' in a Check object whose CreatedOK flag tells the caller whether to continue.
Imports System.IO

Partial Public Class DBUtility
    Inherits System.Windows.Forms.Form

    'Belrotro Settings

    'Used to find the required ODBPC parameter value for mass distribution job.

#Region " Importing V5 connections"

    ''' <summary>
    ''' Copies the single V5 SMTP setup into one new V6 email account named "Version 5 Settings",
    ''' then returns the V5 record with V6IdNum filled in so CreateJobOject can point email jobs at
    ''' the new account.
    ''' </summary>
    Public Function LoadV5EmailSetting() As V5EmailSettings
        Dim V5Encryption As New V5Encryption.Main         'used in conversion  conversion.
        Dim V5Email As New V5EmailSettings
        Dim V6Emailobject As FenvaRel.SDL.EmailAccount

        Try
            lstImportDetails.Items.Add("Starting to import SMTP settings")
            V5Email = GetVersion5EmailSettings()
            V6Emailobject.Description = "Version 5 Settings"
            V6Emailobject.ServerName = V5Email.ServerName
            V6Emailobject.PortNum = V5Email.PortNum
            V6Emailobject.Reply = V5Email.Reply
            V6Emailobject.AnonymousLogin = V5Email.Anonymous
            V6Emailobject.UserName = V5Email.UID
            ' The V5 password is held encrypted, so it is decrypted with the V5 routine before
            ' being handed to the V6 account object.
            V6Emailobject.Password = V5Encryption.Decrypt(V5Email.Password, "<V5-DECRYPTION-KEY>")
            BelrotroSettings.AddUpdateEmailAccount(V6Emailobject)
            ' The new account's ID is read back as the last email account added, so nothing else
            ' may add an account between AddUpdateEmailAccount and this call.
            V5Email.V6IdNum = BelrotroSettings.FindLastEmailAdded

            lstImportDetails.Items.Add("Completed SMTP")
            Return V5Email

        Catch ex As Exception
            ' No Return follows the Catch, so on any failure the function yields Nothing and
            ' callers get no V6IdNum to use.
            lstImportDetails.Items.Add("Error adding SMTP:" & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Creates one V6 report record per V5 report, all in a single report group, and returns the V5
    ''' array with each ID set to its new V6 report number; CreateReportItem later looks reports up
    ''' in this array.
    ''' </summary>
    Public Function LoadAndAddV5Reports() As V5Reports()
        Dim V5Reports() As V5Reports = Nothing  'array to hold all the V5 report info.

        Try
            lstImportDetails.Items.Add("Adding report items")
            V5Reports = GetAllV5Reports()
            ' If GetAllV5Reports gives Nothing, Count throws here, the Catch logs it and the
            ' function returns Nothing.
            lstImportDetails.Items.Add("Found:" & V5Reports.Count.ToString & " to create.")

            'Get V6 report group number to use.
            Dim RptGrpNum As Short = GetReportGroupNum()
            ' With no usable report group (zero or negative), no V6 reports are made, yet the V5
            ' array is still returned with its IDs untouched.
            If RptGrpNum > 0 Then

                'Need to create a V6 report entry for each V5 report.
                For intctr As Short = 0 To V5Reports.Length - 1

                    lstImportDetails.Items.Add("Adding Report:" & V5Reports(intctr).Name)

                    Dim V6ReportObject As New FenvaRel.SDL.Report
                    Dim MyFile As New FileInfo(V5Reports(intctr).Name)

                    'Populate report record.
                    V6ReportObject.IDNum = BelrotroSettings.GetNextRptNumber
                    V6ReportObject.Path = V5Reports(intctr).Name.Trim
                    ' FileInfo splits off the file part: for "C:\Rpts\Sales.rpt" the record keeps
                    ' Path "C:\Rpts\Sales.rpt" and Name "Sales.rpt". A name FileInfo rejects
                    ' throws and ends the whole loop through the Catch.
                    V6ReportObject.Name = MyFile.Name.Trim
                    V6ReportObject.Description = ""
                    V6ReportObject.RPTGrpIDNum = RptGrpNum
                    V6ReportObject.PublicPath = 0

                    Dim success As Boolean = BelrotroSettings.PutRptMain(V6ReportObject)
                    ' ID is overwritten only when the V6 record was stored, which is what lets
                    ' CreateReportItem's RptIDNum > 0 test tell found reports apart.
                    If success = True Then
                        V5Reports(intctr).ID = V6ReportObject.IDNum
                    End If

                    'Get information regarding connection information.
                    'Can then add this information into V6 so no need to link dll in future.
                    If chkImportMapLogonInfo.Checked = True Then

                        ' Connection mapping runs whenever the checkbox is ticked, whether or not
                        ' PutRptMain succeeded, and its failure is only logged; the report loop
                        ' carries on.
                        If MapV5ConnInfoToV6(V5Reports(intctr).V5OrgJobNum, V5Reports(intctr).Name, V6ReportObject.IDNum) = False Then
                            lstImportDetails.Items.Add("    Error Adding connection information")
                        End If
                    End If

                Next
            End If
            lstImportDetails.Items.Add("Completed adding reports")
            Return V5Reports
        Catch ex As Exception
            lstImportDetails.Items.Add("Error adding report:" & ex.Message)
            ' Any exception discards the whole array, including reports already stored in V6
            ' before the failure.
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Creates one V6 process group for a V5 job, or, when GrpName is given, a group titled
    ''' "Combined V5 jobs" with GrpName as its description. MasterID becomes the owning user ID.
    ''' </summary>
    Public Function CreateProcessGroup(ByVal V5Job As V5Jobs, ByVal MasterID As Short, Optional ByVal GrpName As String = Nothing) As CheckProcessGroup

        Dim V6ProcessGrp As New FenvaRel.SDL.ProcessGroup
        Dim ProcessGroupReturn As New CheckProcessGroup

        Try
            lstImportDetails.Items.Add("Adding Processgroup for job:" & V5Job.IDNum.ToString)

            V6ProcessGrp.IDNum = BelrotroSettings.GetNextProcessGroupNumber

            ' In VB, = compares a Nothing string as empty, so both an omitted GrpName and "" take
            ' this branch; for job 12 named "Sales " the group is named "Sales(12)".
            If GrpName = Nothing Then
                V6ProcessGrp.Name = V5Job.Name.Trim & "(" & V5Job.IDNum.ToString & ")"
            Else
                V6ProcessGrp.Name = "Combined V5 jobs"
                V6ProcessGrp.Description = GrpName

            End If

            V6ProcessGrp.Status = FenvaRel.SDL.GroupStatus.Normal
            ' New groups start with priority 5 and zeroed run statistics.
            V6ProcessGrp.Priority = 5
            V6ProcessGrp.LastProcessTime = 0
            V6ProcessGrp.TotalProcessTime = 0
            V6ProcessGrp.TotalRuns = 0

            ' The group is set to proceed on error, retrying 3 times with a pause of 5 between
            ' tries.
            V6ProcessGrp.ErrorMode.ErrorType = FenvaRel.SDL.ErrorType.Proceed
            V6ProcessGrp.ErrorMode.ErrorRetry = 3
            V6ProcessGrp.ErrorMode.ErrorPause = 5
            V6ProcessGrp.ErrorCount = 0
            V6ProcessGrp.UserIDNum = MasterID

            Dim success As Boolean = BelrotroSettings.PutProcessGrpMain(V6ProcessGrp)
            ' CreatedOK is True only when both PutProcessGrpMain calls for the same group return
            ' True; either failing returns Nothing as the group.
            If success = True Then
                'Process group added OK.
                success = BelrotroSettings.PutProcessGrpMain(V6ProcessGrp)
                If success = True Then
                    ProcessGroupReturn.CreatedOK = True
                    ProcessGroupReturn.ProcessGroup = V6ProcessGrp
                    lstImportDetails.Items.Add("Process group created.")
                Else
                    ProcessGroupReturn.CreatedOK = False
                    ProcessGroupReturn.ProcessGroup = Nothing
                    lstImportDetails.Items.Add("Error creating process group")
                End If

            Else
                ProcessGroupReturn.CreatedOK = False
                ProcessGroupReturn.ProcessGroup = Nothing
                lstImportDetails.Items.Add("Error creating process group")
            End If

            Return ProcessGroupReturn

        Catch ex As Exception
            lstImportDetails.Items.Add("Error creating process group")
            ProcessGroupReturn.CreatedOK = False
            ProcessGroupReturn.ProcessGroup = Nothing
            Return ProcessGroupReturn
        End Try

    End Function

    ''' <summary>
    ''' Builds the V6 schedule for a V5 job from its Occurs code: 1 daily, 2 weekly, 3 monthly, each
    ''' one recurring schedule named "Main", or 4 custom, one Once schedule per matching date in
    ''' V5CustSchedDates.
    ''' </summary>
    Public Function CreateScheduleObject(ByRef V5Job As V5Jobs _
                                         , ByRef ProGrpObject As FenvaRel.SDL.ProcessGroup _
                                         , ByVal V5CustSchedDates() As V5CustomSchedule) As CheckSchedule

        Dim Success As Boolean
        Dim ScheduleObj As New FenvaRel.SDL.Schedule
        Dim ScheduleReturn As New CheckSchedule

        Try
            'Sort out general bit of schedule
            If V5Job.Occurs = 0 Then
                ' Occurs 0 marks a V5 job that was switched off: its held frequency is restored
                ' and the process group is paused instead. V5Job is ByRef, so the caller sees the
                ' restored Occurs.
                V5Job.Occurs = V5Job.HoldOccurs
                BelrotroSettings.UpdateGrpStatus(ProGrpObject.IDNum, FenvaRel.SDL.GroupStatus.Paused, False)
            End If

            ' All recurring kinds run once a day at the V5 OccursAt time, start now and never end;
            ' DurEnding is set but the Noend option means it is not an end date.
            If V5Job.Occurs = 1 Then
                ' Daily

                lstImportDetails.Items.Add("Adding Schedule 'Daily'")

                ScheduleObj.IDNum = BelrotroSettings.GetNextSchedIDNumber
                ScheduleObj.ProGrpIDNum = ProGrpObject.IDNum
                ScheduleObj.Name = "Main"
                ScheduleObj.NextRunDate = Now
                ScheduleObj.Enabled = 1

                ScheduleObj.SchedType = FenvaRel.SDL.ScheduleType.Recurring

                ScheduleObj.Frequency = FenvaRel.SDL.ScheduleFreq.Daily
                ScheduleObj.DayRecursEvery = 1
                ScheduleObj.DailyFreqOption = FenvaRel.SDL.ScheduleDailyOccurs.OnceADay
                ScheduleObj.DailyOnceAt = V5Job.OccursAt
                ScheduleObj.DailyEveryInc = 1
                ScheduleObj.DailyEveryUnit = FenvaRel.SDL.DailyEveryUnit.Hours ' 0 = hour, 1 = min
                ' The daily window covers the whole day, so the single OnceADay run at OccursAt
                ' always falls inside it.
                ScheduleObj.DailyStarting = "12:01:00 AM"
                ScheduleObj.DailyEnding = "11:59:59 PM"
                ScheduleObj.DurStartDate = Now
                ScheduleObj.DurEndingOption = FenvaRel.SDL.ScheduleDurationEnding.Noend
                ScheduleObj.DurEnding = Now

            ElseIf V5Job.Occurs = 2 Then
                ' Weekly

                lstImportDetails.Items.Add("Adding Schedule 'Weekly'")

                ScheduleObj.IDNum = BelrotroSettings.GetNextSchedIDNumber
                ScheduleObj.ProGrpIDNum = ProGrpObject.IDNum
                ScheduleObj.Name = "Main"

                ScheduleObj.SchedType = FenvaRel.SDL.ScheduleType.Recurring

                ScheduleObj.NextRunDate = Now
                ScheduleObj.Enabled = 1

                ScheduleObj.SchedType = FenvaRel.SDL.ScheduleType.Recurring

                ScheduleObj.Frequency = FenvaRel.SDL.ScheduleFreq.Weekly
                ScheduleObj.DailyFreqOption = FenvaRel.SDL.ScheduleDailyOccurs.OnceADay
                ScheduleObj.DailyOnceAt = V5Job.OccursAt
                ScheduleObj.DailyEveryInc = 1
                ScheduleObj.DailyEveryUnit = FenvaRel.SDL.DailyEveryUnit.Hours ' 0 = hour, 1 = min
                ScheduleObj.DailyStarting = "12:01:00 AM"
                ScheduleObj.DailyEnding = "11:59:59 PM"
                ScheduleObj.DurStartDate = Now
                ScheduleObj.DurEndingOption = FenvaRel.SDL.ScheduleDurationEnding.Noend
                ScheduleObj.DurEnding = Now
                ScheduleObj.WeeklyRecursEvery = 1
                ' The V5 day-of-week text is passed through trimmed, so the V6 weekly format must
                ' accept it as is.
                ScheduleObj.WeeklyDays = V5Job.DayofWeek.Trim

            ElseIf V5Job.Occurs = 3 Then
                ' Monthly

                lstImportDetails.Items.Add("Adding Schedule 'Monthly'")

                ScheduleObj.IDNum = BelrotroSettings.GetNextSchedIDNumber
                ScheduleObj.ProGrpIDNum = ProGrpObject.IDNum
                ScheduleObj.Name = "Main"

                ScheduleObj.SchedType = FenvaRel.SDL.ScheduleType.Recurring

                ScheduleObj.NextRunDate = Now
                ScheduleObj.Enabled = 1

                ScheduleObj.SchedType = FenvaRel.SDL.ScheduleType.Recurring

                ScheduleObj.Frequency = FenvaRel.SDL.ScheduleFreq.Monthly
                ScheduleObj.DailyFreqOption = FenvaRel.SDL.ScheduleDailyOccurs.OnceADay
                ScheduleObj.DailyOnceAt = V5Job.OccursAt
                ScheduleObj.DailyEveryInc = 1
                ScheduleObj.DailyEveryUnit = FenvaRel.SDL.DailyEveryUnit.Hours ' 0 = hour, 1 = min
                ScheduleObj.DailyStarting = "12:01:00 AM"
                ScheduleObj.DailyEnding = "11:59:59 PM"
                ScheduleObj.DurStartDate = Now
                ScheduleObj.DurEndingOption = FenvaRel.SDL.ScheduleDurationEnding.Noend
                ScheduleObj.DurEnding = Now

                ScheduleObj.MonthlyOccursOption = FenvaRel.SDL.ScheduleMonthOccurs.OnADay
                ' Runs on the V5 day of the month, with AdvMonth as the month interval.
                ScheduleObj.MonthlyDay = V5Job.DayofMonth
                ScheduleObj.MonthlyEvery = V5Job.AdvMonth
                ScheduleObj.MonthlyUnit = FenvaRel.SDL.ScheduleMonthUnit.First
                ScheduleObj.MonthlySelected = FenvaRel.SDL.ScheduleMonthSelected.Day

            ElseIf V5Job.Occurs = 4 Then
                ' Custom date

                lstImportDetails.Items.Add("Adding Schedule 'Custom'")

                ' Only dates whose JobIdNum equals this job's IDNum apply; each gets a fresh
                ' schedule ID, and the same ScheduleObj is reused and stored once per date.
                For Each ThisSchedule As V5CustomSchedule In V5CustSchedDates
                    'Check which dates apply to this Job.
                    If V5Job.IDNum = ThisSchedule.JobIdNum Then

                        ScheduleObj.IDNum = BelrotroSettings.GetNextSchedIDNumber
                        ScheduleObj.ProGrpIDNum = ProGrpObject.IDNum
                        ScheduleObj.Name = "Once at:" & ThisSchedule.ScheduleDate.ToString
                        ScheduleObj.NextRunDate = Now
                        ScheduleObj.Enabled = 1

                        ScheduleObj.SchedType = FenvaRel.SDL.ScheduleType.Once
                        ScheduleObj.OnceDateTime = ThisSchedule.ScheduleDate

                        ' Success is overwritten on every match, so it reflects only the last
                        ' stored date; with no matching dates it keeps its default False.
                        Dim Result As Boolean = BelrotroSettings.PutSchedule(ScheduleObj)

                        If Result = True Then
                            Success = True
                        Else
                            Success = False
                        End If

                    End If

                Next

            End If

            ' Custom schedules were already stored in the loop, so only the outcome is reported;
            ' ScheduleObject is the last date's schedule.
            If V5Job.Occurs = 4 Then
                If Success = True Then
                    lstImportDetails.Items.Add("All schedules added")
                    ScheduleReturn.CreatedOK = True
                    ScheduleReturn.ScheduleObject = ScheduleObj
                Else
                    ScheduleReturn.CreatedOK = False
                    ScheduleReturn.ScheduleObject = Nothing
                End If
            Else


                ' Recurring kinds build one schedule and store it here.
                Success = BelrotroSettings.PutSchedule(ScheduleObj)
                If Success = True Then
                    lstImportDetails.Items.Add("All schedules added")
                    ScheduleReturn.CreatedOK = True
                    ScheduleReturn.ScheduleObject = ScheduleObj
                Else
                    ScheduleReturn.CreatedOK = False
                    ScheduleReturn.ScheduleObject = Nothing
                End If

            End If

            Return ScheduleReturn

        Catch ex As Exception
            lstImportDetails.Items.Add("Failed to create schedule object: " & ex.Message)
            ScheduleReturn.CreatedOK = False
            ScheduleReturn.ScheduleObject = Nothing
            Return ScheduleReturn
        End Try

    End Function

    ''' <summary>
    ''' Builds and stores the V6 job for a process group. An alternate-application job takes only
    ''' the V5 path; any other job takes its export target from OutputTo (1 printer, 2/4/6 email, 3
    ''' file, 5 FTP) and, when MultiDestination is 1, also gets mass-distribution options.
    ''' </summary>
    Public Function CreateJobOject(ByVal V5JobObject As V5Jobs _
                                       , ByVal ProGrpObject As FenvaRel.SDL.ProcessGroup _
                                       , ByVal V5Emailobject As V5EmailSettings _
                                       , ByVal V5FTPlist() As V5FtpServers _
                                       , ByVal V5MassDistribution() As V5MassDistribution) As CheckJob

        lstImportDetails.Items.Add("Creating Job")

        Dim V5Encryption As New V5Encryption.Main
        Dim JobReturn As New CheckJob
        Dim V6JobObject As New FenvaRel.SDL.JobDetail
        Dim MassJobObject As New FenvaRel.SDL.MassDistributionOptions

        Try
            'Fill in general detais.
            V6JobObject.ProGrpIDNum = ProGrpObject.IDNum
            V6JobObject.IDNum = BelrotroSettings.GetNextJobNumber
            V6JobObject.Name = "Main Job"
            V6JobObject.JobType = FenvaRel.SDL.JobType.Normal
            V6JobObject.Description = "V5 import main job"
            V6JobObject.LastProcessTime = 0
            V6JobObject.TotalProcessTime = 0
            V6JobObject.TotalRuns = 0

            'Sort out job type
            If V5JobObject.AlternateApp = 1 Then

                ' Alternate job
                lstImportDetails.Items.Add("Adding Job type 'Alternate' ")
                ' Alternate jobs skip all OutputTo handling, so no export type is set on them.
                V6JobObject.JobType = FenvaRel.SDL.JobType.Alternate
                V6JobObject.AltAppLocation = V5JobObject.Path
                V6JobObject.EmailIDNum = 0
                V6JobObject.FTPIDNum = 0

            Else
                If V5JobObject.MultiDestination = 1 Then
                    'mass job

                    lstImportDetails.Items.Add("Adding Job type 'Mass Distribution' options ")
                    V6JobObject.JobType = FenvaRel.SDL.JobType.Mass
                    ' The mass options are only built here; they are stored after the job itself
                    ' succeeds, further down.
                    MassJobObject = CreateMassJob(V5JobObject, ProGrpObject, V6JobObject, V5MassDistribution)

                Else
                    lstImportDetails.Items.Add("Adding Job type 'Normal' ")
                    V6JobObject.JobType = JobType.Normal
                End If

                'Sort out export type.
                If V5JobObject.OutputTo = 1 Then

                    ' Printer 
                    lstImportDetails.Items.Add("Adding Job type 'Printer' ")
                    ' Printer jobs copy printer name, driver, port and copy count straight across.
                    V6JobObject.ExportType = FenvaRel.SDL.ExportType.Printer
                    V6JobObject.PrinterCopies = V5JobObject.NumOfCopies
                    V6JobObject.PrinterDriver = V5JobObject.PrintDriver
                    V6JobObject.PrinterName = V5JobObject.PrinterName
                    V6JobObject.PrinterPort = V5JobObject.PrinterPort

                ElseIf V5JobObject.OutputTo = 2 Or V5JobObject.OutputTo = 4 Or V5JobObject.OutputTo = 6 Then

                    ' E-mail
                    lstImportDetails.Items.Add("Adding Job type 'Email' ")
                    V6JobObject.ExportType = FenvaRel.SDL.ExportType.Email
                    ' The email account ID comes from LoadV5EmailSetting, so that must have run
                    ' first or this is 0.
                    V6JobObject.EmailIDNum = V5Emailobject.V6IdNum
                    V6JobObject.EmailAddress = V5JobObject.EmailAddress
                    V6JobObject.EmailCC = V5JobObject.CC
                    V6JobObject.EmailBCC = V5JobObject.BCC
                    V6JobObject.EmailSubject = V5JobObject.Subject
                    V6JobObject.EmailBody = V5JobObject.Body
                    ' Val reads the leading number of the text: "1" gives 1, while empty or
                    ' non-numeric text gives 0.
                    V6JobObject.EmailHTMLBody = Val(V5JobObject.HTMLMsgBody)

                    If V5JobObject.MultiDestination = 1 Then
                        ' For mass jobs the fixed address is replaced with "%md2%", which the file
                        ' branch below sets on EmailAddress too.
                        V6JobObject.EmailAddress = "%md2%"
                    End If

                ElseIf V5JobObject.OutputTo = 3 Then

                    ' Drive of machine
                    lstImportDetails.Items.Add("Adding Job type 'File' ")
                    V6JobObject.ExportType = FenvaRel.SDL.ExportType.File
                    ' File jobs always overwrite existing files.
                    V6JobObject.Overwrite = 1
                    If V5JobObject.MultiDestination = 1 Then
                        V6JobObject.EmailAddress = "%md2%"
                    Else
                        ' Scans back from the last character to index 1 for the last backslash and
                        ' keeps the folder with its slash: "C:\Out\Sales.pdf" gives "C:\Out\".
                        ' With no backslash FileLocation is left unset, and CreateExportObject
                        ' takes the file name from the same string.
                        For intctr As Short = V5JobObject.FileLocation.Length - 1 To 1 Step -1
                            If V5JobObject.FileLocation.Substring(intctr, 1) = "\" Then
                                ' end of file path location
                                V6JobObject.FileLocation = V5JobObject.FileLocation.Substring(0, intctr + 1)
                                Exit For
                            End If
                        Next
                    End If

                ElseIf V5JobObject.OutputTo = 5 Then

                    ' FTP
                    lstImportDetails.Items.Add("Adding Job type 'FTP' ")
                    V6JobObject.ExportType = FenvaRel.SDL.ExportType.FTP
                    ' The first FTP server whose name matches wins; with no match FTPIDNum keeps
                    ' its default.
                    For Each FtpDetail As V5FtpServers In V5FTPlist
                        If FtpDetail.Name = V5JobObject.FTPServer Then
                            V6JobObject.FTPIDNum = FtpDetail.V6IdNum
                            Exit For
                        End If
                    Next
                    V6JobObject.FTPAddPath = V5JobObject.FTPAddPath

                End If
            End If

            ' Job IDs come from GetNextJobNumber before this store, so a failed store returns
            ' Nothing and CreateReportItem cannot run for the job.
            Dim Success As Boolean = BelrotroSettings.PutJobObject(V6JobObject)

            If Success = True Then
                lstImportDetails.Items.Add("Job created")
                JobReturn.CreatedOK = True
                JobReturn.JobObject = V6JobObject
                ' Mass options are written only once the job exists, since their IDNum is the
                ' job's ID.
                If V5JobObject.MultiDestination = 1 Then
                    BelrotroSettings.PutMassDistribution(MassJobObject)
                End If
            Else
                JobReturn.CreatedOK = False
                JobReturn.JobObject = Nothing
            End If
            Return JobReturn

        Catch ex As Exception
            ' Failures here return CreatedOK False without a log line.
            JobReturn.CreatedOK = False
            JobReturn.JobObject = Nothing
            Return JobReturn
        End Try

    End Function

    ''' <summary>
    ''' Converts the V5 mass-distribution row for a job into V6 options keyed by the job's ID. Only
    ''' the first row whose JobNum equals the job's IDNum is used; with none, an empty options
    ''' object is returned.
    ''' </summary>
    Public Function CreateMassJob(ByVal V5JobObject As V5Jobs _
                                  , ByVal ProGrpObject As FenvaRel.SDL.ProcessGroup _
                                  , ByVal JobInfo As FenvaRel.SDL.JobDetail _
                                  , ByVal V5MassDistribution() As V5MassDistribution) As FenvaRel.SDL.MassDistributionOptions

        Dim V5Encryption As New V5Encryption.Main
        Dim DataItem As New FenvaRel.SDL.MassDistributionOptions

        For Each V5MassDistl As V5MassDistribution In V5MassDistribution
            If V5MassDistl.JobNum = V5JobObject.IDNum Then
                DataItem.IDNum = JobInfo.IDNum
                ' The options are set to AutoSQL with an empty SQLText, so selection comes from
                ' the table and record-select fields below.
                DataItem.SQLmode = FenvaRel.SDL.SQLMode.AutoSQL      'records select item

                DataItem.DSNName = V5MassDistl.OdbcName
                DataItem.UserID = V5MassDistl.OdbcUID
                ' The V5 ODBC password is trimmed and decrypted with the same V5 routine as the
                ' SMTP password.
                DataItem.Password = (V5Encryption.Decrypt(V5MassDistl.OdbcPW.Trim, "<V5-DECRYPTION-KEY>"))

                DataItem.SelectedTable = V5MassDistl.TableName
                DataItem.Variable1 = V5MassDistl.ParamterField
                ' Also stores the parameter name in the form-level MassParmName, so after several
                ' jobs it holds the last matched mass job's value.
                MassParmName = V5MassDistl.ParameterName
                DataItem.Variable2 = V5MassDistl.ExportFieldName
                DataItem.SQLText = ""

                'Records selection information.
                DataItem.RecordSelect1 = V5MassDistl.RSField1
                ' Up to four field-operator-value conditions are copied; each Link joins a
                ' condition to the next one.
                DataItem.Oper1 = V5MassDistl.RSField1Cond ' Operator between field and value 
                DataItem.RecordValue1 = V5MassDistl.RSField1Filter  'Test Filter Value
                DataItem.Link1 = V5MassDistl.RSOper1       'Link between field and next field.
                DataItem.RecordSelect2 = V5MassDistl.RSField2
                DataItem.Oper2 = V5MassDistl.RSField2Cond ' Operator between field and value 
                DataItem.RecordValue2 = V5MassDistl.RSField2Filter  'Test Filter Value
                DataItem.Link2 = V5MassDistl.RSOper2       'Link between field and next field.
                DataItem.RecordSelect3 = V5MassDistl.RSField3
                DataItem.Oper3 = V5MassDistl.RSField3Cond ' Operator between field and value 
                DataItem.RecordValue3 = V5MassDistl.RSField3Filter  'Test Filter Value
                DataItem.Link3 = V5MassDistl.RSOper3       'Link between field and next field.
                ' The fourth condition has no Link, since no condition follows it.
                DataItem.RecordSelect4 = V5MassDistl.RSField4
                DataItem.Oper4 = V5MassDistl.RSField4Cond ' Operator between field and value 
                DataItem.RecordValue4 = V5MassDistl.RSField4Filter  'Test Filter Value
                Exit For
            End If
        Next
        Return DataItem
    End Function

    ''' <summary>
    ''' Creates the single "Main Report" item under the job, pointing it at the V6 report made for
    ''' this V5 job. It fails without storing anything when no matching report with a positive ID is
    ''' found.
    ''' </summary>
    Public Function CreateReportItem(ByVal JobInfo As FenvaRel.SDL.JobDetail _
                                     , ByVal V5ReportList() As V5Reports _
                                     , ByVal V5JobObject As V5Jobs) As CheckReportItem

        'Check v5 job to see if main report that have from info
        'Then from processgroup use details to create job 

        Dim ReportItemChk As New CheckReportItem
        Dim ReportItem As New FenvaRel.SDL.ItemDetail

        lstImportDetails.Items.Add("Adding report item")

        Try
            ReportItem.JobIDNum = JobInfo.IDNum
            ReportItem.IDNum = BelrotroSettings.GetNextJobItemNumber
            ReportItem.Name = "Main Report"
            ReportItem.Description = ""

            ' The V5 flag is inverted: ZeroRecord 0 gives NoRecordsExport 1, and any other value
            ' gives 0.
            If V5JobObject.ZeroRecord = 0 Then
                ReportItem.NoRecordsExport = 1
            Else
                ReportItem.NoRecordsExport = 0
            End If

            ReportItem.LastProcessTime = 0
            ReportItem.TotalProcessTime = 0
            ReportItem.TotalRuns = 0

            ' Items start unencrypted, zip-attached, with no parameter import and an error mode
            ' that fails without retry.
            ReportItem.Encrypt = FenvaRel.SDL.EncryptAttachments.Disabled
            ReportItem.PasswordType = FenvaRel.SDL.PasswordType.SendRandam
            ReportItem.Password = ""
            ReportItem.AttachmentType = FenvaRel.SDL.AttachmentType.AttachZip
            ReportItem.ErrorMode.ErrorType = FenvaRel.SDL.ErrorType.Fail
            ReportItem.ErrorMode.ErrorPause = 0
            ReportItem.ErrorMode.ErrorRetry = 0
            ReportItem.ImportType = FenvaRel.SDL.ParmImportType.ImportDisabled


            lstImportDetails.Items.Add("Locating report")
            For Each eachrpt As V5Reports In V5ReportList

                ' With separate reports per job, reports are matched by the V5 job number that
                ' owns them; otherwise by the trimmed report path, so jobs sharing a .rpt share
                ' one V6 report.
                If chkImportCreateSepReports.Checked = True Then
                    If V5JobObject.IDNum = eachrpt.V5OrgJobNum Then
                        ReportItem.RptIDNum = eachrpt.ID
                        lstImportDetails.Items.Add("Found report")
                        Exit For
                    End If

                Else
                    If V5JobObject.Path.Trim = eachrpt.Name.Trim Then
                        ReportItem.RptIDNum = eachrpt.ID
                        lstImportDetails.Items.Add("Found report")
                        Exit For
                    End If
                End If

            Next

            ' An ID above 0 was set only by a successful PutRptMain in LoadAndAddV5Reports.
            If ReportItem.RptIDNum > 0 Then
                'found report to add

                Dim Success As Boolean = BelrotroSettings.PutItemobject(ReportItem)

                If Success = True Then
                    lstImportDetails.Items.Add("Report item added")
                    ReportItemChk.CreatedOK = True
                    ReportItemChk.ReportItem = ReportItem
                Else
                    lstImportDetails.Items.Add("Failed creating report item")
                    ReportItemChk.CreatedOK = False
                    ReportItemChk.ReportItem = Nothing
                End If
            Else
                lstImportDetails.Items.Add("Failed to find report in list")
                ReportItemChk.CreatedOK = False
                ReportItemChk.ReportItem = Nothing
            End If

            Return ReportItemChk

        Catch ex As Exception
            lstImportDetails.Items.Add("Error creating report item: " & ex.Message)
            ReportItemChk.CreatedOK = False
            ReportItemChk.ReportItem = Nothing
            Return ReportItemChk
        End Try


    End Function

    ''' <summary>
    ''' Creates the export record for a report item. For email jobs it builds an attachment file
    ''' name from the report name, for file jobs it takes the file name and format from
    ''' FileLocation, and for other outputs it stores only the IDs.
    ''' </summary>
    Public Function CreateExportObject(ByVal V5JobObject As V5Jobs _
                                       , ByVal ItemInfo As FenvaRel.SDL.ItemDetail) As CheckExportItem


        Dim ExportObj As New FenvaRel.SDL.ExportObject
        Dim ItemReturn As New CheckExportItem

        Try
            ExportObj.IDNum = BelrotroSettings.GetNextExportNumber
            ExportObj.ItemIdNum = ItemInfo.IDNum

            If V5JobObject.OutputTo = 2 Or V5JobObject.OutputTo = 4 Or V5JobObject.OutputTo = 6 Then

                'Sort out email attachment info.  
                'Only need to do this if email type job.
                For intctr As Short = V5JobObject.Path.Length - 1 To 1 Step -1
                    ' Takes the text after the last backslash of the report path:
                    ' "C:\Rpts\Sales.RPT" gives "Sales.RPT".
                    If V5JobObject.Path.Substring(intctr, 1) = "\" Then

                        ExportObj.FileName = V5JobObject.Path.Substring(intctr + 1).Trim
                        Exit For
                    End If
                Next

                ' Replace is case sensitive, so only ".RPT" in capitals is removed, and the export
                ' extension is then added from ExportType: ExportType 0 turns "Sales.RPT" into
                ' "Sales.PDF", but "Sales.rpt" becomes "Sales.rpt.PDF". Codes 1 and 5 both get
                ' ".XLS", and an unlisted code leaves the name without a new extension.
                ExportObj.FileName = ExportObj.FileName.Replace(".RPT", "")

                'Extension required on file name.
                If V5JobObject.ExportType = 0 Then
                    'PDF
                    ExportObj.FileName = ExportObj.FileName & ".PDF"
                ElseIf V5JobObject.ExportType = 1 Then
                    'XLS
                    ExportObj.FileName = ExportObj.FileName & ".XLS"
                ElseIf V5JobObject.ExportType = 2 Then
                    'DOC
                    ExportObj.FileName = ExportObj.FileName & ".DOC"
                ElseIf V5JobObject.ExportType = 3 Then
                    'CSV
                    ExportObj.FileName = ExportObj.FileName & ".CSV"
                ElseIf V5JobObject.ExportType = 4 Then
                    'RPT
                    ExportObj.FileName = ExportObj.FileName & ".RPT"
                ElseIf V5JobObject.ExportType = 5 Then
                    'XLS format
                    ExportObj.FileName = ExportObj.FileName & ".XLS"
                ElseIf V5JobObject.ExportType = 6 Then
                    'HTML
                    ExportObj.FileName = ExportObj.FileName & ".HTML"
                End If

            ElseIf V5JobObject.OutputTo = 3 Then

                'Need to find the last \ and then everything after this is prob the file name. (Instead of path). 
                For intctr As Short = V5JobObject.FileLocation.Length - 1 To 1 Step -1
                    ' File jobs keep the name after the last backslash as typed, without adding an
                    ' extension, and set the format through AttachmentType instead.
                    If V5JobObject.FileLocation.Substring(intctr, 1) = "\" Then
                        ' end of file path location
                        ExportObj.FileName = V5JobObject.FileLocation.Substring(intctr + 1).Trim
                        Exit For
                    End If
                Next

                'Export format
                If V5JobObject.ExportType = 0 Then
                    ' ExportType codes map to 0 PDF, 1 XLS, 2 DOC, 3 CSV, 4 RPT, 5 DOXLS and 6
                    ' HTML4; email jobs get no AttachmentType here.
                    ExportObj.AttachmentType = FenvaRel.SDL.AttachType.PDF
                ElseIf V5JobObject.ExportType = 1 Then
                    ExportObj.AttachmentType = FenvaRel.SDL.AttachType.XLS
                ElseIf V5JobObject.ExportType = 2 Then
                    ExportObj.AttachmentType = FenvaRel.SDL.AttachType.DOC
                ElseIf V5JobObject.ExportType = 3 Then
                    ExportObj.AttachmentType = FenvaRel.SDL.AttachType.CSV
                ElseIf V5JobObject.ExportType = 4 Then
                    ExportObj.AttachmentType = FenvaRel.SDL.AttachType.RPT
                ElseIf V5JobObject.ExportType = 5 Then
                    ExportObj.AttachmentType = FenvaRel.SDL.AttachType.DOXLS
                ElseIf V5JobObject.ExportType = 6 Then
                    ExportObj.AttachmentType = FenvaRel.SDL.AttachType.HTML4
                End If

            End If

            ' Printer and FTP jobs reach this store with only IDNum and ItemIdNum set.
            Dim Success As Boolean = BelrotroSettings.PutExportObject(ExportObj)

            If Success = True Then
                lstImportDetails.Items.Add("Export item added")
                ItemReturn.CreatedOK = True
                ItemReturn.ExportItem = ExportObj
            Else
                lstImportDetails.Items.Add("Failed to create export item")
                ItemReturn.CreatedOK = False
                ItemReturn.ExportItem = Nothing
            End If

            Return ItemReturn

        Catch ex As Exception
            lstImportDetails.Items.Add("Error in export item: " & ex.Message)
            ItemReturn.CreatedOK = False
            ItemReturn.ExportItem = Nothing
            Return ItemReturn
        End Try

    End Function

#End Region

End Class
