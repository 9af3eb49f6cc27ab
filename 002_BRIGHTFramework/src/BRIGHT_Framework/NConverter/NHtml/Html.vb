' Turns an HTML string into plain text. mGetContent first walks the HtmlAgilityPack node tree
' through mConvertB and mConvertTo, writing text nodes into one StringWriter. Only if that yields
' an empty string for non-empty input does it fall back to mConvertA, a chain of
' regular-expression rewrites over the raw markup. Both converters return the input unchanged when
' an exception occurs.
Imports BRIGHT_Framework.NConverter
Imports System.Text.RegularExpressions

Namespace BRIGHT_Framework.NConverter.NHtml
    Public Class Html
        Inherits Converter

        Private _html As String

#Region "Contructor"

        Public Sub New(ByVal iHtml As String)
            _html = iHtml
        End Sub

#End Region

#Region "Methods"

        ''' <summary>
        ''' mConvertB hands back the raw HTML if parsing throws, so the fallback runs only when the
        ''' tree walk finishes yet writes nothing, such as a page whose text lies entirely inside
        ''' script or style; a null or empty _html never reaches mConvertA.
        ''' </summary>
        Protected Overrides Function mGetContent() As String
            Dim vText As String = Nothing

            vText = mConvertB(_html)
            If String.IsNullOrEmpty(vText) AndAlso Not String.IsNullOrEmpty(_html) Then vText = mConvertA(_html)

            Return vText
        End Function

        Private Function mConvertA(ByVal iSource As String) As String
            Dim vText As String = Nothing
            Try
                ' Line breaks become spaces and tabs are dropped, so every tab or CR left after
                ' the tag rules below was placed by those rules.
                vText = iSource.Replace(vbCr, " ")
                vText = vText.Replace(vbLf, " ")

                vText = vText.Replace(vbTab, String.Empty)

                vText = Regex.Replace(vText, "( )+", " ")

                ' Head tags are first rewritten to bare <head> and </head> so the removal pattern
                ' can match them; since no newlines remain, the greedy .* removes everything from
                ' the first <head> to the last </head>, and script and style blocks are handled
                ' the same way.
                vText = Regex.Replace(vText, "<( )*head([^>])*>", "<head>", RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "(<( )*(/)( )*head( )*>)", "</head>", RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "(<head>).*(</head>)", String.Empty, RegexOptions.IgnoreCase)

                vText = Regex.Replace(vText, "<( )*script([^>])*>", "<script>", RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "(<( )*(/)( )*script( )*>)", "</script>", RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "(<script>).*(</script>)", String.Empty, RegexOptions.IgnoreCase)

                vText = Regex.Replace(vText, "<( )*style([^>])*>", "<style>", RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "(<( )*(/)( )*style( )*>)", "</style>", RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "(<style>).*(</style>)", String.Empty, RegexOptions.IgnoreCase)

                ' Layout tags become separators: td gives a tab, br and li one CR, div, tr and p
                ' two CRs, so "<tr><td>a<td>b" ends as CR CR TAB a TAB b once other tags are
                ' stripped.
                vText = Regex.Replace(vText, "<( )*td([^>])*>", vbTab, RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "<( )*br( )*>", vbCr, RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "<( )*li( )*>", vbCr, RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "<( )*div([^>])*>", vbCr & vbCr, RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "<( )*tr([^>])*>", vbCr & vbCr, RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "<( )*p([^>])*>", vbCr & vbCr, RegexOptions.IgnoreCase)

                ' Every remaining tag is removed whole, keeping only the text between tags.
                vText = Regex.Replace(vText, "<[^>]*>", String.Empty, RegexOptions.IgnoreCase)

                vText = Regex.Replace(vText, " ", " ", RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "&bull;", " * ", RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "&lsaquo;", "<", RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "&rsaquo;", ">", RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "&trade;", "(tm)", RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "&frasl;", "/", RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "&lt;", "<", RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "&gt;", ">", RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "&copy;", "(c)", RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "&reg;", "(r)", RegexOptions.IgnoreCase)
                ' Any entity still left, with 2 to 6 characters between "&" and ";", is dropped. A
                ' named entity must therefore be mapped above this line, or it vanishes; "&amp;"
                ' is removed entirely.
                vText = Regex.Replace(vText, "&(.{2,6});", String.Empty, RegexOptions.IgnoreCase)

                ' Any LF still present becomes CR so the clean-up rules below need only handle CR.
                vText = vText.Replace(vbLf, vbCr)

                ' Spaces between two breaks, two tabs or a break and a tab are removed, tab runs
                ' between two CRs vanish and those after a CR shrink to one; e.g. CR space space
                ' CR becomes CR CR.
                vText = Regex.Replace(vText, "(" & vbCr & ")( )+(" & vbCr & ")", vbCr & vbCr, RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "(" & vbTab & ")( )+(" & vbTab & ")", vbTab & vbTab, RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "(" & vbTab & ")( )+(" & vbCr & ")", vbTab & vbCr, RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "(" & vbCr & ")( )+(" & vbTab & ")", vbCr & vbTab, RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "(" & vbCr & ")(" & vbTab & ")+(" & vbCr & ")", vbCr & vbCr, RegexOptions.IgnoreCase)
                vText = Regex.Replace(vText, "(" & vbCr & ")(" & vbTab & ")+", vbCr & vbTab, RegexOptions.IgnoreCase)

                ' The loop bound is fixed at the starting length; each pass turns every match of
                ' the current CR search into two CRs and of the current tab search into four tabs,
                ' then lengthens both searches by one, so the first pass makes CR CR CR into CR CR
                ' and five tabs into four.
                Dim vSearch As String = vbCr & vbCr & vbCr
                Dim vReplace As String = vbTab & vbTab & vbTab & vbTab & vbTab
                For l As Integer = 0 To vText.Length - 1
                    vText = vText.Replace(vSearch, vbCr & vbCr)
                    vText = vText.Replace(vReplace, vbTab & vbTab & vbTab & vbTab)
                    vSearch += Convert.ToString(vbCr)
                    vReplace += Convert.ToString(vbTab)
                Next
            Catch ex As Exception
                vText = iSource
            End Try

            'Return
            Return vText
        End Function

        ''' <summary>
        ''' Parses with HtmlAgilityPack and streams the text of the whole tree into a StringWriter;
        ''' on any exception the input string itself is returned.
        ''' </summary>
        Private Function mConvertB(ByVal iHtml As String) As String
            Dim vResult As String = ""
            Try
                Dim vHtmlDocument As New HtmlAgilityPack.HtmlDocument()
                vHtmlDocument.LoadHtml(iHtml)
                Dim vStringWriter As New System.IO.StringWriter()
                mConvertTo(vHtmlDocument.DocumentNode, vStringWriter)
                vStringWriter.Flush()
                vResult = vStringWriter.ToString()
            Catch ex As Exception
                vResult = iHtml
            End Try
            Return vResult
        End Function

        ''' <summary>
        ''' Recursive depth-first walk: Document and Element nodes recurse into children in order,
        ''' Text nodes write their text, and comments or any other node type write nothing.
        ''' </summary>
        Private Sub mConvertTo(ByVal iNode As HtmlAgilityPack.HtmlNode, ByVal iTextWriter As System.IO.TextWriter)
            Select Case iNode.NodeType
                Case HtmlAgilityPack.HtmlNodeType.Comment
                    ' don't output comments
                    Exit Select
                Case HtmlAgilityPack.HtmlNodeType.Document
                    If iNode.HasChildNodes Then
                        For Each vSubNode As HtmlAgilityPack.HtmlNode In iNode.ChildNodes
                            mConvertTo(vSubNode, iTextWriter)
                        Next
                    End If
                    Exit Select

                Case HtmlAgilityPack.HtmlNodeType.Text
                    ' script and style must not be output
                    Dim vParentName As String = iNode.ParentNode.Name
                    ' Text directly under a script or style element, matched case-insensitively,
                    ' is skipped.
                    If String.Equals(vParentName, "script", StringComparison.InvariantCultureIgnoreCase) OrElse String.Equals(vParentName, "style", StringComparison.InvariantCultureIgnoreCase) Then
                        Exit Sub
                    End If
                    ' get text
                    Dim vHtml As String = (CType(iNode, HtmlAgilityPack.HtmlTextNode)).Text
                    ' is it in fact a special closing node output as text?
                    If HtmlAgilityPack.HtmlNode.IsOverlappedClosingElement(vHtml) Then
                        Exit Sub
                    End If
                    ' check the text is meaningful and not a bunch of whitespaces
                    If vHtml.Trim().Length = 0 Then
                        Exit Sub
                    End If
                    ' Entities are decoded only after the whitespace check, so a node holding just
                    ' &nbsp; is still written.
                    vHtml = HtmlAgilityPack.HtmlEntity.DeEntitize(vHtml)
                    iTextWriter.Write(vHtml)
                    Exit Select

                Case HtmlAgilityPack.HtmlNodeType.Element
                    ' A p element writes CRLF before its children, so each paragraph starts on a
                    ' new line; no other element adds separators.
                    If String.Equals(iNode.Name, "p", StringComparison.InvariantCultureIgnoreCase) Then
                        ' treat paragraphs as crlf
                        iTextWriter.Write(vbCrLf)
                    End If

                    If iNode.HasChildNodes Then
                        For Each vSubNode As HtmlAgilityPack.HtmlNode In iNode.ChildNodes
                            mConvertTo(vSubNode, iTextWriter)
                        Next
                    End If
                    Exit Select
            End Select
        End Sub

#End Region
    End Class
End Namespace
