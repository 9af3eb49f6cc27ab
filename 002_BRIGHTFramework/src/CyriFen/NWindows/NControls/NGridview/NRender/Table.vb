' Draws a grid as a panel with a header strip, a scrolling content area and a footer with up and
' down buttons; rows paint themselves into the two panels. Header and content rows are built once
' in the constructor, then mUpdate lays them out as stacked rectangles with a 1 px gap. Content
' rows are split into pages whose Y offsets stay below 65535, and only the current page is
' painted, hit-tested and scrolled. The footer buttons, mScrollTo and pPageCurrent change that
' page, and clicks on header or content are raised again as eClick.
#Region "Imports"

Imports System.Windows.Forms
Imports System.Drawing
Imports BRIGHT_Framework.NWindows.NControls.NGridview.NModels
Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework.NWindows.NControls.NGridview.NEnums
Imports BRIGHT_Framework.NImages

#End Region

Namespace BRIGHT_Framework.NWindows.NControls.NGridview.NRender

Public Class Table
    Inherits Panel

#Region "Variables"

#Region "Principals"

    'Gridview
    Private _gridview As Gridview

    'Form
    Private WithEvents _form As Form

    'Header
    Private WithEvents _header As Panel
    ''' <summary>
    ''' Filled by mInitHeader with one header row; laid out by mUpdateHeader and painted in full,
    ''' without any page filter.
    ''' </summary>
    Private _headerRows As IList(Of Row)

    'Content
    Private _contentHolder As Panel
    ''' <summary>
    ''' The panel the content rows are painted on; it sits inside _contentHolder, which does the
    ''' scrolling.
    ''' </summary>
    Private WithEvents _content As Panel
    Private _contentRows As IList(Of Row)

    'Footer
    Private _footer As Panel
    ''' <summary>
    ''' Each click moves the scroll position by one viewport height, crossing to the previous or
    ''' next page at the edges.
    ''' </summary>
    Private WithEvents _footerDown As Button
    Private WithEvents _footerUp As Button

#End Region

#Region "Utilities"

    'Events
    Private _eventsAttached As Boolean

    'Paint
    Private _lastHeight As Integer
    ''' <summary>
    ''' Snapshot of the inputs of the last layout; mUpdate compares them to skip work and to tell a
    ''' page change from any other change.
    ''' </summary>
    Private _lastWidth As Integer
    Private _lastDataSource As IList
    Private _lastFilter As String
    Private _lastSelected As Object
    Private _lastPage As Integer

#End Region

