' Decodes a Base64 string and reads the bytes as UTF-8 text; any failure is rethrown as a plain
' Exception carrying the original message.
Imports System.Text

Namespace BRIGHT_Framework.NTools.NEncryptie

    Public Class Base64
        Public Shared Function Base64Decode(ByVal EncodedData As String) As String
            Dim Base64Decoded As String = Nothing
            Try
                Dim encoder As New UTF8Encoding()
                Dim utf8Decode As Decoder = encoder.GetDecoder()

                Dim todecode_byte As Byte() = Convert.FromBase64String(EncodedData)
                ' Counting first sizes the array exactly for GetChars: six bytes holding two
                ' 3-byte characters give a count of 2.
                Dim charCount As Integer = utf8Decode.GetCharCount(todecode_byte, 0, todecode_byte.Length)
                Dim decoded_char As Char() = New Char(charCount - 1) {}
                utf8Decode.GetChars(todecode_byte, 0, todecode_byte.Length, decoded_char, 0)
                Base64Decoded = New [String](decoded_char)
            Catch ex As Exception
                Throw New Exception("Error in base64Decode" & ex.Message)
            End Try

            Return Base64Decoded
        End Function

    End Class

End Namespace
