' Renders one cell of a grid row. Its text is fixed when the cell is built, its rectangle follows
' the row and the preceding cell, and its paint data is cached. mUpdate marks the cache stale and
' recomputes the rectangle. The next mPaint then re-measures the text, trims it to the cell width
' according to the column's horizontal alignment, and works out the drawing position. Cells of one
' row must be updated in index order, because each cell takes its X from the cell before it.
Namespace BRIGHT_Framework.NWindows.NControls.NGridview.NRender

	Public Class Cell
		Implements IDisposable

#Region "NVariables"

		''' <summary>
		''' Position within the row, used to find the preceding cell during layout.
		''' </summary>
		Private _index As Integer = 0
		Private _row As Row
		Private _column As NModels.Column
		Private _rectangle As New Rectangle
		Private _text As String

		''' <summary>
		''' Cleared by mUpdate. While True, mPaint reuses the stored font, brush, position and
		''' trimmed text.
		''' </summary>
		Private _paintInitialized As Boolean = False
		Private _paintBorderPen As Pen
		Private _paintTextFont As Font
		Private _paintTextBrush As Brush
		Private _paintTextPosition As Point
		Private _paintTextValue As String

		Private _disposed As Boolean

#End Region

#Region "Constructors"

		Public Sub New(ByVal iRow As Row, ByVal iColumn As NModels.Column, ByVal iIndex As Integer)
			Me._row = iRow
			Me._column = iColumn
			Me._index = iIndex
			' The text is read from the column only here, so later changes to the row object do
			' not appear until a new cell is built.
			Me.mInitText()
		End Sub

#End Region

#Region "Functions"

		Public Sub Dispose() Implements IDisposable.Dispose
			Me.Dispose(True)
		End Sub

		Protected Friend Sub mUpdate()
			Me._paintInitialized = False
			Me.mUpdateSize()
		End Sub

		Protected Friend Sub mPaint(ByVal iGrahpics As Graphics)
			Try

				Me.mUpdatePaint()

				' Every cell except the first in its row draws a vertical separator at its left
				' edge.
				If (Me._row.IndexOf(Me) <> 0) Then
					Using m_Pen As New Pen(Color.Black)
						iGrahpics.DrawLine(m_Pen, Me._rectangle.X, Me._rectangle.Y, Me._rectangle.X, Me._rectangle.Y + Me._rectangle.Height)
					End Using
				End If

				If Not (String.IsNullOrEmpty(Me._paintTextValue)) Then
					iGrahpics.DrawString( _
						Me._paintTextValue, _
						Me._paintTextFont, _
						Me._paintTextBrush, _
						Me._paintTextPosition.X, _
						Me._paintTextPosition.Y _
					)
				End If

			Catch m_Exception As Exception
				BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.DANGER, m_Exception)
			End Try
		End Sub

		Protected Overridable Sub Dispose(ByVal iDisposing As Boolean)
			If Not (Me._disposed) Then
				If (iDisposing) Then

					Me._row = Nothing
					Me._column = Nothing
					Me._text = Nothing

					If (Me._paintBorderPen IsNot Nothing) Then Me._paintBorderPen.Dispose()
					Me._paintBorderPen = Nothing
					' The font belongs to the grid view control (see mUpdatePaint), so it is only
					' dropped, not disposed.
					Me._paintTextFont = Nothing
					If (Me._paintTextBrush IsNot Nothing) Then Me._paintTextBrush.Dispose()
					Me._paintTextBrush = Nothing
					Me._paintTextPosition = Nothing
					Me._paintTextValue = Nothing

				End If
			End If
			Me._disposed = True
		End Sub

		Private Sub mInitText()
			' Header cells show the column title and record cells show the formatted value of the
			' row object. Other row types leave the text Nothing, so nothing is drawn.
			Select Case Me._row.pType
				Case NEnums.ERowType.HEADER
					Me._text = Me._column.pHeaderTitle
				Case NEnums.ERowType.RECORD
					Me._text = CStr(Me._column.mGetRecordVisible(Me.pRow.pObject))
			End Select
		End Sub

		Private Sub mUpdateSize()
			Dim m_CellBefore As Cell
			' The column width is resolved against the row width less 15 pixels.
			Me._rectangle.Width = Me._column.pWidth.mGet(Me._row.pRectangle.Width - 15)
			Me._rectangle.Height = Me._row.pRectangle.Height
			Me._rectangle.Y = Me._row.pRectangle.Y
			Me._rectangle.X = 0
			' X is the right edge of the preceding cell, e.g. a previous cell at X 0 with width
			' 120 puts this one at X 120. The first cell starts at 0.
			m_CellBefore = If(Me._index > 0, Me._row.Item(Me._index - 1), Nothing)
			If (m_CellBefore IsNot Nothing) Then
				Me._rectangle.X += m_CellBefore.pRectangle.X + m_CellBefore.pRectangle.Width
			End If
		End Sub

		Private Sub mUpdatePaint()
			Try
				If (Me._paintInitialized) Then
					Exit Sub
				Else
					Me._paintInitialized = True
				End If

				If (Me._paintBorderPen IsNot Nothing) Then Me._paintBorderPen.Dispose()
				Me._paintBorderPen = New Pen(Color.Black)

				If (Me._text IsNot Nothing) Then
					' The 100x100 bitmap only provides a Graphics object for MeasureString;
					' nothing is drawn on it.
					Using m_Bitmap As New Bitmap(100, 100)
						Using m_Graphics As Graphics = Graphics.FromImage(m_Bitmap)
							Dim m_Text As String
							Dim m_Size As SizeF
							Dim m_IsRemoveFromLeft As Boolean
							Dim m_Position As Point

							Me._paintTextFont = Me.pRow.pTable.pGridview.Font
							If (Me._paintTextBrush IsNot Nothing) Then Me._paintTextBrush.Dispose()
							Me._paintTextBrush = New SolidBrush(Me.pRow.pFontColor)
							m_Text = Me._text
							m_IsRemoveFromLeft = False
							' Each pass removes one character until the measured text fits the
							' rectangle width. LEFT cuts from the end, RIGHT cuts from the start,
							' and CENTER alternates starting with the start. NOTSET stops trimming
							' and keeps the full text.
							Do While (m_Text.Length > 0 OrElse m_Size.IsEmpty)
								m_Size = m_Graphics.MeasureString(m_Text, Me._paintTextFont)
								If (m_Size.Width <= Me._rectangle.Width) Then
									Exit Do
								Else
									Select Case Me._column.pRecordAlignHorizontal
										Case BRIGHT_Framework.NControls.NBase.NEnums.EAlignHorizontal.LEFT
											m_Text = m_Text.Substring(0, m_Text.Length - 1)
										Case BRIGHT_Framework.NControls.NBase.NEnums.EAlignHorizontal.CENTER
											If (m_IsRemoveFromLeft) Then
												m_Text = m_Text.Substring(0, m_Text.Length - 1)
											Else
												m_Text = m_Text.Substring(1)
											End If
											m_IsRemoveFromLeft = Not (m_IsRemoveFromLeft)
										Case BRIGHT_Framework.NControls.NBase.NEnums.EAlignHorizontal.RIGHT
											m_Text = m_Text.Substring(1)
										Case BRIGHT_Framework.NControls.NBase.NEnums.EAlignHorizontal.NOTSET
											Exit Do
									End Select
								End If
							Loop

							m_Position = New Point(Me._rectangle.X, Me._rectangle.Y)

							'Calculate horizontal position according to text size and column align
							Select Case Me._column.pRecordAlignHorizontal
								Case BRIGHT_Framework.NControls.NBase.NEnums.EAlignHorizontal.LEFT
									m_Position.X += 0
								Case BRIGHT_Framework.NControls.NBase.NEnums.EAlignHorizontal.CENTER
									' Centring splits the spare width, e.g. X 120, width 100 and
									' text 60 wide gives X 140.
									m_Position.X = CType(m_Position.X + (Me._rectangle.Width - m_Size.Width) / 2, Integer)
								Case BRIGHT_Framework.NControls.NBase.NEnums.EAlignHorizontal.RIGHT
									m_Position.X = CType(m_Position.X + (Me._rectangle.Width - m_Size.Width), Integer)
							End Select

							'Calculate vertical position according to text size and column align
							Select Case Me._column.pRecordAlignVertical
								Case BRIGHT_Framework.NControls.NBase.NEnums.EAlignVertical.TOP
									m_Position.Y += 0
								Case BRIGHT_Framework.NControls.NBase.NEnums.EAlignVertical.MIDDLE
									' The same applies to height, e.g. Y 40, row height 24 and
									' text 14 high gives Y 45.
									m_Position.Y = CType(m_Position.Y + (Me._rectangle.Height - m_Size.Height) / 2, Integer)
								Case BRIGHT_Framework.NControls.NBase.NEnums.EAlignVertical.BOTTOM
									m_Position.Y = CType(m_Position.Y + (Me._rectangle.Height - m_Size.Height), Integer)
							End Select

							'Save values
							Me._paintTextPosition = m_Position
							Me._paintTextValue = m_Text

						End Using
					End Using
				End If

			Catch m_Exception As Exception
				' A logged failure leaves _paintInitialized True, so the cell keeps its previous
				' paint data until the next mUpdate.
				BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.DANGER, m_Exception)
			End Try
		End Sub

#End Region

#Region "Properties"

		Public ReadOnly Property pRow As Row
			Get
				Return Me._row
			End Get
		End Property

		Public Property pColumn As NModels.Column
			Get
				Return Me._column
			End Get
			Set(ByVal iValue As NModels.Column)
				Me._column = iValue
			End Set
		End Property

		Public ReadOnly Property pRectangle As Rectangle
			Get
				Return Me._rectangle
			End Get
		End Property

		Public ReadOnly Property pText As String
			Get
				Return Me._text
			End Get
		End Property

#End Region

	End Class

End Namespace
