' Lays out a list of child report controls, stacked vertically or side by side, and spreads them
' over several columns and pages when they are taller than the space left on a page. mInit drives
' the process: the children initialize first, then the page count, the map from child to column,
' and the extra draw positions for repeated controls are computed. Children with a FIRST, LAST or
' ALL repeat mode act as headers and footers: their heights are subtracted from the usable height
' for each kind of page. Child positions come from mGetChildLeft and mGetChildTop, which read the
' cached column map and repeat heights and cache each top they compute.
Imports BRIGHT_Framework.NReport.NEnums
Imports BRIGHT_Framework.NReport.NInterfaces
Imports BRIGHT_Framework.NReport.NControls
Imports BRIGHT_Framework.NControls.NBase.NModels

Namespace BRIGHT_Framework.NReport.NModels
''' <summary>
''' Subclasses fix the child control type; the repeat direction is chosen at construction and cannot
''' change later.
''' </summary>
Public MustInherit Class Collection(Of GControl As Control)
    Inherits Control
    Implements ICollection

    Private _repeatDirection As ERepeatDirection
    ''' <summary>
    ''' Number of columns that share one page. The code divides by it and takes Mod by it, so a
    ''' value of zero makes layout throw.
    ''' </summary>
    Private _repeatColumns As Integer = 1
    Private _controls As IList(Of GControl) = New List(Of GControl)
    ''' <summary>
    ''' Repeated heights above the flowing controls, keyed by page kind. These fields and
    ''' _repeatBelow and _repeatHeight are built together and only once, by mInitRepeat.
    ''' </summary>
    Private _repeatAbove As IDictionary(Of ERepeatMode, Nullable(Of Decimal))
    Private _repeatBelow As IDictionary(Of ERepeatMode, Nullable(Of Decimal))
    Private _repeatHeight As IDictionary(Of ERepeatMode, Nullable(Of Decimal))
    ''' <summary>
    ''' Page count from mInitNumberOfPages. mGetRepeatType reads it to tell first, middle and last
    ''' pages apart.
    ''' </summary>
    Private _repeatPages As Integer

    ''' <summary>
    ''' Column index of each direct child. It stays Nothing until mInitColumns first builds it, and
    ''' after that it is never rebuilt.
    ''' </summary>
    Private _controlColumn As IDictionary(Of Control, Integer)
    ''' <summary>
    ''' Cache of computed child tops, so each child's top is fixed the first time it is asked for.
    ''' </summary>
    Private _controlTop As IDictionary(Of Control, Decimal) = New Dictionary(Of Control, Decimal)

#Region "Constructors & Destructors"
    Public Sub New(ByVal iRepeatDirection As ERepeatDirection)
        MyBase.New()

        Me._repeatDirection = iRepeatDirection
    End Sub
#End Region

#Region "Public & Protected methods"
    ''' <summary>
    ''' Makes this collection the child's parent, so the child can find its container.
    ''' </summary>
    Public Sub mAdd(ByVal iControl As GControl)
        Me._controls.Add(iControl)

        iControl.pParent = Me
    End Sub

    Public Sub mRemove(ByVal iControl As GControl)
        Me._controls.Remove(iControl)
    End Sub

#Region "Override mInit"
    ''' <summary>
    ''' The order matters: children must be initialized before their sizes are summed, and the
    ''' column map must exist before mInitPages reads it.
    ''' </summary>
    Protected Friend Overrides Sub mInit()
        MyBase.mInit()

        Me.mInitChilds()
        Me.mInitNumberOfPages()
        Me.mInitColumns()
        Me.mInitPages()
    End Sub
#End Region
#End Region

