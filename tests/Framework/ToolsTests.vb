Imports BRIGHT_Framework.NTools.NEncryptie
Imports BRIGHT_Framework.Tools.Encryptie

Namespace Framework
    Public Class ToolsTests

        <Fact>
        Public Sub Base64DecodesUtf8AndRejectsMalformedText()
            Assert.Equal("Grüße", Base64.Base64Decode(Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("Grüße"))))
            Assert.Throws(Of Exception)(Function() Base64.Base64Decode("not base64!"))
        End Sub

        <Fact>
        Public Sub Md5GivesLowercaseHex()
            Assert.Equal("900150983cd24fb0d6963f7d28e17f72", MD5Generator.mGetMD5("abc"))
        End Sub

    End Class
End Namespace
