' Supporting code for the scan number analysis in ScannrAnalyseren, turned into .NET helpers. It
' covers the Dutch check digit test, lookups between two-letter country codes and their numeric
' codes, character filters, emptiness tests and Dutch, English or German messages chosen by the
' current culture. The messages load into three tables keyed by the same tag the first time any
' message is asked for, and the guard flag keeps that load to once per instance. SRequest and
' SResponse hold the input and output of an analysis, and MailAddress is a separate regex test for
' address text.
Namespace BRIGHT_Framework.NValidation
Partial Public Class ScannrAnalyseren

	''' <summary>
	''' The numbers behind these names are the values that BS_BasisMeldland and the
	''' SRequest.ReportCountry default work with.
	''' </summary>
	Public Enum EReportCountry
		NEDERLAND = 1
		OVERIG = 2
        HONGARIJE = 3
        BELGIE = 4
	End Enum
    '=========================================================================================
#Region "Raw Source Code : Scannr Control"
    ''' <summary>
    ''' Checks a 12-character Dutch scan number whose 7th character is the check digit. The other
    ''' eleven characters take the repeating weights 7, 9, 3, 1, and the fixed 59 (45 + 6 + 8) is
    ''' added before that. Uit_ResultControlecijfer is ByRef and ends up holding the computed digit
    ''' as a one-character string. Example: "000000900000" gives a sum of 59, 59 Mod 10 = 9, and the
    ''' 7th character is "9", so it returns True.
    ''' </summary>
    Private Function BS_ControleCijferSG_NL(In_Scannr As Object, ByRef Uit_ResultControlecijfer As Object) As Boolean
        ' The output parameter is an Object, so it starts as a number for the sum and ends as a
        ' string for the comparison.
        Uit_ResultControlecijfer = 0
        Uit_ResultControlecijfer += 45
        Uit_ResultControlecijfer += 6
        Uit_ResultControlecijfer += 8
        ' Val of a non-digit character is 0. Mid past the end of a short input returns "", which
        ' Val also reads as 0, so short or mixed input adds nothing and does not throw.
        Uit_ResultControlecijfer += 7 * Val(Mid(In_Scannr, 1, 1))
        Uit_ResultControlecijfer += 9 * Val(Mid(In_Scannr, 2, 1))
        Uit_ResultControlecijfer += 3 * Val(Mid(In_Scannr, 3, 1))
        Uit_ResultControlecijfer += 1 * Val(Mid(In_Scannr, 4, 1))
        Uit_ResultControlecijfer += 7 * Val(Mid(In_Scannr, 5, 1))
        Uit_ResultControlecijfer += 9 * Val(Mid(In_Scannr, 6, 1))
        ' Position 7 is skipped here because it is the check digit compared at the end.
        Uit_ResultControlecijfer += 3 * Val(Mid(In_Scannr, 8, 1))
        Uit_ResultControlecijfer += 1 * Val(Mid(In_Scannr, 9, 1))
        Uit_ResultControlecijfer += 7 * Val(Mid(In_Scannr, 10, 1))
        Uit_ResultControlecijfer += 9 * Val(Mid(In_Scannr, 11, 1))
        Uit_ResultControlecijfer += 3 * Val(Mid(In_Scannr, 12, 1))
        ' Str puts a leading space before non-negative numbers, so Right(..., 1) keeps only the
        ' last digit of the remainder.
        Uit_ResultControlecijfer = Right(Str(Uit_ResultControlecijfer Mod 10), 1)
        ' A string is compared with a string, so a 7th character that is missing or not a digit
        ' makes the result False.
        If Uit_ResultControlecijfer <> (Mid(In_Scannr, 7, 1)) Then
            Return False
        Else
            Return True
        End If
    End Function
#End Region


    '=========================================================================================
#Region "Bright Source Code"

#Region "Reeds geconverteerd"

    ''' <summary>
    ''' Takes the place of the interactive MsgBox, so any code path that reaches it stops with an
    ''' exception and does not wait for a dialog.
    ''' </summary>
    Private Function MsgBox(iA As Object, iB As Object, iC As Object) As Object
        Throw New Exception("MsgBox isn`t supported")
    End Function

#Region "Raw Source Code : NZ"
    ''' <summary>
    ''' Only Nothing is replaced by the default. Any other value, including an empty string, is
    ''' returned as it is.
    ''' </summary>
    Private Function Nz(iValue As Object, iDefault As Object) As Object
        If iValue Is Nothing Then
            Return iDefault
        Else
            Return iValue
        End If
    End Function
#End Region

#Region "Raw Source Code : BS_IsNull"
    ''' <summary>
    ''' Gives True only for Nothing. Empty strings and zero count as values.
    ''' </summary>
    Private Function BS_IsNull(iValue As Object) As Boolean
        If IsNothing(iValue) Then Return True
        Return False
    End Function
