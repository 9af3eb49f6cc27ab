' A Panel that displays the objects of a list through a child Table, which it creates lazily,
' sorts by the columns' order settings, and discards whenever the sort, the data source or the
' show-none flag changes, so that the next paint or resize builds it again. Clicks on header cells
' reorder the column sort serials, and clicks on record rows set the selection. Filter text is
' debounced by a 250 ms one-shot timer, whose tick moves the selection to the highest-scoring
' visible row. Selection is always normalised to the list's own instance via Equals, and eSelected
' is guarded against re-entry.
Imports BRIGHT_Framework.NControls.NBase.NModels
Imports BRIGHT_Framework.NWindows.NControls.NGridview.NRender

Namespace BRIGHT_Framework.NWindows.NControls.NGridview
  Public Class Gridview
    Inherits System.Windows.Forms.Panel

#Region "DECLARE"

    ''' <summary>
    ''' Raised only from mSetSelected when iWithEvent is True and no eSelected is already being
    ''' raised.
    ''' </summary>
    Public Event eSelected(ByVal iSender As Object, ByVal iEventArgs As System.EventArgs)

    ''' <summary>
    ''' Used to re-run hOnFilter on the control's own thread when the tick arrives off it.
    ''' </summary>
    Private Delegate Sub dOnFilter()

    ''' <summary>
    ''' Nothing means the table must be rebuilt; mInitTable creates it and adds it as the only child
    ''' control.
    ''' </summary>
    Private WithEvents _table As BRIGHT_Framework.NWindows.NControls.NGridview.NRender.Table
    ''' <summary>
    ''' Debounce timer for pFilter, restarted by mSetFilter and disabled again at the start of each
    ''' tick.
    ''' </summary>
    Private WithEvents _filterTimer As New System.Windows.Forms.Timer

    ''' <summary>
    ''' Time of the last click attempt, accepted or not, used to drop clicks that follow within 100
    ''' ms.
    ''' </summary>
    Private _lastClick As System.DateTime
    ''' <summary>
    ''' The last accepted MouseEventArgs instance, so the same event object delivered twice is
    ''' handled once.
    ''' </summary>
    Private _lastEvent As System.Windows.Forms.MouseEventArgs
    ''' <summary>
    ''' Also the value returned by pFilter; reset to Nothing whenever a new table is built.
    ''' </summary>
    Private _lastFilter As String

