' Fills a key's rounded rectangle through native GDI on the Graphics' device context. When the GDI
' functions cannot be loaded, it falls back to a plain GDI+ rectangle.
Namespace BRIGHT_Framework.NWindows.NControls.NKeyboard
Public Class Draw

    ''' <summary>
    ''' Packs a color into a GDI COLORREF laid out as 0x00BBGGRR, dropping alpha; red 1, green 2,
    ''' blue 3 gives &amp;H030201.
    ''' </summary>
    Private Shared Function GetColorRef(ByVal value As Color) As UInteger
        Return value.R Or CUInt(CInt(value.G) << 8) Or CUInt(CInt(value.B) << 16)
    End Function

    Public Shared Sub FillRoundedRectangle(ByVal graphics As Graphics, ByVal border As Color, ByVal background As Color, ByVal rectangle As Rectangle, ByVal iDiameter As Integer)
        Dim nBackgroundRef As UInteger = GetColorRef(background)
        Dim nBorderRef As UInteger = GetColorRef(border)
        Dim nDC As IntPtr = graphics.GetHdc()
        Dim nNoGdi As Boolean = False

        Try
            Dim nSolidBrush As IntPtr = NativeMethods.CreateSolidBrush(CInt(nBackgroundRef))
            Dim nOldObject As IntPtr = NativeMethods.SelectObject(nDC, nSolidBrush)
            ' RoundRect fills with the brush selected into the context just before.
            NativeMethods.RoundRect(nDC, rectangle.Left, rectangle.Top, rectangle.Right, rectangle.Bottom, iDiameter, iDiameter)
            Dim nBorderObject As IntPtr = NativeMethods.CreateSolidBrush(CInt(nBorderRef))
            NativeMethods.SelectObject(nDC, nBorderObject)
            ' Reselects the original object so that neither brush is still in the context when it
            ' is deleted.
            NativeMethods.SelectObject(nDC, nOldObject)
            NativeMethods.DeleteObject(nSolidBrush)
            NativeMethods.DeleteObject(nBorderObject)
        Catch ex As Exception When TypeOf ex Is EntryPointNotFoundException OrElse TypeOf ex Is DllNotFoundException
            ' Without the Windows GDI (e.g. under Mono) the key is filled through GDI+ instead.
            nNoGdi = True
        Finally
            ' The handle is released before any fallback drawing, because GDI+ cannot draw on a
            ' Graphics while its HDC is held.
            graphics.ReleaseHdc(nDC)
        End Try
        If nNoGdi Then
            Using nBrush As New SolidBrush(background)
                graphics.FillRectangle(nBrush, rectangle)
            End Using
        End If
    End Sub

End Class
End Namespace
