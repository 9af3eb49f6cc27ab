' Turns a Windows Forms panel into a touch-style surface driven by mouse events from the NEvent
' filter rather than its own input. Mouse down inside starts a drag, and mouse move scrolls by the
' pointer's offset from where the drag began. Mouse up raises Click only if no movement happened.
' The wheel scrolls vertically, or horizontally when only that bar shows. Width and height can
' also be given as strings in pixels or as a percentage of the parent, applied by mUpdateSize
' whenever visibility changes.
Imports System.Drawing
Imports BRIGHT_Framework.NWindows.NBasic

Namespace BRIGHT_Framework.NWindows.NControls

    Public Class Panel
        Inherits System.Windows.Forms.Panel

        ''' <summary>
        ''' The Handles clauses below bind to this filter's events, so every such event reaches this
        ''' panel wherever the pointer is; each handler filters by disposal state and
        ''' mIsPointInside.
        ''' </summary>
        Private WithEvents _filter As NEvent.Filter = NEvent.Instance.pFilter
        Private _scrollEnabled As Boolean
        Private _scrollStartMouse As Point
        Private _scrollStartPanel As Point
        Private _scrollRunning As Boolean
        ''' <summary>
        ''' Set once the pointer moves during a drag; it suppresses Click on release and is exposed
        ''' through pScrollExecuted.
        ''' </summary>
        Private _scrollExecuted As Boolean
        ''' <summary>
        ''' Size text, either a pixel count such as "200" or a percentage of the parent such as
        ''' "50%"; Nothing or empty leaves that dimension untouched.
        ''' </summary>
        Private _width As String
        Private _height As String

        Public Event Click(ByVal iSender As Object, ByVal iEventArgs As EventArgs)

        Public Property pScrollEnabled As Boolean
            Get
                pScrollEnabled = _scrollEnabled
            End Get
            Set(ByVal iValue As Boolean)
                _scrollEnabled = iValue
            End Set
        End Property

        Public Sub hOnMouseDown(ByVal iSender As Object, ByVal iEventArgs As NEvent.MouseEventArgs) Handles _filter.MouseDown
            If IsDisposed = False AndAlso Disposing = False AndAlso mIsPointInside(iEventArgs.pPointNow) AndAlso _scrollEnabled = True Then
                _scrollStartMouse = iEventArgs.pPointNow
                ' AutoScrollPosition reads back as negative offsets, so the start is stored
                ' negated and flipped again in hOnMouseMove.
                _scrollStartPanel = New Point(AutoScrollPosition.X, AutoScrollPosition.Y)
                _scrollRunning = True
                _scrollExecuted = False
            End If
        End Sub

        ''' <summary>
        ''' Ends any drag even when the pointer is outside, but raises Click only for a
        ''' press-and-release without movement that lands inside.
        ''' </summary>
        Public Sub hOnMouseUp(ByVal iSender As Object, ByVal iEventArgs As NEvent.MouseEventArgs) Handles _filter.MouseUp
            If IsDisposed = False AndAlso Disposing = False Then
                _scrollRunning = False
                If _scrollExecuted = False AndAlso mIsPointInside(iEventArgs.pPointNow) Then
                    RaiseEvent Click(iSender, iEventArgs)
                End If
            End If
        End Sub

        Public Sub hOnMouseMove(ByVal iSender As Object, ByVal iEventArgs As NEvent.MouseEventArgs) Handles _filter.MouseMove
            If IsDisposed = False AndAlso Disposing = False AndAlso _scrollRunning = True Then
                Dim mouseMovedY As Integer = iEventArgs.pPointNow.Y - _scrollStartMouse.Y
                Dim mouseMovedX As Integer = iEventArgs.pPointNow.X - _scrollStartMouse.X
                If Not _scrollExecuted Then
                    ' Any nonzero movement, even one pixel, turns the gesture into a scroll for
                    ' good.
                    _scrollExecuted = If(mouseMovedY = 0 AndAlso mouseMovedX = 0, False, True)
                End If

                Dim dx As Integer = If(HorizontalScroll.Visible, iEventArgs.pPointNow.X - _scrollStartMouse.X, 0)
                Dim dy As Integer = If(VerticalScroll.Visible, iEventArgs.pPointNow.Y - _scrollStartMouse.Y, 0)

                ' The setter takes positive offsets: starting at offset 200 (read as -200) and
                ' dragging down 30 gives 200 - 30 = 170, so the content follows the pointer.
                AutoScrollPosition = New Point(-_scrollStartPanel.X - dx, -_scrollStartPanel.Y - dy)

            End If
        End Sub

        Public Sub hOnMouseWheel(ByVal iSender As Object, ByVal iEventArgs As NEvent.MouseEventArgs) Handles _filter.MouseWheel
            If IsDisposed = False AndAlso Disposing = False AndAlso mIsPointInside(iEventArgs.pPointNow) Then

                If VerticalScroll.Visible Then
                    ' With offset 200 (read as -200) and a delta of 120 this gives -80, so the
                    ' offset becomes 80; a sum above 0 is clamped to offset 0.
                    Dim tY As Integer = AutoScrollPosition.Y + iEventArgs.pDelta
                    If tY > 0 Then tY = 0
                    tY = Math.Abs(tY)
                    AutoScrollPosition = New Point(-AutoScrollPosition.X, tY)
                End If

                ' Horizontal wheel scrolling only applies when no vertical bar is shown, so one
                ' wheel step never moves both axes.
                If HorizontalScroll.Visible AndAlso Not VerticalScroll.Visible Then
                    Dim tX As Integer = AutoScrollPosition.X + iEventArgs.pDelta
                    If tX > 0 Then tX = 0
                    tX = Math.Abs(tX)
                    AutoScrollPosition = New Point(tX, -AutoScrollPosition.Y)
                End If

            End If
        End Sub

        Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
            If IsDisposed = False AndAlso Disposing = False Then
                MyBase.OnVisibleChanged(e)
                mUpdateSize()
            End If
        End Sub

        ''' <summary>
        ''' Example: pWidth "50%" with a parent 800 wide gives Width 400; without "%" the text is
        ''' converted with CInt as pixels.
        ''' </summary>
        Protected Friend Sub mUpdateSize()
            If IsDisposed = False AndAlso Disposing = False Then
                If _width IsNot Nothing AndAlso _width.Length > 0 Then
                    If _width.Contains("%") Then
                        Dim percent As Integer = CInt(_width.Replace("%", ""))
                        Dim tValue As Integer = CInt(Parent.Width * (percent / 100))
                        MyBase.Width = tValue
                    Else
                        MyBase.Width = CInt(_width)
                    End If
                End If
                If _height IsNot Nothing AndAlso _height.Length > 0 Then
                    If _height.Contains("%") Then
                        Dim percent As Integer = CInt(_height.Replace("%", ""))
                        Dim tValue As Integer = CInt(Parent.Height * (percent / 100))
                        MyBase.Height = tValue
                    Else
                        MyBase.Height = CInt(_height)
                    End If
                End If
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            ' Assigning Nothing to a WithEvents field detaches its Handles bindings, so the filter
            ' stops calling into this disposed panel.
            _filter = Nothing
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' Treats the point as screen coordinates and requires it to lie inside every enclosing
        ''' Panel as well, so clipped-off parts of a nested panel do not count; any exception yields
        ''' False.
        ''' </summary>
        Private Function mIsPointInside(ByVal iPoint As Point) As Boolean
            mIsPointInside = False
            Try
                If IsDisposed OrElse Disposing Then Exit Try
                If Visible = False Then Exit Try
                If Parent IsNot Nothing AndAlso TypeOf (Parent) Is BRIGHT_Framework.NWindows.NControls.Panel AndAlso DirectCast(Parent, Panel).mIsPointInside(iPoint) = False Then Exit Try
                If RectangleToScreen(ClientRectangle).Contains(iPoint.X, iPoint.Y) Then
                    mIsPointInside = True
                End If
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Hidden from the property browser so that pWidth and pHeight are the sizes edited in the
        ''' designer.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Public Shadows Property Size As Size
            Get
                Size = MyBase.Size
            End Get
            Set(ByVal iValue As Size)
                MyBase.Size = iValue
            End Set
        End Property

        <System.ComponentModel.Browsable(False)>
        Public Shadows Property Width() As Integer
            Get
                Return MyBase.Width
            End Get
            Set(ByVal value As Integer)
                MyBase.Width = value
            End Set
        End Property

        Public Property pWidth() As String
            Get
                pWidth = _width
            End Get
            Set(ByVal iValue As String)
                _width = iValue
            End Set
        End Property

        <System.ComponentModel.Browsable(False)>
        Public Shadows Property Height() As Integer
            Get
                Return MyBase.Height
            End Get
            Set(ByVal value As Integer)
                MyBase.Height = value
            End Set
        End Property

        Public Property pHeight() As String
            Get
                pHeight = _height
            End Get
            Set(ByVal iValue As String)
                _height = iValue
            End Set
        End Property

        Public ReadOnly Property pScrollExecuted() As Boolean
            Get
                pScrollExecuted = _scrollExecuted
            End Get
        End Property


    End Class

End Namespace