#Region "Page"

    ''' <summary>
    ''' Zero-based current page and the highest page index from the last content layout.
    ''' </summary>
    Private _pageCurrent As Integer
    Private _pageMaximum As Integer

#End Region

#End Region

#Region "Events"

    'Click Event
    Public Event eClick(iSender As Object, iEventArgs As MouseEventArgs)

#End Region

#Region "Constructors"

    ''' <summary>
    ''' mInitMain must run first because it creates the panels that the later steps use; no layout
    ''' happens here, so the first mUpdate places the rows.
    ''' </summary>
    Public Sub New(iGridview As Gridview)

        'Call constructors
        Call MyBase.New()

        'Set variables
        Me._gridview = iGridview

        'Initialize
        Call Me.mInitMain()
        Call Me.mInitForm()
        Call Me.mInitHeader()
        Call Me.mInitContent()
        Call Me.mInitFooter()

    End Sub

#End Region

#Region "Methods"

#Region "Protected"

    ''' <summary>
    ''' Returns early when size, data source, filter, selection and page all equal the snapshot. If
    ''' anything other than the page changed, the page is reset to 0 before the snapshot is taken,
    ''' so a filter change always returns to the first page. Header, content and footer are laid out
    ''' again after the checks, and also when the checks throw.
    ''' </summary>
    Protected Friend Sub mUpdate()

        'Validate
        Try

            'Validate
            If Me._lastWidth = Me.Width AndAlso Me._lastHeight = Me.Height AndAlso Me._lastDataSource Is Me._gridview.pDataSource AndAlso Me._lastFilter = Me._gridview.pFilter AndAlso Me._lastSelected Is _gridview.pSelected(True) AndAlso Me._lastPage = Me._pageCurrent Then Exit Sub

            'Validate
            If Not Me._lastWidth = Me.Width OrElse Not Me._lastHeight = Me.Height OrElse Not Me._lastDataSource Is Me._gridview.pDataSource OrElse Not Me._lastFilter = Me._gridview.pFilter OrElse Not Me._lastSelected Is _gridview.pSelected(True) Then Me._pageCurrent = 0

            'Set variables
            Me._lastWidth = Me.Width
            Me._lastHeight = Me.Height
            Me._lastDataSource = Me._gridview.pDataSource
            Me._lastFilter = Me._gridview.pFilter
            Me._lastSelected = _gridview.pSelected(True)
            Me._lastPage = Me._pageCurrent

            'Catch exception
        Catch iException As Exception

            'Log exception
            Call Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAIL, iException)

        End Try

        'Update
        Call Me.mUpdateHeader()
        Call Me.mUpdateContent()
        Call Me.mUpdateFooter()

    End Sub

    ''' <summary>
    ''' Serves both panels: the header paints all of its rows, the content only the visible rows of
    ''' the current page.
    ''' </summary>
    Protected Sub hOnPaint(iSender As Object, iEventArgs As PaintEventArgs) Handles _header.Paint, _content.Paint

        Dim rows As IList(Of Row)

        rows = If(iSender Is Me._header, Me._headerRows, Me._contentRows)

        If Not iSender Is Me._header Then

            ' Rows on other pages reuse the same Y range from 0, so drawing them would overlap the
            ' current page.
            rows = (From _rowItem In rows Where _rowItem.pVisible AndAlso _rowItem.pPage = Me._pageCurrent Select _rowItem).ToList()

        End If

        For Each _rowIterator As Row In rows

            Call _rowIterator.mPaint(iEventArgs.Graphics)

        Next

    End Sub

    ''' <summary>
    ''' Raises eClick for clicks on the header or content panel only.
    ''' </summary>
    Protected Sub hOnClick(iSender As Object, iEventArgs As EventArgs) Handles _header.Click, _content.Click

        Dim _mouseEventArgs As MouseEventArgs

        Try

            If Not iSender Is Me._header AndAlso Not iSender Is Me._content Then Exit Sub

            If Not TypeOf CType(iSender, Control).Parent Is Panel Then Exit Sub

            ' A click that comes right after a scroll on the parent panel, as shown by its
            ' pScrollExecuted flag, is ignored.
            If CType(CType(iSender, Control).Parent, Panel).pScrollExecuted Then Exit Sub

            _mouseEventArgs = Nothing

            If TypeOf iEventArgs Is MouseEventArgs Then

                _mouseEventArgs = CType(iEventArgs, MouseEventArgs)

            Else

                ' Click events that carry no mouse data are turned into a left click at the
                ' cursor's screen position, the same coordinate space mGetRow tests against.
                _mouseEventArgs = New MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, Windows.Forms.Control.MousePosition.X, Windows.Forms.Control.MousePosition.Y, 0)

            End If

            RaiseEvent eClick(iSender, _mouseEventArgs)

            'Validate exception
        Catch iException As Exception

            'Log exception
            Call Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAIL, iException)

        End Try

    End Sub

    ''' <summary>
    ''' Moves the view up or down by one viewport height and steps to the previous or next page when
    ''' the move passes the edge of the current one.
    ''' </summary>
    Protected Sub hOnPage(iSender As Object, iEventArgs As EventArgs) Handles _footerDown.Click, _footerUp.Click

        Dim rows As IList(Of Row)
        Dim location As Point
        Dim locationX As Integer
        Dim locationY As Integer

        If TypeOf Me._content.Parent Is Panel Then

            rows = (From _rowItem In Me._contentRows Where _rowItem.pVisible AndAlso _rowItem.pPage = Me._pageCurrent Select _rowItem).ToList()

            ' AutoScrollPosition reads back negative offsets, hence Math.Abs; the setter below
            ' takes positive ones.
            location = CType(Me._content.Parent, Panel).AutoScrollPosition
            locationX = Math.Abs(location.X)
            locationY = 0

            Select Case True

                Case iSender Is Me._footerUp

                    locationY = Math.Abs(location.Y) - Me._content.Parent.Height

                    ' Scrolling up past the top of the page. The Y then becomes the total height
                    ' of the rows on the previous page, each row counted with its 1 px gap.
                    If 0 > locationY Then

                        locationY = 0

                        ' On page 0 this gives -1, so no rows match, Y stays 0 and the clamp below
                        ' puts the page back to 0.
                        Me._pageCurrent -= 1

                        Dim lastRows As IList(Of Row)
                        lastRows = (From _rowItem In Me._contentRows Where _rowItem.pVisible AndAlso _rowItem.pPage = Me._pageCurrent Select _rowItem).ToList()

                        If lastRows.Count > 0 Then

                            ' Example: 3120 visible rows of height 20 on the previous page give
                            ' 3120 × 21 = 65520, so the view opens at that page's bottom.
                            locationY = (From _rowItem In lastRows Select (_rowItem.pRectangle.Height + 1)).Sum()

                        End If

                    End If

                Case iSender Is Me._footerDown

                    ' Stepping down goes to the next page only when the last row of the current
                    ' page ends above the target Y, meaning the page's end is already in view; the
                    ' view then starts at the top.
                    locationY = Math.Abs(location.Y) + Me._content.Parent.Height

                    If Me._pageCurrent < Me._pageMaximum AndAlso Not rows.LastOrDefault() Is Nothing AndAlso rows.LastOrDefault().pRectangle.Bottom < locationY Then

                        Me._pageCurrent += 1

                        locationY = 0

                    End If

            End Select

            ' Keeps the page within 0.._pageMaximum, whatever either branch did.
            If Me._pageCurrent < 0 Then

                Me._pageCurrent = 0

            ElseIf Me._pageCurrent > Me._pageMaximum Then

                Me._pageCurrent = Me._pageMaximum

            End If

            ' mUpdate resizes the content panel to the new page's height before the scroll
            ' position is set, so that position falls inside the new scroll range.
            Call mUpdate()
            Call Me.Refresh()

            CType(Me._content.Parent, Panel).AutoScrollPosition = New Point(locationX, locationY)

        End If

    End Sub

    ''' <summary>
    ''' A header in blue marks an active form and one in gray an inactive form; both handlers fire
    ''' only when mInitForm found a form.
    ''' </summary>
    Protected Sub hOnActivated() Handles _form.Activated

        Try

            Me._header.BackColor = Color.FromArgb(62, 117, 166)

            'Catch Exception
        Catch iException As Exception

        End Try

    End Sub

    Protected Sub hOnDeactivate() Handles _form.Deactivate

        Try

            Me._header.BackColor = Color.Gray

            'Catch Exception
        Catch iException As Exception

        End Try

    End Sub

