Namespace NCompatibility.NVersion02.NIO.NEnums
    ''' <summary>
    ''' UPLOAD is the folder clients send files into, DOWNLOAD the one they fetch from.
    ''' </summary>
    Public Enum EDirectory
        UPLOAD
        DOWNLOAD
    End Enum
End Namespace
