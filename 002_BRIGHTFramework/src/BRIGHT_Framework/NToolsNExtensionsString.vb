' Removes repeated copies of a whole substring from the start, end or both ends of a string, and
' pads or cuts text to an exact width with a chosen alignment. mTrim chains the two one-sided
' trims. Each of those returns the source untouched when either argument is Nothing or the trim
' value is empty. mFixedLength pads first and then cuts, so only one of its two branches ever
' changes the text.
#Region " that "
#Region " Imports "

Imports BRIGHT_Framework.NControls.NBase.NEnums

#End Region

Namespace BRIGHT_Framework
Public Module NToolsNExtensionsString

   '------------------------------------------------------------------------------------------------------------------------
   Public Function mTrim(ByVal iSource As String, ByVal iTrimValue As String) As String

      ' The start is trimmed before the end, so "xyxyAxy" trimmed by "xy" gives "A".
      mTrim = mTrimEnd(mTrimBegin(iSource, iTrimValue), iTrimValue)

   End Function
   '------------------------------------------------------------------------------------------------------------------------
   Public Function mTrimBegin(ByVal iSource As String, ByVal iTrimValue As String) As String

      mTrimBegin = iSource
      ' The empty-value guard matters because StartsWith("") is always true, and Substring(0)
      ' would then loop forever.
      If mTrimBegin IsNot Nothing AndAlso iTrimValue IsNot Nothing AndAlso iTrimValue.Length > 0 Then
         Do While mTrimBegin.StartsWith(iTrimValue)
            mTrimBegin = mTrimBegin.Substring(iTrimValue.Length)
         Loop
      End If

   End Function
   '------------------------------------------------------------------------------------------------------------------------
   Public Function mTrimEnd(ByVal iSource As String, ByVal iTrimValue As String) As String

      mTrimEnd = iSource
      If mTrimEnd IsNot Nothing AndAlso iTrimValue IsNot Nothing AndAlso iTrimValue.Length > 0 Then
         Do While mTrimEnd.EndsWith(iTrimValue)
            ' One copy is cut off the tail per pass, so "1.000" trimmed by "0" becomes "1." after
            ' three passes.
            mTrimEnd = mTrimEnd.Substring(0, mTrimEnd.Length - iTrimValue.Length)
         Loop
      End If

   End Function
   '------------------------------------------------------------------------------------------------------------------------
   Public Function mFixedLength(ByVal iText As String, ByVal iLength As Integer, ByVal iChar As Char, ByVal iAlign As EAlignHorizontal) As String

      mFixedLength = iText
      ' A Nothing text becomes a full run of the fill character at exactly the target length, so
      ' neither branch below changes it.
      If mFixedLength Is Nothing Then mFixedLength = StrDup(iLength, iChar)

      '... complete text to fixed length
      If mFixedLength.Length < iLength Then
         Dim lCharsCount As Integer = iLength - mFixedLength.Length

         Select Case iAlign
            ' With odd padding the extra character goes on the right, so "ab" padded to width 5
            ' with "-" gives "-ab--".
            Case EAlignHorizontal.CENTER : mFixedLength = StrDup(CInt(Math.Floor(lCharsCount / 2)), iChar) & mFixedLength & StrDup(CInt(Math.Ceiling(lCharsCount / 2)), iChar)
            Case EAlignHorizontal.RIGHT : mFixedLength = StrDup(lCharsCount, iChar) & mFixedLength
            Case Else : mFixedLength &= StrDup(lCharsCount, iChar)
         End Select
      End If
      '... cut text to fixed length
      If mFixedLength.Length > iLength Then
         ' lCharsCount is negative here, and its absolute value is how many characters are
         ' dropped.
         Dim lCharsCount As Integer = iLength - mFixedLength.Length

         Select Case iAlign
            ' Keeps the middle, so "abcdefgh" cut to width 4 drops 2 from each side and gives
            ' "cdef". With an odd excess the extra character is dropped from the right: "abcdefg"
            ' gives "bcde".
            Case EAlignHorizontal.CENTER : mFixedLength = iText.Substring(Math.Floor(Math.Abs(lCharsCount) / 2), iLength)
            ' Keeps the tail, which is "efgh" for the example above.
            Case EAlignHorizontal.RIGHT : mFixedLength = iText.Substring(Math.Abs(lCharsCount))
            Case Else : mFixedLength = iText.Substring(0, iLength)
        End Select
      End If

   End Function
   '------------------------------------------------------------------------------------------------------------------------

End Module
End Namespace
#End Region
