' Implements a list field for ASP.NET Web Forms that turns a bound collection, or entries added
' with mAdd, into selectable items and exchanges their checked, selected, ordered and deleted
' state with client script through four hidden inputs holding bracketed keys such as "[3][7]". On
' first access of pItems after a binding or data source change, mInitItems builds one SItem per
' source object from the key, title, order, filter, content and template bindings, then sorts and
' numbers them. On postback, LoadPostData runs mLoadValue, which reads the hidden inputs back into
' item flags and rebuilds pValue and the selected object. At PreRender, mUpdateAttributes
' publishes settings as bs- attributes. mUpdateItems then recomputes the flags from pValue,
' renders the item panels or caches them as JSON for asynchronous loading, and refills the hidden
' inputs for the next round trip.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports ValteVio
Imports BRIGHT_Framework_Lib_Log
Imports Newtonsoft

Namespace BRIGHT_Framework.NWeb.NControls.NForm.NField
''' <summary>
''' A form field that lets the user pick one or many entries of a bound list; every binding setter
''' clears _items so the next read of pItems rebuilds the items with the new binding.
''' </summary>
Public Class List
    Inherits Field

    ''' <summary>
    ''' Per-item state built by mInitItems: pObject is the bound object (unwrapped from SSource, so
    ''' it equals what pValue holds), pKey is its key as a string, and the panels are server
    ''' controls rendered when items load synchronously.
    ''' </summary>
    Public Class SItem
        Public pObject As Object
        Public pKey As Object
        Public pTitle As String
        Public pOrderBy As Object
        Public pFilter As String
        Public pContent As Control
        Public pPnlItem As Panel
        Public pImgItemState As Image
        Public pPnlItemContent As Panel
        Public pChecked As Boolean
        Public pSelected As Boolean
        Public pDeleted As Boolean
        ''' <summary>
        ''' Display position: mInitItems numbers items 0..n-1 after sorting, mLoadValue replaces it
        ''' with the index in the posted order list (-1 when the key is absent), and mUpdateItems
        ''' pushes unchecked items back in MULTIPLE mode.
        ''' </summary>
        Public pSerialno As Integer
        Public pTemplateRecord As Object
    End Class

    ''' <summary>
    ''' Payload for asynchronous loading; mUpdateAsyncItems fills Items and stores the serialized
    ''' text in CacheControl under this list's unique id.
    ''' </summary>
    <Serializable>
    Public Class SListJson
        Inherits NGridview.NSerializer.Serializable
        Public Template As String
        Public Items As SItemJson()
    End Class

    ''' <summary>
    ''' One item in the asynchronous payload; the serializer drops null members, so Filter is absent
    ''' without a filter binding and HtmlContent is absent when the item has a template record.
    ''' </summary>
    <Serializable>
    Public Class SItemJson
        Public Key As String
        Public Title As String
        Public Filter As String
        Public Checked As Boolean
        Public HtmlContent As String
        Public Record As Object
    End Class

    ''' <summary>
    ''' Entry that mAdd creates when no data source is bound: pObject keeps the key exactly as
    ''' passed (an enum stays an enum), pKey holds the key used for matching (an enum becomes its
    ''' Integer), and pValue holds the display text.
    ''' </summary>
    <Serializable>
    Public Class SSource
        Public Property pObject As Object
            Get
                Return _object
            End Get
            Set(value As Object)
                _object = value
            End Set
        End Property : Private _object As Object

        Public Property pKey As Object
            Get
                Return _key
            End Get
            Set(value As Object)
                _key = value
            End Set
        End Property : Private _key As Object

        Public Property pValue As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                _value = value
            End Set
        End Property : Private _value As Object

        Public Property pOrderBy As Object
            Get
                Return _orderBy
            End Get
            Set(value As Object)
                _orderBy = value
            End Set
        End Property : Private _orderBy As Object

        Public Property pFilter As String
            Get
                Return _filter
            End Get
            Set(value As String)
                _filter = value
            End Set
        End Property : Private _filter As String
    End Class

#Region " 'Enumerations' "
    ''' <summary>
    ''' SINGLE keeps at most one value: mLoadValue clears before each add and mUpdateItems trims
    ''' pValue to its last element; MULTIPLE keeps all checked items.
    ''' </summary>
    Public Enum EMode
        [SINGLE]
        MULTIPLE
    End Enum

    ''' <summary>
    ''' Direction for the sort in mInitItems; an unset direction is ASCENDING because that member is
    ''' the enum's zero value.
    ''' </summary>
    Public Enum EDirection
        ASCENDING
        DESCENDING
    End Enum
#End Region

    ''' <summary>
    ''' Published to the client as bs-settings-mode, and it also picks the checked and unchecked
    ''' icons.
    ''' </summary>
    Public Property pMode As EMode
        Get
            Return _mode
        End Get
        Set(value As EMode)
            _mode = value
        End Set
    End Property : Private _mode As EMode

#Region " 'Binding' "
    ''' <summary>
    ''' The getter raises eDataSourceInit once, on the first read while no data source is set, so a
    ''' handler can assign one lazily; it returns whatever the handler left, possibly Nothing.
    ''' </summary>
    Public Property pDataSource As IList
        Get
            If (Not _dataInitialized) Then
                _dataInitialized = True
                RaiseEvent eDataSourceInit(Me, Nothing)
            End If
            Return _dataSource
        End Get
        Set(ByVal value As IList)
            _dataSource = value
            ' A non-null assignment marks the data as initialized; assigning Nothing re-arms
            ' eDataSourceInit for the next read.
            If (_dataSource Is Nothing) Then
                _dataInitialized = False
            Else
                _dataInitialized = True
            End If
            ' Clearing the items makes the next pItems read rebuild them from the new source.
            pItems = Nothing
        End Set
    End Property : Private _dataSource As Collections.IList
    Public Event eDataSourceInit(iSender As Object, iEventArgs As EventArgs)
    Private _dataInitialized As Boolean

    ''' <summary>
    ''' The getter never returns Nothing: mInitValue creates an empty list of a suitable type on
    ''' first read.
    ''' </summary>
    Public Property pValue As IList
        Get
            mInitValue()
            Return _value
        End Get
        Set(ByVal value As IList)
            ' Fixes retarded ASP bug
            ' When a controls sets the DataSource AND the Selected value within the post_load_data event,
            ' you might end up with unexpected behavour...
            ' both properties are references to the same List.. and when one is assigned a value within .Net,
            ' the information is cloned to the other one, overriding what is in the source (client side html)
            If (value IsNot Nothing AndAlso value Is Me._dataSource) Then
                ' Copies the elements into a new List(Of Object), so Clear and Add on pValue no
                ' longer change the data source itself.
                Dim tList = (From q In value Select q).ToList
                value = tList
            End If

            Me._value = value
        End Set
    End Property : Private _value As Collections.IList

    ''' <summary>
    ''' Falls back to the first data source entry when nothing was selected, and to Nothing on an
    ''' empty source; reading pDataSource here can raise eDataSourceInit.
    ''' </summary>
    Public Property pSelected As Object
        Get
            Return If(_selected Is Nothing, If(pDataSource.Count > 0, pDataSource(0), Nothing), _selected)
        End Get
        Set(ByVal value As Object)
            _selected = value
        End Set
    End Property : Private _selected As Object
#End Region

    ''' <summary>
    ''' Written as the placeholder of the filter textbox at PreRender, and only when it is not
    ''' Nothing.
    ''' </summary>
    Public Property pSearchMask As String
        Get
            Return _searchMask
        End Get
        Set(ByVal value As String)
            _searchMask = value
        End Set
    End Property : Private _searchMask As String

    ''' <summary>
    ''' Counts pValue, which mInitValue guarantees to exist, so an unread value list counts as
    ''' empty.
    ''' </summary>
    Public Overrides ReadOnly Property pIsEmpty As Boolean
        Get
            Return (pValue.Count = 0)
        End Get
    End Property

#Region " 'PropertyBinding' "
#Region " 'Key: Unique, serves as ID' "
    ''' <summary>
    ''' Stores the property chain of the lambda, e.g. Function(q) q.Customer.Id gives Customer then
    ''' Id; keys are compared as strings, both in the hidden inputs and in mUpdateItems.
    ''' </summary>
    Public Sub mSetKey(Of GObject, GProperty)(ByVal iProperty As Linq.Expressions.Expression(Of Func(Of GObject, GProperty)))
        _bindingKeyProperty = mExpressionsToProperties(Of GObject, GProperty)(iProperty)
        _items = Nothing
    End Sub
#End Region

#Region " 'OrderBy: Used for sorting the list during runtime (user) and default sorting (dev)' "
    ''' <summary>
    ''' Sets the property chain and direction for sorting; a pBindingOrderByFunction, when set, is
    ''' consulted before this property.
    ''' </summary>
    Public Sub mSetOrderBy(Of GObject, GProperty)(ByVal iProperty As Linq.Expressions.Expression(Of Func(Of GObject, GProperty)), ByVal iDirection As EDirection)
        _bindingOrderByProperty = mExpressionsToProperties(Of GObject, GProperty)(iProperty)
        _bindingOrderByDirection = iDirection
        _items = Nothing
    End Sub

    ''' <summary>
    ''' Delegate consulted by mGetBindingOrderBy after the enum and simple-value checks and before
    ''' the order-by property; setting it does not clear _items, so assign it before the items are
    ''' built.
    ''' </summary>
    Public Property pBindingOrderByFunction As DOrderByFunction
        Get
            Return _bindingOrderByFunction
        End Get
        Set(ByVal value As DOrderByFunction)
            _bindingOrderByFunction = value
        End Set
    End Property
    Public Delegate Function DOrderByFunction(ByVal iObject As Object) As Object
