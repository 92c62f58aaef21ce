' Stand-in for Chilkat's Crypt2 (the real library can't be had here): AES through
' System.Security.Cryptography, hex text, a key made from a password. Only the members the project calls.
' UnlockComponent passes no purchase check: it answers False unless a test's own call set UnlockAnswer.
Imports System.Security.Cryptography
Imports System.Text

Namespace Chilkat
    Public Class Crypt2
        ''' <summary>What UnlockComponent answers; only a test's own call sets it.</summary>
        Public Shared UnlockAnswer As Boolean = False

        Public CryptAlgorithm As String = "aes"
        ''' <summary>4 pads the plain text with spaces to the block size; anything else uses PKCS7.</summary>
        Public PaddingScheme As Integer = 0
        Public KeyLength As Integer = 128
        Public SecretKey As Byte()
        Public EncodingMode As String = "hex"

        Public Function UnlockComponent(ByVal Code As String) As Boolean
            Return UnlockAnswer
        End Function

        Public Function GenerateSecretKey(ByVal Password As String) As Byte()
            Using Hash As SHA256 = SHA256.Create()
                Dim Key(KeyLength \ 8 - 1) As Byte
                Array.Copy(Hash.ComputeHash(Encoding.UTF8.GetBytes(If(Password, ""))), Key, Key.Length)
                Return Key
            End Using
        End Function

        Private Function MakeAes() As Aes
            Dim Engine As Aes = Aes.Create()
            Engine.KeySize = KeyLength
            Engine.Key = SecretKey
            Engine.IV = New Byte(15) {}
            Engine.Padding = If(PaddingScheme = 4, PaddingMode.None, PaddingMode.PKCS7)
            Return Engine
        End Function

        Public Function EncryptStringENC(ByVal Text As String) As String
            Dim Plain As Byte() = Encoding.UTF8.GetBytes(Text)
            If PaddingScheme = 4 Then
                Dim Padded(((Plain.Length + 15) \ 16) * 16 - 1) As Byte
                For I As Integer = 0 To Padded.Length - 1
                    Padded(I) = If(I < Plain.Length, Plain(I), CByte(32))
                Next
                Plain = Padded
            End If
            Using Engine As Aes = MakeAes(), Encryptor As ICryptoTransform = Engine.CreateEncryptor()
                Return BitConverter.ToString(Encryptor.TransformFinalBlock(Plain, 0, Plain.Length)).Replace("-", "")
            End Using
        End Function

        Public Function DecryptStringENC(ByVal Hex As String) As String
            Dim Cipher(Hex.Length \ 2 - 1) As Byte
            For I As Integer = 0 To Cipher.Length - 1
                Cipher(I) = Convert.ToByte(Hex.Substring(I * 2, 2), 16)
            Next
            Using Engine As Aes = MakeAes(), Decryptor As ICryptoTransform = Engine.CreateDecryptor()
                Return Encoding.UTF8.GetString(Decryptor.TransformFinalBlock(Cipher, 0, Cipher.Length))
            End Using
        End Function
    End Class
End Namespace
