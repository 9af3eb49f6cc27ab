' Converter for PDF files whose content is whatever BRIGHT_Framework_Lib_Pdf.Pdf.mText returns for
' pFile; the constructor only forwards the path to Converter.
Imports BRIGHT_Framework.NConverter

Namespace BRIGHT_Framework.NConverter.NPdf
    Public Class Pdf
        Inherits Converter

#Region "Contructor"

        Public Sub New(ByVal iFilePath As String)
            MyBase.New(iFilePath)
        End Sub

#End Region

#Region "Methods"

        Protected Overrides Function mGetContent() As String
            Return BRIGHT_Framework_Lib_Pdf.Pdf.mText(pFile)
        End Function

#End Region
    End Class
End Namespace
