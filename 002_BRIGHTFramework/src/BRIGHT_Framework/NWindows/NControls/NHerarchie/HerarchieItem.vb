' Draws one node of a tree diagram as a panel and works out the node's own size and position from
' the nodes linked to it. A node built from a Herarchie alone is the root and has no type.
' mAddParent creates PARENT nodes stacked above a node, and mAddChild creates CHILD nodes stacked
' below it; each new node links back to its creator through its own _childs or _parents. Width,
' left and top are derived recursively through these links, so mInitItem gives a correct layout
' only once every link it depends on exists. OnPaint reuses the same width calculations to draw
' the box, the connector lines and the centred text.
Imports BRIGHT_Framework.NWindows.NForms
Namespace BRIGHT_Framework.NWindows.NControls.NHerarchie
    Public Class HerarchieItem : Inherits Panel
        Private _herarchie As Herarchie
        Private _key As Object
        Private _text As String
        ''' <summary>
        ''' Nothing for the root. Otherwise it fixes the direction the node grows in, and the width,
        ''' item and layout methods follow only the links in that direction.
        ''' </summary>
        Private _type As EHerarchieType?
        Private _parents As IList(Of HerarchieItem) = New List(Of HerarchieItem)
        Private _childs As IList(Of HerarchieItem) = New List(Of HerarchieItem)

        Public Sub New(iHerarchie As Herarchie, iKey As Object, iText As String)
            _herarchie = iHerarchie

            _key = iKey
            _text = iText
        End Sub

        ''' <summary>
        ''' The back-link to the creator goes into the opposite list: a PARENT records its creator
        ''' as its child, and a CHILD records it as its parent. The creator's own list is filled by
        ''' mAddParent or mAddChild.
        ''' </summary>
        Public Sub New(iHerarchieItem As HerarchieItem, iKey As Object, iText As String, iType As EHerarchieType)
            _herarchie = iHerarchieItem.pHerarchie

            _key = iKey
            _text = iText
            _type = iType

            Select Case _type.Value
                Case EHerarchieType.PARENT : _childs.Add(iHerarchieItem)
                Case EHerarchieType.CHILD : _parents.Add(iHerarchieItem)
            End Select
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim lItemWidth As Integer
            Dim lX As Integer

            ' Centres a pItemWidth-wide box within the subtree width. The Double from / is rounded
            ' to even when assigned to Integer, so (250 - 100) / 2 gives 75, 7 / 2 gives 4 and 5 /
            ' 2 gives 2.
            lItemWidth = _herarchie.pItemWidth
            lX = (mGetWidth() - lItemWidth) / 2

            ' Is compares references, so the highlight appears only when pSelected holds this very
            ' object; separately boxed equal values do not match.
            If _key Is _herarchie.pSelected Then
                ' The box is inset 10 pixels on each side, which leaves the top and bottom margins
                ' free for the connector stubs.
                e.Graphics.FillRectangle(Brushes.LightBlue, lX + 10, 10, lItemWidth - 20, Height - 20)
            Else
                e.Graphics.FillRectangle(Brushes.White, lX + 10, 10, lItemWidth - 20, Height - 20)
            End If
            e.Graphics.DrawRectangle(Pens.Black, lX + 10, 10, lItemWidth - 20, Height - 20)

            Dim lCenter As Integer
            lCenter = Width / 2
            If _parents.Count > 0 Then
                e.Graphics.DrawLine(Pens.Black, lCenter, 0, lCenter, 10)

                If _parents.Count > 1 Then
                    Dim lWidthParents As Integer
                    Dim lOffsetLeft As Integer
                    Dim lOffsetRight As Integer
                    Dim lX1 As Integer
                    Dim lX2 As Integer

                    ' The bar runs from the centre of the first parent to the centre of the last.
                    ' Example: Width 300 (centre 150) with parents 100 and 200 wide gives lX1 =
                    ' 150 - 150 + 50 = 50 and lX2 = 150 + 150 - 100 = 200, the middle of the
                    ' second parent's 100..300 span.
                    lWidthParents = mGetWidthParents()
                    lOffsetLeft = _parents.FirstOrDefault.mGetWidth() / 2
                    lOffsetRight = _parents.LastOrDefault.mGetWidth() / 2
                    lX1 = lCenter - lWidthParents / 2 + lOffsetLeft
                    lX2 = (lCenter + lWidthParents / 2 - lOffsetRight)

                    e.Graphics.DrawLine(Pens.Black, lX1, 0, lX2, 0)
                End If
            End If
            If _childs.Count > 0 Then
                e.Graphics.DrawLine(Pens.Black, lCenter, Height, lCenter, Height - 10)

                If _childs.Count > 1 Then
                    Dim lWidthChilds As Integer
                    Dim lOffsetLeft As Integer
                    Dim lOffsetRight As Integer
                    Dim lX1 As Integer
                    Dim lX2 As Integer

                    ' Uses the same calculation as for parents, drawn on the bottom pixel row so
                    ' it meets the children's top stubs.
                    lWidthChilds = mGetWidthChilds()
                    lOffsetLeft = _childs.FirstOrDefault.mGetWidth() / 2
                    lOffsetRight = _childs.LastOrDefault.mGetWidth() / 2
                    lX1 = lCenter - lWidthChilds / 2 + lOffsetLeft
                    lX2 = lCenter + lWidthChilds / 2 - lOffsetRight

                    e.Graphics.DrawLine(Pens.Black, lX1, Height - 1, lX2, Height - 1)
                End If
            End If

            Dim lStrings As String()
            Dim lMeasureFont As Font
            Dim lMeasureString As SizeF
            Dim lY As Integer

            'Measure text rects
            lStrings = _text.Split(vbCr)
            lMeasureFont = New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)
            ' One sample line sets a fixed line height for every line, so the block is centred
            ' vertically as line count times that height, whatever each line's real text is.
            lMeasureString = e.Graphics.MeasureString("Test line, with posible chars.", lMeasureFont)

            'Calculate vertical to center
            lY = (Height - lMeasureString.Height * lStrings.Length) / 2
            Dim lCount As Integer = 0

            For Each lString As String In lStrings
                ' Splitting on CR leaves the LF of a CRLF pair at the start of the next piece, so
                ' both characters are stripped before measuring.
                lString = lString.Replace(vbCr, "")
                lString = lString.Replace(vbLf, "")

                Dim lTextSize As SizeF
                lTextSize = e.Graphics.MeasureString(lString, lMeasureFont)

                'Draw text
                Dim lPoint As PointF
                lPoint = New PointF
                ' Each line is centred horizontally on its own measured width, not on the sample
                ' width.
                lPoint.X = 0 + (Width - lTextSize.Width - 1) / 2
                lPoint.Y = lY + lMeasureString.Height * lCount
                e.Graphics.DrawString(lString, lMeasureFont, Brushes.Black, lPoint)

                lCount += 1
            Next

            lMeasureFont.Dispose()
        End Sub

        Public Function mAddParent(iKey As Object, iText As String) As HerarchieItem
            Dim lHerarchieItem As HerarchieItem

            lHerarchieItem = New HerarchieItem(Me, iKey, iText, EHerarchieType.PARENT)
            _parents.Add(lHerarchieItem)

            Return lHerarchieItem
        End Function

        Public Function mAddChild(iKey As Object, iText As String) As HerarchieItem
            Dim lHerarchieItem As HerarchieItem

            lHerarchieItem = New HerarchieItem(Me, iKey, iText, EHerarchieType.CHILD)
            _childs.Add(lHerarchieItem)

            Return lHerarchieItem
        End Function

        ''' <summary>
        ''' The subtree width is the larger of the summed parent widths and the summed child widths,
        ''' or pItemWidth for a node with neither. Example with pItemWidth 100: a root with three
        ''' leaf children and one leaf parent is max(100, 300) = 300 wide.
        ''' </summary>
        Protected Friend Function mGetWidth() As Integer
            Dim lWidth As Integer
            Dim lWidthParents As Integer
            Dim lWidthChilds As Integer

            lWidth = 0

            lWidthParents = mGetWidthParents()
            If lWidth < lWidthParents Then lWidth = lWidthParents

            lWidthChilds = mGetWidthChilds()
            If lWidth < lWidthChilds Then lWidth = lWidthChilds

            If lWidth = 0 Then lWidth = _herarchie.pItemWidth

            Return lWidth
        End Function

        Protected Friend Function mGetWidthParents() As Integer
            Dim lWidth As Integer

            lWidth = 0

            ' A CHILD never counts its parents, and its creator is one of them. Without this
            ' check, a node and its creator would call each other without end.
            If Not _type.HasValue OrElse _type = EHerarchieType.PARENT Then
                For Each lHerarchieItem As HerarchieItem In _parents
                    lWidth += lHerarchieItem.mGetWidth()
                Next
            End If

            Return lWidth
        End Function

        Protected Friend Function mGetWidthChilds() As Integer
            Dim lWidth As Integer

            lWidth = 0

            ' This mirrors the parent rule: a PARENT never counts its children, its creator among
            ' them.
            If Not _type.HasValue OrElse _type = EHerarchieType.CHILD Then
                For Each lHerarchieItem As HerarchieItem In _childs
                    lWidth += lHerarchieItem.mGetWidth()
                Next
            End If

            Return lWidth
        End Function

        ''' <summary>
        ''' Top of the root is the longest chain of _parents links times pItemHeight. A PARENT sits
        ''' one row above its child and a CHILD one row below its parent.
        ''' </summary>
        Protected Friend Function mGetTop() As Integer
            Dim lTop As Integer
            Dim lTopTemp As Integer

            lTop = 0

            ' Example with pItemHeight 100: a root whose parent P has its own parent G gets top
            ' 200 from mGetParentsDepth. P then gets 200 - 100 = 100, G gets 0, and a child of the
            ' root lands at 300. A PARENT looks only at its first child, which is its creator.
            If _type.HasValue AndAlso _type.Value = EHerarchieType.PARENT Then
                lTop = _childs.FirstOrDefault.mGetTop() - _herarchie.pItemHeight
            ElseIf Not _type.HasValue Then
                lTop = mGetParentsDepth()
            ElseIf _parents.Count > 0 Then
                ' A CHILD with several parents sits one row below the lowest of them.
                For Each lHerarchieItem As HerarchieItem In _parents
                    lTopTemp = lHerarchieItem.mGetTop() + _herarchie.pItemHeight

                    If lTop <= lTopTemp Then lTop = lTopTemp
                Next
            End If

            Return lTop
        End Function

        ''' <summary>
        ''' Climbs only _parents links and adds pItemHeight per level, so a node with no parents has
        ''' depth 0. A PARENT's _parents holds only the nodes added above it, so the recursion never
        ''' turns back down.
        ''' </summary>
        Private Function mGetParentsDepth() As Integer
            Dim lDepth As Integer = 0

            For Each lParent As HerarchieItem In _parents
                lDepth = Math.Max(lDepth, lParent.mGetParentsDepth() + _herarchie.pItemHeight)
            Next

            Return lDepth
        End Function

        Protected Friend Function mGetLeft() As Integer
            Dim lLeft As Integer

            lLeft = 0

            ' The root stays at 0. Every other node is offset from the first node linked in the
            ' opposite direction.
            If _type.HasValue Then
                Select Case _type.Value
                    Case EHerarchieType.PARENT
                        Dim lWidth As Integer
                        Dim lParentWidthItem As Integer

                        lLeft = _childs.FirstOrDefault.mGetLeft()
                        lWidth = _childs.FirstOrDefault.mGetWidth()
                        lParentWidthItem = _childs.FirstOrDefault.mGetWidthParents()
                        ' Centres the row of parents within the child's subtree, then moves past
                        ' the siblings listed before Me. Example: the child is at left 0 and 300
                        ' wide, with two parents 100 wide each: the offset is (300 - 200) / 2 =
                        ' 50, so the first parent sits at 50 and the second at 150.
                        lLeft = lLeft + (lWidth - lParentWidthItem) / 2

                        For Each lParent As HerarchieItem In _childs.FirstOrDefault.pParents
                            If lParent Is Me Then Exit For
                            lLeft = lLeft + lParent.mGetWidth()
                        Next

                    Case EHerarchieType.CHILD
                        Dim lWidth As Integer
                        Dim lChildWidthItem As Integer

                        lLeft = _parents.FirstOrDefault.mGetLeft()
                        lWidth = _parents.FirstOrDefault.mGetWidth()
                        lChildWidthItem = _parents.FirstOrDefault.mGetWidthChilds()
                        ' Same placement as for parents: the row of children is centred under the
                        ' first parent, and earlier siblings push this node right.
                        lLeft = lLeft + (lWidth - lChildWidthItem) / 2

                        For Each lChild As HerarchieItem In _parents.FirstOrDefault.pChilds
                            If lChild Is Me Then Exit For
                            lLeft = lLeft + lChild.mGetWidth()
                        Next
                End Select
            End If

            Return lLeft
        End Function

        ''' <summary>
        ''' Depth first, this node comes after everything reachable in its growing direction. For
        ''' the root, that is the whole tree.
        ''' </summary>
        Protected Friend Function mGetItems() As IList(Of HerarchieItem)
            Dim lItems As List(Of HerarchieItem)

            lItems = New List(Of HerarchieItem)

            If Not _type.HasValue OrElse _type = EHerarchieType.PARENT Then
                For Each lParent As HerarchieItem In _parents
                    lItems.AddRange(lParent.mGetItems())
                Next
            End If

            If Not _type.HasValue OrElse _type = EHerarchieType.CHILD Then
                For Each lChild As HerarchieItem In _childs
                    lItems.AddRange(lChild.mGetItems())
                Next
            End If

            lItems.Add(Me)

            Return lItems
        End Function

        ''' <summary>
        ''' mGetLeft and mGetTop recompute from the links rather than reading other nodes' Left and
        ''' Top, so the order in which items are initialised does not change the result.
        ''' </summary>
        Protected Friend Sub mInitItem()
            Width = mGetWidth()
            Height = _herarchie.pItemHeight

            Left = mGetLeft()
            Top = mGetTop()
        End Sub

        Public Property pKey() As Object
            Get
                Return _key
            End Get
            Set(value As Object)
                _key = value
            End Set
        End Property
        Public Property pText() As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
            End Set
        End Property
        Public ReadOnly Property pHerarchie() As Herarchie
            Get
                Return _herarchie
            End Get
        End Property

        Public ReadOnly Property pType() As EHerarchieType?
            Get
                Return _type
            End Get
        End Property

        Public ReadOnly Property pParents() As IList(Of HerarchieItem)
            Get
                Return _parents
            End Get
        End Property
        Public ReadOnly Property pChilds() As IList(Of HerarchieItem)
            Get
                Return _childs
            End Get
        End Property
    End Class
End Namespace
