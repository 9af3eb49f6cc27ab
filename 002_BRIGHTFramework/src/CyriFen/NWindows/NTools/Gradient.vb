' Paints a rectangle with a vertical linear gradient.
Imports System.Drawing.Drawing2D

Namespace BRIGHT_Framework.NWindows.NTools
Public Class Gradient
    Public Shared Function mFill(ByVal iGraphics As Graphics, ByVal iRectangle As Rectangle, ByVal iColorFrom As Color, ByVal iColorUntil As Color) As Boolean
        Dim pointFrom As New Point(0, iRectangle.Y + iRectangle.Height)
        Dim pointUntil As New Point(0, iRectangle.Y)

        ' The brush runs from the bottom edge in iColorUntil to the top edge in iColorFrom, so
        ' iColorFrom appears at the top.
        Dim brush As New LinearGradientBrush(pointFrom, pointUntil, iColorUntil, iColorFrom)
        iGraphics.FillRectangle(brush, iRectangle)
        brush.Dispose()
    End Function
End Class
End Namespace
