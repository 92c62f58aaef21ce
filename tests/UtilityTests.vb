' 001 DatabaseUtility's jobs, run through the DBUtility form's own handlers as its buttons join them. The form
' is made in the test (Windows Forms under Mono needs the X server that .ci/test starts); its message boxes and
' folder/file dialogs are answered by Replies below. The settings files are the machine's (.ci/env.sh), so these
' tests share the "Database" collection with the other tests that use them.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Database_Utility

<Collection("Database")>
Public Class UtilityTests

    ''' <summary>A fresh folder for this test's files.</summary>
    Private ReadOnly Folder As String = Path.Combine(Environment.GetEnvironmentVariable("TEMP"), "utility", Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Folder)
    End Sub

    ''' <summary>Runs the form's handler for Source's event (its Click or other event), as the form joins them.</summary>
    Private Shared Sub Raise(ByVal Form As DBUtility, ByVal Handler As String, Optional ByVal Source As Object = Nothing)
        Try
            GetType(DBUtility).GetMethod(Handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(Form, {Source, EventArgs.Empty})
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

    Private Shared Function Private_(Of T)(ByVal Form As DBUtility, ByVal Name As String) As T
        Return CType(GetType(DBUtility).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, Nothing), T)
    End Function

    Private Shared Function Dal(ByVal Form As DBUtility) As FenvaRel.DAL
        Return CType(GetType(DBUtility).GetField("BelrotroSettings", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form), FenvaRel.DAL)
    End Function

    Private Shared ReadOnly Property PrivateFile As String
        Get
            Return Path.Combine(Environment.GetEnvironmentVariable("COMMONPROGRAMFILES"), "IXRORIO Programming", "Settings", "Syrotor_RM_Access.std")
        End Get
    End Property

    ''' <summary>A form whose settings were loaded by its own start (LoadAllSettings), with no server reached yet.</summary>
    Private Shared Function NewForm() As DBUtility
        Dim Form As New DBUtility
        Using New Replies(Form)
            Assert.True(Private_(Of Boolean)(Form, "LoadAllSettings"))
        End Using
        Return Form
    End Function

    <Fact>
    Public Sub ResetToTrialRewritesTheRegistrationAsExpired()
        Dim Form As DBUtility = NewForm()
        Dim Answers As New Replies(Form, "back to the trial version?", DialogResult.Yes)
        Using Answers
            Raise(Form, "cmdResetToTrial_Click", Form.cmdResetToTrial)
        End Using
        Assert.Contains("Installation has been reset to the trial version.", Answers.Said)
        Dim Check As New FenvaRel.DAL
        Assert.True(Check.Unlock("YOUR_UNLOCK_KEY"))
        Assert.False(Check.clsCurrentSoftwareState.Authorized)
        Assert.Equal(#4/1/1989#, Check.clsCurrentSoftwareState.TrialDate)
        ' The hidden button gives a 60-day trial again.
        Raise(Form, "Button2_Click", Form.Button2)
        Assert.True(Check.Unlock("YOUR_UNLOCK_KEY"))
        Assert.Equal(Today.AddDays(60), Check.clsCurrentSoftwareState.TrialDate)
    End Sub

    <Fact>
    Public Sub ResetToTrialAnsweredNoKeepsTheRegistration()
        Dim Form As DBUtility = NewForm()
        Dim Before As String = File.ReadAllText(PrivateFile)
        Using New Replies(Form, "back to the trial version?", DialogResult.No)
            Raise(Form, "cmdResetToTrial_Click", Form.cmdResetToTrial)
        End Using
        Assert.Equal(Before, File.ReadAllText(PrivateFile))
    End Sub

    <Fact>
    Public Sub FileUpdateRequestWritesTheC2VFile()
        Dim Form As DBUtility = NewForm()
        Dim C2VFolder As String = Path.Combine(Folder, "c2v")
        Directory.CreateDirectory(C2VFolder)
        Dim Answers As New Replies(Form) With {.FolderPath = C2VFolder}
        Using Answers
            Raise(Form, "cmdGenerateFileUpdate_Click", Form.cmdGenerateFileUpdate)
        End Using
        Dim Request As String = Directory.GetFiles(C2VFolder, "UpdateRequest_*.C2V").Single
        Assert.Contains(Answers.Said, Function(Said) Said.Contains("The update request was generated to:"))
        ' The request is the registration, encrypted with the DAL's registration key: trial, this computer.
        Dim Text As String = Dal(Form).DecryptData(File.ReadAllText(Request), Dal(Form).clsPrivatePassWD)
        Assert.Contains("|trial|", Text.ToLower)
        Assert.Contains(My.Computer.Name.ToLower, Text.ToLower)
    End Sub

    <Fact>
    Public Sub AnAuthorizationFileNotMadeForThisInstallationIsRefused()
        Dim Form As DBUtility = NewForm()
        Dim V2C As String = Path.Combine(Folder, "Authorization.V2C")
        File.WriteAllText(V2C, Dal(Form).EncryptData("not|an|authorization", "another key"))
        Dim Answers As New Replies(Form) With {.FilePath = V2C}
        Using Answers
            Raise(Form, "cmdImportAuthFile_Click", Form.cmdImportAuthFile)
        End Using
        Assert.Contains("Failed to apply authorization file.", Answers.Said)
        Dim Check As New FenvaRel.DAL
        Assert.True(Check.Unlock("YOUR_UNLOCK_KEY"))
        Assert.False(Check.clsCurrentSoftwareState.Authorized)
    End Sub

    <Fact>
    Public Sub UserAndComputerSettingsAreSavedToTheirFiles()
        Dim Form As DBUtility = NewForm()
        Form.optClientOn.Checked = True
        Form.optClientOff.Checked = False
        Dim Answers As New Replies(Form)
        Using Answers
            Raise(Form, "cmdSaveUserSetting_Click", Form.cmdSaveUserSetting)
            Form.optReschedule.Checked = True
            Form.numQueueDepth.Value = 7
            Form.numHangAmount.Value = 120
            Form.txtArchiveFolder.Text = "/tmp/archive"
            Form.optLocalTime.Checked = True
            Raise(Form, "cmdSavePublicSettings_Click", Form.cmdSavePublicSettings)
        End Using
        Assert.Equal({"Saved data completed", "Saved data completed"}, Answers.Said.ToArray)
        Dim Check As New FenvaRel.DAL
        Assert.True(Check.LoadPublicSettings())
        Assert.Equal(FenvaRel.SDL.ServiceStart.Reschedule, Check.clsCurrentSoftwareSettings.ServerStartUpMode)
        Assert.Equal(7, CInt(Check.clsCurrentSoftwareSettings.QueueDepth))
        Assert.Equal(120, CInt(Check.clsCurrentSoftwareSettings.ServerHangTime))
        Assert.Equal("/tmp/archive", Check.clsCurrentSoftwareSettings.ArchiveLocation)
        Assert.Equal(FenvaRel.SDL.TimeAs.Local, Check.clsCurrentSoftwareSettings.TimeFrom)
        Assert.True(Check.LoadUserSettitngs())
        Assert.True(Check.clsCurrentSoftwareState.ClientMode)
    End Sub

End Class

''' <summary>
''' Answers the message boxes and dialogs that a DBUtility handler opens while it runs, and keeps what each message
''' box said. A message box whose text holds one of the given pieces gets that answer, any other gets OK; the folder
''' dialog gets FolderPath and the file dialog FilePath, then OK.
''' </summary>
Friend Class Replies
    Implements IDisposable

    Private ReadOnly Owner As DBUtility
    Private ReadOnly Answers As New List(Of KeyValuePair(Of String, DialogResult))
    Private WithEvents Ticker As New Timer With {.Interval = 30}
    Public ReadOnly Said As New List(Of String)
    Public FolderPath As String
    Public FilePath As String

    Public Sub New(ByVal Owner As DBUtility, ParamArray ByVal PiecesAndAnswers() As Object)
        Me.Owner = Owner
        For I As Integer = 0 To PiecesAndAnswers.Length - 1 Step 2
            Answers.Add(New KeyValuePair(Of String, DialogResult)(CStr(PiecesAndAnswers(I)), CType(PiecesAndAnswers(I + 1), DialogResult)))
        Next
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        For Each Dialog As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Dialog Is Owner OrElse Not Dialog.Modal Then Continue For
            Dim TextField As FieldInfo = Dialog.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim OwnerField As FieldInfo = Dialog.GetType.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)
            If TextField IsNot Nothing Then
                Dim Text As String = CStr(TextField.GetValue(Dialog))
                Said.Add(Text)
                Dim Answer As DialogResult = DialogResult.OK
                For Each Pair As KeyValuePair(Of String, DialogResult) In Answers
                    If Text.Contains(Pair.Key) Then Answer = Pair.Value : Exit For
                Next
                Dialog.DialogResult = Answer
            ElseIf OwnerField IsNot Nothing AndAlso TypeOf OwnerField.GetValue(Dialog) Is FolderBrowserDialog Then
                CType(OwnerField.GetValue(Dialog), FolderBrowserDialog).SelectedPath = FolderPath
                Dialog.DialogResult = If(FolderPath Is Nothing, DialogResult.Cancel, DialogResult.OK)
            ElseIf OwnerField IsNot Nothing AndAlso TypeOf OwnerField.GetValue(Dialog) Is FileDialog Then
                ' The file dialog takes its name from its own name box and Open button.
                Dim FileDialog As FileDialog = CType(OwnerField.GetValue(Dialog), FileDialog)
                If FilePath Is Nothing Then
                    Dialog.DialogResult = DialogResult.Cancel
                Else
                    CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(FileDialog), Control).Text = FilePath
                    CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(FileDialog), Button).PerformClick()
                End If
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Stop()
    End Sub

End Class
