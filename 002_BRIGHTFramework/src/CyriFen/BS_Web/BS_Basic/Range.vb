' Groups the items of a data source into a fixed, ordered list of labelled buckets and aggregates
' one numeric property per bucket. The bucket list is built first. It comes either from a decimal
' interval stepped between two visible bounds or from a list of keys, optionally framed by
' below/above buckets or an "Others" bucket. mSetKey and mSetValue then choose, through lambda
' expressions, the properties to read by reflection, and both must run before mDataBind. mDataBind
' labels each item through mGetLabel (after mGetRounded when key rounding is on), aggregates rows
' per label by EValueType, and copies value, count and percentage onto the matching buckets
' exposed by pData.
Imports System.Reflection

Namespace BRIGHT_Framework.BS_Web.BS_Basic
    Public Class Range
        Inherits BS_Tools.BS_System.Disposable

        ''' <summary>
        ''' Buckets in insertion order; mGetLabel reads neighbouring entries by index, so
        ''' below/above buckets rely on sitting directly before/after the stepped keys.
        ''' </summary>
        Private _data As IList(Of ICDataRecord) = New List(Of ICDataRecord)

#Region " Properties for including data "
        ''' <summary>
        ''' Property read from each item as its key; stays Nothing until mSetKey succeeds, and
        ''' mDataBind cannot read items without it.
        ''' </summary>
        Dim _key As PropertyInfo
        ''' <summary>
        ''' Only compared with Int32.MaxValue in mDataBind: that value selects raw key matching, any
        ''' other selects rounding through mGetRounded, whose decimals come from _keyInterval
        ''' instead.
        ''' </summary>
        Dim _keyPercision As Integer

        'Used incase the key is a range, this is the staring point of the possible range values
        Dim _keyInterval As Decimal
        ''' <summary>
        ''' Inclusive target bounds set only by the decimal constructor; the array constructor
        ''' leaves these and _keyInterval at zero, which mGetRounded then works with.
        ''' </summary>
        Dim _keyTargetFrom As Decimal
        Dim _keyTargetUntil As Decimal

        Dim _value As PropertyInfo
        ''' <summary>
        ''' Defaults to SUM, the first enum member, until mSetValue is called.
        ''' </summary>
        Dim _valueType As EValueType
        Dim _valuePercision As Integer
#End Region

