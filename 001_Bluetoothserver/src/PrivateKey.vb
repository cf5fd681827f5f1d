Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Keeps the network sync password unreadable in the registry: protected with the machine's
''' data protection key, stored as Base64 text.
''' </summary>
Public Class PrivateKey

    Public Shared Function Encrypt(ByVal strPlain As String) As String
        Return Convert.ToBase64String(ProtectedData.Protect(Encoding.UTF8.GetBytes(strPlain), Nothing, DataProtectionScope.LocalMachine))
    End Function

    Public Shared Function Decrypt(ByVal strCipher As String) As String
        Return Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(strCipher), Nothing, DataProtectionScope.LocalMachine))
    End Function
End Class
