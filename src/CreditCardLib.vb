Option Explicit On

Public Class CreditCardLib

    Public Enum eCreditCardType
        Invalid = 0
        AMEX = 3
        Visa = 4
        MasterCard = 5
        Discover = 6
    End Enum

    ' Caller passes a credit card number and this function returns the credit card type and 
    '     the checksum digit concatenated together with the checksum digit being the rightmost digit.
    ' Returns 0 when the card number cannot be recognized as a valid format
    ' ------------------------------------------------------
    '     Explanation of checksum algorithm
    ' ------------------------------------------------------
    '     Multiply each digit in the credit card number by 2 if it is in an even numbered digit position starting with
    '     the digit just to the left of the rightmost digit (which is the discretionary checksum digit). Sum the two 
    '     digits in products greater than 9 as well as digits in the original number in odd digit positions. If the 
    '     rightmost digit of the sum is zero, then the checksum passes and the number is valid. If not then the number 
    '     is invalid per the checksum test. If the total number of digits in the number is even then begin the operation
    '     with the first digit of the number. If the total number of digits is odd then begin the operation with the 
    '     second digit of the number.
    ' ===================================================
    Public Shared Function CheckCardNumber(ByVal CardNumber As String) As String
        ' ********* Local variables *************
        Dim MultVal As Integer ' flag used to determine when to multiply by 2
        Dim NumDigits As Integer ' number of digits in number
        Dim Prod As Integer ' temp variable to hold double digit numbers
        Dim I As Integer ' loop counter
        Dim Sum As Integer ' sum of the checksum operation
        Dim CardType As eCreditCardType ' used to hold card type
        Dim Digit As String ' used to hold each individual digit of card number

        Sum = 0

        ' first strip out any hyphens, dots, or spaces that could be in the number
        CardNumber = Replace(Replace(Replace(CardNumber, "-", String.Empty), " ", String.Empty), ".", String.Empty)
        ' The appended 0 sits in the check-digit position, so every length test below counts it: a
        ' Visa number is passed as 12 or 15 digits.
        CardNumber = CardNumber & "0"

        ' get the length of the card number
        NumDigits = Len(CardNumber)

        ' initialize the card type
        CardType = eCreditCardType.Invalid

        ' determine the card type based on card prefix
        Select Case Left(CardNumber, 1)
            Case "3"
                ' if the prefix is not a 4 it might be an AMEX
                ' first test for the proper length
                If NumDigits = 15 And (Left(CardNumber, 2) = "34" Or Left(CardNumber, 2) = "37") Then
                    CardType = eCreditCardType.AMEX
                End If
            Case "4"
                ' if the prefix is a 4 is might be a visa card
                ' just test for the proper length
                If NumDigits = 13 Or NumDigits = 16 Then
                    CardType = eCreditCardType.Visa
                End If
            Case "5"
                ' if the prefix is a 5 then it might be MasterCard
                ' just test for the proper length
                If NumDigits = 16 Then
                    CardType = eCreditCardType.MasterCard
                End If
            Case "6"
                ' if the prefix is a 6 then it might be Discover Card
                If NumDigits = 16 And (Left(CardNumber, 4) = "6011" Or Left(CardNumber, 2) = "65") Then
                    CardType = eCreditCardType.Discover
                End If
            Case Else
                ' An empty input also ends here, since it becomes "0" after the append.
                CardType = eCreditCardType.Invalid
        End Select

        ' if the card number passed the type test then do a checksum test
        ' this checksum math is explained above this function
        If CardType <> eCreditCardType.Invalid Then
            ' This is 0 for an even length and 2 for an odd one. Combined with I Mod 2, it doubles
            ' every digit an odd distance from the right end, starting with the one beside the
            ' appended 0.
            MultVal = 2 * (NumDigits Mod 2)
            ' Starts left of the appended 0, so that digit never enters the sum.
            For I = NumDigits - 1 To 1 Step -1
                Digit = Mid(CardNumber, I, 1)
                ' Other characters are skipped but still count toward the length and digit
                ' positions.
                If IsNumeric(Digit) Then
                    Select Case I Mod 2 + MultVal
                        Case 0, 3
                            Sum = Sum + CInt(Digit)
                        Case 1, 2
                            Prod = CInt(Digit) * 2
                            If (Prod > 9) Then
                                ' Equals Prod - 9, the digit sum of the product: 7 doubles to 14,
                                ' which adds 1 + 4 = 5.
                                Sum = Sum + ((Prod \ 10) + (Prod - 10))
                            Else
                                Sum = Sum + Prod
                            End If
                    End Select
                End If
            Next
            ' Brings the total up to a multiple of 10: a sum of 43 gives 7, and a sum of 40 gives
            ' 10, which becomes 0 below.
            Sum = 10 - (Sum Mod 10)
            If Sum > 9 Then
                Sum = 0
            End If
            ' The enum variable now holds a combined number rather than a member, such as Visa
            ' with check digit 7 giving 47.
            CardType = CInt(CStr(CardType) & CStr(Sum))
        Else
            ' "00" converts to 0, so an unrecognized or empty number returns "0".
            CardType = CInt(CStr(CardType) & "0")
        End If
        CheckCardNumber = CStr(CardType)

    End Function

End Class
