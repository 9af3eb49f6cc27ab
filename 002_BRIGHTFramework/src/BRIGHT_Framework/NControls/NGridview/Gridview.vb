' Holds the configuration and data of a grid web control and builds its render table on demand.
' Groups and columns get a reference back to the grid when they are assigned. A group key is
' formed by joining each group's key value for a record with underscores, and mGetGroupRecords
' uses these keys to collect the records under one group. The render table is created lazily by
' mGetTable and cached in _table. mReload, a new data source, or a change of sort column or
' direction discards it, so the next read of pTable rebuilds it and raises eTableChanged.
Imports BRIGHT_Framework.NControls.NGridview.NModels
Imports BRIGHT_Framework.NControls.NGridview.NCollections
Imports BRIGHT_Framework.NControls.NGridview.NEnums
Imports BRIGHT_Framework.NControls.NGridview.NRender

Namespace BRIGHT_Framework.NControls.NGridview
Public Class Gridview
    Inherits System.Web.UI.WebControls.Panel
    Implements System.Web.UI.INamingContainer

    Public Sub New()
    End Sub

#Region "Events"
    '------------------------------------------------------------
    'EVENTS
    '------------------------------------------------------------
    Public Event eTableChanged()
#End Region

#Region "Public Methods"
    '------------------------------------------------------------
    'PUBLIC METHODS
    '------------------------------------------------------------
    Public Sub mReload()
        ' Only discards the cached table. The rebuild happens on the next pTable read, so repeated
        ' calls cost nothing until then.
        _table = Nothing
    End Sub

    ''' <summary>
    ''' Builds a record's key by joining the key value of each group in pGroups, in collection
    ''' order. When iGroup is given, the loop stops after that group and gives the key up to that
    ''' level. With groups for country and region and a record valued NL and 5, the full key is NL_5
    ''' and the key up to the first group is NL. An empty group collection yields an empty string.
    ''' </summary>
    Public Function mGetGroupKey(ByVal iObject As Object, Optional ByVal iGroup As BRIGHT_Framework.NControls.NGridview.NModels.Group = Nothing) As String
        Dim vResult As String = ""
        For Each vGroup As BRIGHT_Framework.NControls.NGridview.NModels.Group In pGroups
            ' The separator goes in only when vResult already has content, so the key never starts
            ' with an underscore.
            vResult += If(vResult.Length > 0, "_", "")
            vResult = vResult & vGroup.mGetGroupKeyValue(iObject)
            ' Compared by reference, so iGroup must be the same instance held in pGroups. A
            ' Nothing iGroup never matches, and all groups are used.
            If iGroup Is vGroup Then Exit For
        Next

        Return vResult
    End Function

    ''' <summary>
    ''' Returns a new list of the data-source records whose full group key equals iKey or extends it
    ''' with further group levels, kept in data-source order.
    ''' </summary>
    Public Function mGetGroupRecords(ByVal iKey As String) As IList(Of Object)
        Dim vResult As New List(Of Object)

        ' A null or empty key yields an empty list rather than every record.
        If Not String.IsNullOrEmpty(iKey) Then
            For Each vObject As Object In pDataSource
                ' The key must match whole group values, so key "NL_5" matches records keyed
                ' "NL_5" or "NL_5_x", but not "NL_50_x".
                Dim vKey As String = mGetGroupKey(vObject)
                If vKey = iKey OrElse vKey.StartsWith(iKey & "_") Then
                    vResult.Add(vObject)
                End If
            Next
        End If

        Return vResult
    End Function

    ''' <summary>
    ''' Maps a color scheme value to the matching stored Color. Any other enum value, or a scheme
    ''' whose color was never set, gives Nothing.
    ''' </summary>
    Protected Friend Function mGetColor(ByVal iColorSchema As BRIGHT_Framework.NControls.NGridview.NEnums.EColorSchema) As BRIGHT_Framework.NControls.NGridview.NModels.Color
        Dim vColor As BRIGHT_Framework.NControls.NGridview.NModels.Color = Nothing

        Select Case iColorSchema
            Case BRIGHT_Framework.NControls.NGridview.NEnums.EColorSchema.HEADER
                vColor = _headerColor
            Case BRIGHT_Framework.NControls.NGridview.NEnums.EColorSchema.GROUP
                vColor = _groupColor
            Case BRIGHT_Framework.NControls.NGridview.NEnums.EColorSchema.RECORD
                vColor = _recordColor
            Case BRIGHT_Framework.NControls.NGridview.NEnums.EColorSchema.FOOTER
                vColor = _footerColor
        End Select

        Return vColor
    End Function
#End Region

