' Mouse event arguments that carry both the point where the button went down and the current
' point, and mIsMoved reports whether the two lie far apart. The base event is built from the
' current point with one click and a delta of 1. The button, points, handled flag and delta are
' also kept in settable fields of their own, which the base members do not follow.
Option Explicit On
Option Strict On
Imports System.Windows.Forms

Namespace BRIGHT_Framework.NWindows.NBasic.NEvent
#Region "MouseEventArgs"
  Public Class MouseEventArgs
    Inherits System.Windows.Forms.MouseEventArgs

#Region "Declarations"
    Private _button As System.Windows.Forms.MouseButtons
    Private _pointDown As Drawing.Point
    Private _pointNow As Drawing.Point
    Private _handled As Boolean
    Private _delta As Integer
#End Region

#Region "Constructor::MouseEventArgs"
    Public Sub New(ByVal iButton As MouseButtons, ByVal iPointDown As Drawing.Point, ByVal iPointNow As Drawing.Point)
      MyBase.New(iButton, 1, iPointNow.X, iPointNow.Y, 1)
      _button = iButton
      _pointDown = iPointDown
      _pointNow = iPointNow
    End Sub
#End Region

#Region "Properties"
    Public Property pButton() As MouseButtons
      Get
        Return _button
      End Get
      Set(ByVal value As MouseButtons)
        _button = value
      End Set
    End Property

    Public Property pPointDown() As Drawing.Point
      Get
        Return _pointDown
      End Get
      Set(ByVal value As Drawing.Point)
        _pointDown = value
      End Set
    End Property

    Public Property pPointNow() As Drawing.Point
      Get
        Return _pointNow
      End Get
      Set(ByVal value As Drawing.Point)
        _pointNow = value
      End Set
    End Property

    Public Property pHandled() As Boolean
      Get
        Return _handled
      End Get
      Set(ByVal value As Boolean)
        _handled = value
      End Set
    End Property

    Public Property pDelta() As Integer
      Get
        Return _delta
      End Get
      Set(ByVal value As Integer)
        _delta = value
      End Set
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' True when the current point is more than 10 pixels from the down point on either axis. Down
    ''' at (0,0) and now at (11,0) counts as moved, while now at (10,10) does not.
    ''' </summary>
    Public Function mIsMoved() As Boolean
      Dim lResult As Boolean = Nothing
      If Math.Abs(_pointNow.X - _pointDown.X) > 10 Then
        lResult = True
      ElseIf Math.Abs(_pointNow.Y - _pointDown.Y) > 10 Then
        lResult = True
      End If
      Return lResult
    End Function
#End Region
  End Class
#End Region
End Namespace
