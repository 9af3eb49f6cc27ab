' Hashes a string's ASCII bytes with MD5 and returns the 16-byte digest as 32 lowercase hex
' digits, two for each byte.
Imports System.Text

Namespace BRIGHT_Framework.Tools.Encryptie
    Public Class MD5Generator
        Public Shared Function mGetMD5(iValue As String) As String
            Dim vResult As New StringBuilder
            For Each vValue As Byte In System.Security.Cryptography.MD5.Create().ComputeHash(System.Text.Encoding.ASCII.GetBytes(iValue))
                vResult.Append(vValue.ToString("x2"))
            Next

            Return vResult.ToString

        End Function

    End Class
End Namespace