#End Region

    Public Sub New()
      Call Me.mInitMain()
    End Sub

    Protected Sub hOnClick(ByVal iSender As System.Object, ByVal iEventArgs As System.Windows.Forms.MouseEventArgs) Handles _table.eClick
      Try
        If Not _table Is Nothing Then
          If _lastEvent Is Nothing OrElse Not iEventArgs Is _lastEvent Then
            ' _lastClick is also set at the end of every call, so a run of clicks each under 100
            ' ms apart is dropped entirely, e.g. clicks at 0, 60 and 120 ms accept only the first.
            If (System.DateTime.Now - _lastClick).TotalMilliseconds >= 100 Then
              _lastClick = System.DateTime.Now
              _lastEvent = iEventArgs

              Dim lRow As NRender.Row = _table.mGetRow(iSender, iEventArgs.X, iEventArgs.Y)
              If Not lRow Is Nothing Then
                If lRow.pType = NEnums.ERowType.HEADER Then
                  Dim lCell As NRender.Cell = lRow.mGetCell(iEventArgs.X, iEventArgs.Y)
                  If Not lCell Is Nothing Then
                    ' Toggle rule: a column that is already primary (serial 1) and not descending
                    ' becomes descending; anything else becomes ascending, so repeated clicks go
                    ' ascending, descending, ascending.
                    If lCell.pColumn.pRecordOrderBySerialno.HasValue AndAlso lCell.pColumn.pRecordOrderBySerialno.Value = 1 AndAlso lCell.pColumn.pRecordOrderByDirection <> BRIGHT_Framework.NControls.NBase.NEnums.EOrderDirection.DESCENDING Then
                      lCell.pColumn.pRecordOrderByDirection = BRIGHT_Framework.NControls.NBase.NEnums.EOrderDirection.DESCENDING
                    Else
                      lCell.pColumn.pRecordOrderByDirection = BRIGHT_Framework.NControls.NBase.NEnums.EOrderDirection.ASCENDING
                    End If
                    ' The clicked column becomes primary and every other sorted column is
                    ' renumbered 2, 3, … in its previous order, e.g. A=1, B=2, then clicking B
                    ' gives B=1, A=2.
                    lCell.pColumn.pRecordOrderBySerialno = 1
                    Dim lCounter As Integer = 2
                    For Each lColumn As NModels.Column In (From lColumnTemp As NModels.Column In _columns Where lColumnTemp.pRecordOrderBySerialno.HasValue Order By lColumnTemp.pRecordOrderBySerialno.Value Select lColumnTemp).ToArray()
                      If Not lColumn Is lCell.pColumn Then
                        lColumn.pRecordOrderBySerialno = lCounter
                        lCounter += 1
                      End If
                    Next
                    ' Dropping the table makes the next paint's mInitTable re-sort _dataSource
                    ' with the new serials and build a fresh Table.
                    Call _table.Dispose()
                    _table = Nothing
                    Call Me.Invalidate()
                  End If
                End If
                ' Record clicks go through pSelected with its default, so eSelected is raised.
                If lRow.pType = NEnums.ERowType.RECORD Then
                  Me.pSelected = lRow.pObject
                End If
              End If
            End If
          End If
        End If
      Catch ex As System.Exception
        Call BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Exeption, ex)
      End Try
      _lastClick = System.DateTime.Now
    End Sub

    Protected Overrides Sub OnResize(ByVal eventargs As System.EventArgs)
      Try
        ' Without a table there is nothing to lay out; the next paint will build one.
        If Not _table Is Nothing Then
          Call Me.mInitTable()
        End If
        MyBase.OnResize(eventargs)
      Catch ex As System.Exception
        Call BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Exeption, ex)
      End Try
    End Sub

    Protected Overrides Sub OnPaint(iEventArgs As System.Windows.Forms.PaintEventArgs)
      Try
        ' Every paint builds the table if missing, updates it while visible, and scrolls to the
        ' selected row.
        Call Me.mInitTable()
        MyBase.OnPaint(iEventArgs)
      Catch ex As System.Exception
        Call BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Exeption, ex)
      End Try
    End Sub

    Protected Sub hOnFilter() Handles _filterTimer.Tick
      ' Disabling first makes each debounce period produce a single tick.
      _filterTimer.Enabled = False
      If Me.InvokeRequired Then
        Call Me.Invoke(New Gridview.dOnFilter(AddressOf hOnFilter))
      Else
        Try
          Call Me.mInitTable()
          ' Visible record rows ranked by pFilterScore, best first.
          Dim lRows() As NRender.Row = (From lRow As NRender.Row In _table.pContentRows Where lRow.pType = NEnums.ERowType.RECORD AndAlso lRow.pVisible Order By lRow.pFilterScore Descending Select lRow).ToArray()
          Dim lFirst As NRender.Row = Nothing
          If Not _selected Is Nothing Then lFirst = (From lRow As NRender.Row In lRows Where lRow.pObject Is _selected Select lRow).FirstOrDefault()
          ' The current selection is kept if it is among the visible rows; otherwise the
          ' best-scoring row is selected without raising eSelected.
          If lFirst Is Nothing AndAlso lRows.Length > 0 Then
            Call Me.mSetSelected(lRows(0).pObject, False)
          Else
            If Not _table Is Nothing Then
              Call _table.mScrollTo(lFirst)
            End If
          End If
          Call Me.Refresh()
        Catch ex As System.Exception
          Call BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Exeption, ex)
        End Try
      End If
    End Sub

    Public Sub mSelectPrevious()
      If Not _dataSource Is Nothing Then
        Call Me.mInitTable()
        Dim lRows() As NRender.Row = (From lRow As NRender.Row In _table.pContentRows Where lRow.pType = NEnums.ERowType.RECORD AndAlso lRow.pVisible Select lRow).ToArray()
        Dim lFirst As NRender.Row = (From lRow As NRender.Row In lRows Where lRow.pObject Is _selected Select lRow).FirstOrDefault()
        ' With no selection the start index is the row count, so the decrement selects the last
        ' row; from the first row it becomes -1 and nothing changes.
        Dim lIndex As Integer = lRows.Count
        If Not lFirst Is Nothing Then
          lIndex = System.Array.IndexOf(lRows, lFirst)
        End If
        lIndex -= 1
        If lIndex >= 0 AndAlso lRows.Length > lIndex Then
          Call Me.mSetSelected(lRows(lIndex).pObject, False)
        End If
      End If
    End Sub

    Public Sub mSelectNext()
      If Not _dataSource Is Nothing Then
        Call Me.mInitTable()
        Dim lRows() As NRender.Row = (From lRow As NRender.Row In _table.pContentRows Where lRow.pType = NEnums.ERowType.RECORD AndAlso lRow.pVisible Select lRow).ToArray()
        Dim lFirst As NRender.Row = (From lRow As NRender.Row In lRows Where lRow.pObject Is _selected Select lRow).FirstOrDefault()
        ' With no selection the increment gives 0, the first row; from the last row the index runs
        ' past the end and nothing changes.
        Dim lIndex As Integer = -1
        If Not lFirst Is Nothing Then
          lIndex = System.Array.IndexOf(lRows, lFirst)
        End If
        lIndex += 1
        If lIndex >= 0 AndAlso lRows.Length > lIndex Then
          Call Me.mSetSelected(lRows(lIndex).pObject, False)
        End If
      End If
    End Sub

