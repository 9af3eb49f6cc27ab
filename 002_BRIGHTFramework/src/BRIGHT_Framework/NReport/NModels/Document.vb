' Acts as the root control, owning the PdfSharp document and the pages made from it. mSave first
' sizes the root to the PDF page size. Then mDraw places every non-repeating control on the page
' keyed by its pPage and draws it. After that each page draws the controls that repeat on first,
' last or all pages, and finally the PDF is written to the given path. Pages are created on demand
' and numbered in the order their keys are first seen.
Imports BRIGHT_Framework.NControls.NBase.NEnums
Imports BRIGHT_Framework.NControls.NBase.NModels
Imports BRIGHT_Framework.NReport.NEnums
Imports BRIGHT_Framework.NReport.NInterfaces

Namespace BRIGHT_Framework.NReport.NModels

    ''' <summary>
    ''' Document class.
    ''' </summary>
    ''' <remarks>
    ''' This is base model to render html in pdf.<br/>
    ''' HTML structure is referenced and implemented as much as possible.<br/>
    ''' </remarks>
    Public Class Document
        Inherits Collection(Of Control)

#Region "Attributes"

        Private _orientation As EOrientation
        Private _pdfDocument As PdfSharp.Pdf.PdfDocument
        ''' <summary>
        ''' Pages keyed by a left-top string built from a control's pPage.
        ''' </summary>
        Private _pages As IDictionary(Of String, Page) = New Dictionary(Of String, Page)

#End Region

#Region "Methods"

#Region "Private"

#Region "mGetPage"

        Private Function mGetPage(iPosition As Position) As Page

            ' The key joins the two coordinates, so Position(0, 1) becomes "0-1". An unseen key
            ' creates the next page, numbered Count + 1, and building that page also adds a PDF
            ' page.
            Dim lKey As String = CType(iPosition.pLeft, String) & "-" & CType(iPosition.pTop, String)

            If Not _pages.ContainsKey(lKey) Then

                _pages.Add(lKey, New Page(Me, _pages.Count + 1))

            End If

            Return _pages(lKey)

        End Function

#End Region

#End Region

#Region "Protected Internal"

#Region "pPdfDocument"

        Protected Friend ReadOnly Property pPdfDocument As PdfSharp.Pdf.PdfDocument
            Get

                Return _pdfDocument

            End Get
        End Property

#End Region

#Region "mInit"

        Protected Friend Overrides Sub mInit()

            ' Reading pPageSize creates page "0-0" if needed, so the first page exists and the
            ' root takes its height and width before the base sizing runs.
            pHeight = pPageSize.Height

            pWidth = pPageSize.Width

            MyBase.mInit()

        End Sub

#End Region

#Region "mDraw"

        Protected Friend Sub mDraw()

            'init controls list
            For Each lElement As Control In (From e As Control In mGetAllControls() Where e.mGetRepeatMode() = ERepeatMode.NOTSET Select e).ToList()

                mGetPage(lElement.pPage).Add(lElement)

                lElement.mDraw(_pages.Values.LastOrDefault())

            Next

            ' Repeating controls are drawn only after every normal control has made its pages, so
            ' the page count is final when each page checks whether it is the last.
            For Each lPage As Page In _pages.Values

                lPage.mDrawRepeat()

            Next

        End Sub

#End Region

#End Region

#End Region

#Region "Public"

#Region "Property"

#Region "pOrientation"

        Public Property pOrientation As EOrientation
            Get

                Return _orientation

            End Get
            Set(value As EOrientation)

                _orientation = value

            End Set
        End Property

#End Region

#Region "pPageSize"

        Public ReadOnly Property pPageSize As PdfSharp.Drawing.XSize
            Get

                Return mGetPage(New Position(0, 0)).pPdfGraphics.PageSize

            End Get
        End Property

#End Region

#Region "pPageCount"

        Public ReadOnly Property pPageCount As Integer
            Get

                Return _pages.Count

            End Get
        End Property

#End Region

#End Region

#Region "Methods"

#Region "Save"

        Public Sub mSave(iPath As String)

            mInit()

            mDraw()

            _pdfDocument.Save(iPath)

        End Sub

#End Region

#End Region

#End Region

#Region "Constructors"

        Sub New()

            MyBase.New(ERepeatDirection.VERTICAL)

            _pdfDocument = New PdfSharp.Pdf.PdfDocument

        End Sub

#End Region

    End Class

End Namespace