#End Region

#Region " 'Visible: Is shown to the user' "
    ''' <summary>
    ''' Sets the property chain for the item title used by mGetBindingTitle, and through it by the
    ''' content, summary and default label.
    ''' </summary>
    Public Sub mSetValue(Of GObject, GProperty)(ByVal iProperty As Linq.Expressions.Expression(Of Func(Of GObject, GProperty)))
        _bindingVisibleProperty = mExpressionsToProperties(Of GObject, GProperty)(iProperty)
        _items = Nothing
    End Sub

    ''' <summary>
    ''' Delegate whose result becomes the item content: a Control is used as is, any other non-null
    ''' value is wrapped in a Literal via ToString, and Nothing falls back to the title.
    ''' </summary>
    Public Property pBindingVisibleFunction As DVisibleFunction
        Get
            Return _bindingVisibleFunction
        End Get
        Set(ByVal value As DVisibleFunction)
            _bindingVisibleFunction = value
        End Set
    End Property
    Public Delegate Function DVisibleFunction(ByVal iObject As Object) As Object
#End Region

#Region " 'Special case for google report plugin (God damn you google) '"
    ''' <summary>
    ''' Delegate that returns a record per object; the record is serialized to JSON into
    ''' bs-settings-record, or into Record of the asynchronous payload, where it also suppresses
    ''' rendering the item's HTML.
    ''' </summary>
    Public Property pBindingTemplateRecordFunction As DVisibleFunction
        Get
            Return _bindingTemplateRecordFunction
        End Get
        Set(ByVal value As DVisibleFunction)
            _bindingTemplateRecordFunction = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Rendered to an HTML string once per request at PreRender and published as
    ''' bs-settings-template.
    ''' </summary>
    Public Overridable Property pItemTemplate As Control
        Get
            Return _itemTemplate
        End Get
        Set(ByVal value As Control)
            _itemTemplate = value
        End Set
    End Property

    ''' <summary>
    ''' Composite format applied to the raw title, e.g. "No. {0}" with 5 gives "No. 5"; the result
    ''' is a string, so the later short-date step no longer applies to formatted dates.
    ''' </summary>
    Public Property pBindingVisibleFormat As String
        Get
            Return _bindingVisibleFormat
        End Get
        Set(ByVal value As String)
            _bindingVisibleFormat = value
        End Set
    End Property

#Region " 'Filter' "
    ''' <summary>
    ''' Sets the property chain whose value is published per item as bs-settings-filter, or as
    ''' Filter in the asynchronous payload.
    ''' </summary>
    Public Sub mSetFilter(Of GObject, GProperty)(ByVal iProperty As Linq.Expressions.Expression(Of Func(Of GObject, GProperty)))
        _bindingFilterProperty = mExpressionsToProperties(Of GObject, GProperty)(iProperty)
        _items = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Adds or replaces an entry keyed by iKey. Example: mAdd(Color.Red (value 2), "Red", True)
    ''' stores an SSource with pObject Color.Red, pKey 2 and pValue "Red", and adds Color.Red to
    ''' pValue. Once a data source is set, every entry in it is cast to SSource.
    ''' </summary>
    Public Sub mAdd(ByVal iKey As Object, ByVal iValue As Object, Optional ByVal iSelected As Boolean = False, Optional ByVal iOrderBy As Object = Nothing, Optional ByVal iFilter As String = Nothing)
        Dim tKey As Object = iKey
        ' Enums are matched by their number, so the same enum value always finds the same entry.
        If (TypeOf (tKey) Is [Enum]) Then tKey = CInt(tKey)
        ' The first call creates the list of SSource entries and binds the key and title to
        ' SSource's properties; reading pDataSource here can first raise eDataSourceInit.
        If (pDataSource Is Nothing) Then
            pDataSource = New List(Of SSource)
            mSetKey(Of SSource, Object)(Function(q) q.pKey)
            mSetValue(Of SSource, Object)(Function(q) q.pValue)
        End If
        ' Order and filter bindings are attached only the first time such a value is given;
        ' entries added without an order value fall back to their title in mGetBindingOrderBy.
        If (iOrderBy IsNot Nothing AndAlso _bindingOrderByProperty Is Nothing) Then mSetOrderBy(Of SSource, Object)(Function(q) q.pOrderBy, EDirection.ASCENDING)
        If (iFilter IsNot Nothing AndAlso _bindingFilterProperty Is Nothing) Then mSetFilter(Of SSource, String)(Function(q) q.pFilter)

        ' An existing entry with the same key is reused, so adding a key twice updates it rather
        ' than duplicating it.
        Dim tSource As SSource = (From q In (From r In pDataSource Select CType(r, SSource)) Where q.pKey = tKey Select q).FirstOrDefault
        If (tSource Is Nothing) Then
            tSource = New SSource
            pDataSource.Add(tSource)
        End If
        tSource.pObject = iKey
        tSource.pKey = tKey
        tSource.pValue = iValue
        tSource.pOrderBy = iOrderBy
        tSource.pFilter = iFilter
        ' The original key, not the converted one, is added, because mLoadValue fills pValue with
        ' SItem.pObject, which is SSource.pObject; Distinct then drops repeats, and the assignment
        ' replaces the value list with a List(Of Object).
        If (iSelected) Then
            pValue.Add(iKey)
            pValue = (From q In pValue Select q).Distinct.ToList
        End If
        _items = Nothing
    End Sub
#End Region

#Region " 'Features' "
#Region " 'IC enable Popup' "
    ''' <summary>
    ''' Published as bs-settings-enable-popup; together with pEnablePopupMobileYN it also switches
    ''' the filter controls to their Mobile CSS classes in mUpdateItems.
    ''' </summary>
    Public Property pEnablePopupYN As Boolean
        Get
            Return _enablePopupYN
        End Get
        Set(ByVal value As Boolean)
            _enablePopupYN = value
        End Set
    End Property
#End Region

#Region " 'IC enable popup on mobile' "
    Public Property pEnablePopupMobileYN As Boolean
        Get
            Return _enablePopupMobileYN
        End Get
        Set(ByVal value As Boolean)
            _enablePopupMobileYN = value
        End Set
    End Property
#End Region

#Region " 'Summary: shows summary of value' "
    ''' <summary>
    ''' Published as bs-settings-enable-summary; the summary text itself is always built in
    ''' mUpdateItems.
    ''' </summary>
    Public Property pEnableSummaryYN As Boolean
        Get
            Return _enableSummaryYN
        End Get
        Set(ByVal value As Boolean)
            _enableSummaryYN = value
        End Set
    End Property
#End Region

#Region " 'Filter: shows a search filter field' "
    Public Property pEnableFilterYN As Boolean
        Get
            Return _enableFilterYN
        End Get
        Set(ByVal value As Boolean)
            _enableFilterYN = value
        End Set
    End Property
#End Region

#Region " ''Select: enable checkbox' '"
    ''' <summary>
    ''' Published as bs-settings-enable-item-check; pEnableDeSelectItemYN reads and writes the same
    ''' field.
    ''' </summary>
    Public Property pEnableItemCheckYN As Boolean
        Get
            Return _enableItemCheckYN
        End Get
        Set(ByVal value As Boolean)
            _enableItemCheckYN = value
        End Set
    End Property
#End Region

#Region " 'Items: show items vertical instead of horizontal' "
    ''' <summary>
    ''' Adds the Mobile item classes in mUpdateItems, but only when pEnableMobileYN is also true.
    ''' </summary>
    Public Property pEnableItemVerticalYN As Boolean
        Get
            Return _enableItemVerticalYN
        End Get
        Set(ByVal value As Boolean)
            _enableItemVerticalYN = value
        End Set
    End Property
#End Region

#Region " 'Navigation Check-All: enable check-all button' "
    ''' <summary>
    ''' Published as true only in MULTIPLE mode, whatever this flag holds.
    ''' </summary>
    Public Property pEnableNavigationCheckAllYN As Boolean
        Get
            Return _enableNavigationCheckAllYN
        End Get
        Set(ByVal value As Boolean)
            _enableNavigationCheckAllYN = value
        End Set
    End Property
#End Region

