' Computes or checks the check digit of scan numbers in several fixed layouts, with one private
' function per layout. Each function reads single positions with Mid$ and Val, builds a weighted
' sum, reduces it with Mod and keeps the last character of Str of the result. The ByRef output
' therefore starts as the number 0 and ends as a one-character String. Functions that compare
' return whether that character equals the check position of the input, while the two _T functions
' only fill the output and always return True. Val gives 0 for a non-digit or for a position
' beyond the end, so short or malformed input yields a digit instead of an error.
Namespace BRIGHT_Framework.NValidation
    Partial Public Class ScannrAnalyseren

        ''' <summary>
        ''' Checks position 8 against weights 8 and 7 alternating over positions 1 to 7, then 7 and
        ''' 8 over positions 9 to 12; position 8 itself is left out of the sum.
        ''' </summary>
        Private Function BS_ControleCijferIE(ByVal In_Scannr As Object, ByRef Uit_ResultControlecijfer As Object) As Boolean
            Uit_ResultControlecijfer = 0
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 8 * Val(Mid$(In_Scannr, 1, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 7 * Val(Mid$(In_Scannr, 2, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 8 * Val(Mid$(In_Scannr, 3, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 7 * Val(Mid$(In_Scannr, 4, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 8 * Val(Mid$(In_Scannr, 5, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 7 * Val(Mid$(In_Scannr, 6, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 8 * Val(Mid$(In_Scannr, 7, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 7 * Val(Mid$(In_Scannr, 9, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 8 * Val(Mid$(In_Scannr, 10, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 7 * Val(Mid$(In_Scannr, 11, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 8 * Val(Mid$(In_Scannr, 12, 1))
            ' Sum Mod 9 is 0 to 8, so 9 minus it is always a single digit from 1 to 9, and Right$
            ' only drops the leading space Str adds; with every summed position 1 the sum is 83,
            ' 83 Mod 9 is 2 and the digit is "7".
            Uit_ResultControlecijfer = Right$(Str(9 - (Uit_ResultControlecijfer Mod 9)), 1)
            ' The output is now a String, so this compares text with the eighth character; the
            ' output keeps the computed digit whether or not it matches.
            If Uit_ResultControlecijfer <> Mid$(In_Scannr, 8, 1) Then BS_ControleCijferIE = False Else BS_ControleCijferIE = True
        End Function

        ''' <summary>
        ''' Checks the first character against weights 3, 2, 7, 6, 5, 4, 3, 2 over positions 2 to 9.
        ''' </summary>
        Private Function BS_ControleCijferLU(ByVal In_Scannr As Object, ByRef Uit_ResultControlecijfer As Object) As Boolean
            Uit_ResultControlecijfer = 0
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 2, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 2 * Val(Mid$(In_Scannr, 3, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 7 * Val(Mid$(In_Scannr, 4, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 6 * Val(Mid$(In_Scannr, 5, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 5 * Val(Mid$(In_Scannr, 6, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 4 * Val(Mid$(In_Scannr, 7, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 8, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 2 * Val(Mid$(In_Scannr, 9, 1))
            ' Sum Mod 11 minus 9 lies between -9 and 1, and Right$ keeps only the last character,
            ' dropping the minus sign or leading space: remainder 0 gives "9", 2 gives "7", 9
            ' gives "0", and both 8 and 10 give "1". With positions 2 to 9 all 1 the sum is 32, 32
            ' Mod 11 is 10 and the digit is "1".
            Uit_ResultControlecijfer = Right$(Str((Uit_ResultControlecijfer Mod 11) - 9), 1)
            If Uit_ResultControlecijfer <> Mid$(In_Scannr, 1, 1) Then BS_ControleCijferLU = False Else BS_ControleCijferLU = True
        End Function

        ''' <summary>
        ''' Uses the same weights and mapping as BS_ControleCijferLU shifted one place left, reading
        ''' positions 1 to 8; it compares nothing and always returns True, so its only result is the
        ''' digit left in Uit_ResultControlecijfer.
        ''' </summary>
        Private Function BS_ControleCijferLU_T(ByVal In_Scannr As Object, ByRef Uit_ResultControlecijfer As Object) As Boolean
            Uit_ResultControlecijfer = 0
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 1, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 2 * Val(Mid$(In_Scannr, 2, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 7 * Val(Mid$(In_Scannr, 3, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 6 * Val(Mid$(In_Scannr, 4, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 5 * Val(Mid$(In_Scannr, 5, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 4 * Val(Mid$(In_Scannr, 6, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 7, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 2 * Val(Mid$(In_Scannr, 8, 1))
            Uit_ResultControlecijfer = Right$(Str((Uit_ResultControlecijfer Mod 11) - 9), 1)
            BS_ControleCijferLU_T = True
        End Function

        ''' <summary>
        ''' Checks position 9 against weights 9, 3, 1, 7 repeated over positions 1 to 8, taking the
        ''' sum Mod 10 directly as the digit; with positions 1 to 8 all 1 the sum is 40 and the
        ''' digit is "0".
        ''' </summary>
        Private Function BS_ControleCijferNL(ByVal In_Scannr As Object, ByRef Uit_ResultControlecijfer As Object) As Boolean
            Uit_ResultControlecijfer = 0
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 9 * Val(Mid$(In_Scannr, 1, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 2, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 3, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 7 * Val(Mid$(In_Scannr, 4, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 9 * Val(Mid$(In_Scannr, 5, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 6, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 7, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 7 * Val(Mid$(In_Scannr, 8, 1))
            Uit_ResultControlecijfer = Right$(Str(Uit_ResultControlecijfer Mod 10), 1)
            If Uit_ResultControlecijfer <> Mid$(In_Scannr, 9, 1) Then BS_ControleCijferNL = False Else BS_ControleCijferNL = True
        End Function

        ''' <summary>
        ''' Computes the same digit as BS_ControleCijferNL from positions 1 to 8 without reading
        ''' position 9, and always returns True.
        ''' </summary>
        Private Function BS_ControleCijferNL_T(ByVal In_Scannr As Object, ByRef Uit_ResultControlecijfer As Object) As Boolean
            Uit_ResultControlecijfer = 0
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 9 * Val(Mid$(In_Scannr, 1, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 2, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 3, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 7 * Val(Mid$(In_Scannr, 4, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 9 * Val(Mid$(In_Scannr, 5, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 6, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 7, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 7 * Val(Mid$(In_Scannr, 8, 1))
            Uit_ResultControlecijfer = Right$(Str(Uit_ResultControlecijfer Mod 10), 1)
            BS_ControleCijferNL_T = True
        End Function

        ''' <summary>
        ''' Chooses between two check methods for position 12: l_testType stays 2 unless the leading
        ''' number falls inside one of the listed closed ranges.
        ''' </summary>
        Private Function BS_ControleCijferPL(ByVal In_Scannr As Object, ByRef Uit_ResultControlecijfer As Object) As Boolean
            Dim l_testType As Integer = 2
            ' Val reads the first 11 characters as one number; a Double holds every 11-digit value
            ' exactly, so the range bounds below compare without rounding.
            Dim l_value As Double = Val(Left(In_Scannr, 11))

            'In Polen werd een vernummering doorgevoerd de laatste getallen
            'Daarom moet er gebruik gemaakt worden van een andere controle voor sommige ranges
            If l_value >= 501369726 AndAlso l_value <= 501681125 Then
                ' The ranges are tested in ascending order and do not overlap, so at most one
                ' branch sets l_testType; a value on a bound such as 501369726 or 501681125 counts
                ' as inside.
                l_testType = 1
            ElseIf l_value >= 501913026 AndAlso l_value <= 502066375 Then
                l_testType = 1
            ElseIf l_value >= 502326376 AndAlso l_value <= 502357425 Then
                l_testType = 1
            ElseIf l_value >= 502376526 AndAlso l_value <= 502384225 Then
                l_testType = 1
            ElseIf l_value >= 502386076 AndAlso l_value <= 502516975 Then
                l_testType = 1
            ElseIf l_value >= 502524626 AndAlso l_value <= 502568525 Then
                l_testType = 1
            ElseIf l_value >= 503693526 AndAlso l_value <= 503744925 Then
                l_testType = 1
            ElseIf l_value >= 504186926 AndAlso l_value <= 504252075 Then
                l_testType = 1
            ElseIf l_value >= 504390426 AndAlso l_value <= 504392425 Then
                l_testType = 1
            ElseIf l_value >= 504394726 AndAlso l_value <= 504395725 Then
                l_testType = 1
            ElseIf l_value >= 504405176 AndAlso l_value <= 504407025 Then
                l_testType = 1
            ElseIf l_value >= 504413026 AndAlso l_value <= 504416625 Then
                l_testType = 1
            ElseIf l_value >= 505693526 AndAlso l_value <= 505841325 Then
                l_testType = 1
            End If


            ' Both cases write the output as a one-character String and compare it with position
            ' 12; l_testType only ever holds 1 or 2, so exactly one case runs.
            Select Case l_testType
                Case 1
                    'Uitgezonderd max laatste 7 getallen
                    Uit_ResultControlecijfer = 0
                    ' Positions 3 to 7 are read as one five-digit number and multiplied by 5, then
                    ' positions 8 to 11 are added as one four-digit number; for "00010" and "0003"
                    ' the sum is 10 * 5 + 3 = 53.
                    Uit_ResultControlecijfer = Uit_ResultControlecijfer + Val(Mid$(In_Scannr, 3, 5)) * 5 + Val(Mid$(In_Scannr, 8, 4))
                    ' Sum Mod 7 plus 1 gives a digit from 1 to 7, so a 0, 8 or 9 in position 12
                    ' never matches; for a sum of 53 the remainder is 4 and the digit is "5".
                    Uit_ResultControlecijfer = Right$(Str(1 + (Uit_ResultControlecijfer Mod 7)), 1)
                    If Uit_ResultControlecijfer <> Mid$(In_Scannr, 12, 1) Then BS_ControleCijferPL = False Else BS_ControleCijferPL = True
                Case 2
                    'Standaard controle voor Polen
                    Uit_ResultControlecijfer = 0
                    ' Positions 1 to 11 are weighted 3 on odd and 1 on even positions; with all of
                    ' them 1 the sum is 6 * 3 + 5 * 1 = 23.
                    Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 1, 1))
                    Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 2, 1))
                    Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 3, 1))
                    Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 4, 1))
                    Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 5, 1))
                    Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 6, 1))
                    Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 7, 1))
                    Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 8, 1))
                    Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 9, 1))
                    Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 10, 1))
                    Uit_ResultControlecijfer = Uit_ResultControlecijfer + 3 * Val(Mid$(In_Scannr, 11, 1))
                    ' 10 minus the remainder runs from 1 to 10, and Right$ turns 10 into "0", so a
                    ' sum that is a multiple of 10 yields "0"; for a sum of 23 the digit is 10 -
                    ' 3, giving "7".
                    Uit_ResultControlecijfer = Right$(Str(10 - (Uit_ResultControlecijfer Mod 10)), 1)
                    If Uit_ResultControlecijfer <> Mid$(In_Scannr, 12, 1) Then BS_ControleCijferPL = False Else BS_ControleCijferPL = True
            End Select
        End Function

        ''' <summary>
        ''' Checks position 7 against weights 2 and 1 alternating over positions 1 to 6 and then 8
        ''' to 9, skipping the check position itself.
        ''' </summary>
        Private Function BS_ControleCijferAT(ByVal In_Scannr As Object, ByRef Uit_ResultControlecijfer As Object) As Boolean
            Uit_ResultControlecijfer = 0
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 2 * Val(Mid$(In_Scannr, 1, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 2, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 2 * Val(Mid$(In_Scannr, 3, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 4, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 2 * Val(Mid$(In_Scannr, 5, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 6, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 2 * Val(Mid$(In_Scannr, 8, 1))
            Uit_ResultControlecijfer = Uit_ResultControlecijfer + 1 * Val(Mid$(In_Scannr, 9, 1))
            ' Mod 9 gives 0 to 8 and the next line maps 0 to 9, so the digit ranges over 1 to 9
            ' and a 0 in position 7 never matches; with all summed positions 1 the sum is 12 and
            ' the digit is "3", while a sum of 18 gives "9".
            Uit_ResultControlecijfer = Uit_ResultControlecijfer Mod 9
            If Uit_ResultControlecijfer = 0 Then Uit_ResultControlecijfer = 9
            ' Str adds a leading space to the positive value, and Right$ keeps only the digit so
            ' the String comparison below works.
            Uit_ResultControlecijfer = Right$(Str(Uit_ResultControlecijfer), 1)
            If Uit_ResultControlecijfer <> Mid$(In_Scannr, 7, 1) Then BS_ControleCijferAT = False Else BS_ControleCijferAT = True
        End Function

    End Class
End Namespace
