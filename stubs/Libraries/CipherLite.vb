' Stand-in for the Obviex.CipherLite library, which no registry serves:
' Dpapi hands on to ProtectedData for the current user, Encoder is Base64.
Namespace Obviex.CipherLite
    Public NotInheritable Class Dpapi
        Public Shared Function Encrypt(ByVal plainText As String) As Byte()
            Return Security.Cryptography.ProtectedData.Protect(Text.Encoding.UTF8.GetBytes(plainText), Nothing, Security.Cryptography.DataProtectionScope.CurrentUser)
        End Function

        Public Shared Function Decrypt(ByVal cipherBytes As Byte()) As String
            Return Text.Encoding.UTF8.GetString(Security.Cryptography.ProtectedData.Unprotect(cipherBytes, Nothing, Security.Cryptography.DataProtectionScope.CurrentUser))
        End Function
    End Class

    Public NotInheritable Class Encoder
        Public Shared Function Base64Encode(ByVal data As Byte()) As String
            Return Convert.ToBase64String(data)
        End Function

        Public Shared Function Base64Decode(ByVal text As String) As Byte()
            Return Convert.FromBase64String(text)
        End Function
    End Class
End Namespace
