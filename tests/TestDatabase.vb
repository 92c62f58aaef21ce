' Test helper shared by the parts' tests: a fresh database of the product, made the way an installation makes
' it. The SQL Server stand-in (stubs/sqlserver) is started here on its own port, the public settings file is
' written through the DAL to point at it, the database is created and filled by 001's createdatabase_V6.sql
' (split on GO lines, as 001 runs it), and the registration is written by the DAL's own CreatePrivateInfo: a
' fresh trial. Tests that use it join the "Database" collection, since the settings files are one per machine.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net.Sockets
Imports System.Text.RegularExpressions

<CollectionDefinition("Database")>
Public Class DatabaseCollection
    Implements ICollectionFixture(Of TestDatabase)
End Class

Public Class TestDatabase
    Implements IDisposable

    ''' <summary>The stand-in's port: 14330, or the TEST_SQL_PORT environment variable's.</summary>
    Public Shared ReadOnly Port As Integer = CInt(If(Environment.GetEnvironmentVariable("TEST_SQL_PORT"), "14330"))
    Public Shared ReadOnly ServerName As String = "127.0.0.1," & Port
    ''' <summary>The password the stand-in asks of every login.</summary>
    Public Const Password As String = "Report-6"
    ''' <summary>The checkout's root folder (where ReportManager.slnx is).</summary>
    Public ReadOnly Root As String
    ''' <summary>A fresh folder for this test run's files.</summary>
    Public ReadOnly Folder As String
    Private ReadOnly Server As Process

    Public Sub New()
        Root = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(Root, "ReportManager.slnx"))
            Root = Path.GetDirectoryName(Root.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Dim RunDir As String = If(Environment.GetEnvironmentVariable("RUN_DIR"), Path.Combine(Root, ".run"))
        For Each Name As String In {"COMMONPROGRAMFILES", "APPDATA", "ALLUSERSPROFILE", "TEMP"}
            If String.IsNullOrEmpty(Environment.GetEnvironmentVariable(Name)) Then Environment.SetEnvironmentVariable(Name, Path.Combine(RunDir, Name))
            Directory.CreateDirectory(Environment.GetEnvironmentVariable(Name))
        Next
        Folder = Path.Combine(RunDir, "tests", Date.Now.ToString("yyyyMMdd-HHmmss-fff"))
        Directory.CreateDirectory(Path.Combine(Folder, "sql"))
        If Not Listening() Then
            Server = Process.Start(New ProcessStartInfo("python3", """" & Path.Combine(Root, "stubs", "sqlserver", "tds_server.py") & """ --port " & Port & " --password " & Password & " --data """ & Path.Combine(Folder, "sql") & """") With {.UseShellExecute = False})
            Dim Waited As Integer = 0
            Do Until Listening()
                Threading.Thread.Sleep(100)
                Waited += 100
                If Waited > 20000 OrElse Server.HasExited Then Throw New InvalidOperationException("The SQL Server stand-in did not start on port " & Port & ".")
            Loop
        End If
    End Sub

    Private Shared Function Listening() As Boolean
        Try
            Using Client As New TcpClient("127.0.0.1", Port)
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Makes database Name with the script, points the public settings file at it, writes a trial
    ''' registration of TrialDays days, and returns a DAL unlocked and connected to it.
    ''' </summary>
    Public Function Create(ByVal Name As String, Optional ByVal TrialDays As Short = 31, Optional ByVal ArchiveLocation As String = " ") As DAL
        Using Master As New SqlConnection("server=" & ServerName & ";user=sa;password=" & Password)
            Master.Open()
            ' A stand-in left running by an earlier run may still hold the database.
            Try
                Using Command As New SqlCommand("drop database [" & Name & "]", Master)
                    Command.ExecuteNonQuery()
                End Using
            Catch ex As SqlException
            End Try
            Using Command As New SqlCommand("create database [" & Name & "]", Master)
                Command.ExecuteNonQuery()
            End Using
        End Using
        Dim Script As String = File.ReadAllText(Path.Combine(Root, "001_DatabaseUtility", "src", "createdatabase_V6.sql"))
        Using Connection As New SqlConnection("server=" & ServerName & ";database=" & Name & ";user=sa;password=" & Password)
            Connection.Open()
            For Each Batch As String In Regex.Split(Script, "^GO", RegexOptions.IgnoreCase Or RegexOptions.Multiline)
                If Batch.Trim <> "" Then
                    Using Command As New SqlCommand(Batch, Connection)
                        Command.ExecuteNonQuery()
                    End Using
                End If
            Next
        End Using
        Dim Dal As New DAL
        With Dal.clsCurrentSoftwareSettings
            .DBServerName = ServerName
            .DBName = Name
            .DBUserId = "sa"
            .DBPassword = Password
            .LocalCypherKey = Dal.GenerateSalt(10)
            .QueueDepth = 1
            .ServerHangTime = 60
            .ArchiveLocation = ArchiveLocation
        End With
        If Not Dal.PutPublicData() Then Throw New InvalidOperationException("The public settings file was not written.")
        If Not Dal.Connect(False) Then Throw New InvalidOperationException("The DAL did not connect to " & Name & ".")
        Using Command As New SqlCommand("update Syrotor_Config set GlobalEncryptionKey = @GlobalEncryptionKey", New SqlConnection("server=" & ServerName & ";database=" & Name & ";user=sa;password=" & Password))
            Command.Parameters.AddWithValue("@GlobalEncryptionKey", Dal.GenerateSalt(20))
            Command.Connection.Open()
            Command.ExecuteNonQuery()
            Command.Connection.Close()
        End Using
        Register(Dal, TrialDays)
        Return Dal
    End Function

    ''' <summary>Writes the registration again, a trial ending TrialDays days from now, and reloads it.</summary>
    Public Sub Register(ByVal Dal As DAL, ByVal TrialDays As Short)
        If Not Dal.CreatePrivateInfo(True, TrialDays) Then Throw New InvalidOperationException("The registration was not written.")
        If Not Dal.Unlock("") OrElse Not Dal.Connect(False) Then Throw New InvalidOperationException("The DAL did not unlock and connect.")
    End Sub

    ''' <summary>Stores the report definition FileName (its Lines written first, when given) as a report of group 1.</summary>
    Public Shared Function NewReport(ByVal Dal As DAL, ByVal FileName As String, Optional ByVal Lines As String() = Nothing) As Short
        If Lines IsNot Nothing Then File.WriteAllLines(FileName, Lines)
        Dim Rpt As New SDL.Report With {.IDNum = Dal.GetNextRptNumber(), .Path = FileName, .PublicPath = FileName,
                                        .Name = Path.GetFileNameWithoutExtension(FileName), .Description = "test report", .RPTGrpIDNum = 1}
        Assert.True(Dal.PutRptMain(Rpt))
        Return Rpt.IDNum
    End Function

    ''' <summary>The first value that Query gives in database Name, read on a connection of its own.</summary>
    Public Function Scalar(ByVal Name As String, ByVal Query As String) As Object
        Using Connection As New SqlConnection("server=" & ServerName & ";database=" & Name & ";user=sa;password=" & Password), Command As New SqlCommand(Query, Connection)
            Connection.Open()
            Return Command.ExecuteScalar()
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Server IsNot Nothing AndAlso Not Server.HasExited Then Server.Kill()
    End Sub

End Class
