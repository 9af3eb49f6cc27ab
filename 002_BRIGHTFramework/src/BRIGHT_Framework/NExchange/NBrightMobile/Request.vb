' Serializable data for exchange with the mobile side: a Request holds RegiGroup records, and each
' RegiGroup holds RegiGroupItem records. Both record types implement ICloneable as a deep copy.
' RegiGroup.Clone copies its fields through the property setters and clones every item into the
' new group's own list, so the copy shares no item objects with the source. RegiGroup.pSerialno is
' capped at 9999 on set, and every other property stores what it receives. The list properties
' have setters, so callers can swap in a different list, including Nothing.
Namespace BRIGHT_Framework.NExchange.NBrightMobile

''' <summary>
''' Starts with an empty group list, so callers can Add to it straight away.
''' </summary>
<Serializable()>
Public Class Request
    Private _regiGroups As New List(Of NRequest.RegiGroup)

#Region "Properties"
    ''' <summary>
    ''' The setter stores the given list reference without copying it, so later changes to that list
    ''' show here.
    ''' </summary>
    Public Property pRegiGroups As List(Of NRequest.RegiGroup)
        Get
            Return _regiGroups
        End Get
        Set(ByVal value As List(Of NRequest.RegiGroup))
            _regiGroups = value
        End Set
    End Property
#End Region

End Class
End Namespace

Namespace BRIGHT_Framework.NExchange.NBrightMobile.NRequest
''' <summary>
''' Long? and Integer? fields can hold Nothing as well as a number, and Clone carries that through.
''' </summary>
<Serializable()>
Public Class RegiGroup
    Implements ICloneable
    Private _regiGroupId As Integer
    Private _code As String
    Private _description As String
    Private _relationNumber As Long?
    Private _relationName As String
    Private _employeeName As String
    Private _workOrderNumber As String
    Private _stable As String
    Private _section As String
    Private _herdCode As String
    Private _weeknumber As Integer?
    Private _numberOfAnimals As Integer?
    Private _serialno As Integer
    Private _creationDateTime As DateTime
    ''' <summary>
    ''' Starts empty. Clone fills the copy's own list rather than sharing this one.
    ''' </summary>
    Private _regiGroupItems As New List(Of RegiGroupItem)

    ''' <summary>
    ''' Because the copy is built through the property setters, a serial number held in the field
    ''' passes through the 9999 cap again.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim tGroep As New RegiGroup
        tGroep.pRegiGroupId = _regiGroupId
        tGroep.pCode = _code
        tGroep.pDescription = _description
        tGroep.pRelationName = _relationName
        tGroep.pRelationNumber = _relationNumber
        tGroep.pEmployeeName = _employeeName
        tGroep.pWorkOrderNumber = _workOrderNumber
        tGroep.pStable = _stable
        tGroep.pSection = _section
        tGroep.pHerdCode = _herdCode
        tGroep.pWeeknumber = _weeknumber
        tGroep.pNumberOfAnimals = _numberOfAnimals
        tGroep.pSerialno = _serialno
        tGroep.pCreationDateTime = _creationDateTime

        'kopie items
        For Each tItem In _regiGroupItems
            ' Each item is cloned, so editing the copy's items leaves the source untouched. If the
            ' list was set to Nothing, or holds a Nothing item, this loop throws.
            tGroep.pRegiGroupItems.Add(CType(tItem.Clone, NRequest.RegiGroupItem))
        Next

        Return tGroep
    End Function

