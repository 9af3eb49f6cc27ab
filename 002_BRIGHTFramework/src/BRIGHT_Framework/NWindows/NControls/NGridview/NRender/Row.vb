' A grid row is a list of Cell objects, one per column of the grid view, plus its rectangle,
' colours, filter state and page number. The constructor sets the colours first and then builds
' the cells, because each new cell reads the row's type and object and later paints with its font
' colour. mUpdateFilter derives visibility and a relevance score from the cells' text. mPaint
' skips hidden rows and record rows scrolled out of view, fills the background, then lets each
' cell draw itself. Record rows without an object get no cells and paint a placeholder text
' instead.
Namespace BRIGHT_Framework.NWindows.NControls.NGridview.NRender

	Public Class Row
		Inherits System.Collections.Generic.List(Of Cell)
		Implements IDisposable

#Region "NVariables"

		Private _table As Table
		Private _type As NEnums.ERowType
		Private _object As Object
		Private _backgroundColor As Color
		Private _fontColor As Color
		Private _rectangle As New Rectangle
		Private _visible As Boolean = True
		''' <summary>
		''' Nothing makes this 0 until mUpdateFilter sets the real score.
		''' </summary>
		Private _filterScore As Decimal = Nothing
		Private _page As Integer
		Private _disposed As Boolean

#End Region

#Region "Constructors"

		Public Sub New(ByVal iTable As Table, ByVal iType As NEnums.ERowType, Optional ByVal iObject As Object = Nothing)
			Me._table = iTable
			Me._type = iType
			Me._object = iObject
			Me.mInitMain()
			Me.mInitCells()
		End Sub

#End Region

#Region "Functions"

		Public Sub Dispose() Implements IDisposable.Dispose
			Me.Dispose(True)
		End Sub

		Protected Friend Sub mUpdateCells()
			For Each m_Cell As Cell In Me
				m_Cell.mUpdate()
			Next
		End Sub

		''' <summary>
		''' Non-record rows, and every row while the filter is empty, stay visible with score 100. A
		''' record row scores the best ratio of filter length to the length of a cell text
		''' containing it, ignoring case: filter "ab" in "abcd" gives 0.5, and an exact match gives
		''' 1. No match gives 0 and hides the row.
		''' </summary>
		Protected Friend Sub mUpdateFilter()
			Dim m_Filter As String
			Dim m_Contain As String
			Dim m_FilterScoreCurrent As Decimal
			m_Filter = Me._table.pGridview.pFilter
			Me._visible = True
			Me._filterScore = 100
			If (Me._type = NEnums.ERowType.RECORD) AndAlso (Not String.IsNullOrEmpty(m_Filter)) Then
				Me._filterScore = 0
				For Each m_Cell As Cell In Me
					m_Contain = m_Cell.pText
					If (m_Contain IsNot Nothing) AndAlso (m_Contain.ToLower.Contains(m_Filter.ToLower)) Then
						m_FilterScoreCurrent = m_Filter.Length / m_Contain.Length
						If (m_FilterScoreCurrent > Me._filterScore) Then
							Me._filterScore = m_FilterScoreCurrent
						End If
					End If
				Next
				If (Me._filterScore = 0) Then
					Me._visible = False
				End If
			End If
		End Sub

		Protected Friend Sub mPaint(ByVal iGrahpics As Graphics)
			Try
				Dim m_Pen As Pen
				If (Me._visible = False) Then
					Exit Sub
				End If
				' Record rows outside the scrolled viewport are skipped; header rows always paint.
				If Not (Me.mIsInRange) Then
					Exit Sub
				End If
				m_Pen = New Pen(Color.Black)
				iGrahpics.DrawLine(m_Pen, Me._rectangle.X, Me._rectangle.Y + Me._rectangle.Height, Me._rectangle.X + Me._rectangle.Width, Me._rectangle.Y + Me._rectangle.Height)
				m_Pen.Dispose()

				If (Me._type = NEnums.ERowType.RECORD) Then
					' The background is recomputed on every paint so that selection changes show
					' without rebuilding the row; this test compares by reference.
					If (Me._table.pGridview.pSelected(True) IsNot Me._object) Then
						Me._backgroundColor = Color.FromArgb(255, 255, 255)
					Else
						Me._backgroundColor = Color.FromArgb(93, 176, 249)
					End If
				End If
				Using m_Brush As New SolidBrush(Me._backgroundColor)
					iGrahpics.FillRectangle(m_Brush, Me._rectangle)
				End Using

				If (Me._type = NEnums.ERowType.RECORD) AndAlso (Me._object Is Nothing) Then
					Dim m_Text As String
					Dim m_Size As SizeF
					Dim m_FontNothing As Font
					Dim m_BrushNothing As SolidBrush
					m_FontNothing = New Font(Me.pTable.pGridview.Font.Name, Me.pTable.pGridview.Font.Size, FontStyle.Italic)
					m_BrushNothing = New SolidBrush(Color.LightGray)

					' This test is also true when pSelected(True) returns Nothing, matching the
					' row's Nothing object; the placeholder is then drawn in black.
					If (Me._table.pGridview.pSelected(True) Is Me._object) Then
						m_BrushNothing.Dispose() : m_BrushNothing = New SolidBrush(Color.Black)
					End If

					m_Text = " " & ValteVio.Language.GENERAL_NONE
					' Tries the full text and then ever shorter prefixes, drawing the longest one
					' whose measured width fits the row.
					For m_Index As Integer = m_Text.Length To 0 Step -1
						m_Size = iGrahpics.MeasureString(m_Text.Substring(0, m_Index), m_FontNothing)
						If (m_Size.Width <= Me._rectangle.Width) Then
							m_Text = m_Text.Substring(0, m_Index)
							iGrahpics.DrawString(m_Text, m_FontNothing, m_BrushNothing, Me._rectangle.X, Me._rectangle.Y)

							Exit For
						End If
					Next
					m_FontNothing.Dispose()
					m_BrushNothing.Dispose()
				End If

				' Cells paint after the background fill so their text and separators stay on top.
				For Each m_Cell As Cell In Me
					m_Cell.mPaint(iGrahpics)
				Next

			Catch m_Exception As Exception
				BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.DANGER, m_Exception)
			End Try
		End Sub

		''' <summary>
		''' iX and iY are screen coordinates. Each cell rectangle is first shifted by the screen
		''' origin of the header or content control, depending on row type, and the first cell
		''' containing the point is returned, or Nothing.
		''' </summary>
		Protected Friend Function mGetCell(ByVal iX As Integer, ByVal iY As Integer) As Cell
			Dim m_Return As Cell = Nothing
			Dim m_m_PointZero As Point
			m_m_PointZero = If(Me._type = NEnums.ERowType.HEADER, Me._table.pHeader.PointToScreen(New Point(0, 0)), Me._table.pContent.PointToScreen(New Point(0, 0)))
			For Each m_Cell As Cell In Me
				Dim m_Rectagle As Rectangle
				m_Rectagle = m_Cell.pRectangle
				m_Rectagle.X += m_m_PointZero.X
				m_Rectagle.Y += m_m_PointZero.Y
				If (m_Rectagle.Contains(iX, iY)) Then
					m_Return = m_Cell
					Exit For
				End If
			Next
			Return m_Return
		End Function

		Protected Overridable Sub Dispose(ByVal iDisposing As Boolean)
			If Not (Me._disposed) Then
				If (iDisposing) Then

					Me._table = Nothing
					Me._object = Nothing

					' Cells are disposed before the list is cleared, which releases their pens and
					' brushes.
					If (Me.Count > 0) Then
						For Each m_Cell As Cell In Me
							m_Cell.Dispose()
						Next
						Me.Clear()
					End If

				End If
			End If
			Me._disposed = True
		End Sub

		Private Sub mInitMain()
			Select Case Me._type
				Case NEnums.ERowType.HEADER
					Me._fontColor = Color.White
				Case NEnums.ERowType.RECORD
					' Selection is checked with Equals when the row is built. A selected row gets
					' the blue background and any other row gets white.
					If (Me._table.pGridview.pSelected(True) Is Nothing OrElse Not (Me._table.pGridview.pSelected(True).Equals(Me._object))) Then
						Me._backgroundColor = Color.FromArgb(255, 255, 255)
					Else
						Me._backgroundColor = Color.FromArgb(93, 176, 249)
					End If
					Me._fontColor = Color.Black
			End Select
		End Sub

		Private Sub mInitCells()
			' Record rows without an object get no cells; mPaint draws the placeholder for them
			' instead.
			If (Me._type <> NEnums.ERowType.RECORD OrElse Me._object IsNot Nothing) Then
				For Each m_ColumnModel As NModels.Column In Me._table.pGridview.pColumns
					' Me.Count before Add is the new cell's index, so indexes run 0, 1, 2 in
					' column order, as Cell.mUpdateSize expects.
					Me.Add(New Cell(Me, m_ColumnModel, Me.Count))
				Next
			End If
		End Sub

		Private Function mIsInRange() As Boolean
			Dim m_Return As Boolean
			Dim m_Panel As Panel
			Dim m_TopView As Integer
			Dim m_BottonView As Integer
			m_Return = True
			If (Me._type = NEnums.ERowType.RECORD) Then
				' The parent of the content panel supplies the scroll position and the visible
				' height.
				m_Panel = CType(Me._table.pContentPanel.Parent, Panel)
				m_TopView = Math.Abs(m_Panel.AutoScrollPosition.Y)
				' The viewport runs from the scroll offset to the offset plus the panel height,
				' e.g. scroll -200 and height 300 give 200 to 500. A row whose top is 520 is
				' therefore skipped.
				m_BottonView = m_TopView + m_Panel.Height
				If (m_TopView > Me._rectangle.Bottom) OrElse (m_BottonView < Me._rectangle.Top) Then
					m_Return = False
				End If
			End If
			Return m_Return
		End Function

