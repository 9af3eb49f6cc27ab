' Represents a length as an integer value in pixels or in percent, and converts it to and from the
' ASP.NET WebControls.Unit structure. Decimals convert implicitly to pixel units. Two units of the
' same type can be added, and mGet resolves a unit to pixels against a parent size. Every Decimal
' input is converted with CInt, which rounds to the nearest integer and sends halves to the even
' neighbour.
Imports System.ComponentModel
Imports System.Web.UI
Imports BRIGHT_Framework.NControls.NBase.NEnums

Namespace BRIGHT_Framework.NControls.NBase.NModels
    ''' <summary>
    ''' Marks pValue as the default and control-value property for designers and data binding.
    ''' </summary>
    <DefaultProperty("pValue")> <ControlValueProperty("pValue")> Public Class Unit

        ''' <summary>
        ''' Leaves the type at its zero value and the value at 0.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(iType As EUnitType, iValue As Int32)
            _type = iType
            _value = iValue
        End Sub

#Region "Properties"
        Private _type As EUnitType
        Private _value As Int32
#End Region

#Region "Objects"
#End Region

        ''' <summary>
        ''' Lets a Decimal be used where a Unit is expected, always as pixels. Example: 10.5 becomes
        ''' 10px and 11.5 becomes 12px.
        ''' </summary>
        Public Overloads Shared Widening Operator CType(iValue As Decimal) As Unit
            Return New Unit(EUnitType.PIXEL, CInt(iValue))
        End Operator

        ''' <summary>
        ''' A Nothing unit, or a type other than pixel or percentage, gives an empty
        ''' WebControls.Unit.
        ''' </summary>
        Public Overloads Shared Widening Operator CType(iValue As Unit) As System.Web.UI.WebControls.Unit
            Dim lResult As System.Web.UI.WebControls.Unit = New System.Web.UI.WebControls.Unit
            If (iValue IsNot Nothing) Then
                With iValue
                    Select Case (.pType)
                        Case EUnitType.PIXEL
                            lResult = System.Web.UI.WebControls.Unit.Pixel(.pValue)
                        Case EUnitType.PERCENTAGE
                            lResult = System.Web.UI.WebControls.Unit.Percentage(.pValue)
                    End Select
                End With
            End If
            Return lResult
        End Operator

        ''' <summary>
        ''' The reverse conversion: an empty WebControls.Unit, or a type other than Pixel or
        ''' Percentage (for example Em), gives Nothing. Fractional values are rounded by CInt.
        ''' </summary>
        Public Overloads Shared Widening Operator CType(iValue As System.Web.UI.WebControls.Unit) As Unit
            Dim lResult As Unit = Nothing
            If (iValue.IsEmpty = False) Then
                Select Case (iValue.Type)
                    Case System.Web.UI.WebControls.UnitType.Pixel
                        lResult = Unit.mPixel(CInt(iValue.Value))
                    Case System.Web.UI.WebControls.UnitType.Percentage
                        lResult = Unit.mPercentage(CInt(iValue.Value))
                End Select
            End If
            Return lResult
        End Operator

        Public Overloads Shared Operator +(iUnit1 As Unit, iUnit2 As Unit) As Unit
            ' Both operands are dereferenced, so neither may be Nothing. The result is a new
            ' instance, and neither operand is changed.
            Dim lResult As Unit = New Unit(iUnit1.pType, iUnit1.pValue)
            ' Only units of the same type are summed, into a new unit. On a mismatch the result
            ' has the left unit's type and value.
            If (lResult.pType = iUnit2.pType) Then
                lResult.pValue += iUnit2.pValue
            End If
            Return lResult
        End Operator

        ''' <summary>
        ''' Creates a Unit with value iValue in Pixel (PX)
        ''' </summary>
        Public Shared Function mPixel(ByVal iValue As Decimal) As Unit
            ' Example: mPixel(3.5) gives 4px and mPixel(2.5) gives 2px.
            Return New Unit(EUnitType.PIXEL, CInt(iValue))
        End Function

        ''' <summary>
        ''' Creates a Unit with value iValue in Percentage (%)
        ''' </summary>
        Public Shared Function mPercentage(ByVal iValue As Decimal) As Unit
            Return New Unit(EUnitType.PERCENTAGE, CInt(iValue))
        End Function

        ''' <summary>
        ''' Returns string that represents de Unit
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function ToString() As String
            ' A type other than pixel or percentage gives an empty string. Example: PERCENTAGE
            ' with value 50 gives "50%".
            ToString = ""
            Select Case (_type)
                Case EUnitType.PIXEL
                    ToString = Decimal.Round(_value) & "px"
                Case EUnitType.PERCENTAGE
                    ToString = Decimal.Round(_value) & "%"
            End Select
        End Function

        ''' <summary>
        ''' Calculates the unit's value regarding to the parent size
        ''' </summary>
        ''' <param name="iParentSize"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function mGet(iParentSize As Integer) As Integer
            ' Pixel units ignore iParentSize, and any other type yields 0.
            mGet = 0
            Select Case (_type)
                Case EUnitType.PIXEL
                    mGet = _value
                Case EUnitType.PERCENTAGE
                    ' Example: parent 250 at 30% gives (250 / 100) * 30 = 75. The division is
                    ' floating-point, and CInt rounds the product.
                    mGet = CInt((iParentSize / 100) * _value)
            End Select
        End Function

#Region "Accessors"
        ''' <summary>
        ''' Gets/sets the unit's type
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property pType As EUnitType
            Get
                Return _type
            End Get
            Set(value As EUnitType)
                _type = value
            End Set
        End Property

        ''' <summary>
        ''' Gets/sets the unit's value
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property pValue As Integer
            Get
                Return _value
            End Get
            Set(value As Integer)
                _value = value
            End Set
        End Property

#End Region

    End Class
End Namespace
