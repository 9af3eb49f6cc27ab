Imports BRIGHT_Framework_Lib_Log
Imports BRIGHT_Framework_Lib_Log.NEnums

Namespace BRIGHT_Framework.NValidation
#Region "Class Relationnumber::Btw"

  Public Class RelationNumberBtw

#Region "Methods"

    ''' <summary>
    ''' Returns False for an unknown country prefix and on any error.
    ''' </summary>
    Public Shared Function mIsValid(ByVal iValue As String) As Boolean
      Dim IsValid = False
      Try
        Dim lRelationNumberBtw As New RelationNumberBtw
        IsValid = lRelationNumberBtw.BS_ControleBtwNr(iValue)
      Catch ex As Exception
        Log.mWrite(EState.WARNING, ex)
      End Try
      Return IsValid
    End Function

    Private Function BS_ControleBtwNr(ByVal In_BtwNr) As Boolean
      BS_ControleBtwNr = False
      On Error GoTo ErrorHandler

      'In:  In_BtwNr: BTW nummer dat gecontroleerd moet worden
      'Out: BS_ControleBtwNr=True: Geldig BTW nummer

      Dim C_Land As String

      'Algemene check
      If Len(In_BtwNr) >= 7 Then ' minimaal een informatief NL000000000B00

        ' Values shorter than 7 characters never reach a country check. The prefix is compared
        ' exactly, so "nl" fails.
        C_Land = Left(In_BtwNr, 2)

        Select Case C_Land
          Case Is = "NL"
            BS_ControleBtwNr = BS_ControleBtwNr_NL(In_BtwNr)
          Case Is = "BE"
            BS_ControleBtwNr = BS_ControleBtwNr_BE(In_BtwNr)
          Case Is = "DE"
            BS_ControleBtwNr = BS_ControleBtwNr_DE(In_BtwNr)
          ' Any other prefix leaves the result False.
          Case Else
        End Select
      End If

ExitHandler:
      Exit Function

ErrorHandler:
      Resume ExitHandler
    End Function

    Private Function BS_ControleBtwNr_NL(ByVal In_BtwNr) As Boolean
      ' Shape rules are a NL prefix, positions 3-5 not "000", a B at position 12 and the last two
      ' characters not "00"; the total length is not checked.
      BS_ControleBtwNr_NL = False
      On Error GoTo ErrorHandler

      'In:  In_BtwNr: BTW nummer dat gecontroleerd moet worden
      'Out: BS_ControleBtwNr_NL=True: Geldig BTW nummer
      'Test op 11-proef gedefinieerd in de specificaties van ICG

      If (Left(In_BtwNr, 2) = "NL") _
        And (Mid$(In_BtwNr, 3, 3) <> "000") _
        And (Right$(In_BtwNr, 2) <> "00") _
        And (Mid$(In_BtwNr, 12, 1) = "B") Then
        ' Digits 3 to 10 are weighted 9 down to 2, less digit 11, and the total must divide
        ' evenly by 11. For NL123456782B01 this is 156 - 2 = 154 = 14 * 11.
        If ((9 * Val(Mid(In_BtwNr, 3, 1))) + (8 * Val(Mid(In_BtwNr, 4, 1))) + (7 * Val(Mid(In_BtwNr, 5, 1))) + (6 * Val(Mid(In_BtwNr, 6, 1))) + (5 * Val(Mid(In_BtwNr, 7, 1))) + (4 * Val(Mid(In_BtwNr, 8, 1))) + (3 * Val(Mid(In_BtwNr, 9, 1))) + (2 * Val(Mid(In_BtwNr, 10, 1))) - Val(Mid(In_BtwNr, 11, 1))) Mod 11 = 0 Then

          BS_ControleBtwNr_NL = True

        End If
      End If

ExitHandler:
      Exit Function

ErrorHandler:
      Resume ExitHandler
    End Function

    Private Function BS_ControleBtwNr_BE(ByVal In_BtwNr) As Boolean
      BS_ControleBtwNr_BE = False
      On Error GoTo ErrorHandler
      'In:  In_BtwNr: BTW nummer dat gecontroleerd moet worden
      'Out: BS_ControleBtwNr_BE=True: Geldig BTW nummer

      If Left(In_BtwNr, 2) = "BE" _
        And Mid(In_BtwNr, 3, 2) <> "00" _
        And Not ((Len(In_BtwNr) < 11) Or (Len(In_BtwNr) > 12)) Then

        ' Only the prefix, positions 3-4 not "00" and a length of 11 or 12 are checked; there is
        ' no check digit.
        BS_ControleBtwNr_BE = True
      End If

ExitHandler:
      Exit Function

ErrorHandler:
      Resume ExitHandler
    End Function

    Private Function BS_ControleBtwNr_DE(ByVal In_BtwNr) As Boolean
      BS_ControleBtwNr_DE = False
      'In:  In_BtwNr: BTW nummer dat gecontroleerd moet worden
      'Out: BS_ControleBtwNr_DE=True: Geldig BTW nummer

      If Left(In_BtwNr, 2) = "DE" Then
        ' Only the prefix and a total length of exactly 11 are checked; digits are not tested.
        If Len(In_BtwNr) = 11 Then

          BS_ControleBtwNr_DE = True
        End If
      End If

    End Function

#End Region

  End Class

#End Region

End Namespace
