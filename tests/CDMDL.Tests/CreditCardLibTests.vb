Public Class CreditCardLibTests

    <Fact> Sub CheckCardNumberReturnsTypeAndCheckDigit()
        ' Visa 4 and check digit 1 (see the window's Luhn test).
        Assert.Equal("41", CreditCardLib.CheckCardNumber("411111111111111"))
    End Sub

    <Fact> Sub CheckCardNumberRules()
        ' Hyphens and spaces are stripped; AMEX 3 with 5, MasterCard 5 with 4, Discover 6 with 7.
        Assert.Equal("41", CreditCardLib.CheckCardNumber("4111-1111 1111-111"))
        Assert.Equal("35", CreditCardLib.CheckCardNumber("37828224631000"))
        Assert.Equal("54", CreditCardLib.CheckCardNumber("555555555555444"))
        Assert.Equal("67", CreditCardLib.CheckCardNumber("601111111111111"))
        ' Unknown prefix, wrong length and empty input are not recognised.
        For Each number In {"353011133330000", "4111", "37828224631", ""}
            Assert.Equal("0", CreditCardLib.CheckCardNumber(number))
        Next
    End Sub
End Class
