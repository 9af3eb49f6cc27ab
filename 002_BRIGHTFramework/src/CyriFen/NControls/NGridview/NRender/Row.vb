Imports BRIGHT_Framework.NControls.NGridview.NEnums
Imports BRIGHT_Framework.NControls.NGridview.NModels
Imports BRIGHT_Framework.NControls.NGridview.NRender.NRows
Imports BRIGHT_Framework.NReport.NControls

Namespace BRIGHT_Framework.NControls.NGridview.NRender

''' <summary>
''' A row is a list of cells. Parent and child links form the group hierarchy.
''' </summary>
Public Class Row : Inherits List(Of Cell)

    ' ================================================
    ' =============== Variables & Properties
    ' ================================================

    Private _guid As String = Guid.NewGuid.ToString
    ''' <summary>
    ''' Holds a row of cells for the grid and places it in a parent–child tree. Its kind is fixed at
    ''' construction from the runtime subclass, and a parent given to the constructor links both
    ''' ways. mIsVisibleYN reads the expanded state of the parent group. Converting to a TableRow
    ''' keeps only cells with no column or whose column has pVisibleCsvYN set, in their existing
    ''' order.
    ''' </summary>
    Private _type As ERowType
    Private _table As Table
    Private _parentRow As Row
    ''' <summary>
    ''' Created with the row so that a child's constructor can append to it at once.
    ''' </summary>
    Private _childRows As IList(Of Row) = New List(Of Row)
    Private _color As Color
    Private _layout As Layout


    ' ================================================
    ' =============== Constructor
    ' ================================================

    Public Sub New(iTable As Table, Optional iParentRow As Row = Nothing)

        'initialize
        _table = iTable
        ' A row given a parent always adds itself to that parent's child list, even if the caller
        ' later discards it.
        If iParentRow IsNot Nothing Then
            _parentRow = iParentRow
            ' Children are appended in construction order, which is the order pChildRows returns
            ' them.
            iParentRow.pChildRows.Add(Me)
        End If

        'type
        Select Case True
            ' TypeOf Me checks the runtime subclass even inside this base constructor. Cases are
            ' tried top to bottom and the first match wins. A row matching none keeps the default
            ' ERowType value.
            Case TypeOf Me Is Header
                _type = ERowType.HEADER
            Case TypeOf Me Is NRows.Group
                _type = ERowType.GROUP
            Case TypeOf Me Is Record
                _type = ERowType.RECORD
            Case TypeOf Me Is Footer
                _type = ERowType.FOOTER
        End Select

    End Sub


    ' ================================================
    ' =============== Operators
    ' ================================================

    Public Shared Widening Operator CType(iTableRow As Row) As TableRow

        'result
        Dim resultRow = New TableRow

        'between visible columns
        For Each rowCell In iTableRow

            'visible
            If rowCell.pColumn Is Nothing OrElse
               rowCell.pColumn.pVisibleCsvYN Then

                'add
                resultRow.mAdd(CType(rowCell, TableCell))

            End If
        Next

        'result
        Return resultRow

    End Operator


    ' ================================================
    ' =============== Methods
    ' ================================================

    Protected Friend Function mIsVisibleYN() As Boolean
        ' Rows with no parent, or whose parent is not a group, count as visible.
        Dim visibleYN = True
        If _parentRow IsNot Nothing Then
            If TypeOf _parentRow Is NRows.Group Then
                ' Only the direct parent group is checked, not ancestors. pExpandedYN must hold a
                ' value here, or .Value throws.
                visibleYN = CType(_parentRow, NRows.Group).pExpandedYN.Value
            End If
        End If
        Return visibleYN
    End Function


    ' ================================================
    ' =============== Properties
    ' ================================================

    Public ReadOnly Property pGuid As String
        Get
            Return _guid
        End Get
    End Property

    ''' <summary>
    ''' Set only in the constructor, so it cannot fall out of step with the subclass.
    ''' </summary>
    Public ReadOnly Property pType As ERowType
        Get
            Return _type
        End Get
    End Property

    ''' <summary>
    ''' Changing the table here does not update the table of parent or child rows.
    ''' </summary>
    Public Property pTable As Table
        Set(value As Table)
            _table = value
        End Set
        Get
            Return _table
        End Get
    End Property

    Public ReadOnly Property pParentRow As Row
        Get
            Return _parentRow
        End Get
    End Property

    ''' <summary>
    ''' Returns the live list itself. Adding a row through it does not set that row's pParentRow,
    ''' unlike passing the parent to the constructor.
    ''' </summary>
    Public ReadOnly Property pChildRows As IList(Of Row)
        Get
            Return _childRows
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

    Public Property pLayout As Layout
        Set(value As Layout)
            _layout = value
        End Set
        Get
            Return _layout
        End Get
    End Property

End Class

End Namespace