#End Region

#Region "Properties"

		Public ReadOnly Property pTable As Table
			Get
				Return Me._table
			End Get
		End Property

		Public Property pType As NEnums.ERowType
			Get
				Return Me._type
			End Get
			Set(ByVal value As NEnums.ERowType)
				Me._type = value
			End Set
		End Property

		Public Property pObject As Object
			Get
				Return Me._object
			End Get
			Set(ByVal iValue As Object)
				Me._object = iValue
			End Set
		End Property

		Public Property pRectangle As Rectangle
			Get
				Return Me._rectangle
			End Get
			Set(ByVal iValue As Rectangle)
				Me._rectangle = iValue
			End Set
		End Property

		Public Property pBackgroundColor As Color
			Get
				Return Me._backgroundColor
			End Get
			Set(ByVal iValue As Color)
				Me._backgroundColor = iValue
			End Set
		End Property

		Public Property pFontColor As Color
			Get
				Return Me._fontColor
			End Get
			Set(ByVal iValue As Color)
				Me._fontColor = iValue
			End Set
		End Property

		Public Property pVisible As Boolean
			Get
				Return Me._visible
			End Get
			Set(ByVal iValue As Boolean)
				Me._visible = iValue
			End Set
		End Property

		Public ReadOnly Property pFilterScore As Decimal
			Get
				Return Me._filterScore
			End Get
		End Property

		Public Property pPage As Integer
			Get
				Return Me._page
			End Get
			Set(ByVal iValue As Integer)
				Me._page = iValue
			End Set
		End Property

#End Region

	End Class

End Namespace
