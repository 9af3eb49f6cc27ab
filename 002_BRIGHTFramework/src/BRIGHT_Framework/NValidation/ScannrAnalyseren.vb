' Validates scan numbers per country. A country lookup turns an ISO2 code into a table id.
' Separate check-digit routines each weigh fixed character positions of the number and derive one
' digit. Each routine writes that digit, as a one-character string, into its ByRef argument. The
' plain variants compare it with a fixed position in the input and return whether they match,
' while the _T variants only compute it and always return True. Missing or non-numeric positions
' count as zero, because Mid past the end yields an empty string and Val turns that into 0.
Namespace BRIGHT_Framework.NValidation

  Partial Public Class ScannrAnalyseren

    Private Function BS_ScanLandId(ByVal In_LandISO2,
                                   ByRef Uit_ScanOpm) As Long

      ' Single quotes in the code are doubled so the value stays inside the SQL string literal.
      ' Appending an empty string turns Nothing into an empty string before Replace runs.
      Dim m = BS_DLookup("LandId", "TblLand", "ISO2 = '" & Replace(In_LandISO2 & "", "'", "''") & "'")
      If m > 0 Then
        Return m
      Else
        ' Any result not above zero counts as not found: the code is prefixed to the text from
        ' BS_TaalInVba(905) and handed back through Uit_ScanOpm, and 0 is returned as the id.
        Uit_ScanOpm = In_LandISO2 & ": " & BS_TaalInVba(905, "$Land niet in landtabel")
        Return 0
      End If

    End Function