#End Region

#Region "Raw Source Code : BS_UCase"
    ''' <summary>
    ''' Uses ToString, so numbers and other objects come back as their upper-cased text. The caller
    ''' must not pass Nothing, because ToString is called on the value directly.
    ''' </summary>
    Private Function BS_UCase(iValue As Object) As Object
        Return iValue.ToString.ToUpper
    End Function
#End Region

#End Region

#Region "Nog te converteren"

#Region "Raw Source Code : Bs_Mod_RSG"
    ''' <summary>
    ''' Exposes the instance's _animalType field under the name the old code used.
    ''' </summary>
    Private Function Bs_Mod_RSG() As Integer
        Return _animalType
    End Function
#End Region

#Region "Raw Source Code : BS_BasisMeldland"
    ''' <summary>
    ''' Exposes REPORTCOUNTRY under the name the old code used, as an Integer in the same range as
    ''' the EReportCountry values.
    ''' </summary>
    Private Function BS_BasisMeldland() As Integer
        Return REPORTCOUNTRY
    End Function
#End Region

#Region "Raw Source Code : BS_TaalInVba"
    ''' <summary>
    ''' Passes through to mGetTranslation, so iTekst is what comes back when there is no entry for
    ''' the tag and culture.
    ''' </summary>
    Private Function BS_TaalInVba(iTag As Integer, iTekst As String) As String
        Return mGetTranslation(iTag, iTekst)
    End Function
#End Region


#Region "Raw Source Code : BS_DLookup"
    ''' <summary>
    ''' Deze translation wederom om de versie in scannr met Access SQL om te zetten in een versie voor de web applicatie
    ''' Ga er vanuit dat de tabel ingevuld is vanuit TblLand.Append.vba
    ''' </summary>
    Private Function BS_DLookup(iVeldnaam As String, iTabelNaam As String, iWhere As String) As Object
        ' Stays Nothing unless a branch below finds a match, so callers get Nothing for other
        ' tables, unknown where-clauses and unknown codes. iVeldnaam is not read; the where-clause
        ' prefix alone decides which direction the lookup goes.
        Dim tResult As Object = Nothing
        If iTabelNaam = "TblLand" AndAlso iWhere.StartsWith("ISO2") Then
            Dim tValue As String
            tValue = iWhere
            ' Takes the text after the first "=", then trims spaces, then single quotes. For "ISO2
            ' = 'NL'" this gives " 'NL'", then "'NL'", then "NL", which maps to 528. Spaces inside
            ' the quotes stay, so "' NL'" matches nothing. Without "=" the whole clause is used as
            ' the key.
            If tValue.Contains("=") Then
                tValue = tValue.Substring(tValue.IndexOf("=") + 1)
                tValue = tValue.Trim(" "c)
                tValue = tValue.Trim("'"c)
            End If
            ' The table is built again on every call; the codes map one to one with the reverse
            ' table below.
            Dim tIso2Lookup As IDictionary(Of String, Integer)
            tIso2Lookup = New Dictionary(Of String, Integer)
            tIso2Lookup.Add("NL", 528)
            tIso2Lookup.Add("DE", 276)
            tIso2Lookup.Add("BE", 56)
            tIso2Lookup.Add("DK", 208)
            tIso2Lookup.Add("ES", 724)
            tIso2Lookup.Add("FI", 246)
            tIso2Lookup.Add("FR", 250)
            tIso2Lookup.Add("UK", 826)
            tIso2Lookup.Add("IE", 372)
            tIso2Lookup.Add("IT", 380)
            tIso2Lookup.Add("LU", 442)
            tIso2Lookup.Add("PT", 620)
            tIso2Lookup.Add("SE", 752)
            tIso2Lookup.Add("AT", 44)
            tIso2Lookup.Add("EL", 300)
            tIso2Lookup.Add("PL", 616)
            tIso2Lookup.Add("CY", 196)
            tIso2Lookup.Add("EE", 233)
            tIso2Lookup.Add("LT", 440)
            tIso2Lookup.Add("LV", 428)
            tIso2Lookup.Add("CZ", 203)
            tIso2Lookup.Add("HU", 348)
            tIso2Lookup.Add("SK", 703)
            tIso2Lookup.Add("SI", 705)
            tIso2Lookup.Add("RO", 642)
            tIso2Lookup.Add("EG", 818)
            tIso2Lookup.Add("HR", 191)
            tIso2Lookup.Add("RU", 123)
            tIso2Lookup.Add("BG", 100)
            tIso2Lookup.Add("XX", 999)
            tIso2Lookup.Add("EU", 998)
            tIso2Lookup.Add("RF", 982)
            tIso2Lookup.Add("MT", 470)
            ' An unknown code leaves tResult as Nothing and does not throw.
            If tIso2Lookup.ContainsKey(tValue) Then
                tResult = tIso2Lookup(tValue)
            End If
        End If
        ' "ISO2" and "ISO3Nr" prefixes cannot both match, so at most one branch fills tResult.
        If iTabelNaam = "TblLand" AndAlso iWhere.StartsWith("ISO3Nr") Then
            Dim tValue As String
            tValue = iWhere
            If tValue.Contains("=") Then
                tValue = tValue.Substring(tValue.IndexOf("=") + 1)
                tValue = tValue.Trim(" "c)
                tValue = tValue.Trim("'"c)
            End If
            ' Reverse of the table above. It maps the numeric code back to the two-letter code,
            ' e.g. 276 gives "DE".
            Dim tIso2Lookup As IDictionary(Of Integer, String)
            tIso2Lookup = New Dictionary(Of Integer, String)
            tIso2Lookup.Add(528, "NL")
            tIso2Lookup.Add(276, "DE")
            tIso2Lookup.Add(56, "BE")
            tIso2Lookup.Add(208, "DK")
            tIso2Lookup.Add(724, "ES")
            tIso2Lookup.Add(246, "FI")
            tIso2Lookup.Add(250, "FR")
            tIso2Lookup.Add(826, "UK")
            tIso2Lookup.Add(372, "IE")
            tIso2Lookup.Add(380, "IT")
            tIso2Lookup.Add(442, "LU")
            tIso2Lookup.Add(620, "PT")
            tIso2Lookup.Add(752, "SE")
            tIso2Lookup.Add(44, "AT")
            tIso2Lookup.Add(300, "EL")
            tIso2Lookup.Add(616, "PL")
            tIso2Lookup.Add(196, "CY")
            tIso2Lookup.Add(233, "EE")
            tIso2Lookup.Add(440, "LT")
            tIso2Lookup.Add(428, "LV")
            tIso2Lookup.Add(203, "CZ")
            tIso2Lookup.Add(348, "HU")
            tIso2Lookup.Add(703, "SK")
            tIso2Lookup.Add(705, "SI")
            tIso2Lookup.Add(642, "RO")
            tIso2Lookup.Add(818, "EG")
            tIso2Lookup.Add(191, "HR")
            tIso2Lookup.Add(123, "RU")
            tIso2Lookup.Add(100, "BG")
            tIso2Lookup.Add(999, "XX")
            tIso2Lookup.Add(998, "EU")
            tIso2Lookup.Add(982, "RF")
            tIso2Lookup.Add(470, "MT")
            ' The key type is Integer, so the trimmed text is converted to a number for the
            ' lookup. The text after "=" must therefore be numeric, e.g. "ISO3Nr=56" gives "BE".
            If tIso2Lookup.ContainsKey(tValue) Then
                tResult = tIso2Lookup(tValue)
            End If
        End If
        Return tResult
    End Function
#End Region


#Region "Raw Source Code : BS_ExportFilterNietSpatieOfLetterOfGetal"
    ''' <summary>
    ''' Keeps only the ASCII space, digits 0-9 and the letters A-Z and a-z, and drops everything
    ''' else, including accented letters and punctuation. Example: "NL 123-45" becomes "NL 12345".
    ''' Nothing gives "".
    ''' </summary>
    Private Function BS_ExportFilterNietSpatieOfLetterOfGetal(In_Waarde) As Object
        Dim lResult As String
        Dim i As Integer
        Dim lCvalue As Integer
        lResult = ""
        If Not (IsNothing(In_Waarde)) Then
            For i = 1 To Len(In_Waarde)
                lCvalue = Asc(Mid(In_Waarde, i, 1))
                Select Case True
                    ' Select Case True runs the first Case whose expression is True. The
                    ' comma-separated tests act as an Or of the listed character code ranges.
                    Case lCvalue = 32, lCvalue >= 48 And lCvalue <= 57, lCvalue >= 65 And lCvalue <= 90, lCvalue >= 97 And lCvalue <= 122
                        lResult = lResult & Mid(In_Waarde, i, 1)
                End Select
            Next
        End If
        Return lResult
    End Function
