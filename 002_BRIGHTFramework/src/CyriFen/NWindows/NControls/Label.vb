' Draws a label's own text and border rather than using the base painting. The text is split into
' lines, each line is measured and placed according to the vertical and horizontal alignment
' fields, and an optional border is drawn on top, with a second inner line added while focused.
' OnPaint runs the text step first and the border step second, so the border covers any text that
' reaches the edges. Setting Text or Font repaints at once, and focus changes also repaint so that
' the focus border appears or disappears.
Imports BRIGHT_Framework.NControls.NBase.NEnums

Namespace BRIGHT_Framework.NWindows.NControls
Partial Public Class Label


#Region " - Private Classes - "

    ''' <summary>
    ''' One line of the label's text, with its measured size in whole pixels and the top-left point
    ''' where mGetRectangles places it.
    ''' </summary>
    Private Class SLine
        Public Text As String
        Public Width As Integer
        Public Height As Integer
        Public X As Integer
        Public Y As Integer
    End Class

#End Region


#Region " - Variables - "

    Private _text As String

    ''' <summary>
    ''' Color.Empty means no border at all: mPaintBorder returns before drawing anything, focus
    ''' border included, while this stays empty.
    ''' </summary>
    Private _borderColorRegular As Color = Color.Empty
    Private _borderColorFocus As Color = Color.FromArgb(62, 117, 166)
    Private _alignHorizontal As EAlignHorizontal = EAlignHorizontal.LEFT
    Private _alignVertical As EAlignVertical = EAlignVertical.MIDDLE
    ''' <summary>
    ''' Backs the Font override, so the label keeps its own Tahoma 10 default instead of a font
    ''' inherited from its parent.
    ''' </summary>
    Private _font As Font = New Font("Tahoma", 10, FontStyle.Regular)

#End Region


#Region " - Events' Handle - "

    ''' <summary>
    ''' Repainting on both focus events lets mPaintBorder add or remove the focus border, which
    ''' depends on Focused at paint time.
    ''' </summary>
    Protected Sub hOnFocus(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles Me.GotFocus, Me.LostFocus
        Refresh()
    End Sub


#Region " - On Paint - "

    Protected Overrides Sub OnPaint(ByVal iEventArgs As System.Windows.Forms.PaintEventArgs)
        Try
            mPaintText(iEventArgs)
            mPaintBorder(iEventArgs)
        Catch ex As Exception
            ' A paint exception is logged as an error and swallowed, so a failed layout leaves the
            ' label partly drawn instead of breaking the paint cycle.
            BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.ERROR, ex)
        End Try
    End Sub


#End Region


#End Region


#Region " - Methods - "

#Region " - Paint - "

    Private Sub mPaintText(ByVal iEventArgs As System.Windows.Forms.PaintEventArgs)
        Using nBrush As New SolidBrush(ForeColor)
            For Each nRectangle In mGetRectangles(iEventArgs.Graphics)
                iEventArgs.Graphics.DrawString(nRectangle.Text, Font, nBrush, nRectangle.X, nRectangle.Y)
            Next
        End Using
    End Sub

    Private Sub mPaintBorder(ByVal iEventArgs As System.Windows.Forms.PaintEventArgs)
        ' The inner focus line uses the focus color with each channel scaled by 1.8 and capped at
        ' 255. For the default 62, 117, 166 this gives 112, 211, 255.
        Dim nR As Integer = _borderColorFocus.R * 1.8
        Dim nG As Integer = _borderColorFocus.G * 1.8
        Dim nB As Integer = _borderColorFocus.B * 1.8

        Dim nLighterFocusBorderColor As Color = Color.FromArgb(If(nR > 255, 255, nR), If(nG > 255, 255, nG), If(nB > 255, 255, nB))

        If _borderColorRegular = Color.Empty Then
            Return
        End If

        Using nPen As New Pen(_borderColorRegular)
            ' Width - 1 and Height - 1 keep the one-pixel outline inside the client area, because
            ' DrawRectangle puts the right and bottom edges at X + width and Y + height.
            iEventArgs.Graphics.DrawRectangle(nPen, 0, 0, Width - 1, Height - 1)
        End Using

        ' The focus border is drawn over the regular one, with a lighter line one pixel inside it,
        ' and only while the control is enabled and focused.
        If Enabled AndAlso Focused AndAlso _borderColorFocus <> Color.Empty Then
            Using nPen As New Pen(_borderColorFocus)
                iEventArgs.Graphics.DrawRectangle(nPen, 0, 0, Width - 1, Height - 1)
            End Using
            Using nPen As New Pen(nLighterFocusBorderColor)
                iEventArgs.Graphics.DrawRectangle(nPen, 1, 1, Width - 3, Height - 3)
            End Using
        End If
    End Sub