#Region "Private Methods"
    '------------------------------------------------------------
    'PRIVATE METHODS
    '------------------------------------------------------------
    Private Function mGetTable() As BRIGHT_Framework.NControls.NGridview.NRender.Table
        ' Builds the table only when the cache was cleared or never filled.
        If _table Is Nothing Then
            _table = New BRIGHT_Framework.NControls.NGridview.NRender.Table(Me, False)
            ' The event fires after _table is assigned, so a handler that reads pTable gets this
            ' same instance instead of triggering another build.
            RaiseEvent eTableChanged()
        End If

        Return _table
    End Function

#End Region

#Region "Public Properties"
    '------------------------------------------------------------
    'PUBLIC PROPERTIES
    '------------------------------------------------------------
    Public Overridable Property pGroups As BRIGHT_Framework.NControls.NGridview.NCollections.Groups
        Set(value As BRIGHT_Framework.NControls.NGridview.NCollections.Groups)
            _groups = value
            ' Sets the collection's back-reference to this grid. The value is dereferenced here,
            ' so it must not be Nothing.
            _groups.pGridview = Me
        End Set
        Get
            Return _groups
        End Get
    End Property

    Public Overridable Property pColumns As BRIGHT_Framework.NControls.NGridview.NCollections.Columns
        Set(value As BRIGHT_Framework.NControls.NGridview.NCollections.Columns)
            _columns = value
            ' Same back-reference as for pGroups, so the value must not be Nothing.
            _columns.pGridview = Me
        End Set
        Get
            Return _columns
        End Get
    End Property

    Public Property pHeaderColor As BRIGHT_Framework.NControls.NGridview.NModels.Color
        Set(value As BRIGHT_Framework.NControls.NGridview.NModels.Color)
            _headerColor = value
        End Set
        Get
            Return _headerColor
        End Get
    End Property

    Public Property pGroupColor As BRIGHT_Framework.NControls.NGridview.NModels.Color
        Set(value As BRIGHT_Framework.NControls.NGridview.NModels.Color)
            _groupColor = value
        End Set
        Get
            Return _groupColor
        End Get
    End Property

    Public Property pGroupFontBoldFunction As Gridview.DGroupFontBold
        Set(value As Gridview.DGroupFontBold)
            _groupFontBoldFunction = value
        End Set
        Get
            Return _groupFontBoldFunction
        End Get
    End Property

    Public Property pGroupTotalOnBottomYN As Boolean
        Set(value As Boolean)
            _groupTotalOnBottomYN = value
        End Set
        Get
            Return _groupTotalOnBottomYN
        End Get
    End Property

    Public Property pGroupTotalTitleCustom As String
        Set(value As String)
            _groupTotalTitleCustom = value
        End Set
        Get
            Return _groupTotalTitleCustom
        End Get
    End Property

    Public Property pRecordColor As BRIGHT_Framework.NControls.NGridview.NModels.Color
        Set(value As BRIGHT_Framework.NControls.NGridview.NModels.Color)
            _recordColor = value
        End Set
        Get
            Return _recordColor
        End Get
    End Property

    Public Property pRecordFontBoldFunction As Gridview.DRecordFontBold
        Set(value As Gridview.DRecordFontBold)
            _recordFontBoldFunction = value
        End Set
        Get
            Return _recordFontBoldFunction
        End Get
    End Property

    Public Property pRecordFontColorFunction As Gridview.DRecordFontColor
        Set(value As Gridview.DRecordFontColor)
            _recordFontColorFunction = value
        End Set
        Get
            Return _recordFontColorFunction
        End Get
    End Property

    Public Property pRecordCssClassFunction As Gridview.DRecordCssClass
        Set(value As Gridview.DRecordCssClass)
            _recordCssClassFunction = value
        End Set
        Get
            Return _recordCssClassFunction
        End Get
    End Property

    Public Property pFooterColor As BRIGHT_Framework.NControls.NGridview.NModels.Color
        Set(value As BRIGHT_Framework.NControls.NGridview.NModels.Color)
            _footerColor = value
        End Set
        Get
            Return _footerColor
        End Get
    End Property

    Public Property pFooterTotalEnabledYN As Boolean
        Set(value As Boolean)
            _footerTotalYN = value
        End Set
        Get
            Return _footerTotalYN
        End Get
    End Property

    Public Property pFooterTotalOnTopYN As Boolean
        Set(value As Boolean)
            _footerTotalOnTopYN = value
        End Set
        Get
            Return _footerTotalOnTopYN
        End Get
    End Property

    Public Property pFooterTitleCustom As String
        Set(value As String)
            _footerTitleCustom = value
        End Set
        Get
            Return _footerTitleCustom
        End Get
    End Property

    <Obsolete("Gebruik pFooterTitleCustom.")>
    Public Property pFooterTotalLabel As String
        Set(value As String)
            ' Passes through to pFooterTitleCustom, so both names read and write the same stored
            ' title.
            pFooterTitleCustom = value
        End Set
        Get
            Return pFooterTitleCustom
        End Get
    End Property

    Public Overridable Property pDataSource As IList
        Set(value As IList)
            ' Clears the cached table on every assignment, even when the same list is assigned
            ' again, so the next pTable read rebuilds from this data.
            _table = Nothing
            _dataSource = value
        End Set
        Get
            Return _dataSource
        End Get
    End Property

    Public Property pOrderByColumn As NModels.Column
        Set(value As NModels.Column)
            ' Compared by reference, so reassigning the same column keeps the cached table.
            If Not value Is _orderByColumn Then
                _table = Nothing
                _orderByColumn = value
            End If
        End Set
        Get
            Return _orderByColumn
        End Get
    End Property

    Public Property pOrderByDirection As BRIGHT_Framework.NControls.NGridview.NEnums.EOrderByDirection
        Set(value As BRIGHT_Framework.NControls.NGridview.NEnums.EOrderByDirection)
            ' Only a different direction clears the cached table.
            If Not value = _orderByDirection Then
                _table = Nothing
                _orderByDirection = value
            End If
        End Set
        Get
            Return _orderByDirection
        End Get
    End Property

    Public ReadOnly Property pTable As BRIGHT_Framework.NControls.NGridview.NRender.Table
        Get
            ' A read may build a new table if the cache was cleared since the last read.
            Return mGetTable()
        End Get
    End Property
