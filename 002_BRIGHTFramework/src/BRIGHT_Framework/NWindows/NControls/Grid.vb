' DataGrid that keeps at most one highlighted row in step with the current cell and raises eSelect
' when the user picks a row. mUpdateSelection clears every row's selection and selects the current
' row; it runs after each current-cell change and each source set through pDataSource. eSelect
' fires on double-click, on Enter key release, and on each current-cell change while
' pEnableSingleSelect is on. The data source is cast to IList wherever it is read, so a source
' such as a DataTable, which offers only IListSource, fails with a cast exception.
Namespace BRIGHT_Framework.NWindows.NControls
	Public Class Grid
		Inherits Windows.Forms.DataGrid

		'---------------------------------------------------------------------------
		Private _enableSingleSelect As Boolean
		'---------------------------------------------------------------------------
		Public Event eSelect(ByVal iSender As Object, ByVal iEventArgs As EventArgs)

		'---------------------------------------------------------------------------
		Public Sub New()
			'-----------------------------------------------------------------------
			Dim _Property As System.Reflection.PropertyInfo = Me.GetType().GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.SetProperty)
			'-----------------------------------------------------------------------
			If _Property IsNot Nothing Then
				' DoubleBuffered is protected, so it is set through reflection to reduce flicker;
				' if the lookup finds nothing, the grid is left as is.
				_Property.SetValue(Me, True, Nothing)
			End If
		End Sub

		'---------------------------------------------------------------------------
		Private Sub hOnSelect(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles Me.CurrentCellChanged
			mUpdateSelection()
			' With single select on, just moving to another row counts as a selection.
			If _enableSingleSelect = True Then RaiseEvent eSelect(iSender, iEventArgs)
		End Sub

		'---------------------------------------------------------------------------
		Protected Sub hOnDoubleClick(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles Me.DoubleClick
			RaiseEvent eSelect(iSender, iEventArgs)
		End Sub

		'---------------------------------------------------------------------------
		Protected Sub hOnKeyPress(ByVal iSender As Object, ByVal iEventArgs As KeyEventArgs) Handles Me.KeyUp
			' Enter on release raises eSelect with the key arguments; other keys pass through.
			If iEventArgs.KeyCode = Keys.Enter Then RaiseEvent eSelect(iSender, iEventArgs)
		End Sub

		'---------------------------------------------------------------------------
		Private Sub mUpdateSelection()
			'-----------------------------------------------------------------------
			If DataSource IsNot Nothing Then
				'-------------------------------------------------------------------
				Dim _Source As IList = DirectCast(DataSource, IList)
				' A row number past the end is clamped to the last item: with 3 items and row 5
				' the index becomes 2; with an empty list it becomes -1 and nothing is selected.
				Dim Index As Integer = CurrentCell.RowNumber
				'-------------------------------------------------------------------
				If Index > _Source.Count - 1 Then Index = _Source.Count - 1
				'-------------------------------------------------------------------
				For Row As Integer = 0 To DirectCast(DataSource, IList).Count - 1
					' Every row is unselected first so only one highlight remains.
					UnSelect(Row)
				Next
				If Index > -1 Then
					[Select](Index)
					' The current row is moved too, so pSelected returns the highlighted item.
					CurrentRowIndex = Index
				End If
			End If
		End Sub

		'---------------------------------------------------------------------------
		Private Function mGetSelected() As Object
			'-----------------------------------------------------------------------
			Dim _Result As Object = Nothing
			'-----------------------------------------------------------------------
			If DataSource IsNot Nothing AndAlso CurrentRowIndex >= 0 Then
				'-------------------------------------------------------------------
				_Result = DirectCast(DataSource, IList).Item(CurrentRowIndex)
			End If
			'-----------------------------------------------------------------------
			Return (_Result)
		End Function

		'---------------------------------------------------------------------------
		Private Sub mSetSelected(ByVal iValue As Object)
			'-----------------------------------------------------------------------
			If DataSource IsNot Nothing AndAlso DirectCast(DataSource, IList).Count <> 0 Then
				'-------------------------------------------------------------------
				Dim _Index As Integer = DirectCast(DataSource, IList).IndexOf(iValue)
				'-------------------------------------------------------------------
				If _Index >= 0 Then
					' Only items found by the list's IndexOf, which uses the list's own equality,
					' move the current row; others leave it unchanged.
					CurrentRowIndex = _Index
					[Select](_Index)
				End If
			End If
		End Sub

		'---------------------------------------------------------------------------
		Private Sub mSetDataSource(ByVal iValue As Object)
			' The selection is rebuilt right after the new source is bound.
			DataSource = iValue
			mUpdateSelection()
		End Sub

		'---------------------------------------------------------------------------
		Public Property pSelected() As Object
			Get
				' Nothing when there is no source or no current row.
				Return (mGetSelected())
			End Get
			Set(ByVal iValue As Object)
				Call mSetSelected(iValue)
			End Set
		End Property

		'---------------------------------------------------------------------------
		Public Property pEnableSingleSelect() As Boolean
			Get
				Return (_enableSingleSelect)
			End Get
			Set(ByVal iValue As Boolean)
				_enableSingleSelect = iValue
			End Set
		End Property

		'---------------------------------------------------------------------------
		Public Property pDataSource() As Object
			Get
				Return (DataSource)
			End Get
			Set(ByVal iValue As Object)
				mSetDataSource(iValue)
			End Set
		End Property

	End Class

End Namespace