#Region "Controle Cijfer"

    ''' <summary>
    '''  html@ s200709 geeft een true terug als een Barcode goed is
    ''' </summary>
    ''' <param name="In_Scannr">ScannrAlleenCijfers</param>
    ''' <param name="Uit_ResultControlecijfer"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function BS_ControleCijferBE(ByVal In_Scannr,
                                ByRef Uit_ResultControlecijfer) As Boolean

      ' Weights 3,2,7,6,5,4,3,2 apply to positions 2 to 9, and position 1 holds the check digit,
      ' so a short number still yields a digit.
      Uit_ResultControlecijfer = 0
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 2, 1)))
      Uit_ResultControlecijfer += (2 * Val(Mid(In_Scannr, 3, 1)))
      Uit_ResultControlecijfer += (7 * Val(Mid(In_Scannr, 4, 1)))
      Uit_ResultControlecijfer += (6 * Val(Mid(In_Scannr, 5, 1)))
      Uit_ResultControlecijfer += (5 * Val(Mid(In_Scannr, 6, 1)))
      Uit_ResultControlecijfer += (4 * Val(Mid(In_Scannr, 7, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 8, 1)))
      Uit_ResultControlecijfer += (2 * Val(Mid(In_Scannr, 9, 1)))
      ' Str puts a space before a non-negative number and a minus before a negative one, so
      ' Right(...,1) keeps the last digit of (sum Mod 11) - 9, which lies between -9 and 1.
      ' Example: eight 1s sum to 32, 32 Mod 11 = 10, 10 - 9 = 1, giving "1". A remainder of 0
      ' gives -9 and "9". The variable becomes a string here, so the next line compares text.
      Uit_ResultControlecijfer = Right(Str((Uit_ResultControlecijfer Mod 11) - 9), 1)
      If Uit_ResultControlecijfer <> Mid(In_Scannr, 1, 1) Then Return False

      Return True

    End Function

    Private Function BS_ControleCijferBE_T(ByVal In_Scannr,
                            ByRef Uit_ResultControlecijfer) As Boolean

      ' Same weights as BS_ControleCijferBE but on positions 1 to 8, so the input is the number
      ' without its check digit. The digit is only handed back through the ByRef argument and
      ' nothing is compared.
      Uit_ResultControlecijfer = 0
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 1, 1)))
      Uit_ResultControlecijfer += (2 * Val(Mid(In_Scannr, 2, 1)))
      Uit_ResultControlecijfer += (7 * Val(Mid(In_Scannr, 3, 1)))
      Uit_ResultControlecijfer += (6 * Val(Mid(In_Scannr, 4, 1)))
      Uit_ResultControlecijfer += (5 * Val(Mid(In_Scannr, 5, 1)))
      Uit_ResultControlecijfer += (4 * Val(Mid(In_Scannr, 6, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 7, 1)))
      Uit_ResultControlecijfer += (2 * Val(Mid(In_Scannr, 8, 1)))
      Uit_ResultControlecijfer = Right(Str((Uit_ResultControlecijfer Mod 11) - 9), 1)

      Return True

    End Function

    ''' <summary>
    ''' html@ s200709 geeft een true terug als een Barcode goed is
    ''' </summary>
    ''' <param name="In_Scannr">ScannrAlleenCijfers</param>
    ''' <param name="Uit_ResultControlecijfer"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function BS_ControleCijferDE(ByVal In_Scannr,
                                ByRef Uit_ResultControlecijfer) As Boolean

      ' Weights alternate 3 and 1 over positions 1 to 10. Position 11 takes no part, and the check
      ' digit is read from position 12.
      Uit_ResultControlecijfer = 0
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 1, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 2, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 3, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 4, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 5, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 6, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 7, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 8, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 9, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 10, 1)))
      ' 10 - (sum Mod 10) lies between 1 and 10, and Right keeps "0" when the remainder is 0.
      ' Example: 1234567890 weighs to 95, 95 Mod 10 = 5, 10 - 5 = 5, so position 12 must be "5".
      Uit_ResultControlecijfer = Right(Str(10 - (Uit_ResultControlecijfer Mod 10)), 1)
      If Uit_ResultControlecijfer <> Mid(In_Scannr, 12, 1) Then Return False

      Return True

    End Function

    Private Function BS_ControleCijferDE_T(ByVal In_Scannr,
                                ByRef Uit_ResultControlecijfer) As Boolean

      ' Same sum and digit as BS_ControleCijferDE. The caller must compare the digit itself, since
      ' True comes back whatever it is.
      Uit_ResultControlecijfer = 0
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 1, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 2, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 3, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 4, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 5, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 6, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 7, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 8, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 9, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 10, 1)))
      Uit_ResultControlecijfer = Right(Str(10 - (Uit_ResultControlecijfer Mod 10)), 1)

      Return True

    End Function

    Private Function BS_ControleCijferEE(ByVal In_Scannr,
                                  ByRef Uit_ResultControlecijfer) As Boolean

      ' Nine positions weighted 3,1,...,3, with the check digit in position 10; the digit is
      ' derived as in BS_ControleCijferDE.
      Uit_ResultControlecijfer = 0
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 1, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 2, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 3, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 4, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 5, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 6, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 7, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 8, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 9, 1)))
      Uit_ResultControlecijfer = Right(Str(10 - (Uit_ResultControlecijfer Mod 10)), 1)
      If Uit_ResultControlecijfer <> Mid(In_Scannr, 10, 1) Then Return False

      Return True

    End Function

    Private Function BS_ControleCijferFI(ByVal In_Scannr,
                                 ByRef Uit_ResultControlecijfer) As Boolean

      ' Weights 1,3,7 repeat over positions 2 to 10 and the check digit comes first, as in the BE
      ' layout. Example: positions 2 to 10 all 1 sum to 33, 10 - 3 = 7, so position 1 must be "7".
      Uit_ResultControlecijfer = 0
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 2, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 3, 1)))
      Uit_ResultControlecijfer += (7 * Val(Mid(In_Scannr, 4, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 5, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 6, 1)))
      Uit_ResultControlecijfer += (7 * Val(Mid(In_Scannr, 7, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 8, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 9, 1)))
      Uit_ResultControlecijfer += (7 * Val(Mid(In_Scannr, 10, 1)))
      Uit_ResultControlecijfer = Right(Str(10 - (Uit_ResultControlecijfer Mod 10)), 1)
      If Uit_ResultControlecijfer <> Mid(In_Scannr, 1, 1) Then Return False

      Return True

    End Function

    Private Function BS_ControleCijferHU(ByVal In_Scannr,
                                    ByRef Uit_ResultControlecijfer) As Boolean

      ' Weights 7,9,3,1 repeat over positions 1 to 9. The digit is the plain remainder sum Mod 10,
      ' not 10 minus it, and is compared with position 10. Example: nine 1s sum to 47, giving "7".
      Uit_ResultControlecijfer = 0
      Uit_ResultControlecijfer += (7 * Val(Mid(In_Scannr, 1, 1)))
      Uit_ResultControlecijfer += (9 * Val(Mid(In_Scannr, 2, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 3, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 4, 1)))
      Uit_ResultControlecijfer += (7 * Val(Mid(In_Scannr, 5, 1)))
      Uit_ResultControlecijfer += (9 * Val(Mid(In_Scannr, 6, 1)))
      Uit_ResultControlecijfer += (3 * Val(Mid(In_Scannr, 7, 1)))
      Uit_ResultControlecijfer += (1 * Val(Mid(In_Scannr, 8, 1)))
      Uit_ResultControlecijfer += (7 * Val(Mid(In_Scannr, 9, 1)))
      Uit_ResultControlecijfer = Right(Str(Uit_ResultControlecijfer Mod 10), 1)
      If Uit_ResultControlecijfer <> Mid(In_Scannr, 10, 1) Then Return False
      Return True


    End Function

#End Region

  End Class

End Namespace
