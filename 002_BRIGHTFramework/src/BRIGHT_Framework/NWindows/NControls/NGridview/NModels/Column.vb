' Describes one grid column: its header title, width, alignment, and how a display value and a
' sort key are pulled out of a row object. mGetRecordVisible and mGetRecordOrderBy both go through
' mGetValue. mGetValue follows a dotted member path by reflection and then lets an optional
' DRecordValue delegate replace the result. Lookup failures are logged rather than thrown, so
' callers receive Nothing or whatever value was reached. The owning Columns collection and the
' stack text captured at construction are used here only to fill the message for a missing member.
Namespace BRIGHT_Framework.NWindows.NControls.NGridview.NModels

	<Serializable()> _
	Public Class Column

#Region "NVariables"

		Private _width As BRIGHT_Framework.NControls.NBase.NModels.Unit
		Private _collection As NCollections.Columns
		Private _stackNew As String
		Private _headerTitle As String
		Private _recordVisibleMember As String
		''' <summary>
		''' When set, this replaces whatever the visible member path yields; see mGetValue.
		''' </summary>
		Private _recordVisibleCustom As DRecordValue
		Private _recordVisibleFormat As String
		Private _recordOrderByMember As String
		Private _recordOrderByCustom As DRecordValue
		Private _recordOrderByDirection As BRIGHT_Framework.NControls.NBase.NEnums.EOrderDirection
		Private _recordOrderBySerialno As Integer?
		Private _recordAlignHorizontal As BRIGHT_Framework.NControls.NBase.NEnums.EAlignHorizontal
		Private _recordAlignVertical As BRIGHT_Framework.NControls.NBase.NEnums.EAlignVertical

		''' <summary>
		''' Callback for computed values. It receives the column itself and the whole row object,
		''' not the value reached through a member path.
		''' </summary>
		Public Delegate Function DRecordValue(ByVal iColumn As Column, ByVal iObject As Object) As Object

#End Region

#Region "Constructors"

		''' <summary>
		''' Defaults are ascending order, left alignment and vertical centring.
		''' </summary>
		Public Sub New()
			_recordOrderByDirection = BRIGHT_Framework.NControls.NBase.NEnums.EOrderDirection.ASCENDING
			_recordAlignHorizontal = BRIGHT_Framework.NControls.NBase.NEnums.EAlignHorizontal.LEFT
			_recordAlignVertical = BRIGHT_Framework.NControls.NBase.NEnums.EAlignVertical.MIDDLE
			' Kept so that a missing-member error can show where this column was created, under
			' "ColumnNew".
			_stackNew = BRIGHT_Framework.NTools.NApplication.Stack.mGetStack
		End Sub

#End Region

