' Stand-in for Chilkat's Zip (the real library can't be had here): writes the archive through DotNetZip,
' with WinZip AES (Encryption 4) or PKZIP (Encryption 5) password protection. WriteExe writes a
' self-extracting archive through DotNetZip's SaveSelfExtractor: a Windows Forms .NET program with the archive
' appended (zip tools open it too; under Mono the program runs only with DotNetZip.dll beside it).
' Only the members the project calls.
' UnlockComponent passes no purchase check: it answers False unless a test's own call set UnlockAnswer.
' As the callers ignore its answer, writing does not wait on it.
Imports System.IO
Imports Ionic.Zip

Namespace Chilkat
    Public Class Zip
        ''' <summary>What UnlockComponent answers; only a test's own call sets it.</summary>
        Public Shared UnlockAnswer As Boolean = False

        ''' <summary>0 none, 4 WinZip AES, 5 PKZIP.</summary>
        Public Encryption As Integer = 0
        Public EncryptKeyLength As Integer = 128
        Public EncryptPassword As String
        Private FileName As String
        Private ReadOnly Paths As New List(Of String)
        Private ReadOnly ExeConfig As New Dictionary(Of String, String)

        Public Function UnlockComponent(ByVal Code As String) As Boolean
            Return UnlockAnswer
        End Function

        Public Function NewZip(ByVal ZipPath As String) As Boolean
            FileName = ZipPath
            Paths.Clear()
            Return True
        End Function

        Public Function AppendOneFileOrDir(ByVal FileOrDirPath As String) As Boolean
            If Not File.Exists(FileOrDirPath) AndAlso Not Directory.Exists(FileOrDirPath) Then Return False
            Paths.Add(FileOrDirPath)
            Return True
        End Function

        Public Sub SetExeConfigParam(ByVal Name As String, ByVal Value As String)
            ExeConfig(Name) = Value
        End Sub

        Private Function MakeArchive() As ZipFile
            Dim Archive As New ZipFile()
            If Not String.IsNullOrEmpty(EncryptPassword) AndAlso (Encryption = 4 Or Encryption = 5) Then
                Archive.Password = EncryptPassword
                Archive.Encryption = If(Encryption = 5, EncryptionAlgorithm.PkzipWeak, If(EncryptKeyLength > 128, EncryptionAlgorithm.WinZipAes256, EncryptionAlgorithm.WinZipAes128))
            End If
            For Each Item As String In Paths
                If Directory.Exists(Item) Then
                    Archive.AddDirectory(Item, Path.GetFileName(Item))
                Else
                    Archive.AddFile(Item, "")
                End If
            Next
            Return Archive
        End Function

        Public Function WriteZipAndClose() As Boolean
            Try
                Using Archive As ZipFile = MakeArchive()
                    Archive.Save(FileName)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function WriteExe(ByVal ExePath As String) As Boolean
            Try
                Using Archive As ZipFile = MakeArchive()
                    Dim Options As New SelfExtractorSaveOptions()
                    Options.Flavor = SelfExtractorFlavor.WinFormsApplication
                    If ExeConfig.ContainsKey("MainTitle") Then Options.SfxExeWindowTitle = ExeConfig("MainTitle")
                    Archive.SaveSelfExtractor(ExePath, Options)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