#End Region

#Region "Raw Source Code : BS_ExportFilterNietLetterOfGetal"
    ''' <summary>
    ''' Same filter as the one above, but the space is dropped too. Example: "NL 123-45" becomes
    ''' "NL12345".
    ''' </summary>
    Private Function BS_ExportFilterNietLetterOfGetal(In_Waarde) As Object
        Dim lResult As String
        Dim i As Integer
        Dim lCvalue As Integer
        lResult = ""
        If Not (IsNothing(In_Waarde)) Then
            For i = 1 To Len(In_Waarde)
                lCvalue = Asc(Mid(In_Waarde, i, 1))
                Select Case True
                    ' The same ranges as the previous filter, without code 32 (space).
                    Case lCvalue >= 48 And lCvalue <= 57, lCvalue >= 65 And lCvalue <= 90, lCvalue >= 97 And lCvalue <= 122
                        lResult = lResult & Mid(In_Waarde, i, 1)
                End Select
            Next
        End If
        Return lResult
    End Function
#End Region

#Region "Raw Source Code : Bs_IsNothing"
    ''' <summary>
    ''' Returns True when the value counts as empty and False when it counts as filled. It starts
    ''' from True, and each type branch can only switch it to False.
    ''' </summary>
    Private Function Bs_IsNothing(In_Waarde) As Boolean
        Dim lResult As Boolean
        Dim lVartype As VariantType
        lResult = True
        lVartype = VarType(In_Waarde)
        Select Case lVartype
            ' Only True counts as filled; False is treated as empty.
            Case VariantType.Boolean
                If In_Waarde = True Then
                    lResult = False
                End If
            ' Any non-zero number counts as filled, e.g. 0 gives True and 5 or -1.5 give False.
            Case VariantType.Integer, VariantType.Single, VariantType.Double, VariantType.Currency, VariantType.Decimal, VariantType.Byte, VariantType.Long
                If In_Waarde <> 0 Then
                    lResult = False
                End If
            Case VariantType.Date
                Select Case In_Waarde
                    Case 0
                        If Year(In_Waarde) = 1899 And Month(In_Waarde) = 12 And DateAndTime.Day(In_Waarde) = 30 And Hour(In_Waarde) = 0 And Minute(In_Waarde) = 0 And Second(In_Waarde) = 0 Then
                            lResult = False
                        End If
                    Case Is > 0
                        lResult = False
                End Select
            ' A string counts as filled only if it is not blank after Trim and is not made up only
            ' of NUL characters. Trim leaves NUL characters in place, which is why they have a
            ' test of their own. "  " and "" give True, "A" gives False.
            Case VariantType.String
                If (Len(Trim(In_Waarde)) > 0) And (In_Waarde <> New String(ChrW(0), Len(In_Waarde))) Then
                    lResult = False
                End If
            ' These types, and any type not listed, leave the result at True, so a Short counts as
            ' empty whatever its value.
            Case VariantType.Empty, VariantType.Null, VariantType.Short
        End Select
        Return lResult
    End Function
