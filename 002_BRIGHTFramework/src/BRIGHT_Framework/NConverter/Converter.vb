' Base for pulling plain text out of a file. A subclass reads the file named by pFile and returns
' its raw content, and pText turns that content into lines. Each read of pText calls mGetContent
' again, so nothing is cached.
Namespace BRIGHT_Framework.NConverter


    Public MustInherit Class Converter

        ''' <summary>
        ''' Path given to the second constructor; the parameterless constructor leaves it Nothing.
        ''' </summary>
        Private _file As String
        MustOverride Protected Function mGetContent() As String

        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        Public Sub New()

        End Sub

        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        Public Sub New(iFile As String)
            _file = iFile

        End Sub

        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        Private Function mGetText() As String

            Dim text As String = ""

            ' Any exception, including one from mGetContent, is swallowed; text then holds
            ' whatever was joined so far, which is empty if the content could not be read.
            Try
                Dim value As String = mGetContent()

                If Not value Is Nothing AndAlso value.Length > 0 Then

                    'replace non printable ascii characters with null separators
                    For i As Integer = 1 To 31
                        ' Characters 1 to 31, including tab, carriage return and line feed, become
                        ' separators, so every control character acts as a line break. Example: a,
                        ' CR, LF, b splits into a, empty, b and yields a and b, each followed by a
                        ' new line.
                        value = value.Replace(Chr(i), ControlChars.NullChar)
                    Next

                    Dim data As String() = Split(value, vbNullChar)
                    For Each part As String In data

                        ' Empty pieces, from runs of control characters or existing nulls, are
                        ' dropped, so the result never has blank lines.
                        If part.Length > 0 Then
                            text = text & part & vbNewLine
                        End If

                    Next

                End If

            Catch ex As Exception

            End Try

            Return text

        End Function

        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        Protected ReadOnly Property pFile As String
            Get
                Return _file
            End Get
        End Property

        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------------------
        Public ReadOnly Property pText As String
            Get
                Return mGetText()
            End Get
        End Property


    End Class


End Namespace
