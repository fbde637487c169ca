' Stand-in for the host's TORTERIO.Crypto, which only the hidden report path calls. It decrypts
' nothing: each call says that the host's cryptography is not available here.
Namespace Crypto

    Public Class PasswordDeriveBytes
        Public Shared Function DeriveBytes(length As Integer, password As String, salt As String) As Byte()
            Throw New NotSupportedException("The host's cryptography is not available here.")
        End Function
    End Class

    Public Class AESCrypto
        Public Shared Function Decrypt(value As Object, password As String) As String
            Throw New NotSupportedException("The host's cryptography is not available here.")
        End Function
    End Class

End Namespace
