' Checks a number given as text against a nine-digit check-digit rule. The shared mIsValid creates
' an instance and calls BS_ControleBrsNr. That method rejects blank input via Bs_IsNothing and
' values outside 10 to 999999999, pads the number to nine digits and compares its last digit with
' one computed from the first eight. Any error ends in False.
Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework_Lib_Log.NEnums

Namespace BRIGHT_Framework.NValidation
#Region "Class RelationnumberRvoBrs"

  Public Class RelationNumberRvoBrs

#Region "Methods"

    Public Shared Function mIsValid(ByVal iValue As String) As Boolean
      Dim IsValid = False
      Try
        Dim lRelationNumberRvoBrs As New RelationNumberRvoBrs
        IsValid = lRelationNumberRvoBrs.BS_ControleBrsNr(iValue)
      Catch ex As Exception
        Log.mWrite(EState.WARNING, ex)
      End Try
      Return IsValid
    End Function

    Public Function BS_ControleBrsNr(ByVal In_BrsNr) As Boolean
      BS_ControleBrsNr = False
      On Error GoTo ErrorHandler
      'In:  In_BrsNr: Geïncasseerd BRIS nummer (10 t/m 999999999)
      'Out: BS_ControleBrsNr=True: Geldig BRIS nummer

      Dim BrsNr As String
      Dim ControleGetal As Long

      ' The bounds are compared numerically, so the text is converted first; text that cannot be
      ' converted raises an error that the handler turns into False.
      If Not Bs_IsNothing(In_BrsNr) AndAlso (In_BrsNr >= 10 And In_BrsNr <= 999999999) Then

        ' Str puts a leading space before a positive number; it is trimmed off and the digits are
        ' padded with leading zeros to nine positions.
        BrsNr = Right$("000000000" & Trim$(Str(In_BrsNr)), 9)

        ' Digits one to eight are weighted 1 to 8, and the check value is 9 minus the sum modulo
        ' 9, so it ranges from 1 to 9. For 123456783 the sum is 204, 204 mod 9 is 6, and 9 - 6 = 3
        ' matches the ninth digit. An input of 10 is checked as 000000010.
        ControleGetal = 0
        ControleGetal = ControleGetal + (1 * Val(Mid$(BrsNr, 1, 1)))
        ControleGetal = ControleGetal + (2 * Val(Mid$(BrsNr, 2, 1)))
        ControleGetal = ControleGetal + (3 * Val(Mid$(BrsNr, 3, 1)))
        ControleGetal = ControleGetal + (4 * Val(Mid$(BrsNr, 4, 1)))
        ControleGetal = ControleGetal + (5 * Val(Mid$(BrsNr, 5, 1)))
        ControleGetal = ControleGetal + (6 * Val(Mid$(BrsNr, 6, 1)))
        ControleGetal = ControleGetal + (7 * Val(Mid$(BrsNr, 7, 1)))
        ControleGetal = ControleGetal + (8 * Val(Mid$(BrsNr, 8, 1)))
        ControleGetal = 9 - (ControleGetal Mod 9)

        If ControleGetal = Val(Mid$(BrsNr, 9, 1)) Then BS_ControleBrsNr = True
      End If

ExitHandler:
      Exit Function

ErrorHandler:
      Resume ExitHandler
    End Function

    ''' <summary>
    ''' Returns True when the value holds nothing. The flag starts True and is cleared as soon as
    ''' content is found: true Booleans, non-zero numbers, and text that is neither space-only nor
    ''' all Chr(0).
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
