' Defines the base report control, which sizes, positions and paints itself onto PDF pages through
' PdfSharp. Size is worked out lazily on the first read of pSize, turning pixel or percentage
' units into absolute values that depend on the parent's size. Position is worked out lazily once
' per page by adding the parent's position to the offset the parent collection gives this child.
' Drawing reads both, so parents up the chain are resolved before their children. The repeat mode
' and the owning document are also found by walking up through the parent links.
Imports BRIGHT_Framework.NControls.NBase.NEnums
Imports BRIGHT_Framework.NControls.NBase.NModels
Imports BRIGHT_Framework.NReport.NEnums
Imports BRIGHT_Framework.NReport.NInterfaces

Namespace BRIGHT_Framework.NReport.NModels

    ''' <summary>
    ''' Control abstract class.
    ''' </summary>
    ''' <remarks>
    ''' This model is used to define a basic control.<br/>
    ''' A control is not used to look on page as design but to be printed (an image does not necessary have to be visible because cannot be printed).<br/>
    ''' </remarks>
    Public MustInherit Class Control
        Implements IControl

#Region "Attributes"

        Private _layout As Layout = New Layout()
        Private _height As Unit = New Unit()
        Private _width As Unit = New Unit()
        ''' <summary>
        ''' NOTSET means the mode is taken from the nearest ancestor that sets one (see
        ''' mGetRepeatMode).
        ''' </summary>
        Private _repeatMode As ERepeatMode
        Private _parent As Control
        ''' <summary>
        ''' Holds the owning document once mGetDocument has found it.
        ''' </summary>
        Private _document As Document
        ''' <summary>
        ''' Stays Nothing until mInitSize runs, so a non-Nothing value marks the size as already
        ''' worked out.
        ''' </summary>
        Private _size As Size
        ''' <summary>
        ''' Holds the absolute position of this control on each page it is drawn on, filled lazily
        ''' by mInitPosition.
        ''' </summary>
        Private _positions As IDictionary(Of Page, Position) = New Dictionary(Of Page, Position)
        ''' <summary>
        ''' Key of the page this control belongs to, which Document.mGetPage turns into a page; the
        ''' default (0, 0) puts the control on the first page.
        ''' </summary>
        Private _page As Position = New Position(0, 0)
        ''' <summary>
        ''' Extra drawing offsets keyed by zero-based page index; Page.mDrawRepeat draws the control
        ''' once more at each offset listed for its page.
        ''' </summary>
        Private _repeat As IDictionary(Of Integer, IList(Of Position)) = New Dictionary(Of Integer, IList(Of Position))

#End Region

#Region "Methods"

#Region "Private"

#Region "mGetDocument"

        ''' <summary>
        ''' Returns the document itself when this control is one; otherwise it asks the parent
        ''' recursively and stores the answer at each level. If no document is in the chain it
        ''' returns Nothing and stores nothing, so the walk is tried again on the next call.
        ''' </summary>
        Private Function mGetDocument() As Document

            If _document Is Nothing AndAlso TypeOf Me Is Document Then

                _document = CType(Me, Document)

            End If

            If _document Is Nothing AndAlso _parent IsNot Nothing Then

                _document = _parent.mGetDocument()

            End If

            Return _document

        End Function

#End Region

#End Region

#Region "Protected Internal "

#Region "Init"

        Protected Friend MustOverride Function mGetContentSize() As Size

        Protected Friend Overridable Sub mInit()

            mInitSize()

        End Sub

#Region "Size"

        Protected Friend Overridable Sub mInitSize()

            ' The size object is assigned before the width and height steps because those read
            ' pSize, which calls back into this method; the non-Nothing check then returns at once
            ' instead of recursing.
            If _size Is Nothing Then

                _size = New Size()

                mInitSizeWidth()

                mInitSizeHeight()

            End If

        End Sub

        ''' <summary>
        ''' A pixel width is copied as it is. A percentage width is a share of the parent's width,
        ''' so 25 percent of a 600 wide parent gives 150. Reading the parent's pSize sizes the
        ''' parent first. With no parent, or a parent with no width, the width stays without a
        ''' value.
        ''' </summary>
        Protected Friend Overridable Sub mInitSizeWidth()

            If _width IsNot Nothing Then

                If _width.pType = EUnitType.PIXEL Then

                    pSize.pWidth = _width.pValue

                End If

                If _width.pType = EUnitType.PERCENTAGE And _parent IsNot Nothing Then

                    If _parent.pSize.pWidth.HasValue Then

                        pSize.pWidth = (_parent.pSize.pWidth / 100) * _width.pValue

                    End If

                End If

            End If

        End Sub

        ''' <summary>
        ''' Follows the same rules as the width, applied to the height and the parent's height.
        ''' </summary>
        Protected Friend Overridable Sub mInitSizeHeight()

            If _height IsNot Nothing Then

                If _height.pType = EUnitType.PIXEL Then

                    pSize.pHeight = _height.pValue

                End If

                If _height.pType = EUnitType.PERCENTAGE And _parent IsNot Nothing Then

                    If _parent.pSize.pHeight.HasValue Then

                        pSize.pHeight = (_parent.pSize.pHeight / 100) * _height.pValue

                    End If

                End If

            End If

        End Sub

