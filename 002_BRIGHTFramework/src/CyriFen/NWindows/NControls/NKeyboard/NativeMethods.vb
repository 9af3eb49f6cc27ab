' Declares each GDI drawing function twice, once from coredll for Windows CE and once from gdi32
' for desktop Windows. One wrapper per function picks the binding from
' Environment.OSVersion.Platform on every call. A DllImport is resolved only when first called, so
' the library for the other platform is never loaded. A missing library or entry point shows up
' from the wrapper as DllNotFoundException or EntryPointNotFoundException, which Draw catches.
' keybd_event is declared only for coredll.
Imports System.Runtime.InteropServices

Namespace BRIGHT_Framework.NWindows.NControls.NKeyboard
Friend Class NativeMethods
    ''' <summary>
    ''' Flag for keybd_event that marks a key release; 0 marks a press.
    ''' </summary>
    Public Const KEYEVENTF_KEYUP As Integer = &H2
    Public Const KEYEVENTF_KEYDOWN As Integer = &H0
    Public Declare Sub keybd_event Lib "coredll" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer)

    <DllImport("coredll", EntryPoint:="RoundRect")>
    Private Shared Function RoundRectCE(ByVal hdc As IntPtr, ByVal nLeftRect As Integer, ByVal nTopRect As Integer, ByVal nRightRect As Integer, ByVal nBottomRect As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer) As Boolean
    End Function

    <DllImport("coredll", EntryPoint:="CreateSolidBrush")>
    Private Shared Function CreateSolidBrushCE(ByVal crColor As Integer) As IntPtr
    End Function

    <DllImport("coredll", EntryPoint:="SelectObject")>
    Private Shared Function SelectObjectCE(ByVal hdc As IntPtr, ByVal hgdiobj As IntPtr) As IntPtr
    End Function

    <DllImport("coredll", EntryPoint:="DeleteObject")>
    Private Shared Function DeleteObjectCE(ByVal hObject As IntPtr) As Boolean
    End Function

    <DllImport("coredll", EntryPoint:="GetStockObject")>
    Private Shared Function GetStockObjectCE(ByVal fnObject As Integer) As IntPtr
    End Function

    <DllImport("gdi32", EntryPoint:="RoundRect")>
    Private Shared Function RoundRectWin(ByVal hdc As IntPtr, ByVal nLeftRect As Integer, ByVal nTopRect As Integer, ByVal nRightRect As Integer, ByVal nBottomRect As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer) As Boolean
    End Function

    <DllImport("gdi32", EntryPoint:="CreateSolidBrush")>
    Private Shared Function CreateSolidBrushWin(ByVal crColor As Integer) As IntPtr
    End Function

    <DllImport("gdi32", EntryPoint:="SelectObject")>
    Private Shared Function SelectObjectWin(ByVal hdc As IntPtr, ByVal hgdiobj As IntPtr) As IntPtr
    End Function

    <DllImport("gdi32", EntryPoint:="DeleteObject")>
    Private Shared Function DeleteObjectWin(ByVal hObject As IntPtr) As Boolean
    End Function

    <DllImport("gdi32", EntryPoint:="GetStockObject")>
    Private Shared Function GetStockObjectWin(ByVal fnObject As Integer) As IntPtr
    End Function

    ''' <summary>
    ''' Draws a rectangle whose corners are rounded by an ellipse nWidth by nHeight, filled with the
    ''' selected brush and outlined with the selected pen.
    ''' </summary>
    Friend Shared Function RoundRect(ByVal hdc As IntPtr, ByVal nLeftRect As Integer, ByVal nTopRect As Integer, ByVal nRightRect As Integer, ByVal nBottomRect As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer) As Boolean
        Dim nresult As Boolean = False

        If Environment.OSVersion.Platform = PlatformID.WinCE Then
            nresult = RoundRectCE(hdc, nLeftRect, nTopRect, nRightRect, nBottomRect, nWidth, nHeight)
        Else
            nresult = RoundRectWin(hdc, nLeftRect, nTopRect, nRightRect, nBottomRect, nWidth, nHeight)
        End If

        Return nresult
    End Function

    ''' <summary>
    ''' Takes a COLORREF, as built by Draw.GetColorRef, and returns a brush handle that the caller
    ''' must free with DeleteObject.
    ''' </summary>
    Friend Shared Function CreateSolidBrush(ByVal crColor As Integer) As IntPtr
        Dim nresult As IntPtr = IntPtr.Zero

        If Environment.OSVersion.Platform = PlatformID.WinCE Then
            nresult = CreateSolidBrushCE(crColor)
        Else
            nresult = CreateSolidBrushWin(crColor)
        End If

        Return nresult
    End Function

    ''' <summary>
    ''' Returns the object of the same kind that was selected before, which the caller reselects
    ''' when done.
    ''' </summary>
    Friend Shared Function SelectObject(ByVal hdc As IntPtr, ByVal hgdiobj As IntPtr) As IntPtr
        Dim nresult As IntPtr = IntPtr.Zero

        If Environment.OSVersion.Platform = PlatformID.WinCE Then
            nresult = SelectObjectCE(hdc, hgdiobj)
        Else
            nresult = SelectObjectWin(hdc, hgdiobj)
        End If

        Return nresult
    End Function

    ''' <summary>
    ''' Frees a GDI object such as a brush; the object must not be selected into a context at that
    ''' time.
    ''' </summary>
    Friend Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
        Dim nresult As Boolean = False

        If Environment.OSVersion.Platform = PlatformID.WinCE Then
            nresult = DeleteObjectCE(hObject)
        Else
            nresult = DeleteObjectWin(hObject)
        End If

        Return nresult
    End Function

    ''' <summary>
    ''' Returns a predefined GDI object by index; such objects are not deleted by the caller.
    ''' </summary>
    Friend Shared Function GetStockObject(ByVal fnObject As Integer) As IntPtr
        Dim nresult As IntPtr = IntPtr.Zero

        If Environment.OSVersion.Platform = PlatformID.WinCE Then
            nresult = GetStockObjectCE(fnObject)
        Else
            nresult = GetStockObjectWin(fnObject)
        End If

        Return nresult
    End Function

End Class
End Namespace
