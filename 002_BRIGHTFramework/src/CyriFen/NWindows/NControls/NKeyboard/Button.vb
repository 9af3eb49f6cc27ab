' Draws one on-screen keyboard key: a rounded fill in the key color, darkened while the mouse is
' held down, with a caption picked from four stored texts and centered in the key. Each paint
' reads pMode and pCaps to choose the caption, so a change to either shows at the next repaint.
' The fill goes through Draw.FillRoundedRectangle, which uses native GDI where it is available.
Namespace BRIGHT_Framework.NWindows.NControls.NKeyboard
Public Class Button
    Inherits Control

    Private Const DIAMETER As Integer = 10 'Px
    Private _color As Color = Color.LightGray
    Private _button As Color = Color.Empty
    Private _mode As EMode
    Private _caps As Boolean
    Private _textAlphaRegular As String
    Private _textAlphaCaps As String
    Private _textNumericRegular As String
    Private _textNumericCaps As String
    Private _isChar As Boolean = True

    Public Sub New()
        ' A key must leave the focus on the text box it types into; Mono would focus a clicked
        ' selectable control.
        SetStyle(ControlStyles.Selectable, False)
    End Sub

    ''' <summary>
    ''' Halves each channel of the key color, rounding down, to show the pressed state; for the
    ''' default LightGray, 211 becomes 105.
    ''' </summary>
    Protected Sub hOnMouseDown() Handles MyBase.MouseDown
        _button = Color.FromArgb(Math.Floor(_color.R * 0.5), Math.Floor(_color.G * 0.5), Math.Floor(_color.B * 0.5))
        Refresh()
    End Sub

    Protected Sub hOnMouseUp() Handles MyBase.MouseUp
        ' Releasing the mouse restores the regular key color.
        _button = _color
        Refresh()
    End Sub

    Protected Overrides Sub OnPaint(ByVal iEventArgs As PaintEventArgs)
        ' _button starts as Color.Empty, so the first paint takes the key color.
        If _button = Color.Empty Then
            _button = _color
        End If
        ' The fill is inset one pixel on each side, and DIAMETER serves as both the width and the
        ' height of the corner ellipse.
        Draw.FillRoundedRectangle(iEventArgs.Graphics, _button, _button, New Rectangle(1, 1, Width - 2, Height - 2), DIAMETER)
        ' Text is rebuilt on every paint; a mode that matches none of the four cases leaves it
        ' empty.
        Text = ""

        Select Case True
            Case _mode = EMode.ALPAHANUMERIC AndAlso Not _caps
                Text = _textAlphaRegular
            Case _mode = EMode.ALPAHANUMERIC AndAlso _caps
                Text = _textAlphaCaps
            Case _mode = EMode.NUMERIC AndAlso Not _caps
                Text = _textNumericRegular
            Case _mode = EMode.NUMERIC AndAlso _caps
                Text = _textNumericCaps
        End Select

        Dim nFont As Font = New Font(FontFamily.GenericSerif, 10, FontStyle.Regular)
        Dim nBrush As Brush = New SolidBrush(Color.Black)
        Dim nTextSize As SizeF = iEventArgs.Graphics.MeasureString(Me.Text, nFont)
        ' Centers the caption: a 40-pixel key with a 12-pixel-wide caption gets X = (40 - 12) / 2
        ' = 14.
        Dim nTextPoint As Point = New Point(CInt((Width - nTextSize.Width) / 2), CInt((Height - nTextSize.Height) / 2))
        iEventArgs.Graphics.DrawString(Text, nFont, nBrush, nTextPoint.X, nTextPoint.Y)
        nBrush.Dispose()
        nFont.Dispose()
    End Sub

    Public Property pColor() As Color
        Get
            Return _color
        End Get
        Set(ByVal value As Color)
            _color = value
        End Set
    End Property
    Public Property pMode() As EMode
        Get
            Return _mode
        End Get
        Set(ByVal value As EMode)
            _mode = value
        End Set
    End Property
    Public Property pCaps() As Boolean
        Get
            Return _caps
        End Get
        Set(ByVal value As Boolean)
            _caps = value
        End Set
    End Property
    Public Property pTextAlphaRegular() As String
        Get
            Return _textAlphaRegular
        End Get
        Set(ByVal value As String)
            _textAlphaRegular = value
        End Set
    End Property
    Public Property pTextAlphaCaps() As String
        Get
            Return _textAlphaCaps
        End Get
        Set(ByVal value As String)
            _textAlphaCaps = value
        End Set
    End Property
    Public Property pTextNumericRegular() As String
        Get
            Return _textNumericRegular
        End Get
        Set(ByVal value As String)
            _textNumericRegular = value
        End Set
    End Property
    Public Property pTextNumericCaps() As String
        Get
            Return _textNumericCaps
        End Get
        Set(ByVal value As String)
            _textNumericCaps = value
        End Set
    End Property
    Public Property pIsChar() As Boolean
        Get
            Return _isChar
        End Get
        Set(ByVal value As Boolean)
            _isChar = value
        End Set
    End Property
End Class
End Namespace