#Region " 'Navigation' "
    ''' <summary>
    ''' Each of these four flags is combined with the modify flag, so pEnableModifyYN turns on sort,
    ''' add, edit and delete at once.
    ''' </summary>
    Public Property pEnableNavigationSortYN As Boolean
        Get
            Return _enableNavigationSortYN
        End Get
        Set(ByVal value As Boolean)
            _enableNavigationSortYN = value
        End Set
    End Property

    Public Property pEnableNavigationAddYN As Boolean
        Get
            Return _enableNavigationAddYN
        End Get
        Set(ByVal value As Boolean)
            _enableNavigationAddYN = value
        End Set
    End Property

    Public Property pEnableNavigationEditYN As Boolean
        Get
            Return _enableNavigationEditYN
        End Get
        Set(ByVal value As Boolean)
            _enableNavigationEditYN = value
        End Set
    End Property

    Public Property pEnableNavigationDeleteYN As Boolean
        Get
            Return _enableNavigationDeleteYN
        End Get
        Set(ByVal value As Boolean)
            _enableNavigationDeleteYN = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Reading this builds the items through mInitItems when _items is Nothing; otherwise it
    ''' returns the existing list.
    ''' </summary>
    Protected Property pItems As IList(Of SItem)
        Get
            mInitItems()
            Return _items
        End Get
        Set(ByVal value As IList(Of SItem))
            _items = value
        End Set
    End Property

#Region " 'Legacy: Properties' "
    ''' <summary>
    ''' Alias for the check-all flag.
    ''' </summary>
    Public Property pEnableDeSelectAllYN As Boolean
        Get
            Return _enableNavigationCheckAllYN
        End Get
        Set(ByVal value As Boolean)
            _enableNavigationCheckAllYN = value
        End Set
    End Property

    ''' <summary>
    ''' Alias for the item-check flag.
    ''' </summary>
    Public Property pEnableDeSelectItemYN As Boolean
        Get
            Return _enableItemCheckYN
        End Get
        Set(ByVal value As Boolean)
            _enableItemCheckYN = value
        End Set
    End Property

    ''' <summary>
    ''' Alias for the sort flag.
    ''' </summary>
    Public Property pEnableOrderByYN As Boolean
        Get
            Return _enableNavigationSortYN
        End Get
        Set(ByVal value As Boolean)
            _enableNavigationSortYN = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the combined flag that switches on all four navigation buttons in mUpdateAttributes.
    ''' </summary>
    Public Property pEnableModifyYN As Boolean
        Get
            Return _enableNavigationModifyYN
        End Get
        Set(ByVal value As Boolean)
            _enableNavigationModifyYN = value
        End Set
    End Property

    ''' <summary>
    ''' Alias for the edit flag.
    ''' </summary>
    Public Property pEnableEditItemYN As Boolean
        Get
            Return _enableNavigationEditYN
        End Get
        Set(ByVal value As Boolean)
            _enableNavigationEditYN = value
        End Set
    End Property
#End Region

#Region " 'Legacy: Binding' "
    ''' <summary>
    ''' Sets the items to an empty list rather than Nothing, so they are not rebuilt from the data
    ''' source until a binding or data source change; mUpdateItems refills the hidden inputs at
    ''' PreRender anyway.
    ''' </summary>
    Public Sub mReset()
        _items = New List(Of SItem)
        _hdfChecked.Value = Nothing
        _hdfSelected.Value = Nothing
        _hdfOrderBy.Value = Nothing
        _hdfDeleted.Value = Nothing
        _txtFilterField.Text = Nothing
    End Sub

    ''' <summary>
    ''' Fills pValue with each item's pObject, which for mAdd entries is the key as passed.
    ''' </summary>
    Public Sub mSelectAll()
        pValue.Clear()
        For Each tItem In pItems
            pValue.Add(tItem.pObject)
        Next
    End Sub

    ''' <summary>
    ''' Takes the first item in sort order; with no items pValue stays empty.
    ''' </summary>
    Public Sub mSelectFirst()
        pValue.Clear()
        If (pItems.Any) Then pValue.Add(pItems.First.pObject)
    End Sub
#End Region

#Region " 'Legacy: Ajax-enabled loading' "
    ''' <summary>
    ''' Nothing means automatic: mUpdateItems loads asynchronously only when more than 100 items are
    ''' visible.
    ''' </summary>
    Public Property pLoadAsyncYN As Boolean?
        Get
            Return _loadAsyncYN
        End Get
        Set(ByVal value As Boolean?)
            _loadAsyncYN = value
        End Set
    End Property
#End Region

#End Region

    ''' <summary>
    ''' Defaults: popup, summary, filter, item check and check-all are on; everything else is off.
    ''' </summary>
    Private _enablePopupYN As Boolean = True
    Private _enablePopupMobileYN As Boolean = False
    Private _enableSummaryYN As Boolean = True
    Private _enableFilterYN As Boolean = True
    Private _enableItemCheckYN As Boolean = True
    Private _enableItemVerticalYN As Boolean = False
    Private _enableNavigationCheckAllYN As Boolean = True
    Private _enableNavigationSortYN As Boolean = False
    Private _enableNavigationAddYN As Boolean = False
    Private _enableNavigationEditYN As Boolean = False
    Private _enableNavigationDeleteYN As Boolean = False
    Private _enableNavigationModifyYN As Boolean = False
    Private _loadAsyncYN As Boolean? = Nothing

#Region " 'Controls' "
    ''' <summary>
    ''' 32 hex digits ("N" format), new for each instance; it is the cache key of the asynchronous
    ''' JSON and is published so client script can fetch that entry.
    ''' </summary>
    Private _guidUnique As String = Guid.NewGuid.ToString("N")
    ''' <summary>
    ''' Starts as an empty list, not Nothing, so items are built only after pDataSource is assigned,
    ''' a binding is set, or mAdd runs.
    ''' </summary>
    Private _items As IList(Of SItem) = New List(Of SItem)
    ''' <summary>
    ''' Hidden button returned as the focus target.
    ''' </summary>
    Private _hdbFocus As New HtmlControls.HtmlInputButton
    ''' <summary>
    ''' The hidden inputs carry bracketed keys: checked keys concatenated, the one selected key, all
    ''' visible keys in display order, and the deleted keys.
    ''' </summary>
    Private _hdfChecked As New HtmlControls.HtmlInputHidden
    Private _hdfSelected As New HtmlControls.HtmlInputHidden
    Private _hdfOrderBy As New HtmlControls.HtmlInputHidden
    Private _hdfDeleted As New HtmlControls.HtmlInputHidden
    Private _lblDefault As New Label
    Private _lblLoading As New Label
    Private _pnlSummary As New Panel
    Private _pnlSummaryLabel As New Panel
    Private _imgSummaryState As New Image
    Private _pnlFilter As New Panel
    Private _imgFilterState As New Image
    Private _pnlFilterResult As New Panel
    Private _txtFilterField As New System.Web.UI.WebControls.TextBox
    Private _imgFilterButton As New Image
    Private _pnlItems As New Panel
    Private _pnlItemsList As New Panel
    Private _pnlNavigation As New Panel
    Private _ibnNavigationMoveUp As New ImageButton
    Private _ibnNavigationMoveDown As New ImageButton
    Private WithEvents _ibnNavigationAdd As New ImageButton
    Private WithEvents _ibnNavigationEdit As New ImageButton
    Private _ibnNavigationDelete As New ImageButton
    Private _pnlPopup As New Panel
    Private _pnlPopupBlock As New Panel
    Private _pnlPopupContent As New Panel
    Private _pnlPopupBackground As New Panel
    Private _pnlPopupTop As New Panel
    Private _lblTopTitle As New Label
    Private _pnlPopupBottom As New Panel
    Private _btnPopupClose As NNavigation.NButton.Button = mCreateButton()
    Private _btnPopupSelect As NNavigation.NButton.Button = mCreateButton()
    Private _pnlTooltip As New Panel