#Region "Properties"
    Public Property pRegiGroupId As Integer
        Get
            Return _regiGroupId
        End Get
        Set(ByVal value As Integer)
            _regiGroupId = value
        End Set
    End Property
    Public Property pCode As String
        Get
            Return _code
        End Get
        Set(ByVal value As String)
            _code = value
        End Set
    End Property

    Public Property pDescription As String
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property
    Public Property pRelationNumber As Long?
        Get
            Return _relationNumber
        End Get
        Set(ByVal value As Long?)
            _relationNumber = value
        End Set
    End Property
    Public Property pRelationName As String
        Get
            Return _relationName
        End Get
        Set(ByVal value As String)
            _relationName = value
        End Set
    End Property
    Public Property pEmployeeName As String
        Get
            Return _employeeName
        End Get
        Set(ByVal value As String)
            _employeeName = value
        End Set
    End Property
    Public Property pWorkOrderNumber As String
        Get
            Return _workOrderNumber
        End Get
        Set(ByVal value As String)
            _workOrderNumber = value
        End Set
    End Property
    Public Property pStable As String
        Get
            Return _stable
        End Get
        Set(ByVal value As String)
            _stable = value
        End Set
    End Property
    Public Property pSection As String
        Get
            Return _section
        End Get
        Set(ByVal value As String)
            _section = value
        End Set
    End Property
    Public Property pHerdCode As String
        Get
            Return _herdCode
        End Get
        Set(ByVal value As String)
            _herdCode = value
        End Set
    End Property
    Public Property pWeeknumber As Integer?
        Get
            Return _weeknumber
        End Get
        Set(ByVal value As Integer?)
            _weeknumber = value
        End Set
    End Property
    Public Property pNumberOfAnimals As Integer?
        Get
            Return _numberOfAnimals
        End Get
        Set(ByVal value As Integer?)
            _numberOfAnimals = value
        End Set
    End Property
    Public Property pSerialno As Integer
        Get
            Return _serialno
        End Get
        Set(ByVal value As Integer)
            ' Values above 9999 are stored as 9999, e.g. 12345 becomes 9999. Negative values pass
            ' through unchanged.
            _serialno = If(value > 9999, 9999, value)
        End Set
    End Property
    Public Property pCreationDateTime As DateTime
        Get
            Return _creationDateTime
        End Get
        Set(ByVal value As DateTime)
            _creationDateTime = value
        End Set
    End Property
    ''' <summary>
    ''' Replacing the list swaps the reference. Clone then copies whichever list is current at that
    ''' moment.
    ''' </summary>
    Public Property pRegiGroupItems As List(Of RegiGroupItem)
        Get
            Return _regiGroupItems
        End Get
        Set(ByVal value As List(Of RegiGroupItem))
            _regiGroupItems = value
        End Set
    End Property
#End Region
End Class

''' <summary>
''' Leaf record holding only strings and an integer, so Clone is a plain field-by-field copy with no
''' nested objects.
''' </summary>
<Serializable()>
Public Class RegiGroupItem
    Implements ICloneable
    Private _regiGroupItemId As Integer
    Private _scan As String
    Private _tagNumber As String
    Private _tagWorkNumber As String
    Private _baseCountryIso2 As String
    Private _baseInputTypeCode As String
    ''' <summary>
    ''' A string here, unlike RegiGroup's integer serial number, and it has no cap.
    ''' </summary>
    Private _serialno As String
    Private _bloodTube As String

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim tItem As New RegiGroupItem
        tItem.pRegiGroupItemId = _regiGroupItemId
        tItem.pScan = _scan
        tItem.pTagNumber = _tagNumber
        tItem.pTagWorkNumber = _tagWorkNumber
        tItem.pBaseCountryIso2 = _baseCountryIso2
        tItem.pBaseInputTypeCode = _baseInputTypeCode
        tItem.pSerialno = _serialno
        tItem.pBloodTube = _bloodTube
        Return tItem
    End Function

#Region "Properties"
    Public Property pRegiGroupItemId As Integer
        Get
            Return _regiGroupItemId
        End Get
        Set(ByVal value As Integer)
            _regiGroupItemId = value
        End Set
    End Property
    Public Property pScan As String
        Get
            Return _scan
        End Get
        Set(ByVal value As String)
            _scan = value
        End Set
    End Property
    Public Property pTagNumber As String
        Get
            Return _tagNumber
        End Get
        Set(ByVal value As String)
            _tagNumber = value
        End Set
    End Property
    Public Property pTagWorkNumber As String
        Get
            Return _tagWorkNumber
        End Get
        Set(ByVal value As String)
            _tagWorkNumber = value
        End Set
    End Property
    Public Property pBaseCountryIso2 As String
        Get
            Return _baseCountryIso2
        End Get
        Set(ByVal value As String)
            _baseCountryIso2 = value
        End Set
    End Property
    Public Property pBaseInputTypeCode As String
        Get
            Return _baseInputTypeCode
        End Get
        Set(ByVal value As String)
            _baseInputTypeCode = value
        End Set
    End Property
    Public Property pSerialno As String
        Get
            Return _serialno
        End Get
        Set(ByVal value As String)
            _serialno = value
        End Set
    End Property
    Public Property pBloodTube As String
        Get
            Return _bloodTube
        End Get
        Set(ByVal value As String)
            _bloodTube = value
        End Set
    End Property
#End Region
End Class

End Namespace
