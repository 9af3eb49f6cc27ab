Namespace BRIGHT_Framework
  ''' <summary>
  ''' Pulls readable text out of uncompressed PDF content by pattern-matching operators over raw
  ''' bytes.
  ''' </summary>
  Public Class PdfParser
    ''' <summary>
    ''' Length of the sliding window of recent characters. CheckToken only looks at its last four
    ''' positions.
    ''' </summary>
    Private Shared _numberOfCharsToKeep As Int32 = 15

    ''' <summary>
    ''' Treats each byte as one character. Text is collected only inside parenthesised strings that
    ''' lie between BT and ET, so compressed content streams yield nothing readable. Nothing or
    ''' empty input, or any exception, returns an empty string.
    ''' </summary>
    Public Shared Function ExtractTextFromPDFBytes(ByVal input As Byte()) As String
      Try
        If input Is Nothing OrElse input.Length = 0 Then Return ""

        Dim resultString As String = ""
        Dim textOut As Boolean = False
        Dim trimTextNext As Boolean = False
        Dim inCommand As Boolean = False
        Dim inCommandSkip As Integer = 0
        Dim recent(_numberOfCharsToKeep - 1) As Char

        For i = 0 To _numberOfCharsToKeep - 1
          recent(i) = " "c
        Next

        For i = 0 To input.Length - 1
          Dim c As Char = ChrW(input(i))

          If textOut Then

            ' Line breaks come from positioning operators. TD and Td add LF+CR; quote, T* and
            ' double-quote add LF; Tj adds a space.
            If inCommandSkip = 0 Then
              If CheckToken({"TD", "Td"}, recent) Then
                resultString += vbLf + vbCr
              Else
                If CheckToken({"'", "T*", """"}, recent) Then
                  resultString += vbLf + ""
                Else
                  If CheckToken({"Tj"}, recent) Then
                    resultString += " "
                  End If
                End If
              End If
            End If

            ' ET ends the text block. The added space keeps words from consecutive blocks apart.
            If inCommandSkip = 0 AndAlso CheckToken({"ET"}, recent) Then
              textOut = False
              resultString += " "

            ElseIf c = "("c AndAlso inCommandSkip = 0 AndAlso Not trimTextNext Then
              ' inCommandSkip = 1 means the scan is inside a string literal. While trimTextNext is
              ' set, a parenthesis counts as text, not as a delimiter.
              inCommandSkip = 1

            ElseIf c = ")"c AndAlso inCommandSkip = 1 AndAlso Not trimTextNext Then
              inCommandSkip = 0

            ElseIf inCommandSkip = 1 Then
              ' A backslash only sets the flag, and the next character is then kept as-is if
              ' printable. For example, \( yields ( and \n yields n.
              If c = "\"c AndAlso Not trimTextNext Then
                trimTextNext = True
              Else
                ' Keeps printable ASCII from space to tilde plus the upper range tested here.
                ' Control characters are dropped.
                If (c >= " "c AndAlso c <= "~"c) OrElse (c >= Chr(128) AndAlso c < Chr(255)) Then
                  resultString += c.ToString
                End If
                trimTextNext = False
              End If
            End If
          End If

          ' Shifts the window left and appends c. Because of this order, a token is recognised one
          ' character after its trailing delimiter, and text starts after BT's delimiter.
          For cj = 0 To _numberOfCharsToKeep - 2
            recent(cj) = recent(cj + 1)
          Next
          recent(_numberOfCharsToKeep - 1) = c

          If Not textOut AndAlso CheckToken({"BT"}, recent) Then textOut = True
        Next
        Return resultString

      Catch ex As Exception
        Return ""
      End Try
    End Function

    ''' <summary>
    ''' A two-letter token matches when the last four window characters are whitespace, the token,
    ''' then whitespace, e.g. " Td" followed by LF. A one-letter token needs whitespace or ")"
    ''' before it and whitespace after it. Only space, CR and LF count as whitespace.
    ''' </summary>
    Private Shared Function CheckToken(ByVal tokens As String(), ByVal recent As Char()) As Boolean
      For Each token As String In tokens
        If token.Length > 1 AndAlso (recent(_numberOfCharsToKeep - 3) = token(0) AndAlso
            recent(_numberOfCharsToKeep - 2) = token(1) AndAlso
            (recent(_numberOfCharsToKeep - 1) = " "c OrElse recent(_numberOfCharsToKeep - 1) = ChrW(13) OrElse recent(_numberOfCharsToKeep - 1) = ChrW(10)) AndAlso
            (recent(_numberOfCharsToKeep - 4) = " "c OrElse recent(_numberOfCharsToKeep - 4) = ChrW(13) OrElse recent(_numberOfCharsToKeep - 4) = ChrW(10))) Then
          Return True
        ElseIf token.Length = 1 AndAlso recent(_numberOfCharsToKeep - 2) = token(0) AndAlso
            (recent(_numberOfCharsToKeep - 1) = " "c OrElse recent(_numberOfCharsToKeep - 1) = ChrW(13) OrElse recent(_numberOfCharsToKeep - 1) = ChrW(10)) AndAlso
            (recent(_numberOfCharsToKeep - 3) = " "c OrElse recent(_numberOfCharsToKeep - 3) = ")"c OrElse recent(_numberOfCharsToKeep - 3) = ChrW(13) OrElse recent(_numberOfCharsToKeep - 3) = ChrW(10)) Then
          Return True
        End If
      Next
      Return False
    End Function
  End Class
End Namespace