#End Region

#Region "Position"

        Protected Friend Overridable Sub mInitPosition(iPage As Page)

            ' The entry is stored before the left and top steps run, because they read pPosition,
            ' which comes back here and must find the key to avoid recursion.
            If Not _positions.ContainsKey(iPage) Then

                _positions(iPage) = New Position()

                mInitPositionLeft(iPage)

                mInitPositionTop(iPage)

            End If

        End Sub

        ''' <summary>
        ''' The left edge is absolute on the page: the parent's own absolute left plus the offset
        ''' its collection gives this child. A parent at 40 placing the child at 10 gives 50, and a
        ''' control with no parent sits at 0.
        ''' </summary>
        Protected Friend Overridable Sub mInitPositionLeft(iPage As Page)

            pPosition(iPage).pLeft = 0

            If _parent IsNot Nothing Then

                pPosition(iPage).pLeft += _parent.pPosition(iPage).pLeft

            End If

            If _parent IsNot Nothing AndAlso TypeOf Me._parent Is ICollection Then

                With CType(Me._parent, ICollection)

                    pPosition(iPage).pLeft += .mGetChildLeft(Me)

                End With

            End If

        End Sub

        ''' <summary>
        ''' The top edge is worked out like the left edge, from the parent's absolute top and the
        ''' child offset given by a parent collection.
        ''' </summary>
        Protected Friend Overridable Sub mInitPositionTop(iPage As Page)

            pPosition(iPage).pTop = 0

            If _parent IsNot Nothing Then

                pPosition(iPage).pTop += _parent.pPosition(iPage).pTop

            End If

            If _parent IsNot Nothing AndAlso TypeOf Me._parent Is ICollection Then

                With CType(Me._parent, ICollection)

                    pPosition(iPage).pTop += .mGetChildTop(Me)

                End With

            End If

        End Sub

#End Region

#End Region

#Region "Draw"

        ''' <summary>
        ''' The background is painted before the border so the border lines stay visible on top of
        ''' the fill. A given iPosition shifts the drawing by that offset from the control's page
        ''' position, which is how repeated copies are placed.
        ''' </summary>
        Protected Friend Overridable Sub mDraw(iPage As Page, Optional iPosition As Position = Nothing)

            mDrawBackground(iPage, iPosition)

            mDrawBorder(iPage, iPosition)

        End Sub

        Protected Friend Overridable Sub mDrawBackground(iPage As Page, Optional iPosition As Position = Nothing)

            ' An empty background colour means no fill is drawn.
            If Not pLayout.pBackgroundColor.IsEmpty Then

                Dim lPosition As Position = New Position()

                lPosition.pLeft = pPosition(iPage).pLeft + If(iPosition Is Nothing, 0, iPosition.pLeft)

                lPosition.pTop = pPosition(iPage).pTop + If(iPosition Is Nothing, 0, iPosition.pTop)

                Dim lRectangle As PdfSharp.Drawing.XRect = New PdfSharp.Drawing.XRect(lPosition.pPointF.X, lPosition.pPointF.Y, pSize.pSizeF.Width, pSize.pSizeF.Height)

                ' Only the red, green and blue parts of the layout colour are passed on, so the
                ' fill is drawn opaque.
                Dim lBrush As PdfSharp.Drawing.XSolidBrush = New PdfSharp.Drawing.XSolidBrush(PdfSharp.Drawing.XColor.FromArgb(pLayout.pBackgroundColor.R, pLayout.pBackgroundColor.G, pLayout.pBackgroundColor.B))

                iPage.pPdfGraphics.DrawRectangle(lBrush, lRectangle)

            End If

        End Sub

        Protected Friend Overridable Sub mDrawBorder(iPage As Page, Optional iPosition As Position = Nothing)

            ' Nothing is drawn when no border colour is set, even if sides are switched on.
            If Not pLayout.pBorderColor.IsEmpty Then

                Dim lPosition As Position = New Position()

                lPosition.pLeft = pPosition(iPage).pLeft + If(iPosition Is Nothing, 0, iPosition.pLeft)

                lPosition.pTop = pPosition(iPage).pTop + If(iPosition Is Nothing, 0, iPosition.pTop)

                ' The four points are the top-left, top-right, bottom-left and bottom-right
                ' corners of the control box; each enabled side joins two of them with a 0.1 wide
                ' line.
                Dim lP1 As PdfSharp.Drawing.XPoint = New PdfSharp.Drawing.XPoint(lPosition.pPointF.X, lPosition.pPointF.Y)

                Dim lP2 As PdfSharp.Drawing.XPoint = New PdfSharp.Drawing.XPoint(lPosition.pPointF.X + pSize.pSizeF.Width, lPosition.pPointF.Y)

                Dim lP3 As PdfSharp.Drawing.XPoint = New PdfSharp.Drawing.XPoint(lPosition.pPointF.X, lPosition.pPointF.Y + pSize.pSizeF.Height)

                Dim lP4 As PdfSharp.Drawing.XPoint = New PdfSharp.Drawing.XPoint(lPosition.pPointF.X + pSize.pSizeF.Width, lPosition.pPointF.Y + pSize.pSizeF.Height)

                Dim lPen As PdfSharp.Drawing.XPen = New PdfSharp.Drawing.XPen(PdfSharp.Drawing.XColor.FromArgb(pLayout.pBorderColor.R, pLayout.pBorderColor.G, pLayout.pBorderColor.B), 0.1)

                If pLayout.pBorderTopYN Then

                    iPage.pPdfGraphics.DrawLine(lPen, lP1, lP2)

                End If

                If pLayout.pBorderRightYN Then

                    iPage.pPdfGraphics.DrawLine(lPen, lP2, lP4)

                End If

                If pLayout.pBorderBottomYN Then

                    iPage.pPdfGraphics.DrawLine(lPen, lP3, lP4)

                End If

                If pLayout.pBorderLeftYN Then

                    iPage.pPdfGraphics.DrawLine(lPen, lP1, lP3)

                End If

            End If

        End Sub

