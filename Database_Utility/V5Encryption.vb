' The version-5 decryption the import calls (V5Encryption.Main.Decrypt). Nothing in the callers
' shows how version 5 encrypted its passwords, so this follows the DAL's own convention
' (DAL.EncryptData/DecryptData: AES-128 from a password, hex text).
Namespace Global.V5Encryption

    Public Class Main

        ''' <summary>
        ''' Returns the plain text of CipherText under Key, or Nothing when it can't be decrypted.
        ''' </summary>
        Public Function Decrypt(ByVal CipherText As String, ByVal Key As String) As String
            Return New FenvaRel.DAL().DecryptData(CipherText, Key)
        End Function

    End Class

End Namespace
