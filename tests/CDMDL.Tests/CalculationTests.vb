''' <summary>Expected values are worked out by hand from each method's rule.</summary>
Public Class CalculationTests

    ''' <summary>
    ''' With no weight given, modulus 11 fills the weight box with 2-9 and adds the products whole.
    ''' lblResult shows the remainder and not the check digit, and the status line explains how the
    ''' remainders 0 and 1 are shown.
    ''' </summary>
    <Fact> Sub Modulus11WithDefaultWeightShowsRemainderZeroAsOne()
        Using f As New TestForm
            ' 6*2+5*3+4*4+3*5+2*6+1*7 = 77, remainder 0: 11 is shown as 1.
            Assert.Equal("1", f.Calc("モジュラス11", "123456"))
            Assert.Equal("2-9", f.Read("txtWeight"))
            Assert.Equal("0", f.Read("lblResult"))
            Assert.Equal("あまりが0のときは「1」、1のときは「0」としています。", f.Status)
            ' The ISBN note appears only with the 2-10 weight, as the next test shows, so the
            ' default 2-9 weight must leave it out.
            Assert.DoesNotContain("ISBN", f.Read("lblFormula"))
        End Using
    End Sub

    ''' <summary>
    ''' One window carries its state from step to step. Calc with Nothing keeps the method chosen
    ''' first, and a checked aggregation option stays checked for every later call until another is
    ''' checked.
    ''' </summary>
    <Fact> Sub Modulus11RulesRemainderOneWrapAggregationAndIsbnNote()
        Using f As New TestForm
            ' 6*2 = 12, remainder 1: 10 is shown as 0.
            Assert.Equal("0", f.Calc("モジュラス11", "6", "2-9"))
            ' The ninth digit from the right wraps back to weight 2: 1*2 = 2, 11-2 = 9.
            Assert.Equal("9", f.Calc(Nothing, "100000000", "2-9"))
            ' Split: 9*2=18 -> 1+8, 9*3=27 -> 2+7, 18 in all, remainder 7.
            CType(f.Find("optSplitAggregate"), RadioButton).Checked = True
            ' Split aggregation adds the digits of each product instead of the whole product, so
            ' 11-7 = 4 is expected here.
            Assert.Equal("4", f.Calc(Nothing, "99", "2-9"))
            ' Bulk 2-10: 1*10+1*2 = 12, remainder 1, the old ISBN writes X.
            CType(f.Find("optBulkAggregate"), RadioButton).Checked = True
            ' 11-1 = 10 is shown as 0, the same as with the remainder 1 under 2-9, while the
            ' formula panel adds the ISBN note that the old form writes X instead.
            Assert.Equal("0", f.Calc(Nothing, "100000001", "2-10"))
            Assert.Contains("※旧ISBNのチェックディジットは「X」です。", f.Read("lblFormula"))
            ' A refusal after a successful run replaces the status line with its message, here for
            ' the non-digit A.
            f.Calc(Nothing, "1A", "2-9")
            Assert.Equal("▲符号に数字以外の文字が入力されています。", f.Status)
        End Using
    End Sub

    <Fact> Sub Modulus11WeightBoxRefusals()
        Using f As New TestForm
            ' Each pair is a bad weight and the number that ends its refusal. With no hyphen the
            ' number is (1), a non-digit before the hyphen gives (2), and a non-digit after it or
            ' a range that runs downward gives (3).
            For Each c In {({"29", "(1)"}), ({"a-9", "(2)"}), ({"2-b", "(3)"}), ({"9-2", "(3)"})}
                ' An empty CD box shows that the weight was refused and no sum was made.
                Assert.Equal("", f.Calc("モジュラス11", "12", c(0)))
                Assert.Equal("▲モジュラス11のウエイトは「2-9」のように入力してください。" & c(1), f.Status)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The AIU method is only listed when LANVORA_MODE is set, so the flag is set before the window
    ''' is shown.
    ''' </summary>
    <Fact> Sub Modulus11AiuMapsLetters()
        Using f As New TestForm("LANVORA_MODE")
            ' 1*2 + S(2)*3 + J(1)*4 = 12, remainder 1 -> 0.
            Assert.Equal("0", f.Calc("モジュラス11 (AIU標準)", "js1"))
            ' The letter mapping is listed in the order the code is read, from the right, so S
            ' comes before J.
            Assert.StartsWith("S->2, J->1" & vbCrLf, f.Read("lblFormula"))
            ' A hyphen is neither a letter nor a digit, so the code is refused before any sum is
            ' made.
            f.AssertRefused("A-1", "▲符号に英数字以外の文字が入力されています。")
        End Using
    End Sub

    ''' <summary>
    ''' The weights here cycle from 2 to 7 and go back to 2 at the seventh digit from the right,
    ''' unlike the default 2-9.
    ''' </summary>
    <Fact> Sub Modulus11AgencyCodeTakesFiveOrSevenWithWeight2To7()
        Using f As New TestForm("LANVORA_MODE")
            ' 7*2+6*3+5*4+4*5+3*6+2*7+1*2 = 106, remainder 7, 11-7 = 4.
            Assert.Equal("4", f.Calc("モジュラス11 (代理店コード)", "1234567"))
            ' Six digits are refused, and the message allows only five or seven.
            f.AssertRefused("123456", "▲代理店コードは5桁または7桁で入力してください。")
        End Using
    End Sub

    <Fact> Sub Modulus11ZurichMapsLettersInRowsOfTen()
        Using f As New TestForm("DORTENO_MODE")
            ' Z(5)*2 + T(9)*3 = 37, remainder 4, 11-4 = 7.
            Assert.Equal("7", f.Calc("モジュラス11 (ZURICH標準)", "TZ"))
        End Using
    End Sub

    <Fact> Sub RakutenKcIsPrefilledAndUsesModulus11()
        Using f As New TestForm("CREDITCARD_MODE")
            CType(f.Find("cbxMethod"), ComboBox).SelectedItem = "クレジット・カード(楽天KC)"
            ' Choosing this method fills the code box with a fixed prefix before any code is
            ' typed.
            Assert.Equal("00000725", f.Read("txtString"))
            ' 1*2+5*3+2*4+7*5 = 60, remainder 5, 11-5 = 6.
            Assert.Equal("6", f.Calc(Nothing, "000007251"))
        End Using
    End Sub

    ''' <summary>
    ''' The default modulus 10 weight is the single 3. lblResult again holds the remainder, 12 mod
    ''' 10 = 2.
    ''' </summary>
    <Fact> Sub Modulus10WithDefaultWeight()
        Using f As New TestForm
            ' 4*3 = 12, remainder 2, 10-2 = 8.
            Assert.Equal("8", f.Calc("モジュラス10", "4"))
            Assert.Equal("3", f.Read("txtWeight"))
            Assert.Equal("2", f.Read("lblResult"))
        End Using
    End Sub

    <Fact> Sub Modulus10RulesAggregationRemainderZeroAndWeightRefusal()
        Using f As New TestForm
            ' Bulk: 9*2 + 7*1 = 25, 10-5 = 5. Split: (1+8) + 7 = 16, 10-6 = 4.
            Assert.Equal("5", f.Calc("モジュラス10", "79", "2"))
            CType(f.Find("optSplitAggregate"), RadioButton).Checked = True
            Assert.Equal("4", f.Calc(Nothing, "79", "2"))
            ' (1+0) + 9 = 10, remainder 0 gives 0.
            Assert.Equal("0", f.Calc(Nothing, "95", "2"))
            ' A non-digit weight gets its own modulus 10 refusal, unlike the numbered modulus 11
            ' messages.
            f.Calc(Nothing, "1", "x")
            Assert.Equal("▲モジュラス10のウエイトは数字で入力してください。", f.Status)
        End Using
    End Sub

    ''' <summary>
    ''' The window starts in bulk aggregation, yet this method sums split with weight 2 without the
    ''' option being checked.
    ''' </summary>
    <Fact> Sub FfmPolicyNumberDigitsOrLetters()
        Using f As New TestForm("LANVORA_MODE")
            ' Split, weight 2: 9+8+5+6+1+4+6+2+2 = 43, 10-3 = 7.
            Assert.Equal("7", f.Calc("モジュラス10 (FFM証券番号)", "123456789"))
            ' AB -> 50 51: 5051123456 gives 3+5+8+3+4+1+2+5+0+5 = 36, 10-6 = 4.
            Assert.Equal("4", f.Calc(Nothing, "ab123456"))
            Assert.StartsWith("A->50, B->51" & vbCrLf, f.Read("lblFormula"))
            ' The refusals cover a letter in the all-digit form, a digit where the two letters go,
            ' a letter after them, and a length other than eight or nine.
            f.AssertRefused("12345678A", "▲FFMの10桁の証券番号は数字を入力してください。",
                            "1B123456", "▲FFMの9桁の証券番号の1-2桁目は英字を入力してください。",
                            "AB12345X", "▲FFMの9桁の証券番号の3桁目以降は数字で入力してください。",
                            "1234567", "▲FFMの証券番号は8桁または9桁で入力してください。")
        End Using
    End Sub

    <Fact> Sub RecruiterIdTakesNineDigitsWithWeight3()
        Using f As New TestForm("LANVORA_MODE")
            ' 27+8+21+6+15+4+9+2+3 = 95, 10-5 = 5.
            Assert.Equal("5", f.Calc("モジュラス10 (募集人ID)", "123456789"))
            ' Length and content are checked apart. Eight digits fail on length, while nine
            ' characters with a letter fail on content.
            f.AssertRefused("12345678", "▲募集人IDは9桁の数字を入力してください。",
                            "12345678A", "▲募集人IDは数字を入力してください。")
        End Using
    End Sub

    <Fact> Sub GroupIdAndItsRefusals()
        Using f As New TestForm("LANVORA_MODE")
            ' Y=25: 1*2+1*3+1*2+1*3+1*2+25*3 = 87, remainder 12, 25-12 = 13, last digit 3.
            Assert.Equal("3", f.Calc("団体ID", "y11111"))
            ' The status repeats the code in capitals with the check digit appended.
            Assert.Equal("団体IDは「Y111113」です。", f.Status)
            ' 1A1111 ends its message with (2) and 1B1111 with (1), so A and B fail different
            ' checks. Six equal characters are refused even though each one is allowed.
            f.AssertRefused("11111", "▲団体IDは6桁で入力してください。",
                            "1A1111", "▲団体IDに使用できない英字・数字が入力されました。(2)",
                            "111111", "▲団体IDは6桁のすべてに同じ文字・数字を指定することはできません。",
                            "1B1111", "▲団体IDに使用できない英字・数字が入力されました。(1)")
        End Using
    End Sub

    <Fact> Sub GroupIdWithDataIdAndItsRefusals()
        Using f As New TestForm("LANVORA_MODE")
            ' 1*3+1*2+1*3+1*2+1*3+25*2 = 63, (63+2)*2 = 130, remainder 5, 25-5 = 20, last digit 0.
            Assert.Equal("0", f.Calc("団体ID+データID", "Y11111002"))
            ' The status joins the data ID and the check digit, so 002 and 0 give 0020.
            Assert.Equal("データIDは「0020」です。", f.Status)
            ' A letter in the last three places and the data ID 000 are refused with different
            ' messages.
            f.AssertRefused("Y1111100A", "▲データID(下3桁)には数字以外指定できません。",
                            "Y11111000", "▲データID(下3桁)に使用できない数字が入力されました。")
        End Using
    End Sub

    <Fact> Sub Modulus16Nw7AndItsStartStopChecks()
        Using f As New TestForm
            ' A=16: 16+1+2+16 = 35, remainder 3, 16-3 = 13 -> "/".
            Assert.Equal("/", f.Calc("モジュラス16", "a12a"))
            Assert.Equal("NW-7は「A12/A」です。", f.Status)
            ' 16+0+16 = 32, remainder 0, 16-0 = 16 -> check character 0.
            Assert.Equal("0", f.Calc(Nothing, "A0A"))
            Assert.Equal("NW-7は「A00A」です。", f.Status)
            ' Each code lacks one part: the start letter, the stop letter, or a character the
            ' table can map.
            f.AssertRefused("123A", "▲モジュラス16の符号にはスタートコード(A/B/C/D)を含めて入力してください。",
                            "A123", "▲モジュラス16の符号にはストップコード(A/B/C/D)を含めて入力してください。",
                            "A1*A", "▲符号にモジュラス16で処理できない文字が入力されています。")
        End Using
    End Sub

    <Fact> Sub Modulus43Code39()
        Using f As New TestForm
            ' C12+O24+D13+E14+3+9 = 75, remainder 32 -> W.
            Assert.Equal("W", f.Calc("モジュラス43", "CODE39"))
            Assert.Equal("CODE39は「*CODE39W*」です。", f.Status)
            ' The window adds the asterisks itself, so an asterisk in the code is refused.
            f.AssertRefused("*AB", "▲符号にはスタートコード、ストップコードは除いて入力してください。")
        End Using
    End Sub

    <Fact> Sub Modulus43StopsAtACharacterOutsideItsTable()
        Using f As New TestForm
            ' A character outside the table clears both the CD box and lblResult.
            Assert.Equal("", f.Calc("モジュラス43", "A_B"))
            Assert.Equal("", f.Read("lblResult"))
            Assert.Equal("▲符号にモジュラス43で処理できない文字が入力されました。", f.Status)
            ' A10+B11 = 21 -> L.
            Assert.Equal("L", f.Calc(Nothing, "AB"))
            ' lblResult holds 21. Being below 43, it is its own remainder.
            Assert.Equal("21", f.Read("lblResult"))
        End Using
    End Sub

    <Fact> Sub SevenCheck()
        Using f As New TestForm
            ' 1000 = 7*142 + 6: 7DR 6, 7DSR 1.
            Assert.Equal("1", f.Calc("セブン・チェック", "1000"))
            Assert.Equal("6", f.Read("lblResult"))
            f.AssertRefused("10a", "▲符号に数字以外の文字が入力されました。")
        End Using
    End Sub

    <Fact> Sub NineCheck()
        Using f As New TestForm
            ' 1000 = 9*111 + 1: 9DR 1, 9DSR 8.
            Assert.Equal("8", f.Calc("ナイン・チェック", "1000"))
            ' Both answers go into the status, and the CD box holds the 9DSR, 9-1 = 8.
            Assert.Equal("9DRは「1」が、9DSRは「8」がチェック・ディジットです。", f.Status)
        End Using
    End Sub

    <Fact> Sub MyNumberPersonalAndItsRules()
        Using f As New TestForm
            ' The 11th digit from the right weighs 11-5 = 6: 6, remainder 6, 11-6 = 5.
            Assert.Equal("5", f.Calc("マイナンバー(個人番号)", "10000000000"))
            ' Remainder 0 gives 0.
            Assert.Equal("0", f.Calc(Nothing, "00000000000"))
            ' Ten digits fail the length check, while eleven characters with a letter fail the
            ' digit check.
            f.AssertRefused("1234567890", "▲個人番号は11桁で入力してください(末尾の1桁は検査用数字です)。",
                            "1234567890a", "▲個人番号は数字で入力してください。")
        End Using
    End Sub

    <Fact> Sub MyNumberCorporate()
        Using f As New TestForm
            ' The 12th digit from the right weighs 2: 2, remainder 2, 9-2 = 7.
            Assert.Equal("7", f.Calc("マイナンバー(法人番号)", "100000000000"))
            ' 9*1 = 9, remainder 0, 9-0 = 9.
            Assert.Equal("9", f.Calc(Nothing, "000000000009"))
            f.AssertRefused("12345678901", "▲法人番号は12桁で入力してください(先頭の1桁は検査用数字です)。")
        End Using
    End Sub

    <Fact> Sub CreditCardLuhnNamesTheBrand()
        Using f As New TestForm
            ' Doubled from the right: seven 1s and the 4 give 14+8, the other seven 1s 7: 29, 10-9 = 1.
            Assert.Equal("1", f.Calc("クレジット・カード", "411111111111111"))
            Assert.Equal("Visa(16桁)", f.Status)
        End Using
    End Sub

    <Fact> Sub CreditCardBrandStatusLines()
        Using f As New TestForm
            ' Each row is a code, its Luhn check digit and its status. Short or unknown numbers
            ' still get a digit, with the type code from CreditCardLib, 4 or 0, in brackets at the
            ' end of the warning.
            For Each c In {({"37828224631000", "5", "AMEX(15桁)"}), ({"555555555555444", "4", "MasterCard(16桁)"}),
                           ({"353011133330000", "0", "JCB(16桁)"}), ({"601111111111111", "7", "Discover(16桁)"}),
                           ({"4111", "1", "▲クレジットカード番号として認識できません。結果は保証されません。(4)"}),
                           ({"12", "5", "▲クレジットカード番号として認識できません。結果は保証されません。(0)"})}
                Assert.Equal(c(1), f.Calc("クレジット・カード", c(0)))
                Assert.Equal(c(2), f.Status)
            Next
            ' The window refuses the hyphen, while CreditCardLib.CheckCardNumber strips it.
            f.AssertRefused("4111-1111", "▲数字以外の文字が入力されました。")
        End Using
    End Sub

    <Fact> Sub OricoComparesCharacters12And13()
        Using f As New TestForm("CREDITCARD_MODE")
            ' 4*12+1*11+5*10+3*9+5*8 = 176, remainder 75, 101-75 = 26.
            Assert.Equal("26", f.Calc("クレジット・カード(オリコ)", "0415350000026"))
            Assert.Equal("OK", f.Read("lblResult"))
            f.Calc(Nothing, "0415350000027")
            Assert.Equal("NG", f.Read("lblResult"))
            ' 176+4*5 = 196, remainder 95, 101-95 = 6, written 06.
            Assert.Equal("6", f.Calc(Nothing, "0415350040006"))
            Assert.Equal("OK", f.Read("lblResult"))
            ' 176+2*7+2*6 = 202, remainder 0, 101-0 = 101, written 00.
            f.Calc(Nothing, "0415352200000")
            Assert.Equal("OK", f.Read("lblResult"))
            f.Calc(Nothing, "04153500000")
            ' An eleven-digit code has no characters 12 and 13, so lblResult shows - instead of OK
            ' or NG.
            Assert.Equal("-", f.Read("lblResult"))
            ' Four digits fall below the eleven-digit minimum.
            f.AssertRefused("0415", "▲11桁以上の数字を入力してください。")
        End Using
    End Sub

    <Fact> Sub YoumeCardAddsTheDigitsOfEachProduct()
        Using f As New TestForm("CREDITCARD_MODE")
            ' 1*1 at position 4, 9*2 = 18 -> 1+8 at position 5: 10, remainder 0.
            Assert.Equal("0", f.Calc("クレジット・カード(ゆめカード)", "0001900000000000"))
            Assert.Equal("OK", f.Read("lblResult"))
            ' A sum of 1 gives 1 while the last digit is 0, so the result is NG.
            Assert.Equal("1", f.Calc(Nothing, "0001000000000000"))
            Assert.Equal("NG", f.Read("lblResult"))
            f.AssertRefused("000100000000000", "▲16桁の数字を入力してください。")
        End Using
    End Sub

    <Fact> Sub UfjWeightsFromTheSixthCharacter()
        Using f As New TestForm("CREDITCARD_MODE")
            ' 1*-1 at position 6, 3*7 = 21 -> 1 at position 8: 0.
            Assert.Equal("0", f.Calc("クレジット・カード(UFJ)", "000001030000000"))
            Assert.Equal("OK", f.Read("lblResult"))
            ' Positions 1-5 are not read: 3*7 = 21 -> 1, NG.
            Assert.Equal("1", f.Calc(Nothing, "999990030000000"))
            Assert.Equal("NG", f.Read("lblResult"))
            ' Fourteen digits fall below the fifteen-digit minimum.
            f.AssertRefused("12345678901234", "▲15桁以上の数字を入力してください。")
        End Using
    End Sub

    <Fact> Sub SwitchingAggregationRecalculatesAtOnce()
        Using f As New TestForm
            ' Bulk: 18+27 = 45, remainder 1 -> 0. Split: 9+9 = 18, remainder 7 -> 4.
            Assert.Equal("0", f.Calc("モジュラス11", "99"))
            ' Checking the option recalculates without pressing 計算, so lblCD changes on its own.
            CType(f.Find("optSplitAggregate"), RadioButton).Checked = True
            Assert.Equal("4", f.Read("lblCD"))
        End Using
    End Sub

    <Fact> Sub EmptyCodeAndSeparatorAreRefused()
        Using f As New TestForm
            ' An empty code is refused before any sum is made.
            Assert.Equal("", f.Calc("モジュラス11", ""))
            Assert.Equal("▲符号を入力してください。", f.Status)
            ' The separator line can be selected but is refused as no method, and the CD box stays
            ' empty.
            Assert.Equal("", f.Calc("----------------------", "12"))
            Assert.Equal("▲計算の方式を選択してください。", f.Status)
        End Using
    End Sub
End Class
