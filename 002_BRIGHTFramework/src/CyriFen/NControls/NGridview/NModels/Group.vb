' Holds the settings for one grouping level of a grid and works out, for each data object, the
' group's key, display text, sort value and expanded state. mGetGroupKeyValue,
' mGetGroupVisibleValue and mGetGroupOrderByValue each try a chain of sources in turn and fall
' back on one another, so setting a single member name is often enough. Each of these chains reads
' members through mGetValue, which walks a dotted property or field path by reflection. Failures
' are logged through mWrite rather than thrown, so callers get Nothing or a partial value instead.
' mGetJSON writes the display settings (not the member names or functions) for the client side.
Imports BRIGHT_Framework.NControls.NGridview.NCollections
Imports BRIGHT_Framework.NControls.NGridview.NEnums
Imports BRIGHT_Framework_Lib_Log.Log
Imports BRIGHT_Framework_Lib_Log.NEnums
Imports System.Web.UI
Imports System.Reflection
Imports BRIGHT_Framework.NControls.NBase.NEnums
Imports BRIGHT_Framework.NControls.NBase.NModels
Imports Newtonsoft.Json

Namespace BRIGHT_Framework.NControls.NGridview.NModels

''' <summary>
''' Inherits Control and is a naming container, but it draws nothing itself; it is a settings holder
''' that other grid code reads.
''' </summary>
Public Class Group : Inherits Control : Implements INamingContainer

    ' ================================================
    ' =============== Variables & Properties
    ' ================================================

    Private _collection As Groups
    ''' <summary>
    ''' Backing store for both the shadowing Visible property and pVisibleYN.
    ''' </summary>
    Private _visibleYN As Boolean = True
    ''' <summary>
    ''' Stored as the framework Unit type; Width converts to and from the web Unit, and mGetJSON
    ''' writes it only when it is not Nothing.
    ''' </summary>
    Private _width As Unit

    Private _summaryYN As Boolean = True

    'expanded
    Private _expandedYN As Boolean
    ''' <summary>
    ''' Per-object override of _expandedYN, used by mGetExpandedYN.
    ''' </summary>
    Private _expandedFunction As DExpanded

    'header
    Private _headerEnabledYN As Boolean
    Private _headerTitleCustom As String
    Private _headerLayout As Layout

    'group
    Private _groupKeyMember As String
    ''' <summary>
    ''' Dotted member path to the value shown for the group; mGetGroupVisibleValue tries it before
    ''' _groupVisibleFunction and the key member.
    ''' </summary>
    Private _groupVisibleMember As String
    Private _groupVisibleFunction As DGroupCustom
    Private _groupOrderByMember As String
    ''' <summary>
    ''' Only consulted when _groupOrderByMember yields Nothing.
    ''' </summary>
    Private _groupOrderByFunction As DGroupCustom
    Private _groupOrderByDirection As EOrderByDirection
    Private _groupLayout As Layout
    ''' <summary>
    ''' Defaults to the GROUP color scheme; serialized as its integer value.
    ''' </summary>
    Private _groupColor As EColorSchema = EColorSchema.GROUP
    ''' <summary>
    ''' Returns an HTML color string per object; the cell code turns it into a font color with
    ''' ColorTranslator.FromHtml.
    ''' </summary>
    Private _groupFontColorFunction As DGroupFontColor

    'footer
    Private _footerLayout As Layout


    ' ================================================
    ' =============== Methods
    ' ================================================

    Protected Friend Overridable Sub mGetJSON(iJson As JsonTextWriter, Optional iWithObject As Boolean = True)

        ' With iWithObject False the properties go into an object the caller has already opened
        ' and will close itself.
        If iWithObject Then iJson.WriteStartObject()

        'general
        iJson.WritePropertyName("GeneralId")
        iJson.WriteValue(ID)
        iJson.WritePropertyName("VisibleYN")
        iJson.WriteValue(_visibleYN)
        If _width IsNot Nothing Then
            iJson.WritePropertyName("Width")
            iJson.WriteValue(_width.ToString)
        End If
        iJson.WritePropertyName("SummaryYN")
        iJson.WriteValue(_summaryYN)

        'expanded
        iJson.WritePropertyName("ExpandedYN")
        iJson.WriteValue(_expandedYN)

        'header
        iJson.WritePropertyName("HeaderEnabledYN")
        iJson.WriteValue(_headerEnabledYN)
        If Not String.IsNullOrEmpty(_headerTitleCustom) Then
            iJson.WritePropertyName("HeaderTitle")
            iJson.WriteValue(_headerTitleCustom)
        End If
        If _headerLayout IsNot Nothing Then
            iJson.WritePropertyName("HeaderLayout")
            ' Layouts are written as a reference by their pGuid, not as full objects.
            iJson.WriteValue(_headerLayout.pGuid)
        End If

        'group
        If _groupLayout IsNot Nothing Then
            iJson.WritePropertyName("GroupLayout")
            iJson.WriteValue(_groupLayout.pGuid)
        End If
        iJson.WritePropertyName("GroupColor")
        iJson.WriteValue(CInt(_groupColor))

        'footer
        If _footerLayout IsNot Nothing Then
            iJson.WritePropertyName("FooterLayout")
            iJson.WriteValue(_footerLayout.pGuid)
        End If

        If iWithObject Then iJson.WriteEndObject()

    End Sub

    ''' <summary>
    ''' Group identity for an object: the key member if set, otherwise the unformatted visible
    ''' value, so a group with only pGroupVisibleMember uses that value as its key.
    ''' </summary>
    Protected Friend Function mGetGroupKeyValue(iObject As Object) As Object

        Dim groupKeyValue As Object = Nothing
        Try

            'member
            If groupKeyValue Is Nothing Then
                If _groupKeyMember IsNot Nothing Then
                    groupKeyValue = mGetValue(iObject, _groupKeyMember)
                End If
            End If

            'visible
            If groupKeyValue Is Nothing Then
                ' Passing False keeps the raw value, so two objects group together by value, not
                ' by formatted text.
                groupKeyValue = mGetGroupVisibleValue(iObject, False)
            End If

        Catch ex As Exception
            mWrite(EState.ERROR, ex)
        End Try
        Return groupKeyValue

    End Function

    ''' <summary>
    ''' Tries the visible member, then the visible function, then the key member, taking the first
    ''' non-Nothing result. Example: with only pGroupKeyMember "Year" set and a layout format "Year
    ''' {0}", an object whose Year is 2020 yields "Year 2020".
    ''' </summary>
    Protected Friend Function mGetGroupVisibleValue(iObject As Object, Optional iFormat As Boolean = True) As Object

        Dim groupVisibleValue As Object = Nothing
        Try

            'member
            If groupVisibleValue Is Nothing Then
                If _groupVisibleMember IsNot Nothing Then
                    groupVisibleValue = mGetValue(iObject, _groupVisibleMember)
                End If
            End If

            'function
            If groupVisibleValue Is Nothing Then
                If _groupVisibleFunction IsNot Nothing Then
                    groupVisibleValue = _groupVisibleFunction(iObject)
                End If
            End If

            'key
            If groupVisibleValue Is Nothing Then
                If _groupKeyMember IsNot Nothing Then
                    groupVisibleValue = mGetValue(iObject, _groupKeyMember)
                End If
            End If

            'format
            If iFormat Then groupVisibleValue = mFormat(groupVisibleValue, _groupLayout)

        Catch ex As Exception
            mWrite(EState.ERROR, ex)
        End Try
        Return groupVisibleValue

    End Function

    ''' <summary>
    ''' Sort value for an object: order-by member, then order-by function, then the unformatted
    ''' visible value, then the key. Sorting without any order-by setting therefore follows the raw
    ''' visible value.
    ''' </summary>
    Protected Friend Function mGetGroupOrderByValue(iObject As Object) As Object

        Dim groupOrderByValue As Object = Nothing
        Try

            'member
            If groupOrderByValue Is Nothing Then
                If _groupOrderByMember IsNot Nothing Then
                    groupOrderByValue = mGetValue(iObject, _groupOrderByMember)
                End If
            End If

            'function
            If groupOrderByValue Is Nothing Then
                If _groupOrderByFunction IsNot Nothing Then
                    groupOrderByValue = _groupOrderByFunction(iObject)
                End If
            End If

            'visible
            If groupOrderByValue Is Nothing Then
                groupOrderByValue = mGetGroupVisibleValue(iObject, False)
            End If

            'key
            If groupOrderByValue Is Nothing Then
                ' Usually no further change here, since the visible chain already tries the key
                ' member; it is the last fallback once that chain has come back with Nothing.
                groupOrderByValue = mGetGroupKeyValue(iObject)
            End If

        Catch ex As Exception
            mWrite(EState.ERROR, ex)
        End Try
        Return groupOrderByValue

    End Function

    ''' <summary>
    ''' Starts from the fixed _expandedYN; if the function is set its answer wins, and if it throws
    ''' the fixed value is returned.
    ''' </summary>
    Protected Friend Function mGetExpandedYN(iObject As Object) As Boolean

        Dim expandedYN = _expandedYN
        Try
            If _expandedFunction IsNot Nothing Then
                expandedYN = _expandedFunction(iObject)
            End If
        Catch ex As Exception
            mWrite(EState.ERROR, ex)
        End Try
        Return expandedYN

    End Function

    ''' <summary>
    ''' Base groups report themselves as expandable; derived types can override this.
    ''' </summary>
    Protected Friend Overridable Function mGetExpandableYN() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Resolves a dotted path such as "Customer.Address.City" one step at a time: Customer is
    ''' looked up on the object's runtime type, then Address on the declared type of Customer, then
    ''' City on the declared type of Address. A Nothing object gives Nothing without any lookup.
    ''' </summary>
    Private Function mGetValue(iObject As Object, iMember As String) As Object

        Dim value As Object = Nothing
        Try

            'get result
            Dim arrayMember = iMember.Split(New Char() {"."c})
            Dim result = iObject
            If iObject IsNot Nothing Then

                'initialize
                Dim oType = iObject.GetType
                Dim oProperty As PropertyInfo
                Dim oField As FieldInfo

                'iterate
                For Each Member In arrayMember

                    'get member property/method
                    oProperty = oType.GetProperty(Member)
                    oField = oType.GetField(Member)
                    ' The name is checked against the type even when the running value is already
                    ' Nothing, so a misspelled path fails for every object, not only for filled
                    ' ones.
                    If oProperty Is Nothing And oField Is Nothing Then
                        Throw New Exception("Property '" & Member & "' not found " & _
                                            "in '" & iMember & "' inside grid " & _
                                            _collection.pGridview.ClientID & ".")
                    End If

                    'get value from member property/method
                    If result IsNot Nothing Then

                        'get value from property
                        If oProperty IsNot Nothing Then
                            result = oProperty.GetValue(result, Nothing)
                        ElseIf oField IsNot Nothing Then
                            result = oField.GetValue(result)
                        End If

                    End If

                    'next iteration
                    If oProperty IsNot Nothing Then
                        oType = oProperty.PropertyType
                    ElseIf oField IsNot Nothing Then
                        oType = oField.FieldType
                    End If

                Next

            End If

            'get param
            value = result

        Catch ex As Exception
            ' Any reflection or not-found exception is logged and the method returns Nothing.
            mWrite(EState.ERROR, ex)
        End Try
        Return value

    End Function

    ''' <summary>
    ''' Returns Nothing for Nothing, the value itself for a Control, otherwise a string:
    ''' String.Format with the layout's pStringFormat when there is one, else ToString. Example:
    ''' "{0:N2}" with 1234.5 gives "1,234.50" under an English culture.
    ''' </summary>
    Private Function mFormat(iValue As Object, iLayout As Layout) As Object

        Dim result As Object = Nothing
        If iValue IsNot Nothing Then

            'control
            If result Is Nothing Then
                If TypeOf iValue Is Control Then
                    result = iValue
                End If
            End If

            'string format
            If result Is Nothing Then
                If iLayout IsNot Nothing Then
                    If iLayout.pStringFormat IsNot Nothing Then
                        result = String.Format(iLayout.pStringFormat, iValue)
                    End If
                End If
            End If

            'default
            If result Is Nothing Then
                result = iValue.ToString
            End If

        End If
        Return result

    End Function


    ' ================================================
    ' =============== Properties
    ' ================================================

    Public Property pCollection As Groups
        Set(value As Groups)
            _collection = value
        End Set
        Get
            Return _collection
        End Get
    End Property

    ''' <summary>
    ''' Shadows Control.Visible, so setting it only changes this group's own flag and not the
    ''' visibility of the base control.
    ''' </summary>
    Public Shadows Property Visible As Boolean
        Set(value As Boolean)
            _visibleYN = value
        End Set
        Get
            Return _visibleYN
        End Get
    End Property

    Public Property pVisibleYN As Boolean
        Set(value As Boolean)
            _visibleYN = value
        End Set
        Get
            Return _visibleYN
        End Get
    End Property

    ''' <summary>
    ''' Converts with CType in both directions; pWidth reads and writes the stored Unit directly.
    ''' </summary>
    Public Property Width() As System.Web.UI.WebControls.Unit
        Set(value As System.Web.UI.WebControls.Unit)
            _width = CType(value, Unit)
        End Set
        Get
            Return CType(_width, System.Web.UI.WebControls.Unit)
        End Get
    End Property
    Public Property pWidth As Unit
        Set(value As Unit)
            _width = value
        End Set
        Get
            Return _width
        End Get
    End Property

    Public Property pSummaryYN() As Boolean
        Set(value As Boolean)
            _summaryYN = value
        End Set
        Get
            Return _summaryYN
        End Get
    End Property

    Public Property pExpandedYN() As Boolean
        Set(value As Boolean)
            _expandedYN = value
        End Set
        Get
            Return _expandedYN
        End Get
    End Property

    Public Property pExpandedFunction() As DExpanded
        Set(value As DExpanded)
            _expandedFunction = value
        End Set
        Get
            Return _expandedFunction
        End Get
    End Property

    Public Property pHeaderEnabledYN() As Boolean
        Set(value As Boolean)
            _headerEnabledYN = value
        End Set
        Get
            Return _headerEnabledYN
        End Get
    End Property

    Public Property pHeaderTitleCustom() As String
        Set(value As String)
            _headerTitleCustom = value
        End Set
        Get
            Return _headerTitleCustom
        End Get
    End Property

    Public Property pHeaderLayout As Layout
        Set(value As Layout)
            _headerLayout = value
        End Set
        Get
            Return _headerLayout
        End Get
    End Property

    Public Property pGroupKeyMember() As String
        Set(value As String)
            _groupKeyMember = value
        End Set
        Get
            Return _groupKeyMember
        End Get
    End Property

    Public Property pGroupVisibleMember() As String
        Set(value As String)
            _groupVisibleMember = value
        End Set
        Get
            Return _groupVisibleMember
        End Get
    End Property

    Public Property pGroupVisibleFunction() As DGroupCustom
        Set(value As DGroupCustom)
            _groupVisibleFunction = value
        End Set
        Get
            Return _groupVisibleFunction
        End Get
    End Property

    Public Property pGroupOrderByMember() As String
        Set(value As String)
            _groupOrderByMember = value
        End Set
        Get
            Return _groupOrderByMember
        End Get
    End Property

    Public Property pGroupOrderByFunction() As DGroupCustom
        Set(value As DGroupCustom)
            _groupOrderByFunction = value
        End Set
        Get
            Return _groupOrderByFunction
        End Get
    End Property

    Public Property pGroupOrderByDirection() As EOrderByDirection
        Set(value As EOrderByDirection)
            _groupOrderByDirection = value
        End Set
        Get
            Return _groupOrderByDirection
        End Get
    End Property

    Public Property pGroupLayout As Layout
        Set(value As Layout)
            _groupLayout = value
        End Set
        Get
            Return _groupLayout
        End Get
    End Property

    Public Property pGroupColor As EColorSchema
        Set(value As EColorSchema)
            _groupColor = value
        End Set
        Get
            Return _groupColor
        End Get
    End Property

    Public Property pGroupFontColorFunction As DGroupFontColor
        Set(value As DGroupFontColor)
            _groupFontColorFunction = value
        End Set
        Get
            Return _groupFontColorFunction
        End Get
    End Property

    Public Property pFooterLayout As Layout
        Set(value As Layout)
            _footerLayout = value
        End Set
        Get
            Return _footerLayout
        End Get
    End Property


    ' ================================================
    ' =============== Delegates
    ' ================================================

    Public Delegate Function DExpanded(iObject As Object) As Boolean

    ''' <summary>
    ''' Shared by the visible and order-by functions; returning Nothing lets the next fallback in
    ''' the chain take over.
    ''' </summary>
    Public Delegate Function DGroupCustom(iObject As Object) As Object

    Public Delegate Function DGroupFontColor(iObject As Object) As String
End Class
End Namespace