#Region "Private methods"
#Region "Init"
    ''' <summary>
    ''' The column map is built on the first call to mGetRepeatPage here. At that point _repeatPages
    ''' still holds the value it had before mInitNumberOfPages runs.
    ''' </summary>
    Private Sub mInitChilds()
        For Each _current As GControl In Me._controls
            _current.mInit()
            ' Moves a table row down by the page its column lands on. Other controls get 0 and
            ' stay where they are.
            _current.pPage.pTop += Me.mGetRepeatPage(_current)
        Next
    End Sub

    Private Sub mInitNumberOfPages()
        ' FIRST and LAST controls appear once each, ALL controls appear on every page, and NOTSET
        ' controls flow and are shared across the columns.
        Dim _height As Decimal = Me._controls.Where(Function(q) q.pRepeatMode = ERepeatMode.FIRST Or q.pRepeatMode = ERepeatMode.LAST).Select(Function(q) q.pSize.pHeight).Sum
        Dim _height2 As Decimal = Me._controls.Where(Function(q) q.pRepeatMode = ERepeatMode.ALL).Select(Function(q) q.pSize.pHeight).Sum
        Dim _height3 As Decimal = Me._controls.Where(Function(q) q.pRepeatMode = ERepeatMode.NOTSET).Select(Function(q) q.pSize.pHeight).Sum
        Dim _totalHeight As Decimal = ((_height3 / _repeatColumns) + _height)
        ' Example: NOTSET heights of 3000 over 2 columns give 1500, plus 200 of FIRST/LAST gives
        ' 1700. On pages of 1000 that is 2 pages, which add 2 × 100 of ALL height for 1900, so the
        ' result is still 2 pages.
        _totalHeight += Decimal.Ceiling(_totalHeight / Me.pDocument.pPageSize.Height) * _height2
        Me._repeatPages = Decimal.Ceiling(_totalHeight / Me.pDocument.pPageSize.Height)
    End Sub

    Private Sub mInitColumns()
        If Me._controlColumn Is Nothing Then
            Me._controlColumn = New Dictionary(Of Control, Integer)

            Dim _currentTop As Decimal = 0
            Dim _currentColumn As Integer = 0
            For Each _current As GControl In Me._controls
                ' Controls whose repeat mode converts to True are pinned to column 0. Only the
                ' remaining controls flow from column to column.
                If _current.mGetRepeatMode Then
                    Me._controlColumn.Add(_current, 0)
                Else
                    _currentTop += _current.pSize.pHeight

                    ' The available height depends on which kind of page the current column falls
                    ' on. Example: with 880 available, heights 500, 300 and 200 go to columns 0, 0
                    ' and 1, and the last one restarts the running top at 200.
                    If _currentTop > Me.pRepeatHeight(Me.mGetRepeatType(_currentColumn)) Then
                        _currentColumn += 1
                        _currentTop = _current.pSize.pHeight
                    End If

                    Me._controlColumn.Add(_current, _currentColumn)
                End If
            Next
        End If
    End Sub

    Private Sub mInitPages()
        If Me._controlColumn.Count > 0 Then
            ' Column indexes start at 0, so the highest index plus one is the column count.
            Dim _totalColumns As Integer = Me._controlColumn.Max(Function(q) q.Value) + 1
            If _totalColumns > 1 Then
                ' _pages is the index of the last page row. Example: 5 columns with 2 per page
                ' give rows 0 to 2, and the last row holds 5 Mod 2 = 1 column.
                Dim _pages As Integer = Decimal.Ceiling(_totalColumns / Me._repeatColumns) - 1
                For i As Integer = 0 To _pages
                    Dim _totalColumnsOnThisRow As Integer = Me._repeatColumns
                    If i = _pages AndAlso _totalColumns Mod Me._repeatColumns <> 0 Then
                        _totalColumnsOnThisRow = _totalColumns Mod Me._repeatColumns
                    End If

                    ' The first column of each page is the control's own position. Each further
                    ' column gets one Position offset by whole container widths.
                    For y As Integer = 2 To _totalColumnsOnThisRow
                        Dim _position As Position = New Position()
                        _position.pLeft = Me.pSize.pWidth * (y - 1)
                        _position.pTop = 0

                        ' Searches nested collections too, so repeated controls at any depth are
                        ' drawn again in every extra column. Each of them receives the same
                        ' Position object for a given column.
                        For Each _currentRepeat As Control In Me.mGetAllControls.Where(Function(q) q.mGetRepeatMode).ToList
                            If Not _currentRepeat.pRepeat.ContainsKey(i) Then
                                _currentRepeat.pRepeat.Add(i, New List(Of Position))
                            End If

                            _currentRepeat.pRepeat(i).Add(_position)
                        Next
                    Next
                Next
            End If
        End If
    End Sub

    Private Sub mInitRepeat()
        ' Runs only while any of the three dictionaries is missing, so the heights are computed
        ' once from the child sizes at that moment.
        If Not (Me._repeatAbove IsNot Nothing And Me._repeatBelow IsNot Nothing And Me._repeatHeight IsNot Nothing) Then
            Dim _controls As IList(Of GControl) = (From c In Me._controls Where c.pRepeatMode = ERepeatMode.NOTSET Select c).ToList
            ' Controls before the first NOTSET control count as above, and controls after the last
            ' one count as below. If there is no NOTSET control, IndexOf returns -1, so nothing is
            ' above and every control is below.
            Dim _controlIndexStart As Integer = Me._controls.IndexOf(_controls.FirstOrDefault)
            Dim _controlIndexEnd As Integer = Me._controls.IndexOf(_controls.LastOrDefault)

            Dim _controlsAbove As IList(Of GControl) = Me._controls.Take(_controlIndexStart).ToList
            Dim _controlsBelow As IList(Of GControl) = (Me._controls.Skip(_controlIndexEnd + 1)).ToList

            Me._repeatAbove = New Dictionary(Of ERepeatMode, Nullable(Of Decimal))
            ' Each page kind sums the repeated controls shown on it: FIRST pages add FIRST and ALL
            ' controls, ALL pages add only ALL controls, and LAST pages add LAST and ALL controls.
            Me._repeatAbove.Add(ERepeatMode.FIRST, _controlsAbove.Where(Function(q) q.mGetRepeatMode = ERepeatMode.FIRST Or q.mGetRepeatMode = ERepeatMode.ALL).Select(Function(q) q.pSize.pHeight).Sum)
            Me._repeatAbove.Add(ERepeatMode.ALL, _controlsAbove.Where(Function(q) q.mGetRepeatMode = ERepeatMode.ALL).Select(Function(q) q.pSize.pHeight).Sum)
            Me._repeatAbove.Add(ERepeatMode.LAST, _controlsAbove.Where(Function(q) q.mGetRepeatMode = ERepeatMode.LAST Or q.mGetRepeatMode = ERepeatMode.ALL).Select(Function(q) q.pSize.pHeight).Sum)
            Me._repeatAbove.Add(ERepeatMode.NOTSET, _controlsAbove.Where(Function(q) q.mGetRepeatMode <> ERepeatMode.NOTSET).Select(Function(q) q.pSize.pHeight).Sum)

            Me._repeatBelow = New Dictionary(Of ERepeatMode, Nullable(Of Decimal))
            Me._repeatBelow.Add(ERepeatMode.FIRST, _controlsBelow.Where(Function(q) q.mGetRepeatMode = ERepeatMode.FIRST Or q.mGetRepeatMode = ERepeatMode.ALL).Select(Function(q) q.pSize.pHeight).Sum)
            Me._repeatBelow.Add(ERepeatMode.ALL, _controlsBelow.Where(Function(q) q.mGetRepeatMode = ERepeatMode.ALL).Select(Function(q) q.pSize.pHeight).Sum)
            Me._repeatBelow.Add(ERepeatMode.LAST, _controlsBelow.Where(Function(q) q.mGetRepeatMode = ERepeatMode.LAST Or q.mGetRepeatMode = ERepeatMode.ALL).Select(Function(q) q.pSize.pHeight).Sum)
            Me._repeatBelow.Add(ERepeatMode.NOTSET, _controlsBelow.Where(Function(q) q.mGetRepeatMode <> ERepeatMode.NOTSET).Select(Function(q) q.pSize.pHeight).Sum)

            ' FIRST, ALL and LAST get entries, and NOTSET, a single page that is both first and
            ' last, reserves space for every repeated control. For example, a height of 1000 with
            ' 80 above and 40 below leaves 880.
            Me._repeatHeight = New Dictionary(Of ERepeatMode, Nullable(Of Decimal))
            Me._repeatHeight.Add(ERepeatMode.FIRST, (Me.pSize.pHeight - Me._repeatAbove(ERepeatMode.FIRST)) - Me._repeatBelow(ERepeatMode.FIRST))
            Me._repeatHeight.Add(ERepeatMode.ALL, (Me.pSize.pHeight - Me._repeatAbove(ERepeatMode.ALL)) - Me._repeatBelow(ERepeatMode.ALL))
            Me._repeatHeight.Add(ERepeatMode.LAST, (Me.pSize.pHeight - Me._repeatAbove(ERepeatMode.LAST)) - Me._repeatBelow(ERepeatMode.LAST))
            Me._repeatHeight.Add(ERepeatMode.NOTSET, (Me.pSize.pHeight - Me._repeatAbove(ERepeatMode.NOTSET)) - Me._repeatBelow(ERepeatMode.NOTSET))
        End If
    End Sub

    ''' <summary>
    ''' Flattens depth first, with each child listed before its own descendants.
    ''' </summary>
    Protected Friend Function mGetAllControls() As IList(Of Control) Implements ICollection.mGetAllControls
        Dim _return As List(Of Control) = New List(Of Control)

        For Each _current As GControl In Me._controls
            _return.Add(_current)
            If TypeOf (_current) Is ICollection Then _return.AddRange(DirectCast(_current, ICollection).mGetAllControls)
        Next

        Return _return
    End Function

    Protected Friend Function mGetChildLeft(ByVal iControl As Control) As Decimal Implements ICollection.mGetChildLeft
        Dim _return As Decimal = 0
        ' The offset depends on the column's place within its page. Example: column 3 with 2
        ' columns per page sits at position 1, one container width to the right.
        Dim _columnPosition As Integer = (Me.mGetRepeatColumn(iControl) Mod Me._repeatColumns)
        Dim _current As Nullable(Of Decimal) = _return
        _current = _current + (Me.pSize.pWidth * _columnPosition)
        _return = _current

        If Me._repeatDirection = ERepeatDirection.HORIZONTAL Then
            Dim _index As Integer = Me._controls.IndexOf(iControl)

            Select Case Me.pLayout.pAlignHorizontal
                Case EAlignHorizontal.LEFT
                    ' Left alignment builds on the previous sibling's left, computed recursively,
                    ' plus that sibling's width.
                    If _index > 0 Then
                        Dim _current2 As Control = CType(Me._controls.Item(_index - 1), Control)
                        _current = _return
                        _current = _current + Me.mGetChildLeft(_current2)
                        _current = _current + _current2.pSize.pWidth
                        _return = _current
                    End If
                Case EAlignHorizontal.CENTER
                    ' Centering starts at half of the width the children leave free, then adds the
                    ' widths of the siblings before this one.
                    _return = _return + ((Me.pSize.pWidth - Me.pControls.Select(Function(q) q.pSize.pWidth.Value).Sum) / 2)
                    For Each _current2 As Control In Me.pControls
                        If _current2 Is iControl Then Exit For
                        _current = _return
                        _current = _current + _current2.pSize.pWidth
                        _return = _current
                    Next
                Case EAlignHorizontal.RIGHT
                    ' Right alignment puts the last child against the right edge and places each
                    ' earlier child just left of its next sibling.
                    If _index < Me.pControls.Length - 1 Then
                        Dim _current2 As Control = Me._controls.Item(_index + 1)
                        _current = _return
                        _current = _current + Me.mGetChildLeft(_current2)
                        _current = _current - iControl.pSize.pWidth
                        _return = _current
                    Else
                        _current = _return
                        _current = _current + Me.pSize.pWidth - iControl.pSize.pWidth
                        _return = _current
                    End If
            End Select

            If TypeOf iControl Is TableRow Then
                _current = _return
                _current = _current + iControl.pSize.pWidth

                ' A table row that would overflow the container width is shifted by a repeat
                ' height, and the page left of this row and of every later child goes up by 1.
                If _current > Me.pSize.pWidth Then
                    _return = _return + Me.pRepeatHeight(Me.mGetRepeatType(Me.mGetRepeatColumn(iControl)))
                    For _next As Integer = _index To Me._controls.Count - 1
                        Me._controls(_next).pPage.pLeft = Me._controls(_next).pPage.pLeft + 1
                    Next
                End If
            End If
        End If

        ' In vertical layout each child is aligned on its own within the container width.
        If Me._repeatDirection = ERepeatDirection.VERTICAL Then
            Select Case Me.pLayout.pAlignHorizontal
                Case EAlignHorizontal.LEFT
                    'Do nothing
                Case EAlignHorizontal.CENTER
                    _return = _return + ((Me.pSize.pWidth - iControl.pSize.pWidth) / 2)
                Case EAlignHorizontal.RIGHT
                    _return = _return + (Me.pSize.pWidth - iControl.pSize.pWidth)
            End Select
        End If

        Return _return
    End Function

    Protected Friend Function mGetChildTop(ByVal iControl As Control) As Decimal Implements ICollection.mGetChildTop
        Dim _return As Decimal = 0

        ' A top that has already been computed is returned from _controlTop and not worked out
        ' again.
        If Not Me._controlTop.ContainsKey(iControl) Then
            If Me._repeatDirection = ERepeatDirection.VERTICAL Then
                Dim _repeatColumn = Me.mGetRepeatColumn(iControl)
                Dim _columnPosition As Integer = Me.pControls.ToList.IndexOf(iControl)
                If _repeatColumn > 0 Then
                    ' Children in later columns are pushed down by the usable height of their kind
                    ' of page.
                    _return = _return + Me.pRepeatHeight(Me.mGetRepeatType(Me.mGetRepeatColumn(iControl)))
                End If

                Select Case Me.pLayout.pAlignVertical
                    Case EAlignVertical.TOP
                        ' Each control sits directly under the previous sibling, found
                        ' recursively. A table row that starts a later column (a later page)
                        ' begins under the rows repeated above it there.
                        If TypeOf iControl Is TableRow AndAlso _columnPosition > 0 AndAlso Me.mGetRepeatColumn(Me.pControls(_columnPosition - 1)) <> _repeatColumn Then
                            _return = Me(Me.mGetRepeatType(_repeatColumn))
                        ElseIf _columnPosition > 0 Then
                            Dim _current As Control = Me.pControls(_columnPosition - 1)
                            Dim _current2 As Decimal = Me.mGetChildTop(_current)
                            Dim _current3 As Nullable(Of Decimal) = _current.pSize.pHeight
                            _current3 = _current2 + _current3
                            _return = _current3
                        End If
                    Case EAlignVertical.MIDDLE
                        ' Middle alignment starts at half of the height the children leave free,
                        ' then adds the heights of the siblings before this one.
                        _return = _return + ((Me.pSize.pHeight - Me.pControls.Select(Function(q) q.pSize.pHeight.Value).Sum) / 2)
                        For Each _current As Control In Me.pControls
                            If _current Is iControl Then Exit For
                            Dim _current2 As Decimal = _return
                            Dim _current3 As Nullable(Of Decimal) = _current.pSize.pHeight
                            _current3 = _current2 + _current3
                            _return = _current3
                        Next
                    Case EAlignVertical.BOTTOM
                        ' Bottom alignment puts the last child against the bottom edge and places
                        ' each earlier child just above its next sibling's top.
                        If _columnPosition < Me.pControls.Length - 1 Then
                            Dim _current As Control = Me.pControls(_columnPosition + 1)
                            Dim _current2 As Decimal = Me.mGetChildTop(_current)
                            Dim _current3 As Nullable(Of Decimal) = iControl.pSize.pHeight
                            _current3 = _current2 - _current3
                            _return = _current3
                        Else
                            Dim _current As Control = iControl
                            Dim _current3 As Nullable(Of Decimal) = Me.pSize.pHeight
                            _current3 = _current3 - _current.pSize.pHeight
                            _return = _current3
                        End If
                End Select
            End If

            ' In horizontal layout each child is aligned on its own within the container height.
            If Me._repeatDirection = ERepeatDirection.HORIZONTAL Then
                Select Case Me.pLayout.pAlignVertical
                    Case EAlignVertical.TOP
                        'Do nothing
                    Case EAlignVertical.MIDDLE
                        _return = _return + ((Me.pSize.pHeight - iControl.pSize.pHeight) / 2)
                    Case EAlignVertical.BOTTOM
                        _return = _return + (Me.pSize.pHeight - iControl.pSize.pHeight)
                End Select
            End If
        End If

        ' The recursive calls above may already have stored this control's top. The value stored
        ' first wins.
        If Me._controlTop.ContainsKey(iControl) Then _return = Me._controlTop(iControl)
        If Not Me._controlTop.ContainsKey(iControl) Then Me._controlTop.Add(iControl, _return)
        Return _return
    End Function

    ''' <summary>
    ''' Horizontal layout sums widths and takes the tallest height, and vertical layout does the
    ''' reverse. An empty collection returns a new Size with no values set.
    ''' </summary>
    Protected Friend Overrides Function mGetContentSize() As Size
        Dim _return As Size = New Size

        If Me._controls.Count > 0 Then
            Select Case Me._repeatDirection
                Case ERepeatDirection.HORIZONTAL
                    _return.pHeight = Me._controls.Select(Function(q) q.mGetContentSize.pHeight).Max
                    _return.pWidth = Me._controls.Select(Function(q) q.mGetContentSize.pWidth).Sum
                Case ERepeatDirection.VERTICAL
                    _return.pHeight = Me._controls.Select(Function(q) q.mGetContentSize.pHeight).Sum
                    _return.pWidth = Me._controls.Select(Function(q) q.mGetContentSize.pWidth).Max
            End Select
        End If

        Return _return
    End Function

    ''' <summary>
    ''' Returns column 0 for any control that is not a direct child, such as a nested descendant.
    ''' </summary>
    Private Function mGetRepeatColumn(ByVal iControl As Control) As Integer
        Dim _return As Integer = 0

        Me.mInitColumns()

        If Me._controlColumn.ContainsKey(iControl) Then
            _return = Me._controlColumn(iControl)
        End If

        Return _return
    End Function

    Private Function mGetRepeatPage(ByVal iControl As Control) As Integer
        Dim _return As Integer = 0
        Me.mInitColumns()
        ' The dictionary indexer requires iControl to be a direct child; any other control throws
        ' KeyNotFoundException.
        Dim _column As Integer = Me._controlColumn(iControl)

        Dim _isTR As Boolean = TypeOf (iControl) Is TableRow
        If _isTR Then
            ' Example: column 5 with 2 columns per page lands on page 2, counting from 0.
            _return = Decimal.Floor(_column / _repeatColumns)
        End If

        Return _return
    End Function

    Private Function mGetRepeatType(ByVal iColumn As Integer) As ERepeatMode
        Dim _return As ERepeatMode = ERepeatMode.NOTSET
        ' Pages here count from 1. Example: with 2 columns per page and 3 pages, columns 0–1 are
        ' FIRST, 2–3 are ALL and 4–5 are LAST.
        Dim _page As Integer = Decimal.Ceiling((iColumn + 1) / _repeatColumns)
        Dim _constant As Boolean = True

        ' Because _constant is True, each test is just the bracketed condition. A first page that
        ' is also the last page falls through to NOTSET.
        If _constant = (_page = 1 And _page <> _repeatPages) Then
            _return = ERepeatMode.FIRST
        ElseIf _constant = (_page <> 1 And _page = _repeatPages) Then
            _return = ERepeatMode.LAST
        ElseIf _constant = (_page <> 1 And _page <> _repeatPages) Then
            _return = ERepeatMode.ALL
        End If

        Return _return
    End Function
