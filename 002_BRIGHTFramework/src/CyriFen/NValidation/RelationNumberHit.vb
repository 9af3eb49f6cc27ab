' Checks that a value given as text is non-blank and lies within a fixed fifteen-digit numeric
' range. The shared mIsValid builds an instance and calls BS_ControleHit. That method asks
' Bs_IsNothing whether the input has content before comparing it with the bounds, and any error on
' that path ends in False.
Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework_Lib_Log.NEnums

Namespace BRIGHT_Framework.NValidation
#Region "Class Relationnumber::Hit"

  Public Class RelationNumberHit

#Region "Methods"

    Public Shared Function mIsValid(ByVal iValue As String) As Boolean
      Dim IsValid = False
      Try
        Dim lRelationNumberHit As New RelationNumberHit
        IsValid = lRelationNumberHit.BS_ControleHit(iValue)
      Catch ex As Exception
        Log.mWrite(EState.WARNING, ex)
      End Try
      Return IsValid
    End Function

    Private Function BS_ControleHit(ByVal In_Hitnr) As Boolean
      On Error GoTo ErrorHandler
      BS_ControleHit = False

      ' The string is compared with Long bounds, so it is converted to a number first. Text that
      ' cannot be converted raises an error that the handler turns into False, and AndAlso keeps
      ' blank input out of the comparison.
      If Not Bs_IsNothing(In_Hitnr) AndAlso (In_Hitnr >= 276010000000000 And In_Hitnr <= 276169999999999) Then
        BS_ControleHit = True
      End If

ExitHandler:
      Exit Function

ErrorHandler:
      Resume ExitHandler
    End Function

    ''' <summary>
    ''' Returns True when the value holds nothing: space-only or all-Chr(0) text, zero, False, or a
    ''' type not listed.
    ''' </summary>
    Private Function Bs_IsNothing(ByVal In_Waarde) As Boolean
      Dim Gevuld As Boolean
      Dim wVarType As VariantType
      Dim wResult As Boolean
      Gevuld = True

      wVarType = VarType(In_Waarde)
      Select Case wVarType
        Case VariantType.Boolean
          If In_Waarde Then Gevuld = False
        Case VariantType.Byte, VariantType.Currency, VariantType.Decimal, VariantType.Double, VariantType.Integer,
          VariantType.Long, VariantType.Single
          If In_Waarde <> 0 Then Gevuld = False
        Case VariantType.Date
          Select Case In_Waarde
            Case Is = 0
              If Year(In_Waarde) = 1899 And Month(In_Waarde) = 12 And DateAndTime.Day(In_Waarde) = 30 And Hour(In_Waarde) = 0 And Minute(In_Waarde) = 0 And Second(In_Waarde) = 0 Then
                Gevuld = False
              End If
            Case Is > 0
              Gevuld = False
          End Select

        Case VariantType.String
          If (Len(Trim(In_Waarde)) > 0) And (In_Waarde <> New String(Chr(0), Len(In_Waarde))) Then
            Gevuld = False
          End If

        Case Else

      End Select

      wResult = Gevuld
      Bs_IsNothing = wResult
    End Function

#End Region

  End Class

#End Region

End Namespace
