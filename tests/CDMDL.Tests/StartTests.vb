''' <summary>
''' Checks the method list each start mode flag builds and that the first entry is selected at
''' start. The general list, with a separator before the card method, is shared: LANVORA_MODE and
''' DORTENO_MODE put their own methods and a separator in front of it, while CREDITCARD_MODE lists
''' card methods only.
''' </summary>
Public Class StartTests
    Const SEPARATOR As String = "----------------------"
    Shared ReadOnly General As String() = {"モジュラス11", "モジュラス10", "モジュラス16", "モジュラス43", "セブン・チェック",
        "ナイン・チェック", "マイナンバー(個人番号)", "マイナンバー(法人番号)", SEPARATOR, "クレジット・カード"}

    <Fact> Sub NoArgumentShowsTheGeneralListWithTheFirstSelected()
        Using f As New TestForm
            Assert.Equal(General, f.Methods)
            Assert.Equal(0, CType(f.Find("cbxMethod"), ComboBox).SelectedIndex)
            Assert.Equal("[F1] バージョン情報", f.Status)
        End Using
    End Sub

    <Fact> Sub LanvoraPutsTheInsuranceMethodsFirst()
        Using f As New TestForm("LANVORA_MODE")
            Assert.Equal({"モジュラス11 (AIU標準)", "モジュラス10 (FFM証券番号)", "モジュラス11 (代理店コード)",
                "モジュラス10 (募集人ID)", "団体ID", "団体ID+データID", SEPARATOR}.Concat(General), f.Methods)
        End Using
    End Sub

    <Fact> Sub DortenoPutsZurichFirst()
        Using f As New TestForm("DORTENO_MODE")
            Assert.Equal({"モジュラス11 (ZURICH標準)", SEPARATOR}.Concat(General), f.Methods)
        End Using
    End Sub

    <Fact> Sub CreditCardModeListsOnlyTheCardMethods()
        Using f As New TestForm("CREDITCARD_MODE")
            Assert.Equal({"クレジット・カード", "クレジット・カード(楽天KC)", "クレジット・カード(オリコ)",
                "クレジット・カード(ゆめカード)", "クレジット・カード(UFJ)"}, f.Methods)
        End Using
    End Sub
End Class
