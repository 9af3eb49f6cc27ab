' Represents one cell of a rendered grid row, linked to its row and optionally to a group, a
' column and a data object, together with color, layout, span and content. Font color, bold and
' CSS class are worked out lazily: the first read of pFontColor, pFontBold or pCssClass runs mInit
' once, which consults the row kind, the record's target state and the delegates on the group and
' gridview. Because those results are cached, pColor, pLayout, pObject, pColumn and pGroup must be
' set before any of those three properties is read. The widening conversion turns a cell into a
' report TableCell with a percentage width and a label holding the content.
Imports BRIGHT_Framework.BS_Web.BS_Basic.Range
Imports BRIGHT_Framework.NControls.NBase.NEnums
Imports BRIGHT_Framework.NControls.NGridview.NEnums
Imports BRIGHT_Framework.NControls.NGridview.NModels
Imports BRIGHT_Framework.NReport.NControls

Namespace BRIGHT_Framework.NControls.NGridview.NRender

''' <summary>
''' Row is enumerable over its cells, which the width calculation relies on.
''' </summary>
Public Class Cell

    ' ================================================
    ' =============== Variables & Properties
    ' ================================================

    Private _row As Row
    Private _group As Group
    Private _column As Column
    Private _object As Object
    Private _cellType As ECellType
    Private _layout As Layout
    Private _color As Color
    ''' <summary>
    ''' Defaults to one column; footer and group rows widen it to merge cells.
    ''' </summary>
    Private _columnSpan As Integer = 1

    ''' <summary>
    ''' Converted with CStr when the cell becomes a TableCell.
    ''' </summary>
    Private _content As Object

    'class/style
    Private _initialized As Boolean = False
    Private _fontColor As System.Drawing.Color
    Private _fontBold As Boolean?
    Private _cssClass As String


    ' ================================================
    ' =============== Constructor
    ' ================================================

    Public Sub New(iRow As Row, iGroup As Group)
        _row = iRow
        _group = iGroup
    End Sub
    Public Sub New(iRow As Row, iGroup As Group, iColumn As Column)
        _row = iRow
        _group = iGroup
        _column = iColumn
    End Sub
    ''' <summary>
    ''' For cells tied only to a column; the group stays Nothing.
    ''' </summary>
    Public Sub New(iRow As Row, iColumn As Column)
        _row = iRow
        _column = iColumn
    End Sub


    ' ================================================
    ' =============== Operators
    ' ================================================

    Public Shared Widening Operator CType(iTableCell As Cell) As TableCell

        'initialize
        Dim resultCell = New TableCell

        'column width
        Try

            'dataColumn & width pixel
            If iTableCell.pColumn IsNot Nothing Then
                If iTableCell.pColumn.pWidth.pType = EUnitType.PIXEL Then

                    Dim sumColumnWidthPercentages = CDec(iTableCell.pRow.Where(Function(q As Cell) q.pColumn IsNot Nothing).Select(Function(q As Cell) q.pColumn.pWidth.pValue).Sum())
                    resultCell.pWidth = System.Web.UI.WebControls.Unit.Percentage(CDec(iTableCell.pColumn.pWidth.pValue) / sumColumnWidthPercentages * 100)

                End If
            End If

        Catch
            'nothing
        End Try

        'layout (a column without one keeps the report's default) & content
        If iTableCell.pLayout IsNot Nothing Then resultCell.pLayout = iTableCell.pLayout
        Dim tableLabel = New Label
        ' CStr of Nothing gives an empty string, so an empty cell still gets a label.
        tableLabel.pText = CStr(iTableCell.pContent)
        resultCell.mAdd(tableLabel)

        'result
        Return resultCell

    End Operator


    ' ================================================
    ' =============== Methods
    ' ================================================

    Private Sub mInit()
        ' Color, then bold, then CSS class; each step only fills a value that is still unset.
        If Not _initialized Then

            'initialized
            _initialized = True

            'initialize group colors
            mInitFontColor()

            'initialize group bolds
            mInitFontBold()

            'initialize css classes
            mInitCssClass()

        End If
    End Sub

    Private Sub mInitFontColor()
        ' Nothing is computed without a color scheme, and the font color stays Color.Empty.
        If pColor IsNot Nothing Then

            'group
            If TypeOf _row Is NRows.Group Then
                ' The default Color structure equals Color.Empty, which is how "not yet set" is
                ' detected.
                If _fontColor = System.Drawing.Color.Empty Then
                    If pGroup IsNot Nothing Then
                        If pGroup.pGroupFontColorFunction IsNot Nothing Then
                            ' The group function returns an HTML color string for the cell's
                            ' object, for example "#FF0000".
                            _fontColor = System.Drawing.ColorTranslator.FromHtml(pGroup.pGroupFontColorFunction.Invoke(pObject))
                        End If
                    End If
                End If
            End If

            'records
            If TypeOf _row Is NRows.Record Then

                'color by state (established in row record)
                If _fontColor = System.Drawing.Color.Empty Then
                    If pObject IsNot Nothing Then
                        If TypeOf pObject Is ICDataRecord Then

                            'compare & left
                            If TypeOf pObject Is ICDataRecordCompare AndAlso
                                pColumn.pRecordVisibleMember.EndsWith("B") Then

                                'cast
                                Dim dataRecordCompare = CType(pObject, ICDataRecordCompare)

                                'inside target
                                If dataRecordCompare.pInsideTargetB.HasValue Then
                                    If dataRecordCompare.pInsideTargetB.Value Then
                                        _fontColor = System.Drawing.ColorTranslator.FromHtml(pColor.pFontInsideTarget)
                                    End If
                                End If

                                'outside target
                                If dataRecordCompare.pInsideTargetB.HasValue Then
                                    If Not dataRecordCompare.pInsideTargetB.Value Then
                                        _fontColor = System.Drawing.ColorTranslator.FromHtml(pColor.pFontOutsideTarget)
                                    End If
                                End If

                                'normal (right/default)
                            Else

                                'cast
                                Dim dataRecord = CType(pObject, ICDataRecord)

                                'inside target
                                If dataRecord.pInsideTarget.HasValue Then
                                    If dataRecord.pInsideTarget.Value Then
                                        _fontColor = System.Drawing.ColorTranslator.FromHtml(pColor.pFontInsideTarget)
                                    End If
                                End If

                                'outside target
                                If dataRecord.pInsideTarget.HasValue Then
                                    If Not dataRecord.pInsideTarget.Value Then
                                        _fontColor = System.Drawing.ColorTranslator.FromHtml(pColor.pFontOutsideTarget)
                                    End If
                                End If

                            End If
                        End If
                    End If
                End If

                'color by function
                If _fontColor = System.Drawing.Color.Empty Then
                    If pRow.pTable.pGridview.pRecordFontColorFunction IsNot Nothing Then
                        _fontColor = System.Drawing.ColorTranslator.FromHtml(pRow.pTable.pGridview.pRecordFontColorFunction.Invoke(pObject))
                    End If
                End If

            End If
        End If
    End Sub

    Private Sub mInitFontBold()
        ' Bold is only resolved for cells with a layout; without one, or without a gridview
        ' function, it stays Nothing.
        If pLayout IsNot Nothing Then

            'group
            If TypeOf _row Is NRows.Group Then
                If Not _fontBold.HasValue Then
                    If pRow.pTable.pGridview.pGroupFontBoldFunction IsNot Nothing Then
                        ' Group rows pass the group and the group row's pDataSource rather than
                        ' the cell's own object.
                        _fontBold = pRow.pTable.pGridview.pGroupFontBoldFunction.Invoke(pGroup, CType(_row, NRows.Group).pDataSource)
                    End If
                End If
            End If

            'record
            If TypeOf _row Is NRows.Record Then
                If Not _fontBold.HasValue Then
                    If pRow.pTable.pGridview.pRecordFontBoldFunction IsNot Nothing Then
                        _fontBold = pRow.pTable.pGridview.pRecordFontBoldFunction.Invoke(pObject)
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Only record rows get a CSS class; group and footer cells keep whatever _cssClass holds,
    ''' which starts as Nothing.
    ''' </summary>
    Private Sub mInitCssClass()
        If pLayout IsNot Nothing Then

            'record
            If TypeOf _row Is NRows.Record Then
                If String.IsNullOrEmpty(_cssClass) Then
                    If pRow.pTable.pGridview.pRecordCssClassFunction IsNot Nothing Then
                        _cssClass = pRow.pTable.pGridview.pRecordCssClassFunction.Invoke(pObject)
                    End If
                End If
            End If

        End If
    End Sub


    ' ================================================
    ' =============== Properties
    ' ================================================

    Public Property pRow As Row
        Set(value As Row)
            _row = value
        End Set
        Get
            Return _row
        End Get
    End Property

    Public Property pGroup As Group
        Set(value As Group)
            _group = value
        End Set
        Get
            Return _group
        End Get
    End Property

    Public Property pColumn As Column
        Set(value As Column)
            _column = value
        End Set
        Get
            Return _column
        End Get
    End Property

    Public Property pObject As Object
        Set(value As Object)
            _object = value
        End Set
        Get
            Return _object
        End Get
    End Property

    Public Property pCellType As ECellType
        Set(value As ECellType)
            _cellType = value
        End Set
        Get
            Return _cellType
        End Get
    End Property

    Public Property pLayout As Layout
        Set(value As Layout)
            _layout = value
        End Set
        Get
            Return _layout
        End Get
    End Property

    Public Property pColor As Color
        Set(value As Color)
            _color = value
        End Set
        Get
            Return _color
        End Get
    End Property

    Public Property pColumnSpan As Integer
        Set(value As Integer)
            _columnSpan = value
        End Set
        Get
            Return _columnSpan
        End Get
    End Property

    Public Property pContent As Object
        Set(value As Object)
            _content = value
        End Set
        Get
            Return _content
        End Get
    End Property

    ''' <summary>
    ''' Reading this triggers mInit, which also fixes pFontBold and pCssClass.
    ''' </summary>
    Public ReadOnly Property pFontColor As System.Drawing.Color
        Get
            mInit()
            Return _fontColor
        End Get
    End Property

    Public ReadOnly Property pFontBold As Boolean?
        Get
            mInit()
            Return _fontBold
        End Get
    End Property

    Public ReadOnly Property pCssClass As String
        Get
            mInit()
            Return _cssClass
        End Get
    End Property

End Class

End Namespace