#End Region

#Region "Attributes"
    '------------------------------------------------------------
    'ATTRIBUTES
    '------------------------------------------------------------
    Private _groups As New BRIGHT_Framework.NControls.NGridview.NCollections.Groups
    Private _columns As New BRIGHT_Framework.NControls.NGridview.NCollections.Columns
    Private _headerColor As BRIGHT_Framework.NControls.NGridview.NModels.Color
    Private _groupColor As BRIGHT_Framework.NControls.NGridview.NModels.Color
    Private _groupFontBoldFunction As DGroupFontBold
    Private _groupTotalOnBottomYN As Boolean = False
    ''' <summary>
    ''' The default subtotal title comes from ValteVio.Language.GENERAL_SUBTOTAL until
    ''' pGroupTotalTitleCustom replaces it.
    ''' </summary>
    Private _groupTotalTitleCustom As String = ValteVio.Language.GENERAL_SUBTOTAL
    Private _recordColor As BRIGHT_Framework.NControls.NGridview.NModels.Color
    Private _recordFontBoldFunction As DRecordFontBold
    Private _recordFontColorFunction As DRecordFontColor
    Private _recordCssClassFunction As DRecordCssClass
    Private _footerColor As BRIGHT_Framework.NControls.NGridview.NModels.Color
    Private _footerTotalYN As Boolean
    ''' <summary>
    ''' Footer totals are placed on top unless this is set False.
    ''' </summary>
    Private _footerTotalOnTopYN As Boolean = True
    ''' <summary>
    ''' The default footer title comes from ValteVio.Language.GENERAL_TOTAL and is shared by
    ''' pFooterTitleCustom and pFooterTotalLabel.
    ''' </summary>
    Private _footerTitleCustom As String = ValteVio.Language.GENERAL_TOTAL
    Private _dataSource As IList
    Private _orderByColumn As NModels.Column
    Private _orderByDirection As BRIGHT_Framework.NControls.NGridview.NEnums.EOrderByDirection
    ''' <summary>
    ''' Cached render table. Nothing means mGetTable must build a new one on its next call.
    ''' </summary>
    Private _table As BRIGHT_Framework.NControls.NGridview.NRender.Table

    ''' <summary>
    ''' Callback that decides bold text for a group, given that group and a data-source list.
    ''' </summary>
    Public Delegate Function DGroupFontBold(ByVal iGroup As BRIGHT_Framework.NControls.NGridview.NModels.Group, ByVal iDataSource As IList) As Boolean
    ''' <summary>
    ''' The per-record callbacks each receive one data-source object and return, in turn, whether it
    ''' is bold, its font color, or its CSS class.
    ''' </summary>
    Public Delegate Function DRecordFontBold(ByVal iObject As Object) As Boolean
    Public Delegate Function DRecordFontColor(ByVal iObject As Object) As String
    Public Delegate Function DRecordCssClass(ByVal iObject As Object) As String
#End Region

End Class
End Namespace
