' The DAL against the SQL Server stand-in and a database made from createdatabase_V6.sql: connecting and client
' registration, which every program's start rests on.
<Collection("Database")>
Public Class DalTests

    Private ReadOnly Dal As DAL

    Public Sub New(ByVal Db As TestDatabase)
        Dal = Db.Create("Dal" & Guid.NewGuid().ToString("N").Substring(0, 8))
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

End Class
