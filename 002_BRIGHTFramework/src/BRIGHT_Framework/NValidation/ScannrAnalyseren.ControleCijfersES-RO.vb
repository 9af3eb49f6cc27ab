' Computes and checks check characters of scan numbers in several formats: weighted digit sums
' modulo 10, remainders modulo 7, and a modulo-23 lookup into a letter string. Each routine reads
' single characters by 1-based position with Mid$ and Val. It writes the computed check character
' as a one-character string into the ByRef output and returns whether that character matches the
' one at a fixed position; the _T variants only compute and always return True. The routines share
' no state. BS_ControleCijferRO_ModelC takes its weights from BS_Wegingsfactor, and
' BS_ScanLevensnrZonderControleCijfer removes a check position chosen by a two-letter code.
Namespace BRIGHT_Framework.NValidation
Partial Public Class ScannrAnalyseren

#Region "Controle"

    ''' <summary>
    ''' Weights 1 to 9 go on characters 2–10 and weight 1 on character 11; the sum modulo 10 is
    ''' compared with character 1. For example, all ones in positions 2–11 give 45 + 1 = 46, which
    ''' yields "6".
    ''' </summary>
    Private Function BS_ControleCijferES(In_Scannr, ByRef Uit_ResultControlecijfer) As Boolean

        Uit_ResultControlecijfer = 0
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 2, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 2 * Val(Mid$(In_Scannr, 3, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 4, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 4 * Val(Mid$(In_Scannr, 5, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 5 * Val(Mid$(In_Scannr, 6, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 6 * Val(Mid$(In_Scannr, 7, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 7 * Val(Mid$(In_Scannr, 8, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 8 * Val(Mid$(In_Scannr, 9, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 9 * Val(Mid$(In_Scannr, 10, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 11, 1))
        ' Str$ puts a leading space before a non-negative number, so Right$(…, 1) keeps only the
        ' digit and turns the output into a string.
        Uit_ResultControlecijfer = Right$(Str$(Uit_ResultControlecijfer Mod 10), 1)
        ' If the four characters from position 4 read below 200, the number passes without any
        ' comparison, but the output still holds the computed digit.
        If Val(Mid$(In_Scannr, 4, 4)) >= 200 Then
            If Uit_ResultControlecijfer <> Mid$(In_Scannr, 1, 1) Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Characters 1–2, a "0", characters 3–5, a "0" and characters 6–8 form a 10-digit number. For
    ''' "12345678" this gives 1203450678, whose remainder modulo 23 is 12, so the check letter is
    ''' the 13th letter, "O", compared with character 9.
    ''' </summary>
    Private Function BS_ControleCijferUK(In_Scannr, ByRef Uit_ResultControlecijfer) As Boolean
        Dim sGetal As Double
        ' The string is converted implicitly to Double, so a non-numeric character in positions
        ' 1–8 makes this assignment throw an exception instead of returning False.
        sGetal = Mid$(In_Scannr, 1, 2) & "0" & Mid$(In_Scannr, 3, 3) & "0" & Mid$(In_Scannr, 6, 3)
        Dim dStupa, dRest As Double
        dStupa = Int(sGetal / 23)
        ' The remainder is 0 to 22, so dRest + 1 always falls inside the 23-letter string.
        dRest = sGetal - dStupa * 23
        Uit_ResultControlecijfer = Mid$("ABCDEFHIKLMNOPRSTUVWXYZ", dRest + 1, 1)
        If Uit_ResultControlecijfer <> Mid$(In_Scannr, 9, 1) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Characters 1–6 and 8–12 form an 11-digit number; its remainder modulo 7 plus 1 gives a digit
    ''' from 1 to 7, compared with character 7. For example, 12345678901 leaves 3, so the digit is
    ''' "4".
    ''' </summary>
    Private Function BS_ControleCijferUK2(In_Scannr, ByRef Uit_ResultControlecijfer) As Boolean

        Uit_ResultControlecijfer = Val(Mid$(In_Scannr, 1, 6) & Mid$(In_Scannr, 8, 5))
        Uit_ResultControlecijfer = Right$(Str$(Uit_ResultControlecijfer - (Int(Uit_ResultControlecijfer / 7) * 7) + 1), 1)
        If Uit_ResultControlecijfer <> Mid$(In_Scannr, 7, 1) Then
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Uses the same modulo-7 rule on the first 11 characters and compares with character 12;
    ''' "12345678901" gives "4".
    ''' </summary>
    Private Function BS_ControleCijferUK3(In_Scannr, ByRef Uit_ResultControlecijfer) As Boolean

        Uit_ResultControlecijfer = Val(Mid$(In_Scannr, 1, 11))
        Uit_ResultControlecijfer = Right$(Str$(Uit_ResultControlecijfer - (Int(Uit_ResultControlecijfer / 7) * 7) + 1), 1)
        If Uit_ResultControlecijfer <> Mid$(In_Scannr, 12, 1) Then
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Uses the same letter computation as BS_ControleCijferUK with no comparison, so it returns
    ''' True whenever the conversion succeeds.
    ''' </summary>
    Private Function BS_ControleCijferUK_T(In_Scannr, ByRef Uit_ResultControlecijfer) As Boolean
        Dim sGetal As Double
        sGetal = Mid$(In_Scannr, 1, 2) & "0" & Mid$(In_Scannr, 3, 3) & "0" & Mid$(In_Scannr, 6, 3)
        Dim dStupa, dRest As Double
        dStupa = Int(sGetal / 23)
        dRest = sGetal - dStupa * 23
        Uit_ResultControlecijfer = Mid$("ABCDEFHIKLMNOPRSTUVWXYZ", dRest + 1, 1)
        Return True
    End Function

    ''' <summary>
    ''' The sum starts at 5. Positions 1–10 are weighted 1 (odd) and 2 (even), and products of two
    ''' digits are added digit by digit. For "1234567890" the products sum to 47, plus 5 gives 52,
    ''' so the check digit is 10 − 2 = 8, compared with character 11.
    ''' </summary>
    Private Function BS_ControleCijferSE(In_Scannr, ByRef Uit_ResultControlecijfer) As Boolean

        Uit_ResultControlecijfer = 0
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 0
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 5

        Dim i As Integer = 0, sTussenwaarde As Integer

        Do

            i = i + 1

            If (i Mod 2) = 1 Then
                sTussenwaarde = 1 * Val(Mid$(In_Scannr, i, 1))
            End If

            If (i Mod 2) = 0 Then
                sTussenwaarde = 2 * Val(Mid$(In_Scannr, i, 1))
            End If

            ' A doubled digit is at most 18, so 1 + p − 10 equals the sum of the digits of p.
            If sTussenwaarde < 10 Then
                Uit_ResultControlecijfer = Uit_ResultControlecijfer + sTussenwaarde
            Else
                Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 + sTussenwaarde - 10
            End If

        Loop Until i = 10

        ' When the sum ends in 0, 10 − 0 = 10 and Right$ keeps "0", so the result is always a
        ' single digit.
        Uit_ResultControlecijfer = Right$(Str$(10 - (Uit_ResultControlecijfer Mod 10)), 1)
        If Uit_ResultControlecijfer <> Mid$(In_Scannr, 11, 1) Then
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Same computation as BS_ControleCijferSE, but it only fills the output and never compares.
    ''' </summary>
    Private Function BS_ControleCijferSE_T(In_Scannr, ByRef Uit_ResultControlecijfer) As Boolean

        Uit_ResultControlecijfer = 0
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 0
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 5

        Dim i As Integer = 0, tussenwaarde As Integer

        Do

            i = i + 1

            If (i Mod 2) = 1 Then
                tussenwaarde = 1 * Val(Mid$(In_Scannr, i, 1))
            End If

            If (i Mod 2) = 0 Then
                tussenwaarde = 2 * Val(Mid$(In_Scannr, i, 1))
            End If

            If tussenwaarde < 10 Then
                Uit_ResultControlecijfer = Uit_ResultControlecijfer + tussenwaarde
            Else
                Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 + tussenwaarde - 10
            End If

        Loop Until i = 10

        Uit_ResultControlecijfer = Right$(Str$(10 - (Uit_ResultControlecijfer Mod 10)), 1)
        Return True

    End Function

    ''' <summary>
    ''' Characters 1–2 followed by everything from character 4 onward form the number, so its length
    ''' follows the input. The remainder modulo 7 plus 1 is compared with character 3.
    ''' </summary>
    Private Function BS_ControleCijferRO_ModelA(In_Scannr, ByRef Uit_ResultControlecijfer) As Boolean

        Uit_ResultControlecijfer = Val(Left$(In_Scannr, 2) & Mid$(In_Scannr, 4))
        Uit_ResultControlecijfer = Right$(Str$(Uit_ResultControlecijfer - (Int(Uit_ResultControlecijfer / 7) * 7) + 1), 1)
        If Uit_ResultControlecijfer <> Mid$(In_Scannr, 3, 1) Then
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Weights alternate 3 and 1 over characters 1, 2 and 4–12, skipping the check position 3. The
    ''' result is 10 minus the sum modulo 10, with a sum ending in 0 giving "0".
    ''' </summary>
    Private Function BS_ControleCijferRO_ModelB(In_Scannr, ByRef Uit_ResultControlecijfer) As Boolean
        Uit_ResultControlecijfer = 0
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 1, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 2, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 4, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 5, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 6, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 7, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 8, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 9, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 10, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 11, 1))
        Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 12, 1))
        Uit_ResultControlecijfer = Right$(Str$(10 - (Uit_ResultControlecijfer Mod 10)), 1)
        If Uit_ResultControlecijfer <> Mid$(In_Scannr, 3, 1) Then
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Only numbers starting with "26" and carrying "0010" at positions 4–7 are checked; any other
    ''' number returns False and leaves the output unassigned.
    ''' </summary>
    Private Function BS_ControleCijferRO_ModelC(In_Scannr, ByRef Uit_ResultControlecijfer) As Boolean

        If Mid$(In_Scannr, 1, 2) = "26" And Mid$(In_Scannr, 4, 4) = "0010" Then
            ' Check op controlecijfer formule
            Uit_ResultControlecijfer = 0
            ' The weight depends on the digit's own value, not its position. For example, "26"
            ' adds 2·1 + 6·1 = 8 and "0010" adds 1·3 = 3.
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + BS_Wegingsfactor(Mid$(In_Scannr, 1, 1)) * Val(Mid$(In_Scannr, 1, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + BS_Wegingsfactor(Mid$(In_Scannr, 2, 1)) * Val(Mid$(In_Scannr, 2, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + BS_Wegingsfactor(Mid$(In_Scannr, 4, 1)) * Val(Mid$(In_Scannr, 4, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + BS_Wegingsfactor(Mid$(In_Scannr, 5, 1)) * Val(Mid$(In_Scannr, 5, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + BS_Wegingsfactor(Mid$(In_Scannr, 6, 1)) * Val(Mid$(In_Scannr, 6, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + BS_Wegingsfactor(Mid$(In_Scannr, 7, 1)) * Val(Mid$(In_Scannr, 7, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + BS_Wegingsfactor(Mid$(In_Scannr, 8, 1)) * Val(Mid$(In_Scannr, 8, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + BS_Wegingsfactor(Mid$(In_Scannr, 9, 1)) * Val(Mid$(In_Scannr, 9, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + BS_Wegingsfactor(Mid$(In_Scannr, 10, 1)) * Val(Mid$(In_Scannr, 10, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + BS_Wegingsfactor(Mid$(In_Scannr, 11, 1)) * Val(Mid$(In_Scannr, 11, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + BS_Wegingsfactor(Mid$(In_Scannr, 12, 1)) * Val(Mid$(In_Scannr, 12, 1))
            Uit_ResultControlecijfer = Right$(Str$(10 - (Uit_ResultControlecijfer Mod 10)), 1)
            If Uit_ResultControlecijfer <> Mid$(In_Scannr, 3, 1) Then
                Return False
            End If
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Val of a non-digit is 0, so it gets weight 1; any other value outside the even list gets 3.
    ''' </summary>
    Private Function BS_Wegingsfactor(ByVal In_Waarde As String) As Integer

        'Wegingsfactoren op vaste cijferwaarde 1 en 3
        Select Case Val(In_Waarde)
            Case 0, 2, 4, 6, 8
                Return 1
            Case Else
                Return 3
        End Select

    End Function

    ''' <summary>
    ''' For "BE" and "LU" this drops character 1 and for "NL" character 9, so "NL" with
    ''' "123456789012" yields "12345678012". Other codes, or inputs shorter than the check position,
    ''' come back unchanged in content.
    ''' </summary>
    Private Function BS_ScanLevensnrZonderControleCijfer(In_ISO2, In_Scanlevensnr) As String
        Dim sResultaat As String = ""

        Dim iIndexControlecijfer, index

        Select Case In_ISO2
            Case "BE", "LU"
                iIndexControlecijfer = 1
            Case "NL"
                iIndexControlecijfer = 9
            Case Else
                iIndexControlecijfer = 0
        End Select

        If iIndexControlecijfer > 0 Then
            For index = 1 To Len(In_Scanlevensnr)
                If index <> iIndexControlecijfer Then
                    sResultaat = sResultaat & Mid$(In_Scanlevensnr, index, 1)
                End If
            Next
        Else
            sResultaat = In_Scanlevensnr
        End If

        Return sResultaat

    End Function

#End Region

End Class
End Namespace
