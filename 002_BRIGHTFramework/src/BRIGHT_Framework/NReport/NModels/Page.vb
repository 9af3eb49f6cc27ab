' Wraps one PDF page of a document together with the controls assigned to it. Building a page at
' once adds a PdfSharp page to the document's PDF, applies the document orientation and opens the
' graphics object that controls draw through. After all normal content is placed, mDrawRepeat
' draws the controls whose repeat mode puts them on this page, plus any extra copies stored in
' their pRepeat offsets.
Imports BRIGHT_Framework.NControls.NBase.NEnums
Imports BRIGHT_Framework.NControls.NBase.NModels
Imports BRIGHT_Framework.NReport.NEnums

Namespace BRIGHT_Framework.NReport.NModels

    ''' <summary>
    ''' Page class.
    ''' </summary>
    ''' <remarks>
    ''' Page is part of document.<br/>
    ''' Is a list of controls with own property like orientation and page number.<br/>
    ''' </remarks>
    Public Class Page
        Inherits List(Of Control)

#Region "Attributes"

        Private _document As Document
        Private _pageNumber As Integer
        Private _pdfPage As PdfSharp.Pdf.PdfPage
        Private _pdfGraphics As PdfSharp.Drawing.XGraphics

#End Region

#Region "Methods"

#Region "Private"

#Region "mInitPdf"

        Private Sub mInitPdf()

            ' The orientation is set before the graphics object is opened, so the page size read
            ' through pPdfGraphics already matches it; any orientation value other than the two
            ' handled keeps the PDF page's default.
            Me._pdfPage = Me._document.pPdfDocument.AddPage()

            Select Case Me._document.pOrientation

                Case EOrientation.LANDSCAPE

                    Me._pdfPage.Orientation = PdfSharp.PageOrientation.Landscape

                Case EOrientation.PORTRAIT

                    Me._pdfPage.Orientation = PdfSharp.PageOrientation.Portrait

            End Select

            Me._pdfGraphics = PdfSharp.Drawing.XGraphics.FromPdfPage(Me._pdfPage)

        End Sub

#End Region

#End Region

#Region "Protected Internal"

#Region "mDrawRepeat"

        Protected Friend Sub mDrawRepeat()

            ' Page numbers start at 1; in a one-page document the page is both first and last, so
            ' FIRST and LAST controls both appear on it.
            Dim lIsFirst As Boolean = Me._pageNumber = 1

            Dim lIsLast As Boolean = Me._document.pPageCount = Me._pageNumber

            For Each lElement As Control In (From e As Control In Me._document.mGetAllControls()
                                             Where (lIsFirst AndAlso e.mGetRepeatMode() = ERepeatMode.FIRST) Or
                                                   (lIsLast AndAlso e.mGetRepeatMode() = ERepeatMode.LAST) Or
                                                   (e.mGetRepeatMode() = ERepeatMode.ALL)
                                             Select e).ToList()

                ' Each matching control is drawn at its own position, then once more for every
                ' offset stored under this page's zero-based index; page 2, for example, reads key
                ' 1.
                lElement.mDraw(Me)

                If lElement.pRepeat.ContainsKey(Me._pageNumber - 1) Then

                    For Each lPosition In lElement.pRepeat(Me._pageNumber - 1)

                        lElement.mDraw(Me, lPosition)

                    Next

                End If

            Next

        End Sub

#End Region

#End Region

#End Region

#Region "Properties"

#Region "pPdfPage"

        Public Property pPdfPage As PdfSharp.Pdf.PdfPage
            Get

                Return Me._pdfPage

            End Get
            Set(value As PdfSharp.Pdf.PdfPage)

                Me._pdfPage = value

            End Set
        End Property

#End Region

#Region "pPdfGraphics"

        Public Property pPdfGraphics As PdfSharp.Drawing.XGraphics
            Get

                Return Me._pdfGraphics

            End Get
            Set(value As PdfSharp.Drawing.XGraphics)

                Me._pdfGraphics = value

            End Set
        End Property

#End Region

#Region "pDocument"

        Public ReadOnly Property pDocument As Document
            Get

                Return Me._document

            End Get
        End Property

#End Region

#Region "pPageNumber"

        Public ReadOnly Property pPageNumber As Integer
            Get

                Return _pageNumber

            End Get
        End Property

#End Region

#End Region

#Region "Constructors"

        ''' <summary>
        ''' The PDF page is created during construction, so every Page object adds one page to the
        ''' output.
        ''' </summary>
        Public Sub New(iDocument As Document, iPageNumber As Integer)

            Me._document = iDocument

            Me._pageNumber = iPageNumber

            mInitPdf()

        End Sub

#End Region

    End Class

End Namespace