#Region " 'Data'"
#Region " 'Legacy' "
    ''' <summary>
    ''' Property chains produced by mExpressionsToProperties, root property first.
    ''' </summary>
    Private _bindingKeyProperty As IList(Of Reflection.PropertyInfo)
    Private _bindingOrderByProperty As IList(Of Reflection.PropertyInfo)
    Private _bindingOrderByDirection As EDirection
    Private _bindingOrderByFunction As DOrderByFunction
    Private _bindingVisibleProperty As IList(Of Reflection.PropertyInfo)
    Private _bindingVisibleFunction As DVisibleFunction
    Private _bindingTemplateRecordFunction As DVisibleFunction
    Private _itemTemplate As Control
    Private _bindingVisibleFormat As String
    Private _bindingFilterProperty As IList(Of Reflection.PropertyInfo)
#End Region
#End Region
#End Region


#Region " 'Events' "
    ''' <summary>
    ''' Child IDs are derived from Me.ID, so the ID must be set before Init; the children are added
    ''' before the base OnInit runs.
    ''' </summary>
    Protected Overrides Sub OnInit(ByVal iEventArgs As EventArgs)
        mInitRoot()
        mInitGeneral()
        mInitSummary()
        mInitFilter()
        mInitNavigation()
        mInitPopup()
        mInitTooltip()
        MyBase.OnInit(iEventArgs)
    End Sub

    ''' <summary>
    ''' Turns the hidden input values into item flags and pValue before the base class handles the
    ''' post data.
    ''' </summary>
    Public Overrides Function LoadPostData(iPostDatKey As String, iPostCollection As Collections.Specialized.NameValueCollection) As Boolean
        mLoadValue()
        Return MyBase.LoadPostData(iPostDatKey, iPostCollection)
    End Function

    ''' <summary>
    ''' mUpdateItems runs last because it rewrites the hidden inputs and adds bs-settings-load-async
    ''' after the other attributes are in place.
    ''' </summary>
    Protected Overrides Sub OnPreRender(ByVal iEventArgs As EventArgs)
        mUpdateAttributes()
        mUpdateGeneral()
        mUpdateItemTempate()
        mUpdateItems()
        MyBase.OnPreRender(iEventArgs)
    End Sub
#End Region

#Region " '_ibnNavigationAdd_Click' "
    ''' <summary>
    ''' Forwards the server click of the add button, passing the button as sender.
    ''' </summary>
    Protected Sub hOnNavigationAdd(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles _ibnNavigationAdd.Click
        RaiseEvent eNavigateAdd(iSender, iEventArgs)
    End Sub
    Public Event eNavigateAdd(iSender As Object, iEventArgs As EventArgs)

#End Region

#Region " '_ibnNavigationEdit_Click' "
    ''' <summary>
    ''' Forwards the server click of the edit button the same way.
    ''' </summary>
    Protected Sub hOnNavigationEdit(ByVal iSender As Object, ByVal iEventArgs As EventArgs) Handles _ibnNavigationEdit.Click
        RaiseEvent eNavigateEdit(iSender, iEventArgs)
    End Sub
    Public Event eNavigateEdit(iSender As Object, iEventArgs As EventArgs)
#End Region

    Protected Overrides Function mGetFocusControl() As Control
        Return _hdbFocus
    End Function

#Region " 'Methods' "
#Region " 'Init' "
    ''' <summary>
    ''' Registers the embedded style sheet and scripts; the scripts work from the bs- attributes
    ''' written at PreRender.
    ''' </summary>
    Private Sub mInitRoot()
        pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldList.css", False)
        pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldList.js", False)
        pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.FieldListItem.js", False)
        pPage.pClientScript.mAddResource(Me, "BRIGHT_Framework.jquery.loadTemplate-1.5.9.min.js", False)
    End Sub

    ''' <summary>
    ''' Each child ID is the parent ID plus a suffix, e.g. ID "lstA" gives "lstAChecked", so IDs
    ''' stay unique per list.
    ''' </summary>
    Private Sub mInitGeneral()
        Me.CssClass &= " FieldList"

        _hdbFocus.ID = Me.ID & "Focus"
        _hdbFocus.Attributes.Add("class", "sDefaultHide")
        Me.Controls.Add(_hdbFocus)

        _hdfChecked.ID = Me.ID & "Checked"
        Me.Controls.Add(_hdfChecked)

        _hdfSelected.ID = Me.ID & "Selected"
        Me.Controls.Add(_hdfSelected)

        _hdfOrderBy.ID = Me.ID & "OrderBy"
        Me.Controls.Add(_hdfOrderBy)

        _hdfDeleted.ID = Me.ID & "Deleted"
        Me.Controls.Add(_hdfDeleted)

        _lblDefault.ID = Me.ID & "Default"
        Me.Controls.Add(_lblDefault)

        _lblLoading.ID = Me.ID & "Loading"
        ' The loading label is given display none by mUpdateItems at the end of PreRender.
        _lblLoading.Text = Language.GENERAL_BUSYLOADING
        Me.Controls.Add(_lblLoading)
    End Sub

    ''' <summary>
    ''' The summary label panel stays empty here; mUpdateItems fills it on each render.
    ''' </summary>
    Private Sub mInitSummary()
        _pnlSummary.CssClass = "FieldListSummary"
        Me.Controls.Add(_pnlSummary)

        _pnlSummaryLabel.CssClass = "FieldListSummaryLabel"
        _pnlSummary.Controls.Add(_pnlSummaryLabel)

        _imgSummaryState.CssClass = "FieldListSummaryButton"
        _imgSummaryState.ImageUrl = NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.NavigationStateExpand.png")
        _pnlSummary.Controls.Add(_imgSummaryState)
    End Sub

    ''' <summary>
    ''' TabIndex -1 keeps the filter input, and the navigation buttons below, out of the keyboard
    ''' tab order.
    ''' </summary>
    Private Sub mInitFilter()
        _pnlFilter.CssClass = "FieldListFilter"
        Me.Controls.Add(_pnlFilter)

        _imgFilterState.CssClass = "FieldListFilterState"
        Me._pnlFilter.Controls.Add(_imgFilterState)

        _pnlFilterResult.CssClass = "FieldListFilterResult"
        _pnlFilter.Controls.Add(_pnlFilterResult)

        _txtFilterField.ID = Me.ID & "Filter"
        _txtFilterField.TabIndex = -1
        _txtFilterField.CssClass = "FieldListFilterInput"
        Me._pnlFilter.Controls.Add(_txtFilterField)

        _imgFilterButton.CssClass = "FieldListFilterButton"
        _imgFilterButton.ImageUrl = NWeb.NControls.NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.NavigationSearch.png")
        Me._pnlFilter.Controls.Add(_imgFilterButton)
    End Sub

    ''' <summary>
    ''' Only the add and edit buttons are declared WithEvents and raise server events; move up, move
    ''' down and delete have no server handler in this class.
    ''' </summary>
    Private Sub mInitNavigation()
        _pnlNavigation.CssClass = "FieldListNavigation"
        Me.Controls.Add(_pnlNavigation)

        _ibnNavigationMoveUp.ID = Me.ID & "wBtnNavigationMoveUp"
        _ibnNavigationMoveUp.TabIndex = -1
        _ibnNavigationMoveUp.ImageUrl = NWeb.NControls.NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.NavigationMoveUp.png")
        _pnlNavigation.Controls.Add(_ibnNavigationMoveUp)

        _ibnNavigationMoveDown.ID = Me.ID & "wBtnNavigationMoveDown"
        _ibnNavigationMoveDown.TabIndex = -1
        _ibnNavigationMoveDown.ImageUrl = NWeb.NControls.NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.NavigationMoveDown.png")
        _pnlNavigation.Controls.Add(_ibnNavigationMoveDown)

        _ibnNavigationAdd.ID = Me.ID & "wBtnNavigationAdd"
        _ibnNavigationAdd.TabIndex = -1
        _ibnNavigationAdd.ImageUrl = NWeb.NControls.NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.NavigationAdd.png")
        _pnlNavigation.Controls.Add(_ibnNavigationAdd)

        _ibnNavigationEdit.ID = Me.ID & "wBtnNavigationEdit"
        _ibnNavigationEdit.TabIndex = -1
        _ibnNavigationEdit.ImageUrl = NWeb.NControls.NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.NavigationEdit.png")
        _pnlNavigation.Controls.Add(_ibnNavigationEdit)

        _ibnNavigationDelete.ID = Me.ID & "wBtnNavigationDelete"
        _ibnNavigationDelete.TabIndex = -1
        _ibnNavigationDelete.ImageUrl = NWeb.NControls.NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.NavigationDelete.png")
        _pnlNavigation.Controls.Add(_ibnNavigationDelete)
    End Sub

    ''' <summary>
    ''' The popup top takes its colours from pStyle; the bottom holds a one-row table with cancel
    ''' and select buttons.
    ''' </summary>
    Private Sub mInitPopup()
        _pnlPopup.CssClass = "sFieldPopup"
        Me.Controls.Add(_pnlPopup)

        _pnlPopupBlock.CssClass = "sFieldPopupBlockMobile"
        Me.Controls.Add(_pnlPopupBlock)

        _pnlPopupContent.CssClass = "sFieldPopupContentMobile"
        _pnlPopupBlock.Controls.Add(_pnlPopupContent)

        _pnlPopupBackground.CssClass = "sFieldPopupBackground"
        Me.Controls.Add(_pnlPopupBackground)

        _pnlPopupTop.CssClass = "sFieldPopupTop"
        _pnlPopupTop.Style.Add("background-color", pStyle.pPopupTopBackgroundColor)
        _pnlPopupTop.Style.Add("border-color", pStyle.pPopupTopBorderColor)
        _pnlPopupTop.Style.Add("color", pStyle.pPopupTopFontColor)

        _pnlPopupBlock.Controls.Add(_pnlPopupTop)

        _lblTopTitle.Style.Add("font-weight", "bold")
        _lblTopTitle.Style.Add("line-height", "1.6em")
        _lblTopTitle.Style.Add("font-size", "120%")
        _pnlPopupTop.Controls.Add(_lblTopTitle)

        _pnlPopupBottom.CssClass = "sFieldPopupBottom"
        _pnlPopupBlock.Controls.Add(_pnlPopupBottom)

        Dim tTable As New Table
        _pnlPopupBottom.Controls.Add(tTable)
        tTable.Style.Add("width", "100%")

        Dim tTableRowButtonsGlobal As New TableRow
        tTable.Rows.Add(tTableRowButtonsGlobal)
        Dim tTableCellButtonsGlobal_Close As New TableCell
        tTableRowButtonsGlobal.Cells.Add(tTableCellButtonsGlobal_Close)
        Dim tTableCellButtonsGlobal_Select As New TableCell
        tTableRowButtonsGlobal.Cells.Add(tTableCellButtonsGlobal_Select)

        _btnPopupClose.ID = Me.ID & "wBtnPopupClose"
        _btnPopupClose.Text = Language.GENERAL_CANCEL
        _btnPopupClose.pTabStopYN = False
        _btnPopupClose.pIconPath = NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.Cross.png")
        _btnPopupClose.pScriptCustom = "return false;"
        tTableCellButtonsGlobal_Close.Controls.Add(_btnPopupClose)
        _btnPopupSelect.ID = Me.ID & "wBtnPopupSelect"
        _btnPopupSelect.Text = Language.GENERAL_SELECT
        _btnPopupSelect.pTabStopYN = False
        _btnPopupSelect.pIconPath = NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.Check.png")
        _btnPopupSelect.pScriptCustom = "return false;"
        tTableCellButtonsGlobal_Select.Controls.Add(_btnPopupSelect)
    End Sub

    Private Sub mInitTooltip()
        _pnlTooltip.CssClass = "sFieldTooltip"
        Me.Controls.Add(_pnlTooltip)
    End Sub

    ''' <summary>
    ''' Chooses the value list type: List(Of Object) by default, or the data source's own type when
    ''' it is neither a List(Of SSource) nor an array, e.g. a List(Of Customer) source gives an
    ''' empty List(Of Customer).
    ''' </summary>
    Private Sub mInitValue()
        If (Me._value Is Nothing) Then
            Dim tType As Type = GetType(Generic.List(Of Object))
            If (pDataSource IsNot Nothing AndAlso Not TypeOf (pDataSource) Is Generic.List(Of SSource) AndAlso Not pDataSource.GetType.IsArray) Then tType = pDataSource.GetType
            Me._value = CType(Activator.CreateInstance(tType), IList)
        End If
    End Sub

    ''' <summary>
    ''' Builds items only when _items is Nothing; an exception stops the loop and is logged, and
    ''' items built before it stay in _items unsorted and unnumbered.
    ''' </summary>
    Private Sub mInitItems()
        Me.Controls.Add(_pnlItems)

        _pnlItems.Controls.Add(_pnlItemsList)

        If ((_items Is Nothing)) Then
            _items = New List(Of SItem)

            If ((pDataSource IsNot Nothing)) Then
                Try
                    For Each tObject In pDataSource
                        Dim tItem As New SItem
                        tItem.pObject = tObject
                        ' Unwraps mAdd entries so pObject matches the values put into pValue,
                        ' while the binding helpers below still receive the SSource wrapper.
                        If ((TypeOf (tItem.pObject) Is SSource)) Then tItem.pObject = CType(tItem.pObject, SSource).pObject
                        tItem.pKey = mGetBindingKey(tObject)
                        tItem.pTitle = CStr(mGetBindingTitle(tObject))
                        tItem.pOrderBy = mGetBindingOrderBy(tObject)
                        tItem.pTemplateRecord = mGetBindingTemplateRecord(tObject)
                        tItem.pContent = CType(mGetBindingContent(tObject), Control)
                        tItem.pFilter = CStr(mGetBindingFilter(tObject))

                        tItem.pPnlItem = New Panel
                        tItem.pImgItemState = New Image
                        tItem.pPnlItem.Controls.Add(tItem.pImgItemState)
                        tItem.pPnlItemContent = New Panel
                        tItem.pPnlItemContent.Controls.Add(tItem.pContent)
                        tItem.pPnlItem.Controls.Add(tItem.pPnlItemContent)

                        _items.Add(tItem)
                    Next
                    ' Sorts by the order key, e.g. keys 3, 1, 2 ascending give 1, 2, 3; the order
                    ' keys are compared as objects, and the numbering below then gives serials 0,
                    ' 1, 2.
                    Select Case _bindingOrderByDirection
                        Case EDirection.ASCENDING : _items = (From q In _items Order By q.pOrderBy Select q).ToList
                        Case EDirection.DESCENDING : _items = (From q In _items Order By q.pOrderBy Descending Select q).ToList
                    End Select

                    Dim tSerialno As Integer = 0
                    For Each tItem In _items
                        tItem.pSerialno = tSerialno
                        tSerialno += 1
                    Next
                Catch ex As Exception
                    Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FATAL_EXCEPTION, "List '" & Me.ID & "' initChoises failed. " & ex.ToString)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only on postback. Example: the order input "[b][a][c]" becomes "[b]|[a]|[c]" and splits
    ''' into three tokens, so the item with key a gets serial 1.
    ''' </summary>
    Private Sub mLoadValue()
        If (pIsPostback) Then
#Region " 'Get values from UI' "
            Try
                Dim tItems = _hdfOrderBy.Value.Replace("][", "]|[").Split("|"c)
                ' pValue is rebuilt only from the posted checked keys, so values set on the server
                ' before this point are discarded.
                pValue.Clear()
                For Each tItem In pItems
                    Dim tItemQuery As String = "[" & tItem.pKey & "]"
                    tItem.pChecked = _hdfChecked.Value.Contains(tItemQuery)
                    tItem.pSelected = (_hdfSelected.Value = tItemQuery)
                    ' A key missing from the order list gets -1 from Array.IndexOf and so sorts
                    ' first.
                    tItem.pSerialno = Array.IndexOf(tItems, tItemQuery)
                    tItem.pDeleted = _hdfDeleted.Value.Contains(tItemQuery)
                    ' A deleted item is never checked or selected, whatever the other inputs say.
                    If (tItem.pDeleted) Then
                        tItem.pChecked = False
                        tItem.pSelected = False
                    End If
                    ' When no item is marked selected, _selected keeps its earlier value.
                    If (tItem.pSelected) Then _selected = tItem.pObject
                Next

                ' Checked items are added in display order; in SINGLE mode each add clears first,
                ' so the last one wins, e.g. checked serials 0 and 2 leave the item with serial 2.
                For Each tItem In (From q In pItems Where q.pChecked Order By q.pSerialno Select q).ToList
                    If (_mode = EMode.SINGLE) Then pValue.Clear()
                    ' A non-generic value list is treated as holding Object. A list copied in the
                    ' pValue setter or made in mAdd is a List(Of Object), so its element type is Object here.
                    Dim tGenericArguments = pValue.GetType.GetGenericArguments()
                    Dim tObjectType = If(tGenericArguments.Length > 0, tGenericArguments(0), GetType(Object))
                    ' A null object destined for a list of a Nullable type is added through that
                    ' list's own typed Add, found by reflection.
                    If (tItem.pObject Is Nothing AndAlso tObjectType.IsValueType AndAlso tObjectType.GetGenericTypeDefinition Is GetType(Nullable(Of ))) Then
                        pValue.GetType().GetMethod("Add").Invoke(pValue, New Object() {Nothing})
                    Else
                        pValue.Add(tItem.pObject)
                    End If
                Next
            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FATAL_EXCEPTION, "Invalid date: " & ex.ToString)
            End Try
#End Region
        End If
    End Sub
#End Region

#Region " 'Update' "
    ''' <summary>
    ''' Writes the settings the client script reads; bs-class is only added when missing, so a value
    ''' already set on the control is kept.
    ''' </summary>
    Private Sub mUpdateAttributes()
        If (Me.Attributes("bs-class") Is Nothing) Then Attributes.Add("bs-class", "FieldList")

        ' CStr of the enum gives its number, "0" for SINGLE and "1" for MULTIPLE.
        Attributes.Add("bs-settings-mode", CStr(_mode))
        Attributes.Add("bs-settings-guid-unique", _guidUnique)

        Attributes.Add("bs-settings-enable-summary", If(_enableSummaryYN, "true", "false"))
        Attributes.Add("bs-settings-enable-popup", If(_enablePopupYN, "true", "false"))
        Attributes.Add("bs-settings-enable-popup-mobile", If(_enablePopupMobileYN, "true", "false"))
        Attributes.Add("bs-settings-enable-filter", If(_enableFilterYN, "true", "false"))
        Attributes.Add("bs-settings-enable-item-check", If(_enableItemCheckYN, "true", "false"))
        Attributes.Add("bs-settings-enable-item-vertical", If(_enableItemVerticalYN, "true", "false"))
        Attributes.Add("bs-settings-enable-navigation-checkall", If(_mode = EMode.MULTIPLE AndAlso _enableNavigationCheckAllYN, "true", "false"))
        ' With the modify flag set, all four navigation attributes become "true".
        Attributes.Add("bs-settings-enable-navigation-sort", If(_enableNavigationModifyYN Or _enableNavigationSortYN, "true", "false"))
        Attributes.Add("bs-settings-enable-navigation-add", If(_enableNavigationModifyYN Or _enableNavigationAddYN, "true", "false"))
        Attributes.Add("bs-settings-enable-navigation-edit", If(_enableNavigationModifyYN Or _enableNavigationEditYN, "true", "false"))
        Attributes.Add("bs-settings-enable-navigation-delete", If(_enableNavigationModifyYN Or _enableNavigationDeleteYN, "true", "false"))

        ' The icon set follows the mode: single-choice icons for SINGLE, multiple-choice icons
        ' otherwise.
        Attributes.Add("bs-settings-icon-checked", NGeneral.Image.mGetHtmlUrl(Page, If(_mode = EMode.SINGLE, "BRIGHT_Framework.ListSingleOn.png", "BRIGHT_Framework.ListMultipleOn.png")))
        Attributes.Add("bs-settings-icon-unchecked", NGeneral.Image.mGetHtmlUrl(Page, If(_mode = EMode.SINGLE, "BRIGHT_Framework.ListSingleOff.png", "BRIGHT_Framework.ListMultipleOff.png")))
        Attributes.Add("bs-settings-icon-expanded", NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.NavigationStateCollapse.png"))
        Attributes.Add("bs-settings-icon-collapsed", NGeneral.Image.mGetHtmlUrl(Page, "BRIGHT_Framework.NavigationStateExpand.png"))

        Attributes.Add("bs-settings-translation-choose", Language.GENERAL_CHOOSE)
        Attributes.Add("bs-settings-translation-item", Language.GENERAL_ITEM)
        Attributes.Add("bs-settings-translation-items", Language.GENERAL_ITEMS)
        Attributes.Add("bs-settings-translation-visible", Language.GENERAL_VISIBLE)
        Attributes.Add("bs-settings-translation-areusure", Language.CONFIRM_ARE_YOU_SURE)

        ' Every child is tagged with this control's ClientID and a role name, so script can find
        ' the parts of this list among several on one page.
        _hdbFocus.Attributes.Add("bs-master", Me.ClientID)
        _hdbFocus.Attributes.Add("bs-id", "general-focus")
        _lblDefault.Attributes.Add("bs-master", Me.ClientID)
        _lblDefault.Attributes.Add("bs-id", "general-label")
        _lblLoading.Attributes.Add("bs-master", Me.ClientID)
        _lblLoading.Attributes.Add("bs-id", "general-loading")
        _hdfChecked.Attributes.Add("bs-master", Me.ClientID)
        _hdfChecked.Attributes.Add("bs-id", "general-checked")
        _hdfSelected.Attributes.Add("bs-master", Me.ClientID)
        _hdfSelected.Attributes.Add("bs-id", "general-selected")
        _hdfOrderBy.Attributes.Add("bs-master", Me.ClientID)
        _hdfOrderBy.Attributes.Add("bs-id", "general-orderby")
        _hdfDeleted.Attributes.Add("bs-master", Me.ClientID)
        _hdfDeleted.Attributes.Add("bs-id", "general-deleted")
        _pnlSummary.Attributes.Add("bs-master", Me.ClientID)
        _pnlSummary.Attributes.Add("bs-id", "summary")
        _pnlSummaryLabel.Attributes.Add("bs-master", Me.ClientID)
        _pnlSummaryLabel.Attributes.Add("bs-id", "summary-label")
        _imgSummaryState.Attributes.Add("bs-master", Me.ClientID)
        _imgSummaryState.Attributes.Add("bs-id", "summary-icon")
        _pnlFilter.Attributes.Add("bs-master", Me.ClientID)
        _pnlFilter.Attributes.Add("bs-id", "filter")
        _imgFilterState.Attributes.Add("bs-master", Me.ClientID)
        _imgFilterState.Attributes.Add("bs-id", "filter-state")
        _pnlFilterResult.Attributes.Add("bs-master", Me.ClientID)
        _pnlFilterResult.Attributes.Add("bs-id", "filter-result")
        _txtFilterField.Attributes.Add("bs-master", Me.ClientID)
        _txtFilterField.Attributes.Add("bs-id", "filter-field")
        If _searchMask IsNot Nothing Then
            _txtFilterField.Attributes.Add("placeholder", _searchMask)
        End If
        _imgFilterButton.Attributes.Add("bs-master", Me.ClientID)
        _imgFilterButton.Attributes.Add("bs-id", "filter-button")
        _pnlItems.Attributes.Add("bs-master", Me.ClientID)
        _pnlItems.Attributes.Add("bs-id", "items")
        _pnlItemsList.Attributes.Add("bs-master", Me.ClientID)
        _pnlItemsList.Attributes.Add("bs-id", "items-list")
        _pnlNavigation.Attributes.Add("bs-master", Me.ClientID)
        _pnlNavigation.Attributes.Add("bs-id", "navigation")
        _ibnNavigationMoveUp.Attributes.Add("bs-master", Me.ClientID)
        _ibnNavigationMoveUp.Attributes.Add("bs-id", "navigation-moveup")
        _ibnNavigationMoveDown.Attributes.Add("bs-master", Me.ClientID)
        _ibnNavigationMoveDown.Attributes.Add("bs-id", "navigation-movedown")
        _ibnNavigationAdd.Attributes.Add("bs-master", Me.ClientID)
        _ibnNavigationAdd.Attributes.Add("bs-id", "navigation-add")
        _ibnNavigationEdit.Attributes.Add("bs-master", Me.ClientID)
        _ibnNavigationEdit.Attributes.Add("bs-id", "navigation-edit")
        _ibnNavigationDelete.Attributes.Add("bs-master", Me.ClientID)
        _ibnNavigationDelete.Attributes.Add("bs-id", "navigation-delete")
        _pnlPopup.Attributes.Add("bs-master", Me.ClientID)
        _pnlPopup.Attributes.Add("bs-id", "popup")
        _pnlPopupBlock.Attributes.Add("bs-master", Me.ClientID)
        _pnlPopupBlock.Attributes.Add("bs-id", "popup-block")
        _pnlPopupContent.Attributes.Add("bs-master", Me.ClientID)
        _pnlPopupContent.Attributes.Add("bs-id", "popup-content")
        _pnlPopupBackground.Attributes.Add("bs-master", Me.ClientID)
        _pnlPopupBackground.Attributes.Add("bs-id", "popup-background")
        _pnlPopupTop.Attributes.Add("bs-master", Me.ClientID)
        _pnlPopupTop.Attributes.Add("bs-id", "popup-top")
        _pnlPopupBottom.Attributes.Add("bs-master", Me.ClientID)
        _pnlPopupBottom.Attributes.Add("bs-id", "popup-bottom")
        _btnPopupClose.Attributes.Add("bs-master", Me.ClientID)
        _btnPopupClose.Attributes.Add("bs-id", "popup-close")
        _btnPopupSelect.Attributes.Add("bs-master", Me.ClientID)
        _btnPopupSelect.Attributes.Add("bs-id", "popup-select")
        _pnlTooltip.Attributes.Add("bs-master", Me.ClientID)
        _pnlTooltip.Attributes.Add("bs-id", "tooltip")
    End Sub

    ''' <summary>
    ''' Moves the configured height from the outer control onto the items panel, then clears the
    ''' outer height, so the height applies only to the items area; the popup title shows pTitle.
    ''' </summary>
    Private Sub mUpdateGeneral()
        _pnlItems.Height = Me.Height
        Me.Height = New Unit
        _lblTopTitle.Text = pTitle
    End Sub

    ''' <summary>
    ''' The template is rendered server-side into a string and passed as an attribute rather than
    ''' added as a child control.
    ''' </summary>
    Private Sub mUpdateItemTempate()
        If (pItemTemplate IsNot Nothing) Then
            Dim tSB As New Text.StringBuilder
            Using oSW As IO.TextWriter = New IO.StringWriter(tSB)
                Using oHTW As New HtmlTextWriter(oSW)
                    pItemTemplate.RenderControl(oHTW)
                End Using
            End Using
            Attributes.Add("bs-settings-template", tSB.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the item state from pValue and _selected, overriding what mLoadValue read, then
    ''' renders or caches the items and refills the hidden inputs.
    ''' </summary>
    Private Sub mUpdateItems()
        ' Keeps only the last value, e.g. [A, B, C] skips 2 and leaves [C].
        If (pMode = EMode.SINGLE AndAlso pValue.Count > 1) Then
            pValue = (From q In pValue Select q Skip (pValue.Count - 1)).ToList
        End If

        _hdfChecked.Value = ""
        _hdfSelected.Value = ""
        _hdfOrderBy.Value = ""
        _hdfDeleted.Value = ""
        ' Fixes retarded bug.. when markup is over 300kb Attributes are removed, but only on inner elements..
        ' When attributes are removed, properties are not tranfered to javascript during _simulatePostback
        ' So.. All relevant data is duplicated here as properties..

#Region " 'mUpdateItems_CachedData' "
        ' PRE-SORTING: Sort items by their cached selection at client (because browsers are confused editing values when mob sorting is active)

#Region " 'Load cached values' "
        ' Collects the keys of the current values; for mAdd entries each value is first mapped
        ' back to its SSource by mCompareValues, and a value with no match yields the key "".
        Dim tCKeys As IList(Of String) = New List(Of String)
        ' In favor of speed, I accept that objects selected at client will be added to _value (bound objects), but will NOT be located and added to _selected unless current value also holds the same object

        If (pValue IsNot Nothing AndAlso pDataSource IsNot Nothing AndAlso pDataSource.Count > 0) Then
            For Each tObject In pValue
                Try
                    Dim tValue As Object = tObject
                    If (TypeOf (pDataSource(0)) Is SSource) Then
                        tValue = (From q In (From r In pDataSource Select CType(r, SSource)) Where mCompareValues(q.pObject, tValue) Select q).FirstOrDefault
                    End If
                    tCKeys.Add(CStr(mGetBindingKey(tValue)))
                Catch ex As Exception
                    Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FATAL_EXCEPTION, ex)
                End Try
            Next
        End If

        ' Holds at most the key of _selected; unlike pSelected it has no fallback to the first
        ' entry.
        Dim tCOrderBy As IList(Of String) = New List(Of String)
        If (_selected IsNot Nothing AndAlso pDataSource IsNot Nothing AndAlso pDataSource.Count > 0) Then
            Try
                Dim tValue As Object = _selected
                If (TypeOf (pDataSource(0)) Is SSource) Then
                    tValue = (From q In (From r In pDataSource Select CType(r, SSource)) Where mCompareValues(q.pObject, tValue) Select q).FirstOrDefault
                End If
                tCOrderBy.Add(CStr(mGetBindingKey(tValue)))
            Catch ex As Exception
                Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FATAL_EXCEPTION, ex)
            End Try
        End If

        ' Checked and selected flags now come from pValue and _selected; a deleted flag survives
        ' only on items that are not checked.
        For Each tItem In pItems
            tItem.pChecked = tCKeys.Contains(CStr(tItem.pKey))
            tItem.pSelected = tCOrderBy.Contains(CStr(tItem.pKey))
            tItem.pDeleted = Not tCKeys.Contains(CStr(tItem.pKey)) AndAlso tItem.pDeleted
            ' Example: with 5 items, an unchecked item with serial 1 becomes 6, while checked
            ' items keep 0..4 and sort first.
            If (_mode = EMode.MULTIPLE AndAlso Not tItem.pChecked) Then tItem.pSerialno += pItems.Count ' Make non-selected items sort at the end (get them out of sight..)
        Next
#End Region
#End Region

        ' Popup classes are reset on every render before the mobile variants are considered.
        _pnlPopup.CssClass = "sFieldPopup"
        _pnlPopupBlock.CssClass = "sFieldPopupBlockMobile"
        If (pEnablePopupYN AndAlso pEnablePopupMobileYN) Then
            _pnlFilter.CssClass = "FieldListFilterMobile"
            _txtFilterField.CssClass = "FieldListFilterInputMobile"
            _imgFilterButton.CssClass = "FieldListFilterButtonMobile"
            _pnlFilterResult.CssClass = "FieldListFilterResultMobile"
        End If

        ' The items panel is hidden by the sDefaultHide class unless pEnableMobileYN is true; the
        ' Mobile classes also need the vertical flag.
        _pnlItems.CssClass = "FieldListItems" & If(pEnableMobileYN AndAlso _enableItemVerticalYN, " FieldListItemsMobile", "") & If(Not pEnableMobileYN, " sDefaultHide", "")
        _pnlItemsList.CssClass = "FieldListItemsList" & If(pEnableMobileYN AndAlso _enableItemVerticalYN, " FieldListItemsListMobile", "")
        ' The list panel is emptied and refilled on every render, so only the current items are
        ' rendered.
        _pnlItemsList.Controls.Clear()

        ' Deleted items are left out of rendering and out of every hidden input, so on the next
        ' postback their serial is -1.
        Dim tItemsSorted = (From q In pItems Where Not q.pDeleted Order By q.pSerialno Select q).ToArray

        ' Example: with pLoadAsyncYN Nothing, 150 items load asynchronously and 40 do not; True or
        ' False forces the choice whatever the count.
        Dim tLoadAsyncYN = (_loadAsyncYN.HasValue AndAlso _loadAsyncYN.Value) Or (Not _loadAsyncYN.HasValue AndAlso tItemsSorted.Length > 100)
        For Each tItem In tItemsSorted
            mUpdateItem(tItem, tLoadAsyncYN)
        Next

        ' The default label joins the titles, which mGetBindingTitle has already escaped.
        _hdfChecked.Value = String.Join("", (From q In tItemsSorted Where q.pChecked Select "[" & q.pKey.ToString & "]").ToArray)
        _lblDefault.Text = String.Join(", ", (From q In tItemsSorted Where q.pChecked Select q.pTitle).ToArray)

        ' Only the first selected key is written; with none selected the input receives Nothing.
        _hdfSelected.Value = (From q In tItemsSorted Where q.pSelected Select "[" & q.pKey.ToString & "]").FirstOrDefault
        ' All visible keys in display order; mLoadValue reads this back into the serials on the
        ' next postback.
        _hdfOrderBy.Value = String.Join("", (From q In tItemsSorted Select "[" & q.pKey.ToString & "]").ToArray)
        If (tLoadAsyncYN) Then mUpdateAsyncItems(tItemsSorted)
        Attributes.Add("bs-settings-load-async", If(tLoadAsyncYN, "true", "false"))

        ' SINGLE shows the checked title only when exactly one value exists, else the choose
        ' prompt; MULTIPLE shows e.g. "1 item (Red)" or "3 items", counting pValue rather than
        ' items.
        Dim tSummaryLabel As String = String.Empty
        Dim tChecked = (From q In tItemsSorted Where q.pChecked).FirstOrDefault
        Select Case pMode
            Case EMode.SINGLE
                tSummaryLabel = If(pValue.Count = 1 AndAlso tChecked IsNot Nothing, tChecked.pTitle, Language.GENERAL_CHOOSE & "..")
            Case EMode.MULTIPLE
                tSummaryLabel = If(pValue.Count = 1 AndAlso tChecked IsNot Nothing, String.Format("{0} {1} ({2})", 1, Language.GENERAL_ITEM, tChecked.pTitle), String.Format("{0} {1}", pValue.Count, Language.GENERAL_ITEMS))
        End Select

        _pnlSummaryLabel.Controls.Clear()
        _pnlSummaryLabel.Controls.Add(New Label With {.Text = tSummaryLabel})

        ' When enabled, the plain-text default label is hidden; when disabled it stays visible as
        ' a read-only display.
        If (pIsEnabled) Then _lblDefault.Style.Add("display", "none")

        _lblLoading.Style.Add("display", "none")
    End Sub

    ''' <summary>
    ''' Serializes the visible items to JSON and stores it in CacheControl under the unique id and
    ''' "list"; HTML is rendered from each item's content panel only when the item has no template
    ''' record.
    ''' </summary>
    Private Sub mUpdateAsyncItems(ByVal iItems As SItem())
        Dim tItemsX As New List(Of SItemJson)
        For Each tItem In iItems
            Dim tItemX As New SItemJson
            tItemX.Key = CStr(tItem.pKey)
            tItemX.Title = tItem.pTitle
            tItemX.Checked = tItem.pChecked
            tItemX.Record = tItem.pTemplateRecord
            If (_bindingFilterProperty IsNot Nothing AndAlso _bindingFilterProperty.Count > 0) Then
                tItemX.Filter = If(tItem.pFilter IsNot Nothing, tItem.pFilter, "")
            End If
            If (tItem.pTemplateRecord Is Nothing) Then
                Dim tSW As System.IO.TextWriter = New IO.StringWriter(New Text.StringBuilder)
                Dim tHTW As New HtmlTextWriter(tSW)
                For Each tControl As Control In tItem.pPnlItemContent.Controls
                    tControl.RenderControl(tHTW)
                Next
                tItemX.HtmlContent = tSW.ToString
            End If
            tItemsX.Add(tItemX)
        Next
        Dim tListX As New SListJson
        tListX.Items = tItemsX.ToArray
        Dim tSettings As New Json.JsonSerializerSettings
        tSettings.NullValueHandling = Json.NullValueHandling.Ignore
        Dim tListSerialized = Json.JsonConvert.SerializeObject(tListX, Json.Formatting.None, tSettings)
        CacheControl.pStorage(_guidUnique, "list") = tListSerialized
    End Sub

    ''' <summary>
    ''' In synchronous mode this adds key, title, optional JSON record and filter as attributes,
    ''' then appends the item panel; in asynchronous mode nothing is added, since the client builds
    ''' items from the cached JSON.
    ''' </summary>
    Private Sub mUpdateItem(ByVal tItem As SItem, ByVal iLoadASync As Boolean)
        If (Not iLoadASync) Then
            tItem.pPnlItem.Attributes.Add("bs-settings-key", CStr(tItem.pKey))
            tItem.pPnlItem.Attributes.Add("bs-settings-title", tItem.pTitle)
            If (tItem.pTemplateRecord IsNot Nothing) Then
                Dim tSettings As New Json.JsonSerializerSettings
                tSettings.NullValueHandling = Json.NullValueHandling.Ignore
                Dim tJson = Json.JsonConvert.SerializeObject(tItem.pTemplateRecord, Json.Formatting.None, tSettings)
                tItem.pPnlItem.Attributes.Add("bs-settings-record", tJson)
            End If
            If (_bindingFilterProperty IsNot Nothing AndAlso _bindingFilterProperty.Count > 0) Then
                tItem.pPnlItem.Attributes.Add("bs-settings-filter", If(tItem.pFilter IsNot Nothing, tItem.pFilter, ""))
            End If
            _pnlItemsList.Controls.Add(tItem.pPnlItem)
        End If
    End Sub

    ''' <summary>
    ''' Follows the chain from the object, e.g. Customer then Name on an order returns its
    ''' customer's name; a Nothing at any step returns Nothing, and an object whose type is neither
    ''' the declaring type nor a subclass of it throws with the chain, field ID and stack in the
    ''' message.
    ''' </summary>
    Private Function mGetBindingProperty(ByVal iObject As Object, ByVal iProperties As IList(Of Reflection.PropertyInfo)) As Object
        Dim tReturn As Object = Nothing
        If (iProperties IsNot Nothing) Then
            Dim tValue As Object = iObject
            For tI = 0 To iProperties.Count - 1
                If (tValue Is Nothing) Then Exit For
                If (tValue.GetType IsNot iProperties(tI).DeclaringType AndAlso Not tValue.GetType.IsSubclassOf(iProperties(tI).DeclaringType)) Then
                    Dim tErrorText As String = ""
                    tErrorText += vbNewLine & "Failed loading Property value '" & String.Join(".", (From q In iProperties Select q.Name).ToArray) & "'."
                    tErrorText += vbNewLine & (vbTab & ("Field") & ": " & Me.ID & " (" & Me.ClientID & ")")
                    tErrorText += vbNewLine & (vbTab & ("Object") & ": " & iObject.GetType.FullName)
                    tErrorText += vbNewLine & (vbTab & ("Properties") & ": ")
                    For Each tProperty In iProperties
                        tErrorText += tProperty.Name
                    Next
                    tErrorText += vbNewLine & (vbTab & "Stack: ") & New Diagnostics.StackTrace().ToString()
                    Throw New Exception(tErrorText)
                End If
                tValue = iProperties(tI).GetValue(tValue, Nothing)
                ' Only the value of the last property in the chain is returned.
                If (tI = iProperties.Count - 1) Then tReturn = tValue
            Next
        End If
        Return tReturn
    End Function

    ''' <summary>
    ''' Returns a string: enums become their number (an enum value of 2 gives "2"), strings and
    ''' other value types are used directly, other objects go through the key property, and
    ''' everything else gives "".
    ''' </summary>
    Private Function mGetBindingKey(ByVal iObject As Object) As Object
        Dim tReturn As Object = Nothing
        ' The enum check comes first because enums are also value types and would otherwise keep
        ' their name as the key.
        If (tReturn Is Nothing AndAlso iObject IsNot Nothing AndAlso TypeOf (iObject) Is [Enum]) Then tReturn = CInt(iObject)
        If (tReturn Is Nothing AndAlso iObject IsNot Nothing AndAlso (TypeOf (iObject) Is String Or iObject.GetType.IsValueType)) Then tReturn = iObject
        If (tReturn Is Nothing AndAlso iObject IsNot Nothing AndAlso _bindingKeyProperty IsNot Nothing) Then tReturn = mGetBindingProperty(iObject, _bindingKeyProperty)
        If (tReturn IsNot Nothing) Then tReturn = tReturn.ToString
        ' Empty string if everything fails..
        If (tReturn Is Nothing) Then tReturn = ""
        Return tReturn
    End Function

    ''' <summary>
    ''' Tries in order: enum number, plain string or non-generic value, the order delegate, the
    ''' order property, and finally the escaped title, so an object without any order binding sorts
    ''' by its title text.
    ''' </summary>
    Private Function mGetBindingOrderBy(ByVal iObject As Object) As Object
        Dim tReturn As Object = Nothing
        If (tReturn Is Nothing AndAlso iObject IsNot Nothing AndAlso TypeOf (iObject) Is [Enum]) Then tReturn = CInt(iObject)
        If (tReturn Is Nothing AndAlso iObject IsNot Nothing AndAlso (TypeOf (iObject) Is String Or iObject.GetType.IsValueType) AndAlso iObject.GetType.GetGenericArguments.Length = 0) Then tReturn = iObject
        If (tReturn Is Nothing AndAlso _bindingOrderByFunction IsNot Nothing) Then tReturn = _bindingOrderByFunction.Invoke(iObject)
        If (tReturn Is Nothing AndAlso iObject IsNot Nothing AndAlso _bindingOrderByProperty IsNot Nothing) Then tReturn = mGetBindingProperty(iObject, _bindingOrderByProperty)
        If (tReturn Is Nothing) Then tReturn = mGetBindingTitle(iObject)
        Return tReturn
    End Function

    ''' <summary>
    ''' Plain values are used directly, objects through the title property, and a null object gives
    ''' the unknown text in angle brackets, which the escaping step then turns into &amp;lt; and
    ''' &amp;gt;.
    ''' </summary>
    Private Function mGetBindingTitle(ByVal iObject As Object) As Object
        Dim tReturn As Object = Nothing
        If (tReturn Is Nothing AndAlso iObject IsNot Nothing AndAlso (TypeOf (iObject) Is String Or iObject.GetType.IsValueType) AndAlso iObject.GetType.GetGenericArguments.Length = 0) Then tReturn = iObject
        If (tReturn Is Nothing AndAlso iObject IsNot Nothing AndAlso _bindingVisibleProperty IsNot Nothing) Then tReturn = mGetBindingProperty(iObject, _bindingVisibleProperty)
        If (tReturn Is Nothing AndAlso iObject Is Nothing) Then tReturn = "<" & Language.GENERAL_UNKNOWN & ">"
        ' Formatting happens before the date check, so a formatted date is not reformatted;
        ' unformatted dates use the short date pattern "d" of the current culture.
        If (tReturn IsNot Nothing AndAlso _bindingVisibleFormat IsNot Nothing) Then tReturn = String.Format(_bindingVisibleFormat, tReturn)
        If (tReturn IsNot Nothing AndAlso TypeOf (tReturn) Is Date) Then tReturn = CDate(tReturn).ToString("d")
        ' Only < and > are replaced, enough to keep titles from opening tags when written as HTML.
        If (tReturn IsNot Nothing) Then tReturn = tReturn.ToString.Replace("<", "&lt;").Replace(">", "&gt;")
        If (tReturn Is Nothing) Then tReturn = ""
        Return tReturn
    End Function

    ''' <summary>
    ''' Always returns a Control: the content delegate's Control as is, any other non-null result as
    ''' Literal text, and otherwise the escaped title in a Literal.
    ''' </summary>
    Private Function mGetBindingContent(ByVal iObject As Object) As Object
        Dim tReturn As Object = Nothing
        If (tReturn Is Nothing AndAlso _bindingVisibleFunction IsNot Nothing) Then tReturn = _bindingVisibleFunction.Invoke(iObject)
        If (tReturn Is Nothing) Then tReturn = mGetBindingTitle(iObject)
        If (Not TypeOf (tReturn) Is Control) Then
            tReturn = New Literal With {.Text = tReturn.ToString}
        End If
        Return tReturn
    End Function

    ''' <summary>
    ''' Returns Nothing unless the template record delegate is set.
    ''' </summary>
    Private Function mGetBindingTemplateRecord(ByVal iObject As Object) As Object
        Dim tReturn As Object = Nothing
        If (tReturn Is Nothing AndAlso _bindingTemplateRecordFunction IsNot Nothing) Then tReturn = _bindingTemplateRecordFunction.Invoke(iObject)
        Return tReturn
    End Function

    ''' <summary>
    ''' Plain values serve as their own filter text; objects use the filter property, and without
    ''' one the result is Nothing.
    ''' </summary>
    Private Function mGetBindingFilter(ByVal iObject As Object) As Object
        Dim tReturn As Object = Nothing
        If (tReturn Is Nothing AndAlso iObject IsNot Nothing AndAlso (TypeOf (iObject) Is String Or iObject.GetType.IsValueType) AndAlso iObject.GetType.GetGenericArguments.Length = 0) Then tReturn = iObject
        If (tReturn Is Nothing AndAlso iObject IsNot Nothing AndAlso _bindingFilterProperty IsNot Nothing) Then tReturn = mGetBindingProperty(iObject, _bindingFilterProperty)
        Return tReturn
    End Function

    ''' <summary>
    ''' Two Nothing values are equal and one Nothing is never equal; otherwise Equals decides, so a
    ''' boxed Integer 2 and a boxed Long 2 do not match.
    ''' </summary>
    Private Function mCompareValues(ByVal iObject1 As Object, ByVal iObject2 As Object) As Boolean
        Dim tReturn = False
        If (iObject1 IsNot Nothing AndAlso iObject2 IsNot Nothing) Then tReturn = iObject1.Equals(iObject2)
        If (iObject1 Is Nothing AndAlso iObject2 Is Nothing) Then tReturn = True
        Return tReturn
    End Function

    ''' <summary>
    ''' Walks member accesses from the outermost inward, e.g. q.Customer.Name collects Name then
    ''' Customer and reverses to Customer, Name. Each member must be a property, or the cast fails;
    ''' a body that is not a member access, such as one wrapped in a conversion, yields an empty
    ''' list, for which mGetBindingProperty returns Nothing.
    ''' </summary>
    Private Function mExpressionsToProperties(Of GType, GProperty)(ByVal iProperty As Linq.Expressions.Expression(Of Func(Of GType, GProperty))) As IList(Of Reflection.PropertyInfo)
        Dim tPropertyList As IList(Of Reflection.PropertyInfo) = New List(Of Reflection.PropertyInfo)
        Dim tExpression As Linq.Expressions.Expression = iProperty.Body
        Do While (TypeOf (tExpression) Is Linq.Expressions.MemberExpression)
            Dim tMemberX As Linq.Expressions.MemberExpression = CType(tExpression, Linq.Expressions.MemberExpression)
            tPropertyList.Add(CType(tMemberX.Member, Reflection.PropertyInfo))
            tExpression = tMemberX.Expression
        Loop
        tPropertyList = tPropertyList.Reverse.ToList 'ToList comes from Linq
        Return tPropertyList
    End Function
#End Region
#End Region
End Class
End Namespace
