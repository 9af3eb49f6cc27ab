Namespace BRIGHT_Framework.NValidation
Partial Public Class ScannrAnalyseren

    ''' <summary>
    ''' The form of every check digit routine: the number goes in, the computed digit comes out,
    ''' and the result tells whether the number's own digit fits.
    ''' </summary>
    Private Delegate Function DControleCijfer(In_Scannr As Object, ByRef Uit_ResultControlecijfer As Object) As Boolean

    ''' <summary>
    ''' Analyses a keyed or scanned animal number. The country is taken from the letters in front
    ''' of the number, from the ISO 3166 number that starts an electronic code of 15 digits (16 for
    ''' a re-ordered tag), or else from In_Land. The national number is then checked for its
    ''' country's length and check digit. A number keyed without its check digit gets it added.
    ''' Country, full number, work number and remark are handed back; True means valid.
    ''' </summary>
    Private Function BS_ScannrAnalyseren(ByVal In_Land, ByVal In_Scannr, ByVal In_InvoerType, ByVal In_InvoerMethode,
                                         ByRef Uit_Land, ByRef Uit_Scannr, ByRef Uit_Werknr, ByRef Uit_ScanOpm) As Boolean
        Dim lLand As String = BS_UCase(Nz(In_Land, ""))
        Dim lScannr As String = BS_UCase(BS_ExportFilterNietLetterOfGetal(In_Scannr))
        Dim lCijfer As Object = Nothing
        Uit_ScanOpm = ""

        If lScannr Like "[A-Z][A-Z]*" Then
            lLand = Left(lScannr, 2)
            lScannr = Mid(lScannr, 3)
        End If

        If BS_AlleenCijfers(lScannr) AndAlso (Len(lScannr) = 15 OrElse Len(lScannr) = 16) Then
            Dim lIso2 As Object = BS_DLookup("ISO2", "TblLand", "ISO3Nr = " & Mid(lScannr, Len(lScannr) - 14, 3))
            If BS_IsNull(lIso2) Then
                Uit_ScanOpm = If(Len(lScannr) = 16, BS_ScanOpm(902) & " " & lScannr, BS_ScanOpm(904))
                Return False
            End If
            If lLand <> "" AndAlso lLand <> lIso2 Then
                Uit_ScanOpm = BS_ScanOpm(3954)
                Return False
            End If
            lLand = lIso2
            lScannr = Right(lScannr, 12)
        End If

        If lLand = "" OrElse lScannr = "" Then
            Uit_ScanOpm = BS_ScanOpm(904)
            Return False
        End If
        If BS_ScanLandId(lLand, Uit_ScanOpm) = 0 Then Return False

        ' A passport can only be entered for the country that the report goes to.
        Dim lMeldland As String = Choose(BS_BasisMeldland(), "NL", "", "HU", "BE")
        If In_InvoerType = EInputType.PASSPORT AndAlso lMeldland <> "" AndAlso lMeldland <> lLand Then
            Uit_ScanOpm = BS_ScanOpm(850)
            Return False
        End If

        ' Length, check digit routine, routine that makes a missing digit (at the front when
        ' lVoor), and the remarks for a wrong length and a wrong digit.
        Dim lLengte As Integer = 12, lVoor As Boolean = False
        Dim lControle As DControleCijfer = Nothing, lControle_T As DControleCijfer = Nothing
        Dim lLengteTag As Integer = 3953, lCijferTag As Integer = 0
        Select Case lLand
            Case "NL"
                If Bs_Mod_RSG() = EAnimalType.SHEEPGOAT Then
                    lControle = AddressOf BS_ControleCijferSG_NL
                Else
                    lLengte = 9 : lControle = AddressOf BS_ControleCijferNL : lControle_T = AddressOf BS_ControleCijferNL_T
                End If
                lLengteTag = 851 : lCijferTag = 879
            Case "BE"
                lLengte = 9 : lVoor = True : lControle = AddressOf BS_ControleCijferBE : lControle_T = AddressOf BS_ControleCijferBE_T : lLengteTag = 856 : lCijferTag = 853
            Case "LU"
                lLengte = 9 : lVoor = True : lControle = AddressOf BS_ControleCijferLU : lControle_T = AddressOf BS_ControleCijferLU_T : lLengteTag = 878 : lCijferTag = 875
            Case "DE"
                lControle = AddressOf BS_ControleCijferDE : lControle_T = AddressOf BS_ControleCijferDE_T : lLengteTag = 860 : lCijferTag = 859
            Case "EE"
                lLengte = 10 : lControle = AddressOf BS_ControleCijferEE : lLengteTag = 1446 : lCijferTag = 1444
            Case "FI"
                lLengte = 10 : lControle = AddressOf BS_ControleCijferFI : lLengteTag = 864 : lCijferTag = 862
            Case "HU"
                lLengte = 10 : lControle = AddressOf BS_ControleCijferHU : lLengteTag = 1411 : lCijferTag = 1441
            Case "SE"
                lLengte = 11 : lControle = AddressOf BS_ControleCijferSE : lControle_T = AddressOf BS_ControleCijferSE_T : lLengteTag = 901 : lCijferTag = 899
            Case "ES"
                lControle = AddressOf BS_ControleCijferES : lLengteTag = 892 : lCijferTag = 890
            Case "IE"
                lControle = AddressOf BS_ControleCijferIE : lLengteTag = 871 : lCijferTag = 869
            Case "PL"
                lControle = AddressOf BS_ControleCijferPL : lLengteTag = 887 : lCijferTag = 1381
            Case "AT"
                lLengte = 9 : lControle = AddressOf BS_ControleCijferAT : lLengteTag = 885 : lCijferTag = 883
            Case "RO"
                lControle = AddressOf BS_ControleCijferRO : lLengteTag = 2484 : lCijferTag = 3412
            Case "UK"
                lLengteTag = 897 : lCijferTag = 893
                If Bs_Mod_RSG() = EAnimalType.SHEEPGOAT Then
                    lControle = AddressOf BS_ControleCijferUK3
                ElseIf Len(lScannr) <= 9 Then
                    ' The older form: eight digits and a check letter.
                    lLengte = 9 : lControle = AddressOf BS_ControleCijferUK : lControle_T = AddressOf BS_ControleCijferUK_T
                Else
                    lControle = AddressOf BS_ControleCijferUK2
                End If
            Case "DK" : lLengteTag = 858
            Case "FR" : lLengteTag = 866
            Case "EL" : lLengteTag = 868
            Case "IT" : lLengteTag = 873
            Case "PT" : lLengteTag = 889
            Case "SK" : lLengteTag = 1383
            Case "CZ" : lLengteTag = 1385
            Case "LT" : lLengteTag = 1387
            Case "LV" : lLengteTag = 1443
            Case "EG" : lLengteTag = 2482
            Case "HR" : lLengteTag = 2483
            Case "BG" : lLengteTag = 2807
        End Select

        If Not BS_AlleenCijfers(If(lLand = "UK" AndAlso lLengte = 9, Left(lScannr, 8), lScannr)) Then
            Uit_ScanOpm = BS_ScanOpm(904)
            Return False
        End If

        ' The zeros that fill an electronic code up to 12 digits go.
        Do While Len(lScannr) > lLengte AndAlso Left(lScannr, 1) = "0"
            lScannr = Mid(lScannr, 2)
        Loop
        If lControle_T IsNot Nothing AndAlso Len(lScannr) = lLengte - 1 Then
            lControle_T(lScannr, lCijfer)
            lScannr = If(lVoor, lCijfer & lScannr, lScannr & lCijfer)
        End If

        Uit_Land = lLand
        Uit_Scannr = lLand & lScannr
        Uit_Werknr = Right(BS_ScanLevensnrZonderControleCijfer(lLand, lScannr), 4)

        If Len(lScannr) > lLengte OrElse (lControle IsNot Nothing AndAlso Len(lScannr) <> lLengte) Then
            Uit_ScanOpm = BS_ScanOpm(lLengteTag)
            Return False
        End If
        If lControle IsNot Nothing AndAlso Not lControle(lScannr, lCijfer) Then
            Uit_ScanOpm = BS_ScanOpm(lCijferTag) & " " & lCijfer
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Romanian numbers come in three models; a number is right when one of them fits.
    ''' </summary>
    Private Function BS_ControleCijferRO(In_Scannr As Object, ByRef Uit_ResultControlecijfer As Object) As Boolean
        Return BS_ControleCijferRO_ModelC(In_Scannr, Uit_ResultControlecijfer) _
            OrElse BS_ControleCijferRO_ModelB(In_Scannr, Uit_ResultControlecijfer) _
            OrElse BS_ControleCijferRO_ModelA(In_Scannr, Uit_ResultControlecijfer)
    End Function

    Private Function BS_AlleenCijfers(In_Waarde As String) As Boolean
        Return In_Waarde <> "" AndAlso In_Waarde.All(AddressOf Char.IsDigit)
    End Function

    ''' <summary>
    ''' The remark of a tag in the current language; the Dutch text, marked with $, otherwise.
    ''' </summary>
    Private Function BS_ScanOpm(iTag As Integer) As String
        mInitTranslations()
        Return BS_TaalInVba(iTag, "$" & _translationsNL(iTag))
    End Function

End Class
End Namespace