#Region "Functions"

		''' <summary>
		''' Returns Nothing when the lookup yields Nothing. With a format set it returns the
		''' String.Format result, e.g. format "[{0}]" with 7 gives "[7]". Otherwise it returns the
		''' value's ToString.
		''' </summary>
		Protected Friend Function mGetRecordVisible(ByVal iObject As Object) As Object
			Dim m_Return As Object = Nothing
			Dim m_Value As Object
			Dim m_String As String
			m_Value = Me.mGetValue( _
				Me._recordVisibleMember, _
				Me._recordVisibleCustom, _
				iObject _
			)
			If (m_Value IsNot Nothing AndAlso Me._recordVisibleFormat IsNot Nothing) Then
				m_String = String.Format(Me._recordVisibleFormat, m_Value)
				m_Return = m_String
			ElseIf (
				m_Value IsNot Nothing
			) Then
				m_Return = m_Value.ToString
			End If
			Return m_Return
		End Function

		''' <summary>
		''' Returns the raw sort key, never formatted.
		''' </summary>
		Protected Friend Function mGetRecordOrderBy(ByVal iObject As Object) As Object
			Dim m_Return As Object = Nothing
			Dim m_Value As Object
			m_Value = Me.mGetValue(_recordOrderByMember, _recordOrderByCustom, iObject)
			' With neither an order member nor an order delegate, the visible member and delegate
			' supply the key, so a column sorts by what it shows without extra setup.
			If (Me._recordOrderByMember Is Nothing AndAlso Me._recordOrderByCustom Is Nothing) Then
				m_Return = Me.mGetValue(_recordVisibleMember, _recordVisibleCustom, iObject)
			Else
				If (m_Value IsNot Nothing) Then
					m_Return = m_Value
				End If
			End If
			Return m_Return
		End Function

		''' <summary>
		''' Resolves a value from iObject. A dotted path such as "Customer.Name" is followed one
		''' segment at a time, and iRecordCustom, when set, overrides that result. The result is
		''' Nothing for a Nothing object, a Nothing intermediate value or a failed lookup.
		''' </summary>
		Private Function mGetValue(ByVal iRecordMember As String, ByVal iRecordCustom As DRecordValue, ByVal iObject As Object) As Object
			Dim m_Return As Object = Nothing
			Dim m_Object As Object
			Dim m_Members() As String
			Dim m_Type As Type
			Dim m_PropertyInfo As Reflection.PropertyInfo
			Dim m_FieldInfo As Reflection.FieldInfo
			Try
				If (iObject IsNot Nothing) Then
					If (iRecordMember IsNot Nothing) Then
						m_Object = iObject
						' Each segment is looked up on the runtime type of the value reached so
						' far, so a path can pass through members declared only on derived types.
						m_Members = iRecordMember.Split("."c)
						For Each m_Member As String In m_Members
							' A Nothing partway along ends the walk and Nothing is returned, e.g.
							' "Customer.Name" with Customer = Nothing gives Nothing.
							If (m_Object Is Nothing) Then
								Exit For
							Else
								m_Type = m_Object.GetType
								m_PropertyInfo = m_Type.GetProperty(m_Member)
								m_FieldInfo = m_Type.GetField(m_Member)
								' A property wins over a field of the same name. If neither
								' exists, the error carries the data source, column-add and
								' column-creation stacks plus the current call stack.
								If (m_PropertyInfo Is Nothing AndAlso m_FieldInfo Is Nothing) Then
									Throw New Exception( _
										"Member '" & m_Member & "' doesn`t exist in '" & iRecordMember & "' by type '" & iObject.GetType.FullName & "'." & vbNewLine & _
										"DataSource: " & If( _
											Me._collection IsNot Nothing AndAlso _
											Me._collection.pGridview IsNot Nothing AndAlso _
											Me._collection.pGridview.pStackDataSource IsNot Nothing _
											, Me._collection.pGridview.pStackDataSource _
											, "EMPTY" _
										) & vbNewLine & _
										"ColumnAdd: " & If( _
											Me._collection IsNot Nothing AndAlso _
											Me._collection.pStackAdd IsNot Nothing _
											, Me._collection.pStackAdd _
											, "EMPTY" _
										) & vbNewLine & _
										"ColumnNew: " & If( _
											Me._stackNew IsNot Nothing _
											, Me._stackNew _
											, "EMPTY" _
										) & vbNewLine & _
										"Call: " & New StackTrace().ToString _
									)
								Else
									If (m_PropertyInfo IsNot Nothing) Then
										m_Object = m_PropertyInfo.GetValue(m_Object, Nothing)
									ElseIf (m_FieldInfo IsNot Nothing) Then
										m_Object = m_FieldInfo.GetValue(m_Object)
									End If
								End If
							End If
						Next
						m_Return = m_Object
					End If
					If (iRecordCustom IsNot Nothing) Then
						' The delegate result replaces the member result. If the delegate throws,
						' the catch below leaves m_Return holding the member value already
						' assigned.
						m_Return = iRecordCustom.Invoke(Me, iObject)
					End If
				End If
			Catch m_Exception As Exception
				' Any failure, including the missing-member exception above, is logged instead of
				' propagating, so the caller simply continues with the value returned.
				BRIGHT_Framework_Lib_Log.Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.DANGER, m_Exception)
			End Try
			Return m_Return
		End Function

#End Region

#Region "Properties"

		Public Property pWidth As BRIGHT_Framework.NControls.NBase.NModels.Unit
			Get
				Return Me._width
			End Get
			Set(ByVal iValue As BRIGHT_Framework.NControls.NBase.NModels.Unit)
				Me._width = iValue
			End Set
		End Property

		''' <summary>
		''' Set by the owning collection; read here only to build the missing-member message.
		''' </summary>
		Protected Friend Property pCollection As NCollections.Columns
			Get
				Return Me._collection
			End Get
			Set(ByVal iValue As NCollections.Columns)
				Me._collection = iValue
			End Set
		End Property

		Public Property pHeaderTitle As String
			Get
				Return Me._headerTitle
			End Get
			Set(ByVal iValue As String)
				Me._headerTitle = iValue
			End Set
		End Property

		Public Property pRecordVisibleMember As String
			Get
				Return Me._recordVisibleMember
			End Get
			Set(ByVal iValue As String)
				Me._recordVisibleMember = iValue
			End Set
		End Property

		Public Property pRecordVisibileCustom As DRecordValue
			Get
				Return Me._recordVisibleCustom
			End Get
			Set(ByVal iValue As DRecordValue)
				Me._recordVisibleCustom = iValue
			End Set
		End Property

		Public Property pRecordVisibleFormat As String
			Get
				Return Me._recordVisibleFormat
			End Get
			Set(ByVal iValue As String)
				Me._recordVisibleFormat = iValue
			End Set
		End Property

		Public Property pRecordOrderByMember As String
			Get
				Return Me._recordOrderByMember
			End Get
			Set(ByVal iValue As String)
				Me._recordOrderByMember = iValue
			End Set
		End Property

		Public Property pRecordOrderByCustom As DRecordValue
			Get
				Return Me._recordOrderByCustom
			End Get
			Set(ByVal iValue As DRecordValue)
				Me._recordOrderByCustom = iValue
			End Set
		End Property

		Public Property pRecordOrderByDirection As BRIGHT_Framework.NControls.NBase.NEnums.EOrderDirection
			Get
				Return Me._recordOrderByDirection
			End Get
			Set(ByVal iValue As BRIGHT_Framework.NControls.NBase.NEnums.EOrderDirection)
				Me._recordOrderByDirection = iValue
			End Set
		End Property

		Public Property pRecordOrderBySerialno As Integer?
			Get
				Return Me._recordOrderBySerialno
			End Get
			Set(ByVal iValue As Integer?)
				Me._recordOrderBySerialno = iValue
			End Set
		End Property

		Public Property pRecordAlignHorizontal As BRIGHT_Framework.NControls.NBase.NEnums.EAlignHorizontal
			Get
				Return Me._recordAlignHorizontal
			End Get
			Set(ByVal value As BRIGHT_Framework.NControls.NBase.NEnums.EAlignHorizontal)
				Me._recordAlignHorizontal = value
			End Set
		End Property

		Public Property pRecordAlignVertical As BRIGHT_Framework.NControls.NBase.NEnums.EAlignVertical
			Get
				Return Me._recordAlignVertical
			End Get
			Set(ByVal value As BRIGHT_Framework.NControls.NBase.NEnums.EAlignVertical)
				Me._recordAlignVertical = value
			End Set
		End Property

#End Region

	End Class

End Namespace
