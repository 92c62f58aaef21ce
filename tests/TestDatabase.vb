' Test helper shared by the parts' tests: a fresh database of the product, made the way an installation makes
' it. The SQL Server stand-in (stubs/sqlserver) is started here on its own port, the public settings file is
' written through the DAL to point at it, the database is created and filled by 001's createdatabase_V6.sql
' (split on GO lines, as 001 runs it), and the registration is written by the DAL's own CreatePrivateInfo: a
' fresh trial. Tests that use it join the "Database" collection, since the settings files are one per machine.
' Beside it, the helpers the tests share: running a form's handlers and reading its controls, and Answers, which
' answers the message boxes and dialogs the forms open.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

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
    ''' <summary>What each test class made once for all its tests (or the error that stopped it).</summary>
    Private ReadOnly Made As New Dictionary(Of Type, Object)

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
        ' A stand-in left running by an earlier run may still hold the database.
        Try
            Scalar("master", "drop database [" & Name & "]")
        Catch ex As SqlException
        End Try
        Scalar("master", "create database [" & Name & "]")
        RunScript(Name, Path.Combine(Root, "Database_Utility", "createdatabase_V6.sql"))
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
        Scalar(Name, "update Syrotor_Config set GlobalEncryptionKey = @GlobalEncryptionKey", "@GlobalEncryptionKey", Dal.GenerateSalt(20))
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

    ''' <summary>
    ''' Runs Query in database Name on a connection of its own and returns its first value; NamesAndValues are its
    ''' parameters, each name followed by its value.
    ''' </summary>
    Public Shared Function Scalar(ByVal Name As String, ByVal Query As String, ParamArray ByVal NamesAndValues() As Object) As Object
        Using Connection As New SqlConnection("server=" & ServerName & ";database=" & Name & ";user=sa;password=" & Password), Command As New SqlCommand(Query, Connection)
            For I As Integer = 0 To NamesAndValues.Length - 1 Step 2
                Command.Parameters.AddWithValue(CStr(NamesAndValues(I)), NamesAndValues(I + 1))
            Next
            Connection.Open()
            Return Command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Runs the script in file ScriptFile in database Name, batch by batch (split on GO lines, as 001 runs it).</summary>
    Public Shared Sub RunScript(ByVal Name As String, ByVal ScriptFile As String)
        For Each Batch As String In Regex.Split(File.ReadAllText(ScriptFile), "^GO", RegexOptions.IgnoreCase Or RegexOptions.Multiline)
            If Batch.Trim <> "" Then Scalar(Name, Batch)
        Next
    End Sub

    ''' <summary>
    ''' The data a test class makes once for all its tests: Make runs on the first call, and where it failed every
    ''' later call fails with its error.
    ''' </summary>
    Public Function Once(Of T)(ByVal Make As Func(Of TestDatabase, T)) As T
        If Not Made.ContainsKey(GetType(T)) Then
            Try
                Made(GetType(T)) = Make(Me)
            Catch ex As Exception
                Made(GetType(T)) = ex
            End Try
        End If
        If TypeOf Made(GetType(T)) Is Exception Then Throw New InvalidOperationException("The test data could not be made.", CType(Made(GetType(T)), Exception))
        Return CType(Made(GetType(T)), T)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Server IsNot Nothing AndAlso Not Server.HasExited Then Server.Kill()
    End Sub

End Class

''' <summary>Runs the forms' handlers and reads their controls, as the tests of the programs' windows do.</summary>
Public Module FormParts

    ''' <summary>Runs the form's handler (its Click or other event's method), as the form joins it.</summary>
    Public Sub Raise(ByVal Target As Object, ByVal Handler As String, Optional ByVal Source As Object = Nothing)
        Dim Method As MethodInfo = Target.GetType.GetMethods(BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).First(Function(M) M.Name = Handler)
        Try
            Dim Parameters As ParameterInfo() = Method.GetParameters
            If Parameters.Length = 0 Then
                Method.Invoke(Target, Nothing)
            ElseIf Parameters(1).ParameterType Is GetType(DataGridViewCellEventArgs) Then
                Method.Invoke(Target, {Source, New DataGridViewCellEventArgs(1, 0)})
            Else
                Method.Invoke(Target, {Source, EventArgs.Empty})
            End If
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

    ''' <summary>A control (or other field) of the form.</summary>
    Public Function Part(Of T)(ByVal Target As Object, ByVal Name As String) As T
        Dim Type As Type = Target.GetType
        Do
            Dim Field As FieldInfo = Type.GetField("_" & Name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            If Field Is Nothing Then Field = Type.GetField(Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            If Field IsNot Nothing Then Return CType(Field.GetValue(Target), T)
            Type = Type.BaseType
        Loop
    End Function

End Module

''' <summary>
''' Answers the message boxes and dialogs that the forms open while a test runs, and keeps what each message box said.
''' A message box whose text holds one of the given pieces gets that answer, any other gets OK; the folder dialog gets
''' FolderPath and the file dialog FilePath (each cancelled without one); any other dialog is handed to OnDialog once,
''' or else cancelled.
''' </summary>
Friend Class Answers
    Implements IDisposable

    Private ReadOnly Pieces As New List(Of KeyValuePair(Of String, DialogResult))
    Private WithEvents Ticker As New Timer With {.Interval = 30}
    Public ReadOnly Said As New List(Of String)
    Public FilePath, FolderPath As String
    Public OnDialog As Action(Of Form)

    Public Sub New(ParamArray ByVal PiecesAndAnswers() As Object)
        For I As Integer = 0 To PiecesAndAnswers.Length - 1 Step 2
            Pieces.Add(New KeyValuePair(Of String, DialogResult)(CStr(PiecesAndAnswers(I)), CType(PiecesAndAnswers(I + 1), DialogResult)))
        Next
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        For Each Dialog As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not Dialog.Modal OrElse Dialog.Tag Is Me Then Continue For
            Dim TextField As FieldInfo = Dialog.GetType.GetField("msgbox_text", Flags)
            Dim OwnerField As FieldInfo = Dialog.GetType.GetField("owner", Flags)
            Dim Owner As Object = If(OwnerField Is Nothing, Nothing, OwnerField.GetValue(Dialog))
            If TextField IsNot Nothing Then
                Dialog.Tag = Me
                Dim Text As String = CStr(TextField.GetValue(Dialog))
                Said.Add(Text)
                Dim Answer As DialogResult = DialogResult.OK
                For Each Pair As KeyValuePair(Of String, DialogResult) In Pieces
                    If Text.Contains(Pair.Key) Then Answer = Pair.Value : Exit For
                Next
                Dialog.DialogResult = Answer
            ElseIf TypeOf Owner Is FolderBrowserDialog AndAlso FolderPath IsNot Nothing Then
                CType(Owner, FolderBrowserDialog).SelectedPath = FolderPath
                Dialog.DialogResult = DialogResult.OK
            ElseIf TypeOf Owner Is FileDialog AndAlso FilePath IsNot Nothing Then
                ' The file dialog takes its name from its own name box and Open button, each tick until it closes.
                CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(Owner), Control).Text = FilePath
                CType(GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(Owner), Button).PerformClick()
            ElseIf OnDialog IsNot Nothing Then
                Dialog.Tag = Me
                ' Run after this tick, so that message boxes the dialog opens are answered by later ticks.
                Dim Handler As Action(Of Form) = OnDialog
                OnDialog = Nothing
                Dialog.BeginInvoke(Handler, Dialog)
            Else
                Dialog.Tag = Me
                Dialog.BeginInvoke(New MethodInvoker(Sub() Dialog.DialogResult = DialogResult.Cancel))
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Stop()
    End Sub

End Class
