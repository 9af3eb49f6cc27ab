' Checks a number given as text against a seven-digit weighted check rule. The shared mIsValid
' creates an instance and calls BS_ControleUbn. That method rejects blank input via Bs_IsNothing
' and values outside 10 to 9999999, then pads to seven digits. It accepts the number when its
' weighted digit sum is a multiple of 10, and any error ends in False.
Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework_Lib_Log.NEnums

Namespace BRIGHT_Framework.NValidation
#Region "Class Relationnumber::Ubn"

  Public Class RelationNumberRvoUbn

#Region "Methods"

    Public Shared Function mIsValid(ByVal iValue As String) As Boolean
      Dim IsValid = False
      Try
        Dim lRelationNumberRvoUbn As New RelationNumberRvoUbn
        IsValid = lRelationNumberRvoUbn.BS_ControleUbn(iValue)
      Catch ex As Exception
        Log.mWrite(EState.WARNING, ex)
      End Try
      Return IsValid
    End Function

    Private Function BS_ControleUbn(ByVal In_Ubn) As Boolean
      BS_ControleUbn = False
      On Error GoTo ErrorHandler
      'In:  In_Ubn: UBN nummer (1000000 t/m 9999999)
      'Out: BS_ControleUbn=True: Geldig UBN nummer

      Dim Ubn As String
      Dim ControleGetal As Long

      If Not Bs_IsNothing(In_Ubn) AndAlso (In_Ubn >= 10 And In_Ubn <= 9999999) Then
        ' Adding 10000000 forces eight digits, and Right$ keeps the last seven, dropping the
        ' leading one and the space Str puts before a positive number; 10 becomes 0000010.
        Ubn = Right$(Str(10000000 + In_Ubn), 7)

        ' Weights repeat 1, 7, 3 over the seven digits. 1234569 gives 1+14+9+4+35+18+9 = 90, a
        ' multiple of 10, so it passes, while 1234567 gives 88 and fails.
        ControleGetal = 0
        ControleGetal = ControleGetal + (1 * Val(Mid$(Ubn, 1, 1)))
        ControleGetal = ControleGetal + (7 * Val(Mid$(Ubn, 2, 1)))
        ControleGetal = ControleGetal + (3 * Val(Mid$(Ubn, 3, 1)))
        ControleGetal = ControleGetal + (1 * Val(Mid$(Ubn, 4, 1)))
        ControleGetal = ControleGetal + (7 * Val(Mid$(Ubn, 5, 1)))
        ControleGetal = ControleGetal + (3 * Val(Mid$(Ubn, 6, 1)))
        ControleGetal = ControleGetal + (1 * Val(Mid$(Ubn, 7, 1)))

        If ControleGetal Mod 10 = 0 Then
          BS_ControleUbn = True
        End If
      End If

ExitHandler:
      Exit Function

ErrorHandler:
      Resume ExitHandler
    End Function

    ''' <summary>
    ''' Returns True for blank input; for the string this class receives, that means empty,
    ''' space-only or all-Chr(0) text.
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
