' Measures a label's text with PdfSharp, wraps it into rows that fit the parent's width, and draws
' each row onto the page's PDF graphics. Size setup only fills a width or height that is still
' unset. Drawing calls mGetRows, which calls mGetRow again and again for each source line.
' mGetPositions then drops rows that overflow the parent's height and offsets the rest by the
' alignment, which may be inherited. Every measurement goes through one cache and one off-screen
' XGraphics shared by all labels, and that XGraphics is created on first use.
Imports BRIGHT_Framework.NReport.NEnums
Imports BRIGHT_Framework.NReport.NModels
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace BRIGHT_Framework.NReport.NControls
  Public Class Label
    Inherits BRIGHT_Framework.NReport.NModels.Control

    ''' <summary>
    ''' Used only for measuring. It is built from a page of a throwaway PdfDocument the first time a
    ''' measurement is missing from the cache.
    ''' </summary>
    Private Shared _renderGraphics As XGraphics
    ''' <summary>
    ''' Measured sizes are shared by all labels and keyed by the font and the text string. Entries are
    ''' never removed, so every measured prefix stays for the life of the process.
    ''' </summary>
    Private Shared _renderSizes As IDictionary(Of String, BRIGHT_Framework.NControls.NBase.NModels.Size) = New Dictionary(Of String, BRIGHT_Framework.NControls.NBase.NModels.Size)
    ''' <summary>
    ''' Characters after which a row may break. The break character stays at the end of the row it
    ''' closes.
    ''' </summary>
    Private _newLineChars() As String = New String() {" ", ",", ".", "-", "\", "/"}
    Private _text As String

#Region "Protected - Methods"
    ''' <summary>
    ''' An unset width becomes the measured single-line width of the whole text, so an unwrapped
    ''' label is as wide as its text. Null text gives zero.
    ''' </summary>
    Protected Friend Overrides Sub mInitSizeWidth()
      MyBase.mInitSizeWidth()

      If Not pSize.pWidth.HasValue Then
        pSize.pWidth = mGetSize(_text).Width
      End If
    End Sub

    Protected Friend Overrides Sub mInitSizeHeight()
      MyBase.mInitSizeHeight()

      If Not pSize.pHeight.HasValue Then
        pSize.pHeight = mGetSize(_text).Height
      End If
    End Sub

    ''' <summary>
    ''' iPosition is an extra offset added to the label's own page position. When it is Nothing, the
    ''' offset is zero.
    ''' </summary>
    Protected Friend Overrides Sub mDraw(ByVal iPage As Page, Optional ByVal iPosition As BRIGHT_Framework.NControls.NBase.NModels.Position = Nothing)
      Call MyBase.mDraw(iPage)

      If _text IsNot Nothing Then
        Dim __segments As IList(Of KeyValuePair(Of XSize, String)) = mGetRows(_text)

        For Each __segment In mGetPositions(__segments)
          Dim __point As XPoint = __segment.Key
          ' Points from mGetPositions are relative to the label's top-left corner, and these two
          ' lines move them into page coordinates.
          __point.X += CType(Me.pPosition(iPage).pLeft + If(iPosition Is Nothing, 0, iPosition.pLeft), Double)
          __point.Y += CType(Me.pPosition(iPage).pTop + If(iPosition Is Nothing, 0, iPosition.pTop), Double)

          iPage.pPdfGraphics.DrawString(__segment.Value,
                                        Me.pLayout.mGetXFont,
                                        mGetBrush,
                                        __point,
                                        XStringFormats.TopLeft)
        Next
      End If
    End Sub

    ''' <summary>
    ''' The content size is the unwrapped, single-line measurement, not the size of the wrapped
    ''' rows.
    ''' </summary>
    Protected Friend Overrides Function mGetContentSize() As BRIGHT_Framework.NControls.NBase.NModels.Size
      Return mGetSize(_text)
    End Function
#End Region

#Region "Private - Methods"
    ''' <summary>
    ''' The alpha of the font colour is dropped, so the brush is always opaque.
    ''' </summary>
    Private Function mGetBrush() As XBrush
      Dim __color As Drawing.Color = Me.pLayout.pFontColor

      Return New XSolidBrush(XColor.FromArgb(__color.R, __color.G, __color.B))
    End Function

    Private Function mGetSize(ByVal iText As String) As XSize
      Dim __size As New XSize

      If iText IsNot Nothing Then
        Dim __font As XFont = Me.pLayout.mGetXFont
        ' The key holds family, size, style and text, so the same string in another font is
        ' measured separately, for example "Arial|10|Bold|Total".
        Dim __key As String = __font.FontFamily.Name & "|" & __font.Size.ToString() & "|" & __font.Style.ToString() & "|" & iText
        If Not _renderSizes.ContainsKey(__key) Then
          If _renderGraphics Is Nothing Then
            Dim __pdfDocument As New PdfDocument
            _renderGraphics = XGraphics.FromPdfPage(New PdfPage(__pdfDocument))
          End If

          _renderSizes.Add(__key,
                           _renderGraphics.MeasureString(iText,
                                                         __font,
                                                         XStringFormats.TopLeft))
        End If

        __size = _renderSizes.Item(__key)
      End If

      Return __size
    End Function

    ''' <summary>
    ''' Walks up the parent chain until an alignment is set. Only parents that implement ICollection
    ''' contribute, and the fallback is LEFT.
    ''' </summary>
    Private Function mGetAlignHorizontal() As EAlignHorizontal
      Dim __alignHorizontal As EAlignHorizontal = Me.pLayout.pAlignHorizontal
      Dim currentParent As BRIGHT_Framework.NReport.NModels.Control = CType(Me.pParent, BRIGHT_Framework.NReport.NModels.Control)
      While currentParent IsNot Nothing And __alignHorizontal = EAlignHorizontal.NOTSET
        If TypeOf (currentParent) Is NInterfaces.ICollection Then
          __alignHorizontal = CType(currentParent, NInterfaces.ICollection).pLayout.pAlignHorizontal
        End If
        currentParent = CType(currentParent.pParent, BRIGHT_Framework.NReport.NModels.Control)
      End While
      If __alignHorizontal = EAlignHorizontal.NOTSET Then
        __alignHorizontal = EAlignHorizontal.LEFT
      End If
      Return __alignHorizontal
    End Function

    ''' <summary>
    ''' Same walk as the horizontal case, with TOP as the fallback when no ancestor sets a vertical
    ''' alignment.
    ''' </summary>
    Private Function mGetAlignVertical() As EAlignVertical
      Dim __alignVertical As EAlignVertical = Me.pLayout.pAlignVertical
      Dim currentParent As BRIGHT_Framework.NReport.NModels.Control = CType(Me.pParent, BRIGHT_Framework.NReport.NModels.Control)
      While currentParent IsNot Nothing And __alignVertical = EAlignVertical.NOTSET
        If TypeOf (currentParent) Is NInterfaces.ICollection Then
          __alignVertical = CType(currentParent, NInterfaces.ICollection).pLayout.pAlignVertical
        End If
        currentParent = CType(currentParent.pParent, BRIGHT_Framework.NReport.NModels.Control)
      End While
      If __alignVertical = EAlignVertical.NOTSET Then
        __alignVertical = EAlignVertical.TOP
      End If
      Return __alignVertical
    End Function
#End Region

#Region "Calculated Functions"
    Private Function mGetRows(ByVal iText As String) As IList(Of KeyValuePair(Of XSize, String))
      Dim __segments As IList(Of KeyValuePair(Of XSize, String)) = New List(Of KeyValuePair(Of XSize, String))
      ' LF is turned into CR and CR CR is collapsed, so CRLF gives a single break. An empty line
      ' yields no row, because the inner loop does not run for length zero.
      For Each __line In Split(iText.Replace(vbLf, vbCr).Replace(vbCr + vbCr, vbCr), vbCr)
        __line = __line.Replace(vbCr, "")
        Dim __lineStartIndex As Integer = 0

        Do While __lineStartIndex < __line.Length
          Dim __segment As KeyValuePair(Of XSize, String) = mGetRow(__line.Substring(__lineStartIndex))
          ' mGetRow always returns at least one character, so the index keeps advancing and the
          ' loop ends.
          __lineStartIndex += __segment.Value.Length
          __segments.Add(__segment)
        Loop
      Next

      Return __segments
    End Function

    ''' <summary>
    ''' Grows the prefix one character at a time until it is wider than the parent. If the text had
    ''' to be cut and a break character was seen, the row ends at the last one. Otherwise the row
    ''' ends mid-word at the longest prefix that fits, but never shorter than one character.
    ''' </summary>
    Private Function mGetRow(ByVal iText As String) As KeyValuePair(Of XSize, String)
      Dim __sizeOkay As New XSize
      Dim __okay As String = ""

      Dim __size As New XSize
      Dim __value As String = ""

      Do While __value.Length < iText.Length
        Dim __search As String = iText.Substring(0, __value.Length + 1)
        ' Every prefix is measured through the shared cache, so wrapping a long line adds one
        ' cache entry per character.
        Dim __searchSize As XSize = mGetSize(__search)

        ' A zero or unset parent width is never exceeded, so the line is not wrapped. The length
        ' check lets the first character through even when it alone is too wide.
        If (pParent.pSize.pWidth > 0) AndAlso
           (__searchSize.Width > pParent.pSize.pWidth) AndAlso
           (__value.Length > 0) Then
          Exit Do
        Else
          If _newLineChars.Contains(CStr(__search.Last)) Then
            __okay = __search
            __sizeOkay = __searchSize
          End If

          __value = __search
          __size = __searchSize
        End If
      Loop

      ' Example: if only "Hello wo" of "Hello world" fits, the last break seen is the space, so
      ' "Hello " is returned and the next row starts at "world".
      If (__value.Length < iText.Length) And (__okay.Length > 0) Then
        Return New KeyValuePair(Of XSize, String)(__sizeOkay, __okay)
      Else
        Return New KeyValuePair(Of XSize, String)(__size, __value)
      End If
    End Function

    ''' <summary>
    ''' Rows are kept top-down while their running height stays within the parent's height. The
    ''' first row that overflows and all rows after it are dropped.
    ''' </summary>
    Private Function mGetPositions(ByVal iRows As IList(Of KeyValuePair(Of XSize, String))) As IList(Of KeyValuePair(Of XPoint, String))
      Dim __positions As IList(Of KeyValuePair(Of XPoint, String)) = New List(Of KeyValuePair(Of XPoint, String))

      Dim __height As Decimal = 0
      Dim __heightRows As IList(Of KeyValuePair(Of XSize, String)) = New List(Of KeyValuePair(Of XSize, String))
      For Each __key In iRows
        ' A zero or unset parent height disables this clipping.
        If (pParent.pSize.pHeight > 0) AndAlso (__height + __key.Key.Height > pParent.pSize.pHeight) Then
          Exit For
        Else
          __height += __key.Key.Height
          __heightRows.Add(__key)
        End If
      Next

      Dim __positionTop As Decimal = 0
      ' Clipping uses the parent's height, but the offset uses the label's own height. Example for
      ' MIDDLE: a height of 30 and rows totalling 20 start at 5.
      Select Case mGetAlignVertical()
        Case EAlignVertical.TOP
          __positionTop += 0

        Case EAlignVertical.MIDDLE
          __positionTop += CType(pSize.pHeight - __height, Decimal) / 2

        Case EAlignVertical.BOTTOM
          __positionTop += CType(pSize.pHeight - __height, Decimal)
      End Select

      For Each __key In __heightRows
        Dim __positionLeft As Decimal = 0
        Select Case mGetAlignHorizontal()
          Case EAlignHorizontal.LEFT
            __positionLeft += 0

          Case EAlignHorizontal.CENTER
            ' Example: with a width of 100 and a row width of 40, the row starts at 30. Without a
            ' positive width, the row is centred on the label's left edge instead, so it starts at
            ' -20.
            If pSize.pWidth > 0 Then
              __positionLeft = (CType(pSize.pWidth, Double) - __key.Key.Width) / 2 + CType(__positionLeft, Double)
            Else
              __positionLeft -= CType(__key.Key.Width, Double) / 2
            End If

          Case EAlignHorizontal.RIGHT
            ' With a positive width the row's right edge meets the label's right edge. Otherwise
            ' the row ends at the label's left edge.
            If pSize.pWidth > 0 Then
              __positionLeft = (CType(pSize.pWidth, Double) - __key.Key.Width) + CType(__positionLeft, Double)
            Else
              __positionLeft -= CType(__key.Key.Width, Double)
            End If
        End Select

        Dim __point As New XPoint(CType(__positionLeft, Double), CType(__positionTop, Double))
        __positions.Add(New KeyValuePair(Of XPoint, String)(__point, __key.Value))

        ' Rows are stacked using each row's own measured height.
        __positionTop += __key.Key.Height
      Next

      Return __positions
    End Function

#End Region

#Region "Public - Methods"
    ''' <summary>
    ''' The setter only stores the text. A width or height already set in pSize is not measured
    ''' again.
    ''' </summary>
    Public Property pText() As String
      Get
        Return _text
      End Get
      Set(ByVal iValue As String)
        Me._text = iValue
      End Set
    End Property
#End Region
  End Class
End Namespace