#End Region

#Region "Public"

    ''' <summary>
    ''' Hit-tests screen coordinates against row rectangles, which are stored relative to their
    ''' panel. It returns the first visible header row, or visible content row on the current page,
    ''' that contains the point, or Nothing.
    ''' </summary>
    Protected Friend Function mGetRow(iSender As Object, iX As Int32, iY As Int32) As Row

        Dim _row As Row = Nothing

        Dim _rows As IList(Of Row) = If(iSender Is Me._header, Me._headerRows, Me._contentRows)
        ' The panel's screen origin turns each row rectangle into screen coordinates; for content
        ' it already reflects the current scroll offset.
        Dim _point As Point = If(iSender Is Me._header, Me._header.PointToScreen(New Point(0, 0)), Me._content.PointToScreen(New Point(0, 0)))

        For Each _rowIterator As Row In _rows

            If Not _rowIterator.pVisible OrElse (Not iSender Is Me._header AndAlso Not _rowIterator.pPage = Me._pageCurrent) Then Continue For

            Dim _rectangle As Rectangle = _rowIterator.pRectangle
            _rectangle.X += _point.X
            _rectangle.Y += _point.Y

            If _rectangle.Contains(iX, iY) Then

                _row = _rowIterator

                Exit For

            End If

        Next

        Return _row

    End Function

    ''' <summary>
    ''' Switches to the row's page if needed, then scrolls only when the row's top lies outside the
    ''' visible band.
    ''' </summary>
    Protected Friend Sub mScrollTo(iRow As Row)

        'Validate
        Try

            'Validate
            If iRow Is Nothing Then Exit Sub

            'Validate
            If Not Me._pageCurrent = iRow.pPage Then

                'Set variables
                Me._pageCurrent = iRow.pPage

                'Update
                Call mUpdate()
                Call Me.Refresh()

            End If

            Dim _scrollY As Int32 = Math.Abs(Me._contentHolder.AutoScrollPosition.Y)
            ' Bottom of the visible band in content coordinates, e.g. scroll 400 with a 300 px
            ' client area gives 700.
            Dim _scrollHeight As Int32 = _scrollY + Me._contentHolder.ClientRectangle.Height

            If _scrollY > iRow.pRectangle.Top Then

                Me._contentHolder.AutoScrollPosition = New System.Drawing.Point(0, iRow.pRectangle.Top)

            ElseIf _scrollHeight < iRow.pRectangle.Top Then

                ' Bottom minus Height equals Top, so both branches put the row's top at the top of
                ' the view.
                Me._contentHolder.AutoScrollPosition = New System.Drawing.Point(0, (iRow.pRectangle.Bottom - iRow.pRectangle.Height))

            End If

            'Catch exception
        Catch iException As Exception

            'Log exception
            Call Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAIL, iException)

        End Try

    End Sub

    ''' <summary>
    ''' Disposes the child panels, buttons and every header and content row, drops the grid, form
    ''' and snapshot references, and logs any failure before the base Dispose runs.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)

        Try

            Me._form = Nothing

            Me._gridview = Nothing

            'Header
            If Not Me._header Is Nothing Then

                Call Me._header.Dispose()
                Me._header = Nothing

            End If

            If Not Me._headerRows Is Nothing Then

                For Each _rowIterator As Row In Me._headerRows

                    Call _rowIterator.Dispose()

                Next

                Call Me._headerRows.Clear()

                Me._headerRows = Nothing

            End If

            'Content
            If Not Me._contentHolder Is Nothing Then

                Call Me._contentHolder.Dispose()
                Me._contentHolder = Nothing

            End If

            If Not Me._content Is Nothing Then

                Call Me._content.Dispose()
                Me._content = Nothing

            End If

            If Not Me._contentRows Is Nothing Then

                For Each _rowIterator As Row In Me._contentRows

                    Call _rowIterator.Dispose()

                Next

                Call Me._contentRows.Clear()

                Me._contentRows = Nothing

            End If

            'Footer
            If Not Me._footer Is Nothing Then

                Call Me._footer.Dispose()
                Me._footer = Nothing

            End If

            If Not Me._footerDown Is Nothing Then

                Call Me._footerDown.Dispose()
                Me._footerDown = Nothing

            End If

            If Not Me._footerUp Is Nothing Then

                Call Me._footerUp.Dispose()
                Me._footerUp = Nothing

            End If

            Me._lastDataSource = Nothing
            Me._lastSelected = Nothing

            'Catch exception
        Catch iException As Exception

            'Log exception
            Call Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAIL, iException)

        End Try

        'Dispose
        Call MyBase.Dispose(disposing)

    End Sub