#Region "GRAFIK"

    Private Sub mInitMain()
      Me.AutoScroll = False
    End Sub

    Private Sub mInitTable()
      If _table Is Nothing Then
        Call Me.Controls.Clear()
        _lastFilter = Nothing
        ' Sorts are applied from the highest serial down to serial 1; because LINQ OrderBy is
        ' stable, lower-priority sorts survive as tie-breakers, e.g. Name=1, Date=2 orders by
        ' Name, then by Date within equal names.
        For Each lColumn As NModels.Column In (From lTemp As NModels.Column In _columns Where lTemp.pRecordOrderBySerialno.HasValue Order By lTemp.pRecordOrderBySerialno.Value Descending Select lTemp).ToArray()
          If lColumn.pRecordOrderByDirection = BRIGHT_Framework.NControls.NBase.NEnums.EOrderDirection.DESCENDING Then
            ' _dataSource is replaced by a new List, so after a sort pDataSource no longer returns
            ' the list the caller set, and setting that list again counts as a change in
            ' mSetDataSource.
            _dataSource = (From i In _dataSource Order By lColumn.mGetRecordOrderBy(i) Descending Select i).ToList()
            ' _stackDataSource is refreshed each time _dataSource is replaced and is exposed
            ' through pStackDataSource.
            _stackDataSource = BRIGHT_Framework.NTools.NApplication.Stack.mGetStack()
          Else
            _dataSource = (From i In _dataSource Order By lColumn.mGetRecordOrderBy(i) Select i).ToList()
            _stackDataSource = BRIGHT_Framework.NTools.NApplication.Stack.mGetStack()
          End If
        Next
        _table = New NRender.Table(Me)
        Call Me.Controls.Add(_table)
      End If
      ' The table is only updated while the control is visible.
      If Me.Visible Then _table.mUpdate()
      If Not _table Is Nothing AndAlso Not _selected Is Nothing Then
        Dim lRow As NRender.Row = (From lRow2 As NRender.Row In _table.pContentRows Where lRow2.pObject Is _selected Select lRow2).FirstOrDefault()
        If Not lRow Is Nothing Then
          Call _table.mScrollTo(lRow)
        End If
      End If
    End Sub

#End Region