#End Region

#End Region

#End Region

#Region "uitgecheckt"

#Region "Get translation"


    ''' <summary>
    ''' The flag is set before the entries are added, so any later call returns at once and no tag
    ''' is added a second time. Each message's parameters are the tag, then the Dutch, English and
    ''' German text.
    ''' </summary>
    Private Sub mInitTranslations()
        If _translationsInitialized Then Exit Sub
        _translationsInitialized = True
        mAddTranslation(850, "Invoer paspoort voor dit land niet mogelijk.", "Entering passport for this country not possible.", "Eingabe Pass für dieses Land nicht möglich.")
        mAddTranslation(851, "Nederlands scannr, lengte niet juist.", "Dutch scan no., length not correct.", "Niederländische Scan-Nr., Länge falsch.")
        mAddTranslation(852, "Belgisch scannr, controlecijfer niet te bepalen", "Belgian scan no., check number can not be calculated.", "Belgische Scan-Nr., Bestimmung der Kontrollziffer nicht möglich")
        mAddTranslation(853, "Belgisch scannr, controlecijfer ongelijk:", "Belgian scan no., check number unlike:", "Belgische Scan-Nr ., Kontrollziffer falsch:")
        mAddTranslation(854, "Belgisch scannr, lengte niet juist. Moet zijn 10, 11 of 12 pos", "Belgian scan no., length has to be 10, 11 or 12 positions", "Belgische Scan-Nr., Länge falsch. Muß 10, 11 oder 12 Stellen haben.")
        mAddTranslation(855, "Belgisch scannr, lengte niet juist. Moet zijn 11 pos", "Belgian scan no., length has to be 11 positions", "Belgische Scan-Nr., Länge falsch. Muß 11 Stellen haben.")
        mAddTranslation(856, "Belgisch scannr, lengte niet juist.", "Belgian scan no., length not correct.", "Belgische Scan-Nr., Länge falsch.")
        mAddTranslation(857, "Deens scannr, lengte niet juist. Moet zijn 11 of 13 pos", "Danish scan no., length has to be 11 or 13 positions.", "Dänische Scan-Nr., Länge falsch. Muß 11 oder 13 sein")
        mAddTranslation(858, "Deens scannr, lengte niet juist.", "Danish scan no., length not correct.", "Dänische Scan-Nr., Länge falsch.")
        mAddTranslation(859, "Duits scannr, controlecijfer ongelijk:", "German scan no., check number unlike:", "Deutsche Scan-Nr., Kontrollziffer falsch:")
        mAddTranslation(860, "Duits scannr, lengte niet juist.", "German scan no., length not correct.", "Deutsche Scan-Nr., Länge falsch.")
        mAddTranslation(862, "Fins scannr, controlecijfer ongelijk:", "Finnish scan no., check number unlike:", "Finnländische Scan-Nr. , Kontrolleziffer falsch:")
        mAddTranslation(863, "Fins scannr, lengte niet juist. Moet zijn 12 pos", "Finnish scan no., lenght has to be 12 positions.", "Finnländische Scan-Nr., Länge falsch. Muß 12 pos. haben.")
        mAddTranslation(864, "Fins scannr, lengte niet juist.", "Finnish scan no., lenght not correct.", "Finnländische Scan-Nr., Länge falsch.")
        mAddTranslation(865, "Frans scannr, lengte niet juist. Moet zijn 12 pos", "French scan no., length has to be 12 positions.", "Französische Scan-Nr., länge muß 12 Zeichen betragen.")
        mAddTranslation(866, "Frans scannr, lengte niet juist.", "French scan no., lenght not correct.", "Französische Scan-Nr., falsche Länge")
        mAddTranslation(867, "Grieks scannr, lengte niet juist. Moet zijn 8, 10 of 14 pos", "Greek scan no., lenght has to be 8, 10 or 14 positions.", "Griechische Scan-Nr., Länge muß 8, 10 oder 14 Zeichen betragen.")
        mAddTranslation(868, "Grieks scannr, lengte niet juist.", "Greek scan no., lenght not correct.", "Griechische Scan-Nr., Falsche Länge")
        mAddTranslation(869, "Iers scannr, controlecijfer ongelijk:", "Irish scan no., check no. unlike:", "Irländische Scan-Nr., Kontrollziffer falsch:")
        mAddTranslation(871, "Iers scannr, lengte niet juist.", "Irish scan no., lenght not correct.", "Irländische Scan-Nr., falsche Länge")
        mAddTranslation(873, "Italiaans scannr, lengte niet juist.", "Italian scan no., length not correct.", "Italienische Scan-Nr., falsche Länge.")
        mAddTranslation(874, "Luxemburgs scannr, controlecijfer niet te bepalen", "Luxemburg scan no., check number can not be processed", "Luxemburgische Scan-Nr., Bestimmen der Kontrolleziffer nicht möglich")
        mAddTranslation(875, "Luxemburgs scannr, controlecijfer ongelijk:", "Luxemburg scan no., check number unlike:", "Luxemburgische Scan-Nr., Kontrolleziffer falsch:")
        mAddTranslation(876, "Luxemburgs scannr, lengte niet juist. Moet zijn 8, 11 of 12 pos", "Luxemburg scan no., length has to 8, 11 or 12 positions", "Luxemburgische Scan-Nr., Länge falsch. Muß 8, 11 oder 12 eichen haben.")
        mAddTranslation(877, "Luxemburgs scannr, lengte niet juist. Moet zijn 11 pos", "Luxemburg scan no., length has to 11 positions", "Luxemburgische Scan-Nr., Länge falsch. Muß 11 pos. sein.")
        mAddTranslation(878, "Luxemburgs scannr, lengte niet juist.", "Luxemburg scan no., length not correct", "Luxemburgische Scan-Nr., Länge falsch.")
        mAddTranslation(879, "Nederlands scannr, controlecijfer ongelijk:", "Dutch scan no., check number unlike:", "Niederländische Scan-Nr., Kontrollziffer falsch:")
        mAddTranslation(880, "Nederlands scannr, controlecijfer niet te bepalen", "Dutch scan no., check number can not be processed", "Niederländische Scan-Nr., Bestimmung der Kontrollziffer nicht möglich.")
        mAddTranslation(883, "Oostenrijks scannr, controlecijfer ongelijk:", "Austrian scan no., check number unlike:", "Österreichische Scan-Nr., Kontrollziffer falsch:")
        mAddTranslation(885, "Oostenrijks scannr, lengte niet juist.", "Austrian scan no., length not correct.", "Österreichische Scan-Nr., Länge falsch.")
        mAddTranslation(887, "Pools scannr, lengte niet juist.", "Polish scan no., length not correct.", "Polnische Scan-Nr., Länge Falsch")
        mAddTranslation(888, "Portugees scannr, lengte niet juist. Moet zijn 11 of 12 pos", "Portuguese scan no., length has to be 11 or 12 positions", "Portugiesische Scan-Nr., Länge falsch. Muss 11 oder 12 Zeichen haben.")
        mAddTranslation(889, "Portugees scannr, lengte niet juist.", "Portuguese scan no., length not correct.", "Portugiesische Scan-Nr. Länge Falsch.")
        mAddTranslation(890, "Spaans scannr, controlecijfer ongelijk:", "Spanish scan no., check number unlike:", "Spanische Scan-Nr., Kontrollziffer falsch:")
        mAddTranslation(892, "Spaans scannr, lengte niet juist.", "Spanish scan no., length not correct", "Spanische Scan-Nr., Länge falsch.")
        mAddTranslation(893, "Vereningd Koninkrijks scannr, controlecijfer ongelijk:", "United Kingdom scan no., check number unlike:", "Englische Scan-Nr., Kontrollziffer falsch:")
        mAddTranslation(897, "Vereningd Koninkrijks scannr, lengte niet juist.", "United Kingdom scan no., length not correct.", "Englische Scan-Nr., Länge falsch.")
        mAddTranslation(898, "Zweeds scannr, controlecijfer niet te bepalen", "Swedish scan no., check number can not be processed", "Schwedische Scan-Nr., Bestimmen der Kontrolleziffer nicht möglich")
        mAddTranslation(899, "Zweeds scannr, controlecijfer ongelijk:", "Swedish scan no., check number unlike:", "Schwedische Scan-Nr., Kontrollziffer falsch:")
        mAddTranslation(900, "Zweeds scannr, lengte niet juist. Moet zijn 11, 12 of 13 pos", "Swedish scan no., length has to be 11, 12 or 13 positions", "Schwedische Scan-Nr., Länge falsch. Muß 11, 12 oder 14-stellig sein.")
        mAddTranslation(901, "Zweeds scannr, lengte niet juist.", "Swedish scan no., length not correct", "Schwedische Scan-Nr., Länge falsch")
        mAddTranslation(902, "Bijbesteld nr 16 pos, geen herkenbare landcode:", "Additional number, no identifiable country code:", "Bestellt Nr 16 pos., keine erkennbare erkennbare Landeskennzahl:")
        mAddTranslation(903, "Twijfel bij bepalen, scannr kan in meerdere landen voorkomen!", "Doubt processing country, scan no. may be exist in more countries!", "Zweifel bem Bestimmen, Scan-Nr kann in mehreren Ländern bestehen!")
        mAddTranslation(904, "Scannr wordt niet herkend!", "Scan no. not recognized!", "Scan-Nr. nicht erkannt!")
        mAddTranslation(905, "Land niet in landtabel", "Country not in country table", "Land nicht in Ländertabellen")
        mAddTranslation(1381, "Pools scannr, controlecijfer ongelijk:", "Polish scan no., check number unlike:", "Polnische Scan-Nr., Kontrollziffer falsch:")
        mAddTranslation(1383, "Slowaaks scannr, lengte niet juist.", "Slovak scan no., length not correct.", "Slowakische Scan-Nr.. Länge falsch.")
        mAddTranslation(1385, "Tsjechisch scannr, lengte niet juist.", "Czech scan no., length not correct", "Tschechische Scan-Nr., Länge falsch.")
        mAddTranslation(1387, "Litouws scannr, lengte niet juist.", "Lithuania scan no., length not correct.", "Litauische Scan-Nr., Länge falsch.")
        mAddTranslation(1411, "Hongaars scannr, lengte niet juist.", "Hungarian scan no., length not correct", "Ungarische Scan-Nr., Länge falsch")
        mAddTranslation(1441, "Hongaars scannr, controlecijfer ongelijk:", "Hungarian scan no., check number unlike:", "Ungarische Scan-Nr., Kontrollziffer falsch:")
        mAddTranslation(1443, "Letlands scannr, lengte niet juist.", "Latvian scan no., length not correct", "Lettische Scan-Nr., länge falsch.")
        mAddTranslation(1444, "Estlands scannr, controlecijfer ongelijk:", "Estonian scan no., check number unlike:", "Estnisch Scan-Nr, Kontrolleziffer falsch:")
        mAddTranslation(1446, "Estlands scannr, lengte niet juist.", "Estonian scan no., length not correct", "Estnisch Scan-Nr, Länge falsch.")
        mAddTranslation(2482, "Egyptisch scannr, lengte niet juist.", "Egyptian scan no., length not correct.", "Ägyptische Scan-Nr., Länge falsch")
        mAddTranslation(2483, "Kroatisch scannr, lengte niet juist.", "Kroatic scan no., length not correct.", "Kroatische Scan-Nr., länge falsch.")
        mAddTranslation(2484, "Roemeens scannr, lengte niet juist.", "Romanian scan no., length not correct.", "Rumänisch Scan-Nr., Länge falsch.")
        mAddTranslation(2485, "Oekraïens scannr, lengte niet juist.", "Ukrainian scan no., length not correct.", "Ukrainisch Scan-Nr., Länge falsch.")
        mAddTranslation(2806, "Bulgaars scannr, lengte niet juist. Moet zijn 10 pos", "Bulgarian scan no., length has to be 10 positions", "Bulgarische Scan-Nr., Länge hat mehr als 10 Positionen.")
        mAddTranslation(2807, "Bulgaars scannr, lengte niet juist.", "Bulgarian scan no., length not correct.", "Bulgarische Scan-Nr., Länge falsch.")
        mAddTranslation(2812, "Is dit een EU R-1 paspoort?", "Is this a EU R-1 passport?", "Ist dies ein EU R-1 Tierpass?")
        mAddTranslation(3412, "Roemeens scannr, controlecijfer ongelijk:", "Romanian scan no, check number unlike:", "Rumänisch Scan-Nr., Kontrollziffer falsch:")
        mAddTranslation(3953, "Lengte niet juist", "Length not correct.", "Länge nicht richtig")
        mAddTranslation(3954, "Nummer hoort niet bij dit land!", "Number does not belong to this country!", "Nummer gehört nicht zu diesem Land!")
    End Sub
    ''' <summary>
    ''' Registers one message under the same tag in all three language tables, so a tag found in the
    ''' Dutch table is also in the English and German ones.
    ''' </summary>
    Private Sub mAddTranslation(iTag As Integer, iNL As String, iEN As String, iDE As String)
        _translationsNL.Add(iTag, iNL)
        _translationsEN.Add(iTag, iEN)
        _translationsDE.Add(iTag, iDE)
    End Sub
    ''' <summary>
    ''' Returns the text for the tag in the current culture, or iText when the tag is unknown or the
    ''' culture is not one of the three handled. Example: tag 851 under en-GB gives "Dutch scan no.,
    ''' length not correct.", while the same tag under en-US or nl-BE gives iText.
    ''' </summary>
    Private Function mGetTranslation(iTag As Integer, iText As String) As String
        Dim rResult As String = Nothing
        ' Loads the tables on first use, so callers do not need to set anything up first.
        mInitTranslations()
        If _translationsNL.ContainsKey(iTag) Then
            ' Only the exact locale IDs 1043 (nl-NL), 2057 (en-GB) and 1031 (de-DE) are matched;
            ' other variants of these languages fall through.
            Select Case System.Globalization.CultureInfo.CurrentCulture.LCID
                Case 1043
                    rResult = _translationsNL(iTag)
                Case 2057
                    rResult = _translationsEN(iTag)
                Case 1031
                    rResult = _translationsDE(iTag)
            End Select
        End If
        ' The fallback also applies when the tag exists but the culture had no matching Case.
        If rResult Is Nothing Then
            rResult = iText
        End If
        Return rResult
    End Function