#End Region

#Region "Private"

    Private Sub mInitMain()

        ' Header and footer start one row height plus 1 tall; mUpdateHeader later sets the header
        ' to the bottom of its last row.
        Me.Name = Me._gridview.Name & "Table"
        Me.Dock = DockStyle.Fill
        Me.Width = Me._gridview.Width

        'Main Header
        Me._header = New Panel()

        Me._header.Name = Me._gridview.Name & "TableHeader"
        Me._header.Dock = DockStyle.Top
        Me._header.Height = (Me._gridview.pRowHeight.pValue + 1)
        Me._header.BackColor = Color.FromArgb(62, 117, 166)

        'Main Content
        Me._contentHolder = New Panel()

        Me._contentHolder.Name = Me._gridview.Name & "TableContent"
        Me._contentHolder.Dock = DockStyle.Fill
        Me._contentHolder.AutoScroll = True

        'Content Holder
        Me._content = New Panel()
        Me._content.Name = Me._gridview.Name & "TableContentHolder"
        Me._content.Dock = DockStyle.Top
        ' The content panel is docked to the top of the AutoScroll holder, so setting its Height
        ' is what sets the scroll range.
        Call Me._contentHolder.Controls.Add(Me._content)

        'Main Footer
        Me._footer = New Panel()
        Me._footer.Name = Me._gridview.Name & "TableFooter"
        Me._footer.Dock = DockStyle.Bottom
        Me._footer.Height = (Me._gridview.pRowHeight.pValue + 1)

        'Add
        Me.Controls.Add(Me._contentHolder)
        ' The fill holder is added before header and footer, so WinForms docks it last, into the
        ' space the two leave.
        Me.Controls.Add(Me._header)
        Me.Controls.Add(Me._footer)
    End Sub

    ''' <summary>
    ''' Walks up the parents from the grid to the nearest Form; if the grid is not yet inside a
    ''' form, _form stays Nothing and the activation colours never change.
    ''' </summary>
    Private Sub mInitForm()

        Dim _parentByType As Control

        _parentByType = Me._gridview

        'Search parent form
        Do Until _parentByType Is Nothing OrElse TypeOf _parentByType Is Form

            _parentByType = _parentByType.Parent

        Loop

        'Validate
        If Not _parentByType Is Nothing AndAlso TypeOf _parentByType Is Form Then

            Me._form = CType(_parentByType, Form)

        End If

    End Sub

    ''' <summary>
    ''' The header is a single row of type HEADER with no entity.
    ''' </summary>
    Private Sub mInitHeader()

        Dim _row As Row
        Me._headerRows = New List(Of Row)

        _row = New Row(Me, ERowType.HEADER, Nothing)

        Me._headerRows.Add(_row)

    End Sub

    ''' <summary>
    ''' Content rows are built once from the data source current at construction; Nothing entries in
    ''' it are skipped.
    ''' </summary>
    Private Sub mInitContent()

        Dim _row As Row

        Me._contentRows = New List(Of Row)

        ' With pShowNone, a record row with no entity is placed first, ahead of all data rows.
        If Me._gridview.pShowNone Then

            _row = New Row(Me, ERowType.RECORD, Nothing)

            Me._contentRows.Add(_row)

        End If

        If Not Me._gridview.pDataSource Is Nothing Then

            For Each _entity In Me._gridview.pDataSource

                If Not _entity Is Nothing Then

                    _row = New Row(Me, ERowType.RECORD, _entity)

                    Me._contentRows.Add(_row)

                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Both buttons start one row height plus 1 square; mUpdateFooter then sets each to half the
    ''' table width.
    ''' </summary>
    Private Sub mInitFooter()

        'Down
        Me._footerDown = New Button()
        Me._footerDown.Name = Me._gridview.Name & "TableFooterDown"
        Me._footerDown.Dock = DockStyle.Right
        Me._footerDown.pImage = Images.EImages.DIRECTION_DOWN
        Me._footerDown.pBackgroundColorFrom = Color.FromArgb(230, 230, 230)
        Me._footerDown.pBackgroundColorUntil = Color.FromArgb(210, 210, 210)
        Me._footerDown.Height = (Me._gridview.pRowHeight.pValue + 1)
        Me._footerDown.Width = (Me._gridview.pRowHeight.pValue + 1)
        Me._footerDown.pEnableWait = False
        Me._footer.Controls.Add(Me._footerDown)

        'Up
        Me._footerUp = New Button()
        Me._footerUp.Name = Me._gridview.Name & "TableFooterUp"
        Me._footerUp.Dock = DockStyle.Left
        Me._footerUp.pImage = Images.EImages.DIRECTION_UP
        Me._footerUp.pBackgroundColorFrom = Color.FromArgb(230, 230, 230)
        Me._footerUp.pBackgroundColorUntil = Color.FromArgb(210, 210, 210)
        Me._footerUp.Height = (Me._gridview.pRowHeight.pValue + 1)
        Me._footerUp.Width = (Me._gridview.pRowHeight.pValue + 1)
        Me._footerUp.pEnableWait = False
        Me._footer.Controls.Add(Me._footerUp)

    End Sub

    ''' <summary>
    ''' Stacks the visible header rows from Y 0 with a 1 px gap, then sizes the header panel to end
    ''' at the last row's bottom.
    ''' </summary>
    Private Sub mUpdateHeader()

        'Variables
        Dim _rowPrevious As Row = Nothing
        Dim _rectangle As New Rectangle
        For Each _row As Row In Me._headerRows

            If Not _row.pVisible Then Continue For

            _rectangle = New Rectangle()
            _rectangle.Width = Me.Width
            _rectangle.Height = Me._gridview.pRowHeight.mGet(Me.Height)
            _rectangle.X = 0
            ' A row's Y is one past the previous visible row's Bottom, e.g. a row at 0 with height
            ' 20 puts the next at 21.
            _rectangle.Y = If(Not _rowPrevious Is Nothing, (_rowPrevious.pRectangle.Bottom + 1), 0)

            'Add in dictionary
            _row.pRectangle = _rectangle
            _row.mUpdateCells()

            _rowPrevious = _row

        Next

        'Set Header Height
        Me._header.Height = Me._headerRows.LastOrDefault().pRectangle.Bottom
        Call Me._header.Invalidate()

    End Sub

    ''' <summary>
    ''' Runs each row's filter, then lays out the visible rows top to bottom at full width and sets
    ''' their page numbers. It records the last page index and sets the content height from the
    ''' current page's lowest row.
    ''' </summary>
    Private Sub mUpdateContent()

        'Filtrar
        For Each _row As Row In Me._contentRows

            Call _row.mUpdateFilter()

        Next

        'Variables
        Dim contadorTodos As Integer = 0
        Dim contadorRecords As Integer = 0
        Dim contadorPage As Integer = 0

        For Each _row As Row In Me._contentRows

            contadorTodos += 1

            If Not _row.pVisible Then Continue For

            Dim rowWidth As Integer = Me.Width
            Dim rowHeight As Integer = Me._gridview.pRowHeight.mGet(Me.Height)

            ' A page takes a row only if its end plus the gap stays within 65535. With rows 20
            ' high, each takes 21 px: the row at 3119 × 21 = 65499 still fits, the next at 65520
            ' would reach 65541, so it starts page 1 at Y 0, giving 3120 rows per page.
            If (contadorRecords + rowHeight + 1) > 65535 Then

                'order important
                contadorPage += 1

                'order important
                contadorRecords = 0

            End If

            Dim _rectangle As New Rectangle()
            _rectangle.Width = rowWidth
            _rectangle.Height = rowHeight
            _rectangle.X = 0
            _rectangle.Y = contadorRecords

            _row.pRectangle = _rectangle
            _row.pPage = contadorPage
            _row.mUpdateCells()

            ' The next row starts one pixel below this one's Bottom.
            contadorRecords = (_rectangle.Bottom + 1)

        Next

        ' Rows hidden by the filter take no space and no page, so this can drop after a filter
        ' change.
        Me._pageMaximum = contadorPage

        'Set last Row and Content height
        Dim _row2 As Row = (From _rowItem In Me._contentRows Where _rowItem.pVisible AndAlso _rowItem.pPage = Me._pageCurrent Order By _rowItem.pRectangle.Y Descending Select _rowItem).FirstOrDefault()

        If Not _row2 Is Nothing Then

            ' The content height includes the last row's 1 px gap; with no visible row on the
            ' current page the old height is kept.
            Me._content.Height = _row2.pRectangle.Bottom + 1

        End If

        Call Me._content.Invalidate()

    End Sub

    ''' <summary>
    ''' CInt rounds halves to even, so a width of 101 gives 50.5 and each button gets 50.
    ''' </summary>
    Private Sub mUpdateFooter()

        Me._footerDown.Width = CInt(Me.Width / 2)
        Me._footerUp.Width = CInt(Me.Width / 2)

    End Sub

#End Region

#End Region

#Region "Properties"

#Region "Public"

    Public ReadOnly Property pGridview As Gridview
        Get
            Return Me._gridview
        End Get
    End Property

    Public ReadOnly Property pHeader() As Panel
        Get
            Return Me._header
        End Get
    End Property

    Public ReadOnly Property pHeaderRows() As IList(Of Row)
        Get
            Return Me._headerRows
        End Get
    End Property

    Public ReadOnly Property pContent() As Panel
        Get
            Return Me._content
        End Get
    End Property

    ''' <summary>
    ''' Returns the same inner panel as pContent, not the scrolling holder.
    ''' </summary>
    Public ReadOnly Property pContentPanel() As Panel
        Get
            Return Me._content
        End Get
    End Property

    Public ReadOnly Property pContentRows() As IList(Of Row)
        Get
            Return Me._contentRows
        End Get
    End Property

    ''' <summary>
    ''' The setter only stores the value: it does no clamping and no relayout, and a later mUpdate
    ''' treats it as a page change.
    ''' </summary>
    Public Property pPageCurrent() As Integer

        Get
            Return Me._pageCurrent
        End Get
        Set(ByVal iValue As Integer)
            Me._pageCurrent = iValue

        End Set

    End Property

#End Region

#End Region

End Class

End Namespace
