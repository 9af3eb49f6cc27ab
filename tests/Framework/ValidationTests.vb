Imports BRIGHT_Framework.NValidation

Namespace Framework
    Public Class ValidationTests

        <Fact>
        Public Sub RelationNumberBtwChecksCountryAndDigits()
            Assert.True(RelationNumberBtw.mIsValid("NL123456781B01"))
            Assert.False(RelationNumberBtw.mIsValid("NL123456789B01"))
            Assert.False(RelationNumberBtw.mIsValid("XX123456781B01"))
            Assert.False(RelationNumberBtw.mIsValid("NL12"))
        End Sub

    End Class
End Namespace