#End Region

#End Region

    Public ReadOnly Property pRepeatDirection As ERepeatDirection Implements ICollection.pRepeatDirection
        Get
            Return Me._repeatDirection
        End Get
    End Property

    Public Property pRepeatColumns As Integer
        Get
            Return Me._repeatColumns
        End Get
        Set(value As Integer)
            Me._repeatColumns = value
        End Set
    End Property

    Public ReadOnly Property pControls As Control() Implements ICollection.pControls
        Get
            ' Returns a new array on every call, so changing it does not change the collection.
            Return Me._controls.ToArray
        End Get
    End Property

    Public ReadOnly Property pCount As Integer
        Get
            Return Me._controls.Count
        End Get
    End Property

    ''' <summary>
    ''' This default property makes Me(mode) return the height repeated above for that kind of page,
    ''' and a missing value gives 0.
    ''' </summary>
    Default Public ReadOnly Property pRepeatAbove(ByVal iRepeatPage As ERepeatMode) As Decimal
        Get
            Me.mInitRepeat()
            If Not Me._repeatAbove(iRepeatPage).HasValue Then
                Return 0
            Else
                Return Me._repeatAbove(iRepeatPage).Value
            End If
        End Get
    End Property

    ''' <summary>
    ''' Usable height for the content that flows on the given kind of page. A null result, for
    ''' example when the container height is unset, gives 0.
    ''' </summary>
    Public ReadOnly Property pRepeatHeight(ByVal iRepeatPage As ERepeatMode) As Decimal
        Get
            Me.mInitRepeat()
            If Not Me._repeatHeight(iRepeatPage).HasValue Then
                Return 0
            Else
                Return Me._repeatHeight(iRepeatPage).Value
            End If
        End Get
    End Property
End Class
End Namespace