#Region "INTERN"

    ''' <summary>
    ''' Walks the Parent chain to the nearest enclosing Form, or returns Nothing if there is none.
    ''' </summary>
    Private Function mGetForm() As System.Windows.Forms.Form
      Dim lReturn As System.Windows.Forms.Form = Nothing
      Dim lParent As System.Windows.Forms.Control = Me.Parent
      While Not lParent Is Nothing AndAlso lReturn Is Nothing
        If TypeOf lParent Is System.Windows.Forms.Form Then lReturn = DirectCast(lParent, System.Windows.Forms.Form)
        lParent = lParent.Parent
      End While
      Return lReturn
    End Function

    Private Sub mSetDataSource(ByVal iValue As System.Collections.IList)
      ' Reference comparison, so only a different list instance resets the selection and the
      ' table.
      If Not Me.pDataSource Is iValue Then
        _dataSource = iValue
        _stackDataSource = BRIGHT_Framework.NTools.NApplication.Stack.mGetStack()
        If Not _selected Is Nothing Then
          If Not _dataSource Is Nothing Then
            ' The selection is remapped to the element of the new list that Equals it, or to
            ' Nothing if none does.
            _selected = (From lTemp As Object In _dataSource Where Not lTemp Is Nothing AndAlso lTemp.Equals(_selected) Select lTemp).FirstOrDefault()
          Else
            _selected = Nothing
          End If
        End If
        ' The table is discarded so the next paint rebuilds and re-sorts it from the new list.
        If Not _table Is Nothing Then
          Call _table.Dispose()
          _table = Nothing
        End If
        Call Me.Controls.Clear()
      End If
    End Sub

    Private _selected As Object
    ''' <summary>
    ''' Set while eSelected handlers run, so a handler that sets pSelected changes the value without
    ''' raising the event again.
    ''' </summary>
    Private _selectedRunning As Boolean

    Private Sub mSetSelected(ByVal iValue As Object, ByVal iWithEvent As Boolean)
      Dim lOldValue As Object = _selected
      _selected = iValue
      If Not _dataSource Is Nothing Then
        ' Normalises the value to the list's own instance, e.g. an equal copy is replaced by the
        ' element in _dataSource, and a value not in the list becomes Nothing.
        _selected = (From lTemp As Object In _dataSource Where (lTemp Is Nothing AndAlso _selected Is Nothing) OrElse (Not lTemp Is Nothing AndAlso lTemp.Equals(_selected)) Select lTemp).FirstOrDefault()
      End If
      If iWithEvent Then
        If Not _selectedRunning Then
          Call Me.mGetForm()
          _selectedRunning = True
          Try
            RaiseEvent eSelected(Me, New System.EventArgs)
          Catch ex As System.Exception
            Call BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.Exeption, ex)
          End Try
          _selectedRunning = False
        End If
      End If
      If Me.Visible Then
        ' Only a change of instance while visible updates the table and scrolls to the new row.
        If _selected IsNot lOldValue Then Me.mInitTable()
      End If
    End Sub

    Private Sub mSetFilter(ByVal iFilter As String)
      If Not _dataSource Is Nothing Then
        ' Null and empty count as the same, so clearing an already empty filter does nothing;
        ' typing "a" then "ab" within 250 ms yields a single tick.
        If Not String.IsNullOrEmpty(_lastFilter) OrElse Not String.IsNullOrEmpty(iFilter) Then
          If String.IsNullOrEmpty(_lastFilter) OrElse String.IsNullOrEmpty(iFilter) OrElse _lastFilter <> iFilter Then
            _filterTimer.Enabled = False
            _lastFilter = iFilter
            _filterTimer.Interval = 250
            _filterTimer.Enabled = True
          End If
        End If
      End If
    End Sub

    Private _stackDataSource As String

#End Region

#Region "EXTERN"

    Private _dataSource As System.Collections.IList

    Public Property pDataSource() As System.Collections.IList
      Get
        Return _dataSource
      End Get
      Set(ByVal Value As System.Collections.IList)
        Call Me.mSetDataSource(Value)
      End Set
    End Property

    ''' <summary>
    ''' Columns are created with this grid as owner, and pColumns recreates them lazily if set to
    ''' Nothing.
    ''' </summary>
    Private _columns As New NGridview.NCollections.Columns(Me)

    <System.ComponentModel.Browsable(False)>
    Public Property pColumns() As NGridview.NCollections.Columns
      Get
        If _columns Is Nothing Then _columns = New NGridview.NCollections.Columns(Me)
        Return _columns
      End Get
      Set(ByVal Value As NGridview.NCollections.Columns)
        _columns = Value
      End Set
    End Property

    ''' <summary>
    ''' Rows default to 40 pixels high.
    ''' </summary>
    Private _rowHeight As New BRIGHT_Framework.NControls.NBase.NModels.Unit(BRIGHT_Framework.NControls.NBase.NEnums.EUnitType.PIXEL, 40)
    Public Property pRowHeight() As BRIGHT_Framework.NControls.NBase.NModels.Unit
      Get
        Return _rowHeight
      End Get
      Set(ByVal Value As BRIGHT_Framework.NControls.NBase.NModels.Unit)
        _rowHeight = Value
      End Set
    End Property

    ''' <summary>
    ''' The setter raises eSelected by default; pSelected(False) = x selects silently.
    ''' </summary>
    Public Property pSelected(Optional ByVal iWithEvent As Boolean = True) As Object
      Get
        Return _selected
      End Get
      Set(ByVal Value As Object)
        Call Me.mSetSelected(Value, iWithEvent)
      End Set
    End Property

    ''' <summary>
    ''' False when there is no table or the selected object has no row in it.
    ''' </summary>
    Public ReadOnly Property pSelectedVisible() As Boolean
      Get
        Dim lReturn As Boolean = False
        If Not _table Is Nothing Then
          Dim lRow As NRender.Row = (From lRow2 As NRender.Row In _table.pContentRows Where lRow2.pObject Is _selected Select lRow2).FirstOrDefault()
          If Not lRow Is Nothing Then lReturn = lRow.pVisible
        End If
        Return lReturn
      End Get
    End Property

    Private _showNone As Boolean

    Public Property pShowNone() As Boolean
      Get
        Return _showNone
      End Get
      Set(iValue As Boolean)
        ' Unlike the other settings, a change rebuilds the table immediately rather than waiting
        ' for the next paint.
        If _showNone <> iValue Then
          _showNone = iValue
          If Not _table Is Nothing Then
            Call _table.Dispose()
          End If
          _table = Nothing
          Me.mInitTable()
        End If
      End Set
    End Property

    Public Property pFilter() As String
      Get
        Return _lastFilter
      End Get
      Set(ByVal iFilter As String)
        Call Me.mSetFilter(iFilter)
      End Set
    End Property

    Protected Friend ReadOnly Property pStackDataSource() As String
      Get
        Return _stackDataSource
      End Get
    End Property

#End Region

  End Class
End Namespace
