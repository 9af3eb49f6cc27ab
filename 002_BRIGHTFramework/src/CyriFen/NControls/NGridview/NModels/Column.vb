' Describes one column of a grid: its header, how each record's cell value is found, sort keys,
' group summaries, layouts and per-target visibility. The owning code reads record values through
' mGetRecordValue, mGetRecordVisibleValue, mGetOrderByValue or mGetRecordExportValue. It reads
' aggregates through mGetSummaryValue and sends the client-side settings through mGetJSON. Every
' value lookup ends in mGetValue, which walks a dotted member path by reflection, and formatting
' goes through mFormat with a Layout's string format. Each worker method catches its own
' exceptions, logs them as errors and returns whatever it had built so far, usually Nothing.
Imports System.IO
Imports System.Web.UI
Imports Newtonsoft.Json
Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework_Lib_Log.NEnums
Imports BRIGHT_Framework.NControls.NBase.NModels
Imports BRIGHT_Framework.NControls.NGridview.NEnums

Namespace BRIGHT_Framework.NControls.NGridview.NModels
'******************************************************************************************************************************************************************************
'* Class column
'******************************************************************************************************************************************************************************
Public Class Column
    Inherits Control
    Implements INamingContainer

    ''' <summary>
    ''' Owning column collection; mGetValue reads its grid's ClientID to name the grid in error
    ''' messages.
    ''' </summary>
    Dim _collection As NCollections.Columns
    Dim _visibleYN As Boolean = True '! visibility
    Dim _width As New Unit

    '! Header related
    Dim _headerTitleCustom As String
    Dim _headerColumnSpan As Integer = 1 '! total of columns this column will span
    Dim _headerLayout As Layout
    ''' <summary>
    ''' The header delegate may return a Control, which mGetHeaderValue renders to HTML markup, or
    ''' any other value, which is converted with CStr.
    ''' </summary>
    Public Delegate Function DHeaderCustom(iColumn As Column) As Object
    Dim _headerVisibleCustomFunction As DHeaderCustom

    '! Summary related
    Dim _summaryMember As String
    Dim _summaryFunction As EGroupFunction
    ''' <summary>
    ''' Used by mGetSummaryValue after the built-in aggregate; its result replaces that aggregate,
    ''' and iObjects can be Nothing or empty.
    ''' </summary>
    Public Delegate Function DSummaryCustom(
                             iColumn As Column,
                             iGroup As Group,
                             iObjects As IList
                             ) As Object
    Dim _summaryCustomFunction As DSummaryCustom


    Public Delegate Function DSummaryValidation(
        iGroup As Group,
        iObjects As IList
        ) As Boolean
    Dim _summaryValidateFunction As DSummaryValidation


    Dim _summaryLayout As Layout

    '! Record related
    Dim _recordVisibleMember As String
    ''' <summary>
    ''' Shared signature for both the visible-value delegate and the order-by delegate; each
    ''' receives this column and one record object.
    ''' </summary>
    Public Delegate Function DRecordCustom(
                             iColumn As Column,
                             iObject As Object
                             ) As Object
    Dim _recordVisibleCustomFunction As DRecordCustom
    Dim _recordVisibleCustomSettings As Object()
    ''' <summary>
    ''' Fixed text shown for every record; it is the lowest-priority record value source and the
    ''' last summary fallback.
    ''' </summary>
    Dim _recordVisibleStatic As String
    Dim _recordExportMember As String

    ''' <summary>
    ''' Dotted member path used as the sort key; when set, mGetOrderByValue never falls back to the
    ''' visible member or visible delegate.
    ''' </summary>
    Dim _recordOrderByMember As String
    Dim _recordOrderByCustomFunction As DRecordCustom
    ''' <summary>
    ''' Sent to the client on every serialization; it does not affect mGetOrderByValue, which
    ''' computes a key either way.
    ''' </summary>
    Dim _recordOrderByEnabledYN As Boolean = True

    Public Delegate Function DRecordValidation(iObject As Object) As Boolean
    Dim _recordValidateFunction As DRecordValidation
    Dim _recordImagePath As String
    Public Delegate Function DRecordIconJavascript(iObject As Object) As String
    Dim _recordLayout As Layout


    '! Footer related
    Dim _footerLayout As Layout

    '! Export Visibility
    Dim _visibleCsvYN As Boolean = True
    Dim _visiblePdfYN As Boolean = True
    Dim _visibleWebYN As Boolean = True
    Dim _headerExportTitle As String = Nothing

    '------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    '- Protected internal methods
    '------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Protected Friend Overridable Sub mGetJSON(iJson As JsonTextWriter, Optional iWithObject As Boolean = True)
        ' With iWithObject False the caller has already opened the JSON object, and these
        ' properties are appended to it; the caller must then also close it.
        If iWithObject Then
            iJson.WriteStartObject()
        End If

        iJson.WritePropertyName("GeneralId")
        iJson.WriteValue(Me.ID)

        iJson.WritePropertyName("VisibleYN")
        ' The client sees the column only when both the general flag and the web-specific flag are
        ' True; CSV and PDF flags are not sent.
        iJson.WriteValue(_visibleYN AndAlso _visibleWebYN)

        If _width IsNot Nothing Then
            iJson.WritePropertyName("Width")
            iJson.WriteValue(_width.ToString())
        End If

        ' Calls the header delegate, if any, on every serialization; a Nothing result leaves
        ' HeaderTitle out of the JSON entirely.
        Dim headerValue As String = mGetHeaderValue()  '! get value
        If headerValue IsNot Nothing Then
            iJson.WritePropertyName("HeaderTitle")
            iJson.WriteValue(headerValue)
        End If

        ' Only a non-default span is written, so the client must treat a missing HeaderColumnSpan
        ' as 1.
        If _headerColumnSpan <> 1 Then
            iJson.WritePropertyName("HeaderColumnSpan")
            iJson.WriteValue(_headerColumnSpan)
        End If

        If _headerLayout IsNot Nothing Then
            iJson.WritePropertyName("HeaderLayout")
            ' Layouts are referenced by their pGuid rather than serialized inline, so the client
            ' must receive the matching layouts separately.
            iJson.WriteValue(_headerLayout.pGuid)
        End If

        If _summaryLayout IsNot Nothing Then
            iJson.WritePropertyName("SummaryLayout")
            iJson.WriteValue(_summaryLayout.pGuid)
        End If

        If _recordVisibleStatic IsNot Nothing Then
            iJson.WritePropertyName("RecordVisibleStatic")
            iJson.WriteValue(_recordVisibleStatic)
        End If

        ' Unlike most settings this flag is always written, even when it holds its default True.
        iJson.WritePropertyName("RecordOrderByEnabledYN")
        iJson.WriteValue(_recordOrderByEnabledYN)

        ' Both Nothing and an empty string leave RecordImagePath out.
        If Not String.IsNullOrEmpty(_recordImagePath) Then
            iJson.WritePropertyName("RecordImagePath")
            iJson.WriteValue(_recordImagePath)
        End If


        If _recordLayout IsNot Nothing Then
            iJson.WritePropertyName("RecordLayout")
            iJson.WriteValue(_recordLayout.pGuid)
        End If

        If _footerLayout IsNot Nothing Then
            iJson.WritePropertyName("FooterLayout")
            iJson.WriteValue(_footerLayout.pGuid)
        End If

        If iWithObject Then
            iJson.WriteEndObject()
        End If
    End Sub

    ''' <summary>
    ''' Produces the header text: the custom title by default, replaced by the delegate's result
    ''' when a delegate is set. If the delegate throws, or CStr cannot convert its result, the error
    ''' is logged and the custom title is returned unchanged.
    ''' </summary>
    Protected Friend Function mGetHeaderValue() As String
        Dim rValue As String = Nothing

        Try
            rValue = _headerTitleCustom

            If _headerVisibleCustomFunction IsNot Nothing Then
                Dim visibleCustom As Object = _headerVisibleCustomFunction(Me)
                ' A Control result is rendered through an HtmlTextWriter into a StringBuilder, so
                ' the header becomes the control's HTML markup rather than its type name.
                If TypeOf visibleCustom Is Control Then
                    Dim sb As New Text.StringBuilder()
                    Using sw As New StringWriter(sb)
                        Using tw As New HtmlTextWriter(sw)
                            CType(visibleCustom, Control).RenderControl(tw)
                        End Using
                    End Using
                    visibleCustom = sb.ToString()
                End If

                ' A delegate returning Nothing yields Nothing here even when a custom title is
                ' set, because the delegate result always wins.
                rValue = CStr(visibleCustom)
            End If
        Catch ex As Exception
            Log.mWrite(EState.LS_Error, ex)
        End Try

        Return rValue
    End Function
    '------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    '- Protected internal methods
    '------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Protected Friend Function mGetSummaryValue(iGroup As Group, iObjects As IList) As Object
        Dim rValue As Object = Nothing

        Try

            If _summaryFunction <> EGroupFunction.NONE Then
                '! if objects null or count==0 
                If (iObjects Is Nothing) OrElse (iObjects.Count = 0) Then
                    Select Case _summaryFunction
                        Case EGroupFunction.COUNT
                            rValue = 0
                        Case Else
                            rValue = ""
                    End Select
                End If
                If (iObjects IsNot Nothing) AndAlso (iObjects.Count > 0) Then
                    '* Fill values from summary member or visible member value or static value from records
                    Dim values As IList(Of Object) = Nothing

                    ' Value sources are tried in this priority order: summary member, record
                    ' visible delegate, record visible member, then the static text. The first
                    ' source that is set supplies the values, even if it yields Nothing for some
                    ' records.
                    If (values Is Nothing) AndAlso (_summaryMember IsNot Nothing) Then
                        values = (From obj As Object In iObjects Select mGetValue(obj, _summaryMember)).ToList()
                    End If
                    If (values Is Nothing) AndAlso (_recordVisibleCustomFunction IsNot Nothing) Then
                        values = (From obj As Object In iObjects Select _recordVisibleCustomFunction(Me, obj)).ToList()
                    End If
                    If (values Is Nothing) AndAlso (_recordVisibleMember IsNot Nothing) Then
                        values = (From obj As Object In iObjects Select mGetValue(obj, _recordVisibleMember)).ToList()
                    End If
                    If (values Is Nothing) AndAlso (_recordVisibleStatic IsNot Nothing) Then
                        values = (From obj As Object In iObjects Select CObj(_recordVisibleStatic)).ToList()
                    End If

                    ' Reached only when none of the four sources is configured; the exception is
                    ' caught below, so the summary becomes Nothing and an error is logged.
                    If values Is Nothing Then
                        Throw New Exception("Failed loading summary values for column '" & ID & "'.")
                    End If

                    '*! get value
                    Select Case _summaryFunction
                        Case EGroupFunction.AVARAGE
                            ' Non-numeric and Nothing items are skipped; for values {10, "x",
                            ' Nothing, 20} the average is 15. When no item is numeric, the result
                            ' stays Nothing.
                            Dim numberValues As List(Of Decimal) = (From item As Object In values
                                                                    Where (item IsNot Nothing) AndAlso (IsNumeric(item))
                                                                    Select CDec(item)).ToList()
                            If numberValues.Count > 0 Then
                                rValue = numberValues.Average()
                            End If
                        Case EGroupFunction.COUNT
                            ' Counts every value, including Nothing and non-numeric ones, so the
                            ' same {10, "x", Nothing, 20} gives 4.
                            rValue = values.Count()
                        Case EGroupFunction.FIRST
                            rValue = values.FirstOrDefault()
                        Case EGroupFunction.LAST
                            rValue = values.LastOrDefault()
                        Case EGroupFunction.MAXIMUM
                            ' Max and Min compare the raw objects with the default comparer, so
                            ' the values must be mutually comparable. Mixing, for example, numbers
                            ' and strings throws, and the summary is logged as an error and
                            ' returned as Nothing.
                            rValue = values.Max()
                        Case EGroupFunction.MINIMUM
                            rValue = values.Min()
                        Case EGroupFunction.SUM
                            ' Same filtering as the average; {10, "x", Nothing, 20} sums to 30,
                            ' and an all-non-numeric list leaves the result Nothing.
                            Dim numberValues As IList(Of Decimal) = (From item In values
                                                                     Where (item IsNot Nothing) AndAlso (IsNumeric(item))
                                                                     Select CType(item, Decimal)).ToList()
                            If numberValues.Count > 0 Then
                                rValue = numberValues.Sum()
                            End If
                    End Select
                End If
            End If


            '* Invoke custom function
            If _summaryCustomFunction IsNot Nothing Then
                ' The custom function replaces any built-in result. It also runs when the function
                ' is NONE or the list is empty, and it receives iObjects even when that is
                ' Nothing.
                rValue = _summaryCustomFunction(Me, iGroup, iObjects) ' return value from custom function
            End If

            '* Format
            If (_summaryLayout IsNot Nothing) AndAlso (_summaryLayout.pStringFormat IsNot Nothing) Then
                ' A summary-layout format takes precedence; the record-layout format is used only
                ' when the summary layout has none, so sums can share the record display format.
                rValue = mFormat(rValue, _summaryLayout) ' set format of summary layout
            ElseIf (_recordLayout IsNot Nothing) AndAlso (_recordLayout.pStringFormat IsNot Nothing) Then
                rValue = mFormat(rValue, _recordLayout) ' set format of record layout
            End If
        Catch ex As Exception
            Log.mWrite(EState.LS_Error, ex)
        End Try

        Return rValue
    End Function

    ''' <summary>
    ''' Display value for one record's cell: the raw value from mGetRecordValue passed through the
    ''' record layout. Without a record layout format it becomes ToString text, a Control is
    ''' returned as is, and Nothing stays Nothing.
    ''' </summary>
    Protected Friend Function mGetRecordVisibleValue(iObject As Object) As Object
        Dim rValue As Object = Nothing

        Try
            '! get value
            rValue = mGetRecordValue(iObject)
            '! format value
            rValue = mFormat(rValue, _recordLayout)

        Catch ex As Exception
            Log.mWrite(EState.LS_Error, ex)
        End Try

        Return rValue
    End Function

    ''' <summary>
    ''' Resolves the raw record value with precedence delegate over member over static text. Each
    ''' later check overwrites the earlier one, so a configured delegate always decides, even when
    ''' it returns Nothing.
    ''' </summary>
    Protected Friend Function mGetRecordValue(iObject As Object) As Object
        Dim rValue As Object = Nothing

        Try
            If _recordVisibleStatic IsNot Nothing Then
                rValue = _recordVisibleStatic
            End If

            '! If property is defined
            If _recordVisibleMember IsNot Nothing Then
                rValue = mGetValue(iObject, _recordVisibleMember)
            End If

            '! If custom function
            If _recordVisibleCustomFunction IsNot Nothing Then
                rValue = _recordVisibleCustomFunction(Me, iObject)
            End If
        Catch ex As Exception
            Log.mWrite(EState.LS_Error, ex)
        End Try

        Return rValue
    End Function

    ''' <summary>
    ''' Computes a sort key in priority order: order-by member, order-by delegate, visible member
    ''' (only without an order-by member), visible delegate (only without either member). A step is
    ''' tried only while the key is still Nothing. The static text is never used as a sort key.
    ''' </summary>
    Protected Friend Function mGetOrderByValue(iObject As Object) As Object
        Dim rValue As Object = Nothing

        Try
            If rValue Is Nothing Then
                If _recordOrderByMember IsNot Nothing Then
                    ' If the order-by member yields Nothing for this record, the order-by delegate
                    ' still gets a chance to supply the key.
                    rValue = mGetValue(iObject, _recordOrderByMember)
                End If
            End If

            If rValue Is Nothing Then
                If _recordOrderByCustomFunction IsNot Nothing Then
                    rValue = _recordOrderByCustomFunction(Me, iObject)
                End If
            End If

            '*! Set value if value member visible to origin value
            If rValue Is Nothing Then
                If (_recordVisibleMember IsNot Nothing) AndAlso (_recordOrderByMember Is Nothing) Then
                    rValue = mGetValue(iObject, _recordVisibleMember)
                End If
            End If

            If rValue Is Nothing Then
                If (_recordVisibleCustomFunction IsNot Nothing) AndAlso (_recordVisibleMember Is Nothing) AndAlso (_recordOrderByMember Is Nothing) Then
                    rValue = _recordVisibleCustomFunction(Me, iObject)
                End If
            End If

            ' Sorting needs keys that can be compared with each other, so any non-Nothing key must
            ' implement IComparable.
            If (rValue IsNot Nothing) AndAlso (Not TypeOf rValue Is IComparable) Then
                Throw New Exception("Object must implement IComparable")
            End If
        Catch ex As Exception
            Log.mWrite(EState.LS_Error, ex)
        End Try

        Return rValue
    End Function

    ''' <summary>
    ''' Export value comes only from the export member path; with no export member set it returns
    ''' Nothing, with no fallback to the visible member, delegate or static text.
    ''' </summary>
    Protected Friend Function mGetRecordExportValue(iObject As Object) As Object
        Dim rValue As Object = Nothing

        Try
            '* Can not make value like ispection of value in a graphic
            If rValue Is Nothing Then
                If _recordExportMember IsNot Nothing Then
                    rValue = mGetValue(iObject, _recordExportMember)
                End If
            End If
        Catch ex As Exception
            Log.mWrite(EState.LS_Error, ex)
        End Try

        Return rValue
    End Function

    ''' <summary>
    ''' Reports whether the column can produce any content, through a summary definition or a record
    ''' value source. Any configured record source (static text, member or delegate) forces True
    ''' regardless of the summary checks before it.
    ''' </summary>
    Protected Friend Function mHasValue() As Boolean
        Dim rValue As Boolean = False

        Try

            ' A summary function counts only together with a summary member here, even though
            ' mGetSummaryValue can fall back to record sources.
            If (_summaryFunction <> EGroupFunction.NONE) AndAlso (_summaryMember IsNot Nothing) Then rValue = True

            If _summaryCustomFunction IsNot Nothing Then rValue = True

            '* Format
            If (_summaryLayout IsNot Nothing) AndAlso (_summaryLayout.pStringFormat IsNot Nothing) Then
                rValue = CBool(mFormat(rValue, _summaryLayout)) ' set format of summary layout
            ElseIf (_recordLayout IsNot Nothing) AndAlso (_recordLayout.pStringFormat IsNot Nothing) Then
                rValue = CBool(mFormat(rValue, _recordLayout)) ' set format of record layout
            End If

            If _recordVisibleStatic IsNot Nothing Then rValue = True

            If _recordVisibleMember IsNot Nothing Then rValue = True

            If _recordVisibleCustomFunction IsNot Nothing Then rValue = True
        Catch ex As Exception
            Log.mWrite(EState.LS_Error, ex)
        End Try
        Return rValue
    End Function

    ''' <summary>
    ''' Reads a dotted path such as "Customer.Address.City" one member at a time by reflection,
    ''' trying a public property first and then a public field. Each step uses the declared type of
    ''' the previous member, so members that exist only on a derived runtime type are not found
    ''' after the first step. A Nothing iObject fails at GetType, which is logged, and the method
    ''' returns Nothing.
    ''' </summary>
    Protected Function mGetValue(iObject As Object, iMember As String) As Object
        Dim rValue As Object = Nothing

        Try
            Dim members As String() = iMember.Split("."c)

            Dim currentType As Type = iObject.GetType()
            Dim value As Object = iObject
            For Each member As String In members

                Dim propInfo As Reflection.PropertyInfo = currentType.GetProperty(member)
                Dim fldInfo As Reflection.FieldInfo = currentType.GetField(member)


                ' GetProperty on an interface type does not search inherited interfaces, so a
                ' declared interface type also has its implemented interfaces checked before the
                ' member counts as missing.
                If propInfo Is Nothing Then
                    For Each interfaceType As Type In currentType.GetInterfaces()
                        propInfo = interfaceType.GetProperty(member)
                        If propInfo IsNot Nothing Then
                            Exit For
                        End If
                    Next
                End If

                ' An unknown member name throws even after the value has become Nothing, so a
                ' misspelled path is reported and not silently treated as empty.
                If (propInfo Is Nothing) And (fldInfo Is Nothing) Then Throw New Exception("Property '" & member & "' not found in '" & iMember & "' inside grid " & If(_collection.pGridview IsNot Nothing, _collection.pGridview.ClientID, "") & ".")

                ' When an intermediate value is Nothing, reading stops but the type walk
                ' continues. For "Customer.Address.City" with Customer Nothing, the result is
                ' Nothing without an exception.
                If value IsNot Nothing Then
                    Try
                        If propInfo IsNot Nothing Then
                            value = propInfo.GetValue(value, Nothing)
                        ElseIf fldInfo IsNot Nothing Then
                            value = fldInfo.GetValue(value)
                        End If
                    Catch ex As Exception
                        Throw New Exception("Failed getting property '" & member & "' in '" & iMember & "' inside grid " & _collection.pGridview.ClientID & ".", ex)
                    End Try
                End If
                If propInfo IsNot Nothing Then
                    currentType = propInfo.PropertyType
                ElseIf fldInfo IsNot Nothing Then
                    currentType = fldInfo.FieldType
                End If
            Next

            rValue = value
        Catch ex As Exception
            Log.mWrite(EState.LS_Error, ex)
        End Try

        Return rValue
    End Function

    ''' <summary>
    ''' Turns a value into its display form: a Control passes through untouched, otherwise the
    ''' layout's pStringFormat is applied, otherwise ToString is used. Nothing in gives Nothing out.
    ''' Any formatting exception is logged and yields Nothing.
    ''' </summary>
    Protected Function mFormat(iValue As Object,
                               iLayout As Layout,
                               Optional iFormatProvider As IFormatProvider = Nothing
                               ) As Object
        Dim rValue As Object = Nothing

        Try
            If iValue IsNot Nothing Then
                '* Return value
                If rValue Is Nothing Then
                    If TypeOf iValue Is Control Then
                        rValue = iValue
                    End If
                End If

                '* Set culture if not set
                If iFormatProvider Is Nothing Then
                    ' Without an explicit provider the current culture decides number and date
                    ' formatting; "{0:N2}" with 1234.5 under en-US gives "1,234.50".
                    iFormatProvider = Globalization.CultureInfo.CurrentCulture
                End If

                '* Format value
                If rValue Is Nothing Then
                    If (iLayout IsNot Nothing) AndAlso (iLayout.pStringFormat IsNot Nothing) Then
                        ' pStringFormat is a composite format string whose placeholder {0}
                        ' receives the value.
                        rValue = String.Format(iFormatProvider, iLayout.pStringFormat, iValue)
                    End If
                End If

                '* Return default string
                If rValue Is Nothing Then
                    rValue = iValue.ToString()
                End If
            End If
        Catch ex As Exception
            Log.mWrite(EState.LS_Error, ex)
        End Try

        Return rValue
    End Function

    '------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    '- Public properties
    '------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Public Overridable Property pCollection As NCollections.Columns
        Get
            Return _collection
        End Get
        Set(value As NCollections.Columns)
            _collection = value
        End Set
    End Property

    ''' <summary>
    ''' Shares the backing field with pVisibleYN. It hides the inherited Control.Visible, so setting
    ''' it does not change the base control's own visibility.
    ''' </summary>
    Public Overloads Property Visible As Boolean
        Get
            Return _visibleYN
        End Get
        Set(iValue As Boolean)
            _visibleYN = iValue
        End Set
    End Property

    Public Property pVisibleYN As Boolean
        Get
            Return _visibleYN
        End Get
        Set(iValue As Boolean)
            _visibleYN = iValue
        End Set
    End Property

    ''' <summary>
    ''' Converts between the WebControls unit and this class's Unit type in both directions; it
    ''' shares the field with pWidth.
    ''' </summary>
    Public Overloads Property Width As System.Web.UI.WebControls.Unit
        Get
            Return CType(_width, System.Web.UI.WebControls.Unit)
        End Get
        Set(iValue As System.Web.UI.WebControls.Unit)
            _width = CType(iValue, Unit)
        End Set
    End Property

    Public Property pWidth As Unit
        Get
            Return _width
        End Get
        Set(iValue As Unit)
            _width = iValue
        End Set
    End Property

    ''' <summary>
    ''' Not sent by mGetJSON; it is only read by code that uses this property.
    ''' </summary>
    Public Property pVisibleCsvYN As Boolean
        Get
            Return _visibleCsvYN
        End Get
        Set(iValue As Boolean)
            _visibleCsvYN = iValue
        End Set
    End Property

    Public Property pVisiblePdfYN As Boolean
        Get
            Return _visiblePdfYN
        End Get
        Set(iValue As Boolean)
            _visiblePdfYN = iValue
        End Set
    End Property

    Public Property pVisibleWebYN As Boolean
        Get
            Return _visibleWebYN
        End Get
        Set(iValue As Boolean)
            _visibleWebYN = iValue
        End Set
    End Property

    ''' <summary>
    ''' Separate header text for exports; not used by mGetHeaderValue, and mGetJSON does not send
    ''' it.
    ''' </summary>
    Public Property pHeaderExportTitle As String
        Get
            Return _headerExportTitle
        End Get
        Set(iValue As String)
            _headerExportTitle = iValue
        End Set
    End Property

    ''' <summary>
    ''' Recomputed on every read, so the header delegate runs each time, and a Control result is
    ''' rendered each time.
    ''' </summary>
    Public ReadOnly Property pHeaderTitleRO As String
        Get
            Return mGetHeaderValue()
        End Get
    End Property

    Public Property pHeaderTitleCustom As String
        Get
            Return _headerTitleCustom
        End Get
        Set(value As String)
            _headerTitleCustom = value
        End Set
    End Property

    ''' <summary>
    ''' Any value other than 1 is sent to the client as HeaderColumnSpan.
    ''' </summary>
    Public Property pHeaderColumnSpan As Integer
        Get
            Return _headerColumnSpan
        End Get
        Set(value As Integer)
            _headerColumnSpan = value
        End Set
    End Property

    Public Property pHeaderLayout As Layout
        Get
            Return _headerLayout
        End Get
        Set(value As Layout)
            _headerLayout = value
        End Set
    End Property


    ''' <summary>
    ''' When set, its result replaces pHeaderTitleCustom, even if the result is Nothing.
    ''' </summary>
    Public Property pHeaderVisibleCustomFunction As DHeaderCustom
        Get
            Return _headerVisibleCustomFunction
        End Get
        Set(iValue As DHeaderCustom)
            _headerVisibleCustomFunction = iValue
        End Set
    End Property

    '- Summary
    Public Property pSummaryMember As String
        Get
            Return _summaryMember
        End Get
        Set(iValue As String)
            _summaryMember = iValue
        End Set
    End Property

    ''' <summary>
    ''' NONE disables the built-in aggregate, but a custom summary delegate still runs.
    ''' </summary>
    Public Property pSummaryFunction As EGroupFunction
        Get
            Return _summaryFunction
        End Get
        Set(value As EGroupFunction)
            _summaryFunction = value
        End Set
    End Property

    ''' <summary>
    ''' Its return value always replaces the built-in aggregate result before formatting.
    ''' </summary>
    Public Property pSummaryCustomFunction As DSummaryCustom
        Get
            Return _summaryCustomFunction
        End Get
        Set(iValue As DSummaryCustom)
            _summaryCustomFunction = iValue
        End Set
    End Property

    Public Property pSummaryValidateFunction As DSummaryValidation
        Get
            Return _summaryValidateFunction
        End Get
        Set(iValue As DSummaryValidation)
            _summaryValidateFunction = iValue
        End Set
    End Property

    ''' <summary>
    ''' Its format, when present, is preferred over the record layout's for summaries, and its pGuid
    ''' is sent to the client as SummaryLayout.
    ''' </summary>
    Public Property pSummaryLayout As Layout
        Get
            Return _summaryLayout
        End Get
        Set(value As Layout)
            _summaryLayout = value
        End Set
    End Property

    ''' <summary>
    ''' A custom summary function alone enables the summary, even when pSummaryFunction is
    ''' NONE.
    ''' </summary>
    Public ReadOnly Property pSummaryEnabledYN As Boolean
        Get
            If (_summaryFunction = EGroupFunction.NONE) And (_summaryCustomFunction Is Nothing) Then Return False
            Return True
        End Get
    End Property

    '- Records
    Public Property pRecordVisibleMember As String
        Get
            Return _recordVisibleMember
        End Get
        Set(value As String)
            _recordVisibleMember = value
        End Set
    End Property

    ''' <summary>
    ''' Highest-priority record value source; it also serves as a summary value source and as the
    ''' last sort-key fallback.
    ''' </summary>
    Public Property pRecordVisibleCustomFunction As DRecordCustom
        Get
            Return _recordVisibleCustomFunction
        End Get
        Set(value As DRecordCustom)
            _recordVisibleCustomFunction = value
        End Set
    End Property

    Public Property pRecordVisibleCustomSettings As Object()
        Get
            Return _recordVisibleCustomSettings
        End Get
        Set(value As Object())
            _recordVisibleCustomSettings = value
        End Set
    End Property

    ''' <summary>
    ''' Sent to the client as RecordVisibleStatic and used as the lowest-priority cell and summary
    ''' value.
    ''' </summary>
    Public Property pRecordVisibleStatic As String
        Get
            Return _recordVisibleStatic
        End Get
        Set(value As String)
            _recordVisibleStatic = value
        End Set
    End Property

    ''' <summary>
    ''' Only source of mGetRecordExportValue; leaving it unset makes export values Nothing.
    ''' </summary>
    Public Property pRecordExportMember As String
        Get
            Return _recordExportMember
        End Get
        Set(value As String)
            _recordExportMember = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this disables the visible-member and visible-delegate fallbacks in mGetOrderByValue.
    ''' </summary>
    Public Property pRecordOrderByMember As String
        Get
            Return _recordOrderByMember
        End Get
        Set(value As String)
            _recordOrderByMember = value
        End Set
    End Property

    Public Property pRecordOrderByCustomFunction As DRecordCustom
        Get
            Return _recordOrderByCustomFunction
        End Get
        Set(value As DRecordCustom)
            _recordOrderByCustomFunction = value
        End Set
    End Property

    Public Property pRecordOrderByEnabledYN As Boolean
        Get
            Return _recordOrderByEnabledYN
        End Get
        Set(value As Boolean)
            _recordOrderByEnabledYN = value
        End Set
    End Property

    Public Property pRecordValidateFunction As DRecordValidation
        Get
            Return _recordValidateFunction
        End Get
        Set(iValue As DRecordValidation)
            _recordValidateFunction = iValue
        End Set
    End Property

    ''' <summary>
    ''' Sent to the client only when non-empty.
    ''' </summary>
    Public Property pRecordImagePath As String
        Get
            Return _recordImagePath
        End Get
        Set(value As String)
            _recordImagePath = value
        End Set
    End Property

    ''' <summary>
    ''' Supplies the display format for cells and, when the summary layout has none, for summaries;
    ''' it is also sent to the client by pGuid.
    ''' </summary>
    Public Property pRecordLayout As Layout
        Get
            Return _recordLayout
        End Get
        Set(iValue As Layout)
            _recordLayout = iValue
        End Set
    End Property

    '- Footer
    Public Property pFooterLayout As Layout
        Get
            Return _footerLayout
        End Get
        Set(value As Layout)
            _footerLayout = value
        End Set
    End Property
End Class
End Namespace
