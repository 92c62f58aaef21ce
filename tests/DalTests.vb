' The DAL against the SQL Server stand-in and a database made from createdatabase_V6.sql: connecting,
' client registration, and one test for each family of calls the programs make.
<Collection("Database")>
Public Class DalTests

    Private ReadOnly Db As TestDatabase
    Private ReadOnly Dal As DAL
    Private ReadOnly Name As String = "Dal" & Guid.NewGuid().ToString("N").Substring(0, 8)

    Public Sub New(ByVal Db As TestDatabase)
        Me.Db = Db
        Dal = Db.Create(Name)
    End Sub

    <Fact>
    Public Sub ConnectReadsTheConfigRowAndRefusesAWrongPassword()
        Assert.True(Dal.clsConnected)
        Assert.Equal(CShort(4), Dal.GetDBConfig().PatchLevel)

        Dal.clsCurrentSoftwareSettings.DBPassword = "not the password"
        Assert.True(Dal.PutPublicData())
        Dim Other As New DAL
        Dim Raised As String = ""
        AddHandler Other.ErrorHasHappened, Sub(Msg, Msg2, Stack, Halt) Raised &= Msg
        Assert.True(Other.Unlock("YOUR_UNLOCK_KEY"))
        Assert.False(Other.Connect(False))
        Assert.Contains("520", Raised)
    End Sub

    <Fact>
    Public Sub ANewClientRegistersAndStartsAndALockedOneIsRefused()
        Assert.True(Dal.StartClient(SDL.ClientLevels.Master))
        Assert.Equal(SDL.ClientLevels.NotFound, Dal.clsCurrentSoftwareState.ClientLevel)
        Assert.True(Dal.AddNewRegistration(SDL.ClientLevels.Master))
        Assert.True(Dal.ClientRegistration(SDL.ClientLevels.Master))
        Dim ClientID As Short = Dal.clsCurrentSoftwareState.ClientIDNum
        Assert.True(ClientID > 0)

        ' The service keeps a row of its own on the same computer.
        Assert.True(Dal.StartClient(SDL.ClientLevels.Service))
        Assert.Equal(SDL.ClientLevels.NotFound, Dal.clsCurrentSoftwareState.ClientLevel)

        Assert.True(Dal.ChangeClientType(ClientID, SDL.ClientLevels.Master, True))
        Assert.True(Dal.StartClient(SDL.ClientLevels.Master))
        Assert.Equal(SDL.ClientLevels.Locked, Dal.clsCurrentSoftwareState.ClientLevel)
        Assert.False(Dal.ClientRegistration(SDL.ClientLevels.Master))
    End Sub

    Private Function NewGroup(ByVal Name As String) As Short
        If Dal.clsCurrentSoftwareState.ClientIDNum = 0 Then
            Assert.True(Dal.AddNewRegistration(SDL.ClientLevels.Master) AndAlso Dal.ClientRegistration(SDL.ClientLevels.Master))
        End If
        Dim Group As New SDL.ProcessGroup
        Group.IDNum = Dal.GetNextProcessGroupNumber()
        Group.UserIDNum = Dal.clsCurrentSoftwareState.ClientIDNum
        Assert.True(Dal.PutProcessGrpMain(Group))
        Group.Name = Name
        Group.Priority = 1
        Assert.True(Dal.PutProcessGrpMain(Group))
        Return Group.IDNum
    End Function

    <Fact>
    Public Sub ProcessGroupsRunOnTheirSchedulesAndCanBeHeldAndFlagged()
        Dim GroupID As Short = NewGroup("Nightly")
        Dim Sched As New SDL.Schedule
        Sched.IDNum = Dal.GetNextSchedIDNumber()
        Sched.ProGrpIDNum = GroupID
        Sched.Name = "every day"
        Sched.Enabled = 1
        Sched.SchedType = SDL.ScheduleType.Recurring
        Sched.Frequency = SDL.ScheduleFreq.Daily
        Sched.DayRecursEvery = 1
        Sched.DailyFreqOption = SDL.ScheduleDailyOccurs.OnceADay
        Sched.DailyOnceAt = "23:59"
        Sched.DurStartDate = Today
        Sched.DurEnding = Today.AddYears(1)
        Sched.NextRunDate = Now
        Assert.True(Dal.PutSchedule(Sched))
        Assert.True(Dal.CalculateAllSchedules(GroupID))
        Dim NextRun As Date = CDate(Dal.GetOnTimeProcessGroups().Tables(0).Select("[ID No] = " & GroupID).Single()("NextRunDate"))
        Assert.True(NextRun > Now, "next run " & NextRun)
        Assert.Equal(59, NextRun.Minute)

        Dal.UpdateGrpStatus(GroupID, SDL.GroupStatus.Hold)
        Assert.Equal(1, Dal.FindHoldProcessGroup().Tables(0).Select("[ID No] = " & GroupID).Length)
        Dal.UpdateGrpStatus(GroupID, SDL.GroupStatus.Normal, True)
        Assert.Equal(SDL.GroupStatus.Normal, Dal.GetProcessGrpDetails(GroupID).Status)

        Dim LateID As Short = NewGroup("Never scheduled")
        Assert.Equal(1, Dal.GetAllLateProcessGroups().Tables(0).Select("[ID No] = " & LateID).Length)

        Assert.True(Dal.SetRunNow(GroupID))
        Assert.Equal(CInt(GroupID), Dal.GetNextRunNow())
        Dal.ClearRunNow(GroupID)
        Assert.Equal(0, Dal.GetNextRunNow())
    End Sub

    <Fact>
    Public Sub JobsKeepTheirItemsParametersAndExports()
        Dim Job As New SDL.JobDetail
        Job.IDNum = Dal.GetNextJobNumber()
        Job.ProGrpIDNum = NewGroup("With a job")
        Job.JobType = SDL.JobType.Normal
        Job.ExportType = SDL.ExportType.File
        Job.Name = "Sales"
        Job.FileLocation = "/srv/reports"
        Assert.True(Dal.PutJobObject(Job))
        Assert.Equal("Sales", Dal.GetJobDetailDetails(Job.IDNum).Name)
        Assert.Equal("/srv/reports", Dal.GetJobDetailDetails(Job.IDNum).FileLocation)

        Dim Item As New SDL.ItemDetail
        Item.IDNum = Dal.GetNextJobItemNumber()
        Item.JobIDNum = Job.IDNum
        Item.Name = "Monthly sales"
        Assert.True(Dal.PutItemobject(Item))
        Assert.Equal("Monthly sales", Dal.GetItemObject(Item.IDNum).Name)
        Assert.Equal(1, Dal.GetCollectionOfItems(Job.IDNum).Length)

        Dim Parm As New SDL.ParameterObject
        Parm.Name = "Region"
        Parm.ParmType = SDL.ParmType.CRString
        Parm.ParmKind = SDL.ParmKind.Discrete
        Dim Stored As New SDL.DBParameterObject
        Stored.ParameterName = "Region"
        Stored.DiscreteValue = "North"
        Parm.StoredValues = New SDL.DBParameterObject() {Stored}
        Assert.True(Dal.PutParameterData(New SDL.ParameterObject() {Parm}, Item.IDNum))
        Assert.Equal("North", Dal.GetParameterData(Item.IDNum, "Region", SDL.ParmKind.Discrete)(0).DiscreteValue)

        Dim Export As New SDL.ExportObject
        Export.IDNum = Dal.GetNextExportNumber()
        Export.ItemIdNum = Item.IDNum
        Export.AttachmentType = SDL.AttachType.PDF
        Export.FileName = "sales"
        Assert.True(Dal.PutExportObject(Export))
        Assert.Equal("sales", Dal.GetExportObject(Export.IDNum).FileName)
        Assert.Equal(1, Dal.GetCollectionofExports(Item.IDNum).Length)
    End Sub

    <Fact>
    Public Sub ReportsAndReportGroupsAreStoredAndListed()
        Dim Group As New SDL.RPTGroup
        Group.GrpName = "Finance"
        Assert.True(Dal.AddUpdateRPTGroup(Group))
        Dim GroupRow As DataRow = Dal.GetAllRPTGroups().Tables(0).Select("Name = 'Finance'").Single()

        Dim Report As New SDL.Report
        Report.IDNum = Dal.GetNextRptNumber()
        Report.Name = "Ledger"
        Report.Path = "/reports/ledger.rpt"
        Report.RPTGrpIDNum = CShort(GroupRow("ID Num"))
        Assert.True(Dal.PutRptMain(Report))
        Assert.Equal("/reports/ledger.rpt", Dal.GetRptMain(Report.IDNum).Path)
        Assert.Equal(1, Dal.GetAllRPT(Report.RPTGrpIDNum).Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub MailAndFtpPasswordsAreStoredEncryptedAndReadBackPlain()
        Dim Account As New SDL.EmailAccount
        Account.Description = "Outgoing"
        Account.ServerName = "127.0.0.1"
        Account.PortNum = "2525"
        Account.UserName = "rmtest"
        Account.Password = "mail secret"
        Assert.True(Dal.AddUpdateEmailAccount(Account))
        Dim AccountID As Short = Dal.FindLastEmailAdded()
        Assert.Equal("mail secret", Dal.GetEmailAccountDetails(AccountID).Password)

        Dim Server As New SDL.FTPServer
        Server.Description = "Uploads"
        Server.ServerName = "127.0.0.1"
        Server.PortNum = "2121"
        Server.UserName = "rmtest"
        Server.Password = "ftp secret"
        Assert.True(Dal.AddUpdateFTPServer(Server))
        Dim ServerID As Short = Dal.FindLastFTPServerAdded()
        Assert.Equal("ftp secret", Dal.GetFTPServerDetails(ServerID).Password)

        For Each Stored As Object In {Db.Scalar(Name, "select Password from Syrotor_Config_EmailAccounts where EmailIDNum = " & AccountID),
                                      Db.Scalar(Name, "select Password from Syrotor_Config_FTP where FTPIDNum = " & ServerID)}
            Assert.DoesNotContain("secret", CStr(Stored))
        Next
    End Sub

    <Fact>
    Public Sub EventsAreLoggedAndCleared()
        Dal.LogEvent(0, "DalTests", 1, "a line for the log")
        Assert.True(CInt(Db.Scalar(Name, "select count(*) from Syrotor_Config_Events where Description = 'a line for the log'")) = 1)
        Assert.True(Dal.ClearLogEvent())
        Assert.Equal(0, CInt(Db.Scalar(Name, "select count(*) from Syrotor_Config_Events")))
    End Sub

End Class
