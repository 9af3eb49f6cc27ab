' Converter that returns the whole of pFile as one string; StreamReader assumes UTF-8 unless a
' byte order mark names another encoding, and no trimming or line normalisation is done.
Imports BRIGHT_Framework.NConverter
Imports System.IO

Namespace BRIGHT_Framework.NConverter.NTxt
    Public Class Txt
        Inherits Converter

#Region "Contructor"

        Public Sub New(ByVal iFilePath As String)
            MyBase.New(iFilePath)
        End Sub

#End Region

#Region "Methods"

        Protected Overrides Function mGetContent() As String
            Dim vText As String = ""
            Dim vSR As New StreamReader(pFile)
            vText = vSR.ReadToEnd
            vSR.Close()
            Return vText
        End Function

#End Region
    End Class
End Namespace
