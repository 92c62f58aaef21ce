' 003 RunNow as the program runs: RunNow.exe /G=n under Mono flags process group n to run now.
Imports System.IO

<Collection("Database")>
Public Class RunNowTests

    Private ReadOnly Db As TestDatabase
    ''' <summary>
    ''' Each test instance gets its own database name: "RunNow" plus the first 8 hex digits of a new
    ''' GUID, e.g. RunNowa1b2c3d4, so tests never share rows.
    ''' </summary>
    Private ReadOnly Name As String = "RunNow" & Guid.NewGuid().ToString("N").Substring(0, 8)
    Private ReadOnly GroupID As Short

    Public Sub New(ByVal Db As TestDatabase)
        Me.Db = Db
        Dim Dal As DAL = Db.Create(Name)
        ' Both calls must return True; the group below reads its owner from the client state after
        ' them.
        Assert.True(Dal.AddNewRegistration(SDL.ClientLevels.Master) AndAlso Dal.ClientRegistration(SDL.ClientLevels.Master))
        GroupID = Dal.GetNextProcessGroupNumber()
        Assert.True(Dal.PutProcessGrpMain(New SDL.ProcessGroup With {.IDNum = GroupID, .UserIDNum = Dal.clsCurrentSoftwareState.ClientIDNum}))
        Dal.Close()
    End Sub

    ''' <summary>Runs RunNow.exe with Argument, the registration file in CommonFiles, and waits for it to end.</summary>
    Private Sub RunNow(ByVal Argument As String, ByVal CommonFiles As String)
        ' The quotes keep a base directory with spaces as one argument; UseShellExecute must be
        ' False for EnvironmentVariables to apply.
        Dim Start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RunNow.exe") & """ " & Argument) With {.UseShellExecute = False}
        Start.EnvironmentVariables("COMMONPROGRAMFILES") = CommonFiles
        Using Program As Process = Process.Start(Start)
            ' WaitForExit returns False if the process is still running after 60 s, failing the
            ' test instead of hanging it.
            Assert.True(Program.WaitForExit(60000), "RunNow did not end by itself")
        End Using
    End Sub

    Private Function RunNowFlag() As Integer
        ' The result is 1 only when this group's row has RunNow = 1, otherwise 0.
        Return CInt(Db.Scalar(Name, "select count(*) from Syrotor_ProGrp where RunNow = 1 and ProGrpIDNum = @Group", "@Group", GroupID))
    End Function

    <Fact>
    Public Sub CommandLineFlagsTheGroupToRunNow()
        RunNow("/G=" & GroupID, Environment.GetEnvironmentVariable("COMMONPROGRAMFILES"))
        Assert.Equal(1, RunNowFlag())
    End Sub

    <Fact>
    Public Sub WithoutItsRegistrationItEndsAndFlagsNothing()
        ' The folder stays empty, so RunNow finds no registration file there.
        Dim Empty As String = Path.Combine(Db.Folder, "no registration")
        Directory.CreateDirectory(Empty)
        RunNow("/G=" & GroupID, Empty)
        Assert.Equal(0, RunNowFlag())
    End Sub

End Class