#Region " Public Constructors "
        'Blank constructor
        Public Sub New()
            'do nothing
        End Sub

        'Range by Decimal Points 
        Public Sub New(ByVal iInterval As Decimal, ByVal iMinimumVisible As Decimal, ByVal iMinimumTarget As Decimal, ByVal iMaximumVisible As Decimal, ByVal iMaximumTarget As Decimal, ByVal iShowLeftOvers As Boolean)
            Dim _iKey As Decimal
            Dim _iDP As Int32 = 0
            _keyInterval = iInterval
            _keyTargetFrom = iMinimumTarget
            _keyTargetUntil = iMaximumTarget
            'Step 0 : Calculate the decimal place that should be used for rounding the given values
            If iInterval.ToString(Globalization.CultureInfo.InvariantCulture).Contains(".") Then
                ' Counts the characters from the decimal point to the end, so the result is one
                ' more than the interval's decimals: 0.25 gives 4 - 1 = 3, while an interval with
                ' no point, such as 1, keeps 0.
                _iDP = iInterval.ToString(Globalization.CultureInfo.InvariantCulture).Length - iInterval.ToString(Globalization.CultureInfo.InvariantCulture).IndexOf(".")
            End If
            'Step 1 : Add the lower Interval
            If iShowLeftOvers Then
                ' The below bucket's key sits one interval under the first visible key, while its
                ' label names the visible minimum: minimum 1, interval 0.5 gives key 0.5 and label
                ' "<1".
                _iKey = Math.Round(iMinimumVisible - iInterval, _iDP)
                Dim _iLabel = "<" & Math.Round(iMinimumVisible, _iDP)
                ' Target membership is tested on the bucket key, so the below bucket counts as
                ' inside only when that shifted key lies within the inclusive target bounds.
                Dim _iInsideTarget = mIsBetween(_iKey, iMinimumTarget, iMaximumTarget)
                mAddDataRecord(_iKey, _iLabel, _iInsideTarget, ICDataRecord.EType.BELOWMINIMUM)
            End If
            'Step 2 : Add the range
            For _iKey = iMinimumVisible To iMaximumVisible Step iInterval
                ' Rounded with the same decimal count mGetRounded applies to source keys, so the
                ' equality test in mGetLabel lines up with rounded item keys.
                Dim _iRoundedKey As Decimal = Math.Round(_iKey, _iDP)
                ' CStr formats with the current culture, whereas the decimal count was derived
                ' from the invariant-culture string.
                Dim _iLabel = CStr(_iRoundedKey)
                Dim _iInsideTarget = mIsBetween(_iRoundedKey, iMinimumTarget, iMaximumTarget)
                mAddDataRecord(_iRoundedKey, _iLabel, _iInsideTarget, ICDataRecord.EType.VALUE)
            Next
            'Step 3 : Add the higher Interval
            If iShowLeftOvers Then
                ' Mirrors Step 1; mGetLabel does not compare items with this key but with the
                ' record before it, the last stepped key.
                Dim _iKeyAbove = Math.Round(iMaximumVisible + iInterval, _iDP)
                Dim _iLabelAbove As String = ">" & Math.Round(iMaximumVisible, _iDP)
                Dim _iInsideTarget = mIsBetween(_iKeyAbove, iMinimumTarget, iMaximumTarget)
                mAddDataRecord(_iKeyAbove, _iLabelAbove, _iInsideTarget, ICDataRecord.EType.ABOVEMAXIMUM)
            End If
        End Sub

        'Range by Array
        Public Sub New(ByVal iArray As IList(Of Object), ByVal iInsideTarget As IList(Of Object), ByVal iShowLeftOvers As Boolean)
            ' Each element becomes a VALUE bucket in list order; a duplicate element gives two
            ' buckets with the same text, which mDataBind fills from the same aggregated row.
            For Each _iKey In iArray
                Dim _iLabel = CStr(_iKey)
                ' Contains compares objects with Equals, so a boxed Integer 5 is not found among
                ' boxed Decimal 5 values.
                Dim _iInsideTarget = iInsideTarget.Contains(_iKey)
                mAddDataRecord(_iKey, _iLabel, _iInsideTarget)
            Next

            ' The OTHER bucket goes last; mGetLabel gives it every value equal to no other
            ' bucket's key, so its own key "Others" is never used for matching.
            If iShowLeftOvers Then
                'Add a category with other with the same criteria for the rest
                mAddDataRecord("Others", "Others", False, ICDataRecord.EType.OTHER)
            End If
        End Sub

        ''' <summary>
        ''' Appends to the end of the list, so records added after construction shift which records
        ''' BELOWMINIMUM and ABOVEMAXIMUM treat as neighbours.
        ''' </summary>
        Public Sub mAddDataRecord(ByVal iKey As Object, ByVal iLabel As String, ByVal iInsideTarget As Boolean, Optional ByVal iType As ICDataRecord.EType = ICDataRecord.EType.VALUE)
            Dim _DataRecord As New ICDataRecord
            _DataRecord.pKey = iKey
            _DataRecord.pText = iLabel
            _DataRecord.pInsideTarget = iInsideTarget
            _DataRecord.pType = iType

            _data.Add(_DataRecord)
        End Sub

        ''' <summary>
        ''' Takes a lambda such as Function(x) x.Price and keeps the PropertyInfo it names. The body
        ''' must be a direct property access: a conversion in the body makes the first DirectCast
        ''' throw, and a field makes the second one throw. The default precision Int32.MaxValue
        ''' turns key rounding off in mDataBind.
        ''' </summary>
        Public Sub mSetKey(Of TObject, TProperty)(ByVal iKey As Expressions.Expression(Of Func(Of TObject, TProperty)), Optional ByVal iKeyPercision As Integer = Int32.MaxValue)
            Dim _iMemberExpression = DirectCast(iKey.Body, Expressions.MemberExpression)
            If _iMemberExpression IsNot Nothing Then
                Dim _iPropertyInfo = DirectCast(_iMemberExpression.Member, PropertyInfo)
                _key = _iPropertyInfo
                _keyPercision = iKeyPercision
            End If
        End Sub

        ''' <summary>
        ''' Same extraction as mSetKey for the aggregated property; iValuePercision goes to
        ''' Math.Round on each aggregate, so it has to lie between 0 and 28.
        ''' </summary>
        Public Sub mSetValue(Of TObject, TProperty)(ByVal iValue As Expressions.Expression(Of Func(Of TObject, TProperty)), ByVal iValueType As EValueType, Optional ByVal iValuePercision As Integer = 0)
            Dim _iMemberExpression = DirectCast(iValue.Body, Expressions.MemberExpression)
            If _iMemberExpression IsNot Nothing Then
                Dim _iPropertyInfo = DirectCast(_iMemberExpression.Member, PropertyInfo)
                _value = _iPropertyInfo

                _valueType = iValueType
                _valuePercision = iValuePercision
            End If
        End Sub

        ''' <summary>
        ''' Buckets that receive no row this time keep the value, count and percentage they already
        ''' had, so binding the same instance twice can leave figures from the first bind.
        ''' </summary>
        Public Sub mDataBind(ByVal iDataSource As IList)
            Dim _result As ICDataRecord()

            If _data.Count = 0 Then
                Throw New Exception("There is no range set")
            End If

            If _keyPercision = Int32.MaxValue Then
                ' When some bucket has a Nothing key (possible only through the array constructor
                ' or mAddDataRecord), items with a missing key or value are kept so they can reach
                ' that bucket; otherwise such items are filtered out first.
                If (From qDataRecord In _data Where qDataRecord.pKey Is Nothing Select qDataRecord).Count > 0 Then
                    ' The key is read without decimal conversion, so mGetLabel compares it with
                    ' bucket keys through late-bound =, under which 2 and 2.0D are equal.
                    _result = (From _q In iDataSource.Cast(Of Object)
                               Select New ICDataRecord With {.pText = mGetLabel(mGetValue(_q, _key, False)), .pValue = mGetValue(_q, _value, True)}).ToArray
                Else
                    _result = (From _q In iDataSource.Cast(Of Object)
                               Where mGetValue(_q, _key, False) IsNot Nothing And mGetValue(_q, _value, True) IsNot Nothing
                               Select New ICDataRecord With {.pText = mGetLabel(mGetValue(_q, _key, False)), .pValue = mGetValue(_q, _value, True)}).ToArray
                End If
            Else
                If (From qDataRecord In _data Where qDataRecord.pKey Is Nothing Select qDataRecord).Count > 0 Then
                    ' In rounding mode both key and value pass through CDec and mGetRounded, so
                    ' the value is also snapped to the key interval's decimals and target edges.
                    _result = (From _q In iDataSource.Cast(Of Object)
                               Select New ICDataRecord With {.pText = mGetLabel(mGetRounded(CDec(mGetValue(_q, _key, True)))), .pValue = mGetRounded(CDec(mGetValue(_q, _value, True)))}).ToArray
                Else
                    _result = (From _q In iDataSource.Cast(Of Object)
                               Where mGetValue(_q, _key, True) IsNot Nothing And mGetValue(_q, _value, True) IsNot Nothing
                               Select New ICDataRecord With {.pText = mGetLabel(mGetRounded(CDec(mGetValue(_q, _key, True)))), .pValue = mGetRounded(CDec(mGetValue(_q, _value, True)))}).ToArray
                End If
            End If


            ' Each case drops rows without a value, groups by label and stores the group size.
            ' Inside the query _result is still the ungrouped array, dropped rows included, so 2
            ' of 8 rows gives 100 / 8 * 2 = 25 percent.
            Select Case _valueType
                Case EValueType.AVG
                    _result = (From qDataRecords In _result Where qDataRecords.pValue IsNot Nothing
                               Group By tText = qDataRecords.pText Into tCount = Count(), tAvarage = Average(qDataRecords.pValue.Value)
                               Select New ICDataRecord With {.pCount = tCount, .pValue = Math.Round(tAvarage, _valuePercision), .pText = tText, .pPercentage = 100 / _result.Length * tCount}).ToArray
                ' Only COUNT sorts by text; the order has no effect on write-back, which finds
                ' rows by text.
                Case EValueType.COUNT
                    _result = (From qDataRecords In _result Where qDataRecords.pValue IsNot Nothing
                               Group By tText = qDataRecords.pText Into tCount = Count()
                               Select New ICDataRecord With {.pCount = tCount, .pValue = Math.Round(CDec(tCount), _valuePercision), .pText = tText, .pPercentage = 100 / _result.Length * tCount}).OrderBy(Function(qRecord) qRecord.pText).ToArray
                Case EValueType.SUM
                    _result = (From qDataRecords In _result Where qDataRecords.pValue IsNot Nothing
                               Group By tText = qDataRecords.pText Into tCount = Count(), tSum = Sum(qDataRecords.pValue.Value)
                               Select New ICDataRecord With {.pCount = tCount, .pValue = Math.Round(tSum, _valuePercision), .pText = tText, .pPercentage = 100 / _result.Length * tCount}).ToArray
                Case EValueType.MIN
                    _result = (From qDataRecords In _result Where qDataRecords.pValue IsNot Nothing
                               Group By tText = qDataRecords.pText Into tCount = Count(), tMin = Min(qDataRecords.pValue.Value)
                               Select New ICDataRecord With {.pCount = tCount, .pValue = Math.Round(tMin, _valuePercision), .pText = tText, .pPercentage = 100 / _result.Length * tCount}).ToArray
                Case EValueType.MAX
                    _result = (From qDataRecords In _result Where qDataRecords.pValue IsNot Nothing
                               Group By tText = qDataRecords.pText Into tCount = Count(), tMax = Max(qDataRecords.pValue.Value)
                               Select New ICDataRecord With {.pCount = tCount, .pValue = Math.Round(tMax, _valuePercision), .pText = tText, .pPercentage = 100 / _result.Length * tCount}).ToArray
            End Select

            ' Write-back matches on label text, so rows whose label equals no bucket text are
            ' dropped, and buckets sharing a text get the same figures.
            For Each tRange In _data
                Dim tText As String = tRange.pText
                Dim tFound = (From qData In _result Where qData.pText = tText Select qData).FirstOrDefault
                If tFound IsNot Nothing Then
                    tRange.pValue = tFound.pValue
                    tRange.pCount = tFound.pCount
                    tRange.pPercentage = tFound.pPercentage
                End If
            Next

        End Sub

        Private Function mIsBetween(ByVal iRequested As Object, ByVal iMinimum As Object, ByVal iMaximum As Object) As Boolean
            mIsBetween = False
            ' Late-bound comparison, inclusive at both ends: 5 lies between 5 and 10.
            If iMinimum <= iRequested And iMaximum >= iRequested Then
                mIsBetween = True
            End If
        End Function

        ''' <summary>
        ''' Visits every bucket and keeps the text of the last one whose rule accepts the value,
        ''' returning Nothing when none does, e.g. 2.5 against raw stepped keys 1, 2 and 3.
        ''' </summary>
        Private Function mGetLabel(ByVal iValue As Object) As String
            mGetLabel = Nothing
            For Each tRecord In _data
                Dim tIndex As Int32 = _data.IndexOf(tRecord)
                Select Case tRecord.pType
                    Case ICDataRecord.EType.VALUE
                        ' A Nothing bucket key takes only items whose key is Nothing; other keys
                        ' must compare equal to the value.
                        If tRecord.pKey Is Nothing And iValue Is Nothing Then
                            mGetLabel = tRecord.pText
                        ElseIf tRecord.pKey = iValue And tRecord.pKey IsNot Nothing Then
                            mGetLabel = tRecord.pText
                        End If
                    Case ICDataRecord.EType.BELOWMINIMUM
                        ' Compares with the next record's key, which the decimal constructor makes
                        ' the first visible key: stepping from 1 by 1, a value of 0.4 gets "<1".
                        ' The record must not be the last in the list.
                        Dim tRecordAbove As Decimal = _data(tIndex + 1).pKey
                        If iValue < tRecordAbove Then
                            mGetLabel = tRecord.pText
                        End If
                    Case ICDataRecord.EType.ABOVEMAXIMUM
                        ' Compares with the previous record's key, the last stepped key: for 0 to
                        ' 1 by 0.3 anything above 0.9 gets ">1". The record must not be the first
                        ' in the list.
                        Dim tRecordBelow As Decimal = _data(tIndex - 1).pKey
                        If iValue > tRecordBelow Then
                            mGetLabel = tRecord.pText
                        End If
                    Case ICDataRecord.EType.OTHER
                        ' With buckets "a", "b" and Others from the array constructor, a value "c"
                        ' matches no non-OTHER key and is labelled "Others".
                        If (From qData In _data Where qData.pType <> ICDataRecord.EType.OTHER AndAlso qData.pKey = iValue Select qData).ToArray.Length = 0 Then
                            mGetLabel = tRecord.pText
                        End If
                End Select
            Next
        End Function

        ''' <summary>
        ''' Math.Round on Decimal rounds halves to even, so with interval 1 (no decimals) 2.5
        ''' becomes 2 and 3.5 becomes 4.
        ''' </summary>
        Private Function mGetRounded(ByVal iValue As Decimal) As Decimal
            mGetRounded = iValue
            Dim _iDP As Int32 = 0
            If _keyInterval.ToString(Globalization.CultureInfo.InvariantCulture).Contains(".") Then
                _iDP = _keyInterval.ToString(Globalization.CultureInfo.InvariantCulture).Length - _keyInterval.ToString(Globalization.CultureInfo.InvariantCulture).IndexOf(".")
            End If

            ' A value below the target start that rounds onto it is pushed one interval lower to
            ' stay outside: target from 10, interval 0.5, 9.999 rounds to 10.00 and becomes 9.5.
            If iValue < _keyTargetFrom Then
                mGetRounded = Math.Round(iValue, _iDP)
                If mGetRounded = _keyTargetFrom Then
                    mGetRounded = _keyTargetFrom - _keyInterval
                End If
            End If
            If iValue >= _keyTargetFrom And iValue <= _keyTargetUntil Then
                mGetRounded = Math.Round(iValue, _iDP)
            End If
            ' Same guard at the top: target until 20, interval 0.5, 20.001 rounds to 20.00 and
            ' becomes 20.5.
            If iValue > _keyTargetUntil Then
                mGetRounded = Math.Round(iValue, _iDP)
                If mGetRounded = _keyTargetUntil Then
                    mGetRounded = _keyTargetUntil + _keyInterval
                End If
            End If
        End Function

        ''' <summary>
        ''' Reads the property by reflection; when conversion is asked for, numeric values are
        ''' parsed as Decimal with the current culture, and anything non-numeric or failing to parse
        ''' is returned as read.
        ''' </summary>
        Private Function mGetValue(ByVal iObject As Object, ByVal iPropertyInfo As PropertyInfo, ByVal iToDecimalYN As Boolean) As Object
            mGetValue = Nothing

            mGetValue = iPropertyInfo.GetValue(iObject, Nothing)

            If iToDecimalYN Then
                Try
                    If mGetValue IsNot Nothing AndAlso IsNumeric(mGetValue) Then
                        mGetValue = Decimal.Parse(mGetValue)
                    End If
                Catch ex As Exception
                    'do nothing
                End Try
            End If
        End Function
#End Region

        ''' <summary>
        ''' Aggregation applied per label in mDataBind; every choice also fills pCount, and COUNT
        ''' puts the group size into pValue as well.
        ''' </summary>
        Public Enum EValueType
            SUM
            AVG
            COUNT
            MIN
            MAX
        End Enum


        ''' <summary>
        ''' Returns the list itself, so callers see mDataBind's results, and changes they make
        ''' affect later label lookups.
        ''' </summary>
        Public ReadOnly Property pData As IList(Of ICDataRecord)
            Get
                Return _data
            End Get
        End Property

        ''' <summary>
        ''' Serves both as a bucket in _data and as an intermediate row inside mDataBind; Range
        ''' never sets pPrice, pCountAll, pGroup or pOrderBy.
        ''' </summary>
        <Serializable>
        Public Class ICDataRecord
            ''' <summary>
            ''' Chooses which rule mGetLabel applies to a bucket.
            ''' </summary>
            Public Enum EType
                VALUE
                BELOWMINIMUM
                ABOVEMAXIMUM
                OTHER
            End Enum

            Private _key As Object
            Private _text As String
            Private _value As Nullable(Of Decimal)
            Private _price As Nullable(Of Decimal)
            Private _count As Int64
            Private _countAll As Int64
            Private _percentage As Decimal
            Private _insideTarget As Nullable(Of Boolean)
            ''' <summary>
            ''' Starts as VALUE, matching the default type in mAddDataRecord.
            ''' </summary>
            Private _type As EType = EType.VALUE
            Private _group As Object
            Private _orderBy As Object


            Public Property pKey() As Object
                Get
                    Return _key
                End Get
                Set(ByVal value As Object)
                    _key = value
                End Set
            End Property

            Public Property pText() As String
                Get
                    Return _text
                End Get
                Set(ByVal value As String)
                    _text = value
                End Set
            End Property

            Public Property pValue() As Nullable(Of Decimal)
                Get
                    Return _value
                End Get
                Set(ByVal value As Nullable(Of Decimal))
                    _value = value
                End Set
            End Property

            Public Property pPrice() As Nullable(Of Decimal)
                Get
                    Return _price
                End Get
                Set(ByVal value As Nullable(Of Decimal))
                    _price = value
                End Set
            End Property

            Public Property pCount() As Int64
                Get
                    Return _count
                End Get
                Set(ByVal value As Int64)
                    _count = value
                End Set
            End Property

            Public Property pCountAll() As Int64
                Get
                    Return _countAll
                End Get
                Set(ByVal value As Int64)
                    _countAll = value
                End Set
            End Property

            Public Property pPercentage() As Decimal
                Get
                    Return _percentage
                End Get
                Set(ByVal value As Decimal)
                    _percentage = value
                End Set
            End Property

            Public Property pInsideTarget() As Nullable(Of Boolean)
                Get
                    Return _insideTarget
                End Get
                Set(ByVal value As Nullable(Of Boolean))
                    _insideTarget = value
                End Set
            End Property

            Public Property pType() As EType
                Get
                    Return _type
                End Get
                Set(ByVal value As EType)
                    _type = value
                End Set
            End Property

            Public Property pGroup() As Object
                Get
                    Return _group
                End Get
                Set(ByVal value As Object)
                    _group = value
                End Set
            End Property

            Public Property pOrderBy() As Object
                Get
                    Return _orderBy
                End Get
                Set(ByVal value As Object)
                    _orderBy = value
                End Set
            End Property

        End Class

        ''' <summary>
        ''' Adds a B-suffixed second set of value, price, count, count-all, percentage and target
        ''' fields, so one record can carry two sets of figures for a label; Range itself never
        ''' creates one.
        ''' </summary>
        <Serializable()>
        Public Class ICDataRecordCompare
            Inherits ICDataRecord

            Private _valueB As Nullable(Of Decimal)
            Private _priceB As Nullable(Of Decimal)
            Private _countB As Int64
            Private _countAllB As Int64
            Private _percentageB As Decimal
            Private _insideTargetB As Nullable(Of Boolean)


            Public Property pValueB() As Nullable(Of Decimal)
                Get
                    Return _valueB
                End Get
                Set(ByVal value As Nullable(Of Decimal))
                    _valueB = value
                End Set
            End Property
            Public Property pPriceB() As Nullable(Of Decimal)
                Get
                    Return _priceB
                End Get
                Set(ByVal value As Nullable(Of Decimal))
                    _priceB = value
                End Set
            End Property
            Public Property pCountB() As Int64
                Get
                    Return _countB
                End Get
                Set(ByVal value As Int64)
                    _countB = value
                End Set
            End Property
            Public Property pCountAllB() As Int64
                Get
                    Return _countAllB
                End Get
                Set(ByVal value As Int64)
                    _countAllB = value
                End Set
            End Property
            Public Property pPercentageB() As Decimal
                Get
                    Return _percentageB
                End Get
                Set(ByVal value As Decimal)
                    _percentageB = value
                End Set
            End Property
            Public Property pInsideTargetB() As Nullable(Of Boolean)
                Get
                    Return _insideTargetB
                End Get
                Set(ByVal value As Nullable(Of Boolean))
                    _insideTargetB = value
                End Set
            End Property
        End Class

    End Class

End Namespace
