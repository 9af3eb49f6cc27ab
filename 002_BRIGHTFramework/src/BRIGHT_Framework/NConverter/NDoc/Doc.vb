' Supplies the content of Word documents to the Converter base class, choosing a reader by file
' extension. The base class then splits the returned text into lines.
Imports System.IO
Imports BRIGHT_Framework.GetDocText.Doc

Namespace BRIGHT_Framework.NConverter.NDoc


    Public Class Doc : Inherits Converter

        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        Public Sub New(iFilePath As String)
            MyBase.New(iFilePath)
        End Sub

        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        Protected Overrides Function mGetContent() As String

            Dim content As String = ""

            Dim fileInfo As New IO.FileInfo(pFile)
            ' The extension is compared in lower case, so .DOCX also matches; any other extension
            ' returns an empty string.
            Select Case fileInfo.Extension.ToLower
                Case ".docx"
                    ' The package is opened read-only and closed when the Using block ends;
                    ' InnerText joins the text of the main document part without paragraph breaks.
                    Using word As DocumentFormat.OpenXml.Packaging.WordprocessingDocument = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(fileInfo.FullName, False)
                        content = word.MainDocumentPart.Document.InnerText
                    End Using

                Case ".doc"
                    ' Older binary .doc files go through TextLoader; content is passed to
                    ' LoadText, and whatever it holds afterwards is returned.
                    Dim doc As New TextLoader(fileInfo.FullName)
                    doc.LoadText(content)

            End Select

            Return content

        End Function


    End Class


End Namespace
