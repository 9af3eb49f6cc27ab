' Derives lighter or darker shades from HTML colour strings. mGetColor scales all three channels
' by one factor, shrinking them for light colours and growing them for dark ones. mBrighter moves
' each channel toward white by a percentage of its remaining distance. Both clamp channels at 255
' and return the result through ColorTranslator as an HTML colour string.
#Region " that "
#Region " Imports "

Imports System.Drawing

#End Region

Namespace BRIGHT_Framework.NWeb.NBasic
Public Class ColorConverter

#Region " "

   '------------------------------------------------------------------------------------------------------------------------
   Public Shared Function mGetColor(ByVal iColor As String, ByVal iDeviation As Integer) As String

      Dim lColor As Color = ColorTranslator.FromHtml(iColor)
      ' A deviation of 20 gives 0.8 for colours with brightness at or above 0.5 and 1.2 below it.
      ' So #808080 becomes #666666 and #404040 becomes #4D4D4D.
      Dim lRatio As Decimal = (100 - iDeviation) / 100
      If lColor.GetBrightness < 0.5 Then
         lRatio = (100 + iDeviation) / 100
      End If

      Dim lRed As Short = Convert.ToInt16(CDec(lColor.R) * lRatio)
      Dim lGreen As Short = Convert.ToInt16(CDec(lColor.G) * lRatio)
      Dim lBlue As Short = Convert.ToInt16(CDec(lColor.B) * lRatio)
      ' Only the upper bound is clamped, because a ratio above 1 can push a channel past 255.
      If lRed > 255 Then lRed = 255
      If lGreen > 255 Then lGreen = 255
      If lBlue > 255 Then lBlue = 255

      mGetColor = ColorTranslator.ToHtml(Color.FromArgb(lRed, lGreen, lBlue))

   End Function
   '------------------------------------------------------------------------------------------------------------------------
   Public Shared Function mBrighter(ByVal iColor As String, ByVal iPercentage As Decimal) As String

      Dim lColor As Color = ColorTranslator.FromHtml(iColor)
      Dim lRatio As Decimal = iPercentage / 100
      ' Adds the given share of the gap up to 255. At 50 percent a channel of 0 becomes 127.5,
      ' which Convert.ToInt16 rounds to the even value 128.
      Dim lRed As Short = Convert.ToInt16(CDec(lColor.R) + (255 - lColor.R) * lRatio)
      If lRed > 255 Then lRed = 255
      Dim lGreen As Short = Convert.ToInt16(CDec(lColor.G) + (255 - lColor.G) * lRatio)
      If lGreen > 255 Then lGreen = 255
      Dim lBlue As Short = Convert.ToInt16(CDec(lColor.B) + (255 - lColor.B) * lRatio)
      If lBlue > 255 Then lBlue = 255

      mBrighter = ColorTranslator.ToHtml(Color.FromArgb(lRed, lGreen, lBlue))

   End Function
   '------------------------------------------------------------------------------------------------------------------------

#End Region

End Class
End Namespace
#End Region
