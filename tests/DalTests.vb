' The DAL against the SQL Server stand-in and a database made from createdatabase_V6.sql: connecting and client
' registration, which every program's start rests on, and the dates a saved schedule keeps.
Imports System.IO

''' <summary>
''' xUnit runs the classes of one collection one after another, so this class and the other
''' "Database" classes never use the shared TestDatabase fixture at the same time; the fixture is
''' handed in by the constructor.
''' </summary>
<Collection("Database")>
Public Class DalTests

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets a database of its own under a
    ''' fresh eight-character name.
    ''' </summary>
    Private ReadOnly Name As String = "Dal" & Guid.NewGuid().ToString("N").Substring(0, 8)
    Private ReadOnly Dal As DAL

    Public Sub New(ByVal Db As TestDatabase)
        Dal = Db.Create(Name)
    End Sub

    <Fact>
    Public Sub ConnectReadsTheConfigRowAndRefusesAWrongPassword()
        Assert.True(Dal.clsConnected)
        ' Patch level 4 is what the freshly made database reports.
        Assert.Equal(CShort(4), Dal.GetDBConfig().PatchLevel)

        ' PutPublicData writes the settings, wrong password included, where a new DAL reads them;
        ' Other's Connect then fails, and its ErrorHasHappened message carries the code 520.
        Dal.clsCurrentSoftwareSettings.DBPassword = "not the password"
        Assert.True(Dal.PutPublicData())
        Dim Other As New DAL
        Dim Raised As String = ""
        AddHandler Other.ErrorHasHappened, Sub(Msg, Msg2, Stack, Halt) Raised &= Msg
        ' Unlock has to succeed before Connect is tried.
        Assert.True(Other.Unlock("YOUR_UNLOCK_KEY"))
        Assert.False(Other.Connect(False))
        Assert.Contains("520", Raised)
    End Sub

    ''' <summary>A connection lost after the start: each read logs the error and gives its failure value.</summary>
    <Fact>
    Public Sub ReadsOnALostConnectionGiveTheirFailureValue()
        ' Close drops the connection that Db.Create opened. After it, each read returns its empty
        ' result instead of throwing: 0, False, Date.MinValue, Nothing, or an object whose IDNum
        ' or SeqNum is 0.
        Dal.Close()
        Assert.Equal(0, Dal.GetNextRunNow())
        Assert.False(Dal.xCopySchedule(1, 2, False))
        Assert.Equal(Date.MinValue, Dal.GetDatabaseDateTime())
        Assert.Null(Dal.GetDBBackupDate())
        Assert.Equal(0, CInt(Dal.GetRPTGrpDetails(1).IDNum))
        Assert.Equal(0, CInt(Dal.GetExportObject(1).IDNum))
        Assert.Null(Dal.GetCollectionofExports(1))
        Assert.Equal(0, CInt(Dal.GetCustPeriodObject(10).SeqNum))
    End Sub

    <Fact>
    Public Sub ABlankLineInTheSettingsFileIsPassedOver()
        ' Appends a bare CRLF to the shared settings file. A new DAL must still connect and read
        ' this test's database name back from the file, so the blank line is passed over.
        File.AppendAllText(Path.Combine(Environment.GetEnvironmentVariable("ALLUSERSPROFILE"), "Example Software", "Settings", "Syrotor_RMv6.ini"), vbCrLf)
        Dim Other As New DAL
        Assert.True(Other.Unlock("YOUR_UNLOCK_KEY"))
        Assert.True(Other.Connect(False))
        Assert.Equal(Name, Other.clsCurrentSoftwareSettings.DBName)
    End Sub

    ''' <summary>A schedule saved and saved again where dates are written day first, as in the UK.</summary>
    <Fact>
    Public Sub SchedulesKeepTheirDatesUnderADayFirstCulture()
        ' A group belongs to a client: this computer's.
        Assert.True(Dal.AddNewRegistration(SDL.ClientLevels.Master))
        Dim Group As New SDL.ProcessGroup With {.IDNum = Dal.GetNextProcessGroupNumber(), .Name = "Dates", .Description = "dates", .UserIDNum = 1}
        Assert.True(Dal.PutProcessGrpMain(Group))
        Dim Sched As New SDL.Schedule With {.IDNum = Dal.GetNextSchedIDNumber(), .ProGrpIDNum = Group.IDNum, .Name = "once", .Enabled = 1,
                                            .SchedType = SDL.ScheduleType.Once, .OnceDateTime = #12/25/2030 10:00:00 AM#, .NextRunDate = #12/25/2030 10:00:00 AM#}
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Visual Basic date literals are always month first, but en-GB text reads day first. 25
        ' December can't be misread that way, yet #3/4/2030# is 4 March and would read as 3 April
        ' as day-first text, so the update half checks the ambiguous case.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Assert.True(Dal.PutSchedule(Sched))
            Assert.Equal(#12/25/2030 10:00:00 AM#, CDate(TestDatabase.Scalar(Name, "select NextRunDate from Syrotor_ProGrp_Schedule where SchedIDNum = @Id", "@Id", Sched.IDNum)))
            Sched.SchedType = SDL.ScheduleType.Recurring
            Sched.Frequency = SDL.ScheduleFreq.Daily
            Sched.DurStartDate = #3/4/2030#
            Sched.DurEnding = #3/4/2031#
            Sched.NextRunDate = #3/5/2030 8:00:00 AM#
            Assert.True(Dal.UpdateSchedule(Sched))
            Assert.Equal(#3/5/2030 8:00:00 AM#, CDate(TestDatabase.Scalar(Name, "select NextRunDate from Syrotor_ProGrp_Schedule where SchedIDNum = @Id", "@Id", Sched.IDNum)))
            Assert.Equal(#3/4/2030#, CDate(TestDatabase.Scalar(Name, "select DurStartingDate from Syrotor_ProGrp_Schedule where SchedIDNum = @Id", "@Id", Sched.IDNum)))
        Finally
            ' Restored in Finally so that a failed assertion doesn't leave later tests on this
            ' thread running under en-GB.
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub

    <Fact>
    Public Sub ANewClientRegistersAndStartsAndALockedOneIsRefused()
        ' StartClient succeeds on a computer that has no client row but reports NotFound.
        ' AddNewRegistration creates the row, ClientRegistration then accepts it, and the ID it
        ' gives is above 0.
        Assert.True(Dal.StartClient(SDL.ClientLevels.Master))
        Assert.Equal(SDL.ClientLevels.NotFound, Dal.clsCurrentSoftwareState.ClientLevel)
        Assert.True(Dal.AddNewRegistration(SDL.ClientLevels.Master))
        Assert.True(Dal.ClientRegistration(SDL.ClientLevels.Master))
        Dim ClientID As Short = Dal.clsCurrentSoftwareState.ClientIDNum
        Assert.True(ClientID > 0)

        ' The service keeps a row of its own on the same computer.
        Assert.True(Dal.StartClient(SDL.ClientLevels.Service))
        ' The Service level looks for its own row, so the Master row just registered doesn't count
        ' for it and the level comes back NotFound.
        Assert.Equal(SDL.ClientLevels.NotFound, Dal.clsCurrentSoftwareState.ClientLevel)

        ' After ChangeClientType with True on the Master row, StartClient reports Locked and
        ' ClientRegistration refuses the client.
        Assert.True(Dal.ChangeClientType(ClientID, SDL.ClientLevels.Master, True))
        Assert.True(Dal.StartClient(SDL.ClientLevels.Master))
        Assert.Equal(SDL.ClientLevels.Locked, Dal.clsCurrentSoftwareState.ClientLevel)
        Assert.False(Dal.ClientRegistration(SDL.ClientLevels.Master))
    End Sub

End Class