#End Region

#End Region

#Region "Structures and Enums"
    Public Enum EInputType
        ANIMAL = 1
        PASSPORT = 2
    End Enum
    Public Enum EInputMethod
        KEYBOARD = 1
        SCAN = 2
    End Enum
    Public Enum EAnimalType
        CATTLE = 1
        SHEEPGOAT = 2
        PIG = 3
    End Enum
    Public Enum EAnalyseMethod
        Current = 0
        Vba = 1
        Js = 2
    End Enum
    ''' <summary>
    ''' Input of one analysis. The defaults describe a keyboard-entered cattle tag reported for the
    ''' Netherlands with the current analysis method.
    ''' </summary>
    <Serializable>
    Public Class SRequest
        ''' <summary>
        ''' TagCountry and TagNumber have no default and are Nothing until set.
        ''' </summary>
        Public ReportCountry As EReportCountry = EReportCountry.NEDERLAND
        Public TagCountry As String
        Public TagNumber As String
        Public AnimalType As EAnimalType = EAnimalType.CATTLE
        Public InputType As EInputType = EInputType.ANIMAL
        Public InputMethod As EInputMethod = EInputMethod.KEYBOARD
        Public AnalyseMethod As EAnalyseMethod = EAnalyseMethod.Current
    End Class
    ''' <summary>
    ''' Result of one analysis: the country and number, the work number taken from them, a remark
    ''' text and the validity flag.
    ''' </summary>
    <Serializable>
    Public Class SResponse
        Public TagCountry As String
        Public TagNumber As String
        Public TagWorkNumber As String
        Public Remark As String
        Public IsValid As Boolean
    End Class
#End Region

End Class

''' <summary>
''' Tests whether text has the shape of an e-mail address with a regex; nothing is looked up or
''' sent.
''' </summary>
Public Class MailAddress
    Public Shared Function mIsValid(iValue As String) As Boolean
        Dim rResult As Boolean
        rResult = False
        ' Nothing or an empty string gives False without running the regex.
        If (Not iValue Is Nothing) AndAlso (iValue.Length > 0) Then
            Dim rRegEx As System.Text.RegularExpressions.Regex
            rRegEx = New System.Text.RegularExpressions.Regex("^([a-zA-Z0-9_\-\.\&]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$")
            rResult = rRegEx.IsMatch(iValue)
        End If
        Return rResult
    End Function
End Class
End Namespace