#End Region

#Region "GetRepeatMode"

        ''' <summary>
        ''' A NOTSET mode is settled by walking up the parents until one sets a mode. If none does,
        ''' NOTSET is returned and Document.mDraw treats the control as a normal, non-repeating one.
        ''' </summary>
        Protected Friend Function mGetRepeatMode() As ERepeatMode

            Dim lRepeatMode As ERepeatMode = Me._repeatMode

            If lRepeatMode = ERepeatMode.NOTSET And Not Me._parent Is Nothing Then

                lRepeatMode = Me._parent.mGetRepeatMode()

            End If

            Return lRepeatMode

        End Function

#End Region

#End Region

#End Region

#Region "Public"

#Region "Properties"

#Region "pLayout"

        Public Property pLayout As Layout Implements IControl.pLayout
            Get

                Return _layout

            End Get
            Set(value As Layout)

                _layout = value

            End Set
        End Property

#End Region

#Region "pParent"

        Public Property pParent As IControl
            Get

                Return _parent

            End Get
            Set(value As IControl)

                _parent = value

            End Set
        End Property

#End Region

#Region "pHeight"

        Public Property pHeight As Unit Implements IControl.pHeight
            Get

                Return _height

            End Get
            Set(value As Unit)

                _height = value

            End Set
        End Property

#End Region

#Region "pWidth"

        Public Property pWidth As Unit Implements IControl.pWidth
            Get

                Return _width

            End Get
            Set(value As Unit)

                _width = value

            End Set
        End Property

#End Region

#Region "pRepeatMode"

        Public Property pRepeatMode As ERepeatMode Implements IControl.pRepeatMode
            Get

                Return _repeatMode

            End Get
            Set(value As ERepeatMode)

                _repeatMode = value

            End Set
        End Property

#End Region

#Region "pSize"

        ''' <summary>
        ''' Reading the size works it out on first access, so callers never see it unset.
        ''' </summary>
        Public ReadOnly Property pSize As Size Implements IControl.pSize
            Get

                mInitSize()

                Return _size

            End Get
        End Property

#End Region

#Region "pPosition"

        ''' <summary>
        ''' The first read for a page works out and stores this control's position on that page.
        ''' </summary>
        Public ReadOnly Property pPosition(iPage As Page) As Position
            Get

                mInitPosition(iPage)

                Return _positions(iPage)

            End Get
        End Property

#End Region

#Region "pPage"

        Public Property pPage As Position
            Get

                Return _page

            End Get
            Set(value As Position)

                _page = value

            End Set
        End Property

#End Region

#Region "pRepeat"

        Public ReadOnly Property pRepeat As IDictionary(Of Integer, IList(Of Position))
            Get

                Return _repeat

            End Get
        End Property

#End Region

#Region "pDocument"

        Public ReadOnly Property pDocument As Document
            Get

                Return mGetDocument()

            End Get
        End Property

#End Region

#End Region

#End Region

    End Class

End Namespace
