Imports BRIGHT_Framework.NValidation
Imports BRIGHT_Framework.NValidation.ScannrAnalyseren

Namespace Framework
    ''' <summary>
    ''' xUnit facts for the validation helpers and the tag analyser. No fixture is shared, so each
    ''' test builds its own input and checks only the returned values.
    ''' </summary>
    Public Class ValidationTests

        <Fact>
        Public Sub RelationNumberBtwChecksCountryAndDigits()
            ' The two NL numbers differ only in the digit before B01. One passes and the other
            ' fails, so that digit is checked against the digits before it.
            Assert.True(RelationNumberBtw.mIsValid("NL123456782B01"))
            Assert.False(RelationNumberBtw.mIsValid("NL123456781B01"))
            ' An unknown prefix and a string far too short must both fail as plain False, not as
            ' an exception.
            Assert.False(RelationNumberBtw.mIsValid("XX123456781B01"))
            Assert.False(RelationNumberBtw.mIsValid("NL12"))
        End Sub

        <Fact>
        Public Sub RelationNumbersHitBrsUbnAndMailAddress()
            ' The two fifteen-digit numbers pass and fail respectively. Non-digit text such as
            ' "abc" must return False rather than throw.
            Assert.True(RelationNumberHit.mIsValid("276010000000001"))
            Assert.False(RelationNumberHit.mIsValid("276170000000000"))
            Assert.False(RelationNumberHit.mIsValid("abc"))
            Assert.True(RelationNumberRvoBrs.mIsValid("123456783"))
            Assert.False(RelationNumberRvoBrs.mIsValid("123456784"))
            Assert.True(RelationNumberRvoBrs.mIsValid("1000006"))
            Assert.True(RelationNumberRvoUbn.mIsValid("1234569"))
            Assert.False(RelationNumberRvoUbn.mIsValid("1234568"))
            ' A blank string is rejected as a value, not treated as an error.
            Assert.False(RelationNumberRvoUbn.mIsValid(" "))
            Assert.True(MailAddress.mIsValid("jan.de-vries@example.nl"))
            Assert.False(MailAddress.mIsValid("jan@@example"))
            ' Nothing must give False, so callers can pass an unset field straight in.
            Assert.False(MailAddress.mIsValid(Nothing))
        End Sub

        ''' <summary>
        ''' Builds an SRequest with cattle, keyboard entry and animal input as defaults, so each
        ''' test states only what it varies. The request goes straight to mAnalyse.
        ''' </summary>
        Private Shared Function Analyse(iMethod As EAnalyseMethod, iCountry As String, iNumber As String, Optional iAnimal As EAnimalType = EAnimalType.CATTLE, Optional iInput As EInputMethod = EInputMethod.KEYBOARD, Optional iType As EInputType = EInputType.ANIMAL) As SResponse
            Return ScannrAnalyseren.mAnalyse(New SRequest With {.AnalyseMethod = iMethod, .TagCountry = iCountry, .TagNumber = iNumber, .AnimalType = iAnimal, .InputMethod = iInput, .InputType = iType})
        End Function

        ' Each country's rule gives the same answer through the Vba and Js paths.
        <Theory>
        <InlineData("NL", "12345678", "NL123456782", "5678")>
        <InlineData("BE", "1234 5678", "BE312345678", "5678")>
        <InlineData("LU", "LU312345678", "LU312345678", "5678")>
        <InlineData("DE", "123456789015", "DE123456789015", "9015")>
        <InlineData("SE", "1234567890", "SE12345678908", "8908")>
        <InlineData("UK", "12345678O", "UK12345678O", "678O")>
        <InlineData("UK", "123456789012", "UK123456789012", "9012")>
        <InlineData("EE", "1234567895", "EE1234567895", "7895")>
        <InlineData("FI", "4234567890", "FI4234567890", "7890")>
        <InlineData("HU", "1234567899", "HU1234567899", "7899")>
        <InlineData("ES", "123456789012", "ES123456789012", "9012")>
        <InlineData("IE", "123456789012", "IE123456789012", "9012")>
        <InlineData("PL", "123456789012", "PL123456789012", "9012")>
        <InlineData("AT", "123456189", "AT123456189", "6189")>
        <InlineData("RO", "123456789012", "RO123456789012", "9012")>
        <InlineData("FR", "1234567890", "FR1234567890", "7890")>
        Public Sub AnalyseKnowsEachCountry(iCountry As String, iNumber As String, iTagNumber As String, iWorkNumber As String)
            ' Both analysis paths run on the same data. A rule that differs in one path fails
            ' here, with the method name and the analyser's remark in the assertion message.
            For Each lMethod In {EAnalyseMethod.Vba, EAnalyseMethod.Js}
                Dim lResponse = Analyse(lMethod, iCountry, iNumber)
                Assert.True(lResponse.IsValid, lMethod.ToString() & ": " & lResponse.Remark)
                ' The expected values show the normalising: BE loses its space, LU keeps the
                ' prefix already typed, and NL and SE gain digits. The work number is usually the
                ' last four characters of the tag number, but for NL it is the four before the
                ' final digit (NL123456782 gives 5678).
                Assert.Equal(iCountry, lResponse.TagCountry)
                Assert.Equal(iTagNumber, lResponse.TagNumber)
                Assert.Equal(iWorkNumber, lResponse.TagWorkNumber)
            Next
        End Sub

        <Fact>
        Public Sub AnalyseRejectsWrongDigitLengthAndCountryAlike()
            ' Each rejection is checked for both paths inside the same loop.
            For Each lMethod In {EAnalyseMethod.Vba, EAnalyseMethod.Js}
                Dim lResponse = Analyse(lMethod, "NL", "123456789")
                Assert.False(lResponse.IsValid)
                ' Asserting the remark's ending, not just IsValid, makes both paths report the
                ' same reason for a nine-digit NL number.
                Assert.EndsWith(" 2", lResponse.Remark)
                ' Ten digits for NL, an unknown country and letters in a DE number must all fail.
                Assert.False(Analyse(lMethod, "NL", "1234567890").IsValid)
                Assert.False(Analyse(lMethod, "XY", "123").IsValid)
                Assert.False(Analyse(lMethod, "DE", "12AB").IsValid)
                ' The electronic code names its own country by number.
                lResponse = Analyse(lMethod, "", "528 000123456782", iInput:=EInputMethod.SCAN)
                ' With the country left empty, the result NL123456782 shows the numeric prefix
                ' replaced by the letter code, the space ignored and the zeros after the prefix
                ' dropped.
                Assert.True(lResponse.IsValid)
                Assert.Equal("NL123456782", lResponse.TagNumber)
                ' A typed country that disagrees with the one named by the scan fails, even though
                ' the same digits pass when the country is empty.
                Assert.False(Analyse(lMethod, "BE", "528000123456782", iInput:=EInputMethod.SCAN).IsValid)
                ' A scan with different leading digits gives no accepted country and fails.
                Assert.False(Analyse(lMethod, "", "1111000123456782", iInput:=EInputMethod.SCAN).IsValid)
                ' Sheep and goats in NL carry twelve digits with the digit at position 7.
                Assert.False(Analyse(lMethod, "NL", "123456000000", EAnimalType.SHEEPGOAT).IsValid)
                ' This number differs from the one above only at the seventh digit: 0 fails and 6
                ' passes.
                Assert.True(Analyse(lMethod, "NL", "123456600000", EAnimalType.SHEEPGOAT).IsValid)
                ' A passport is taken only for the report country (NEDERLAND by default).
                Assert.False(Analyse(lMethod, "DE", "123456789015", iType:=EInputType.PASSPORT).IsValid)
            Next
        End Sub

    End Class
End Namespace