#End Region


    ''' <summary>
    ''' Walks up the parent chain to the nearest NForms.Form. Returns Nothing when the label has no
    ''' parent or no such form above it.
    ''' </summary>
    Private Function mGetForm() As NForms.Form
        Dim nresult As NForms.Form = Nothing
        Dim nParent As Control = Parent

        Do While nParent IsNot Nothing AndAlso Not TypeOf (nParent) Is NForms.Form
            nParent = nParent.Parent
        Loop

        If nParent IsNot Nothing Then
            nresult = CType(nParent, NForms.Form)
        End If

        Return nresult
    End Function

    ''' <summary>
    ''' Lays out the text: splits it into lines, measures each line with Font on the given Graphics,
    ''' stacks the lines top to bottom and offsets them by the alignment settings. The lines are
    ''' returned in text order.
    ''' </summary>
    Private Function mGetRectangles(ByVal iGraphics As Graphics) As IList(Of SLine)
        Dim nresult As New List(Of SLine)
        Dim nText As String = Text

        If nText Is Nothing Then
            nText = ""
        End If

        ' After the split, any CR or LF left in a piece is stripped, so no drawn line contains
        ' one. Empty text still yields one empty line, so Max below always has an element.
        For Each nLine In nText.Split(vbCrLf)
            Dim nLineObject As New SLine

            nLineObject.Text = nLine.Replace(vbCr, "").Replace(vbLf, "")
            nresult.Add(nLineObject)
        Next

        For Each nLine In nresult
            Dim nTextSize As SizeF = iGraphics.MeasureString(nLine.Text, Font)

            nLine.Width = nTextSize.Width
            nLine.Height = nTextSize.Height
        Next

        Dim nTotalHeight As Integer = nresult.Select(Function(iLine) iLine.Height).Sum
        Dim nControlHeight As Integer = Height
        Dim nOffsetY As Integer = 0
        Dim nStartY As Integer = 0

        ' TOP, or any value not listed, keeps the offset at 0. For MIDDLE, a height of 40 with two
        ' 16-pixel lines gives (40 - 32) / 2 = 4, so the lines start at Y 4 and 20. Text taller
        ' than the control gets a negative offset and is cut equally at top and bottom.
        Select Case pAlignVertical
            Case EAlignVertical.MIDDLE : nOffsetY = (nControlHeight - nTotalHeight) / 2
            Case EAlignVertical.BOTTOM : nOffsetY = nControlHeight - nTotalHeight
        End Select

        For Each nLine In nresult
            Dim nY As Integer = nOffsetY + nStartY

            nLine.Y = nY

            nStartY += nLine.Height
        Next

        Dim nWidth As Integer = nresult.Select(Function(iLine) iLine.Width).Max
        Dim nControlWidth As Integer = If(Width > nWidth, Width, nWidth)

        For Each nLine In nresult
            Dim nX As Integer = 0

            Select Case pAlignHorizontal
                Case EAlignHorizontal.CENTER : nX = (nControlWidth - nLine.Width) / 2
                Case EAlignHorizontal.RIGHT : nX = nControlWidth - nLine.Width
            End Select

            nLine.X = nX
        Next

        Return nresult
    End Function


#End Region


#Region " - Properties - "

#Region " - Personalizations - "

    Public Property pBorderColorRegular() As Color
        Get
            Return _borderColorRegular
        End Get
        Set(ByVal value As Color)
            _borderColorRegular = value
        End Set
    End Property
    Public Property pBorderColorFocus() As Color
        Get
            Return _borderColorFocus
        End Get
        Set(ByVal value As Color)
            _borderColorFocus = value
        End Set
    End Property
    Public Property pAlignHorizontal() As EAlignHorizontal
        Get
            Return _alignHorizontal
        End Get
        Set(ByVal value As EAlignHorizontal)
            _alignHorizontal = value
        End Set
    End Property
    Public Property pAlignVertical() As EAlignVertical
        Get
            Return _alignVertical
        End Get
        Set(ByVal value As EAlignVertical)
            _alignVertical = value
        End Set
    End Property

#End Region


    Public Overrides Property Text As String
        Get
            ' Never returns Nothing, so layout and pText always get a string.
            Return If(_text, "")
        End Get
        Set(ByVal value As String)
            _text = value
            Refresh()
        End Set
    End Property
    Public Property pText As String
        Get
            Return Text
        End Get
        Set(ByVal value As String)
            Text = value
        End Set
    End Property
    ''' <summary>
    ''' Shadows the base TextAlign. The getter always reports TopLeft. The setter turns each of the
    ''' nine ContentAlignment values into the two fields read by mGetRectangles, without requesting
    ''' a repaint.
    ''' </summary>
    Public Shadows Property TextAlign As ContentAlignment
        Get
            Return ContentAlignment.TopLeft
        End Get
        Set(ByVal value As ContentAlignment)
            Select Case value
                Case ContentAlignment.TopLeft
                    _alignVertical = EAlignVertical.TOP
                    _alignHorizontal = EAlignHorizontal.LEFT
                Case ContentAlignment.TopCenter
                    _alignVertical = EAlignVertical.TOP
                    _alignHorizontal = EAlignHorizontal.CENTER
                Case ContentAlignment.TopRight
                    _alignVertical = EAlignVertical.TOP
                    _alignHorizontal = EAlignHorizontal.RIGHT
                Case ContentAlignment.MiddleLeft
                    _alignVertical = EAlignVertical.MIDDLE
                    _alignHorizontal = EAlignHorizontal.LEFT
                Case ContentAlignment.MiddleCenter
                    _alignVertical = EAlignVertical.MIDDLE
                    _alignHorizontal = EAlignHorizontal.CENTER
                Case ContentAlignment.MiddleRight
                    _alignVertical = EAlignVertical.MIDDLE
                    _alignHorizontal = EAlignHorizontal.RIGHT
                Case ContentAlignment.BottomLeft
                    _alignVertical = EAlignVertical.BOTTOM
                    _alignHorizontal = EAlignHorizontal.LEFT
                Case ContentAlignment.BottomCenter
                    _alignVertical = EAlignVertical.BOTTOM
                    _alignHorizontal = EAlignHorizontal.CENTER
                Case ContentAlignment.BottomRight
                    _alignVertical = EAlignVertical.BOTTOM
                    _alignHorizontal = EAlignHorizontal.RIGHT
            End Select
        End Set
    End Property
    Public Overrides Property Font As Font
        Get
            Return _font
        End Get
        Set(ByVal value As Font)
            _font = value
            Refresh()
        End Set
    End Property
    Public Property pFont As Font
        Get
            Return Font
        End Get
        Set(ByVal value As Font)
            Font = value
        End Set
    End Property
    Public ReadOnly Property pForm() As NForms.Form
        Get
            Return mGetForm()
        End Get
    End Property

#End Region

End Class
End Namespace
