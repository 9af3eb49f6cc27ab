' Renders a web page into an image. A hidden WebBrowser control loads the URL and is resized to
' the document's full scroll size. The page is then painted into a bitmap's device context through
' the COM IViewObject interface, which is declared inside the class. The wait for loading pumps
' Windows messages on the calling thread.
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Runtime.InteropServices.ComTypes

Namespace BRIGHT_Framework.NTools.NScreenshot
Public Class Webpage


    ''' <summary>
    ''' Returns a bitmap sized to the body's scroll rectangle. The browser is disposed on exit and
    ''' the bitmap is not, so the caller owns it.
    ''' </summary>
    Public Shared Function mCapture(ByVal iUrl As String) As Image

        Using lWebbrowser As WebBrowser = New WebBrowser

            lWebbrowser.ScriptErrorsSuppressed = True
            lWebbrowser.ScrollBarsEnabled = False
            lWebbrowser.Navigate(iUrl)
            ' Navigation is asynchronous. DoEvents lets the control process its messages so that
            ' ReadyState can reach Complete; without it this loop would never end.
            While lWebbrowser.ReadyState <> WebBrowserReadyState.Complete
                Application.DoEvents()
            End While

            ' Get browser document scroll rectangle (document size in pixels for zoom level of 100%)
            Dim lRectangle As Rectangle = lWebbrowser.Document.Body.ScrollRectangle
            ' Resize the WebBrowser control to fit whole doc (I refer to the rectangle's width and height fields)
            lWebbrowser.Width = lRectangle.Width
            lWebbrowser.Height = lRectangle.Height
            ' Create an image object to draw on 
            Dim lBitmap As New Bitmap(lRectangle.Width, lRectangle.Height)
            ' Get the document viewer object from the document DOM
            Dim viewObject As IViewObject = TryCast(lWebbrowser.Document.DomDocument, IViewObject)

            ' Draw to a Graphics control that wraps the image object
            Using lGraphic As Graphics = Graphics.FromImage(lBitmap)
                ' Draw gets aspect 1 (content), index -1 (the whole object) and no target device,
                ' and uses the same rectangle for both bounds.
                Dim hdc As IntPtr = lGraphic.GetHdc()
                ' Pass the Graphics object's device context handle to the Draw method 
                viewObject.Draw(1, -1, IntPtr.Zero, IntPtr.Zero, IntPtr.Zero, hdc, lRectangle, lRectangle, IntPtr.Zero, 0)
                ' Every GetHdc must be paired with ReleaseHdc before the Graphics is used again or
                ' disposed.
                lGraphic.ReleaseHdc(hdc)
        End Using

        Return lBitmap
        End Using
    End Function


    ''' <summary>
    ''' Binds to the COM IViewObject interface by its interface ID. Because the interface is
    ''' IUnknown-based, its members must stay in vtable order; reordering or removing any of them
    ''' would call the wrong slot.
    ''' </summary>
    <ComImport(), ComVisible(True), Guid("0000010d-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    Public Interface IViewObject

        ''' <summary>
        ''' PreserveSig returns the HRESULT as an Integer, so a failing Draw does not throw.
        ''' </summary>
        <PreserveSig()> _
        Function Draw( _
            <MarshalAs(UnmanagedType.U4)> ByVal dwDrawAspect As UInteger, _
            ByVal lindex As Integer, ByVal pvAspect As IntPtr, _
            <[In]()> ByVal ptd As IntPtr, ByVal hdcTargetDev As IntPtr, _
            ByVal hdcDraw As IntPtr, _
            <MarshalAs(UnmanagedType.Struct)> ByRef lprcBounds As Rectangle, _
            <MarshalAs(UnmanagedType.Struct)> ByRef lprcWBounds As Rectangle, _
            ByVal pfnContinue As IntPtr, _
            <MarshalAs(UnmanagedType.U4)> ByVal dwContinue As UInteger) As <MarshalAs(UnmanagedType.I4)> Integer

        <PreserveSig()> _
        Function GetColorSet( _
            <[In](), MarshalAs(UnmanagedType.U4)> ByVal dwDrawAspect As Integer, _
            ByVal lindex As Integer, ByVal pvAspect As IntPtr, _
            <[In]()> ByVal ptd As IntPtr, ByVal hicTargetDev As IntPtr, _
            <Out()> ByVal ppColorSet As IntPtr) As Integer

        <PreserveSig()> _
        Function Freeze( _
            <[In](), MarshalAs(UnmanagedType.U4)> ByVal dwDrawAspect As Integer, _
            ByVal lindex As Integer, ByVal pvAspect As IntPtr, _
            <Out()> ByVal pdwFreeze As IntPtr) As Integer


        <PreserveSig()> _
        Function Unfreeze( _
            <[In](), MarshalAs(UnmanagedType.U4)> ByVal dwFreeze As Integer) As Integer


        ''' <summary>
        ''' Without PreserveSig, a failing HRESULT from this method or GetAdvise is raised as an
        ''' exception.
        ''' </summary>
        Sub SetAdvise( _
            <[In](), MarshalAs(UnmanagedType.U4)> ByVal aspects As Integer, _
            <[In](), MarshalAs(UnmanagedType.U4)> ByVal advf As Integer, _
            <[In](), MarshalAs(UnmanagedType.Interface)> ByVal pAdvSink As IAdviseSink)

        Sub GetAdvise( _
            <[In](), Out(), MarshalAs(UnmanagedType.LPArray)> ByVal paspects() As Integer, _
            <[In](), Out(), MarshalAs(UnmanagedType.LPArray)> ByVal advf() As Integer, _
            <[In](), Out(), MarshalAs(UnmanagedType.LPArray)> ByVal pAdvSink() As IAdviseSink)

    End Interface

End Class
End Namespace
