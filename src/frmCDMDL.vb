' Computes check digits in a Windows Forms window. The user picks a scheme in cbxMethod, types a
' code in txtString and presses Enter, and the results go to lblCD, lblResult, lblFormula and the
' status bar. Load chooses which schemes the list offers, from a command-line switch or from the
' machine's domain. cmdEnter_Click matches the selected item's text against the constants and
' calls one routine; several routines serve more than one entry and branch again on that text. The
' routines share the class-level scratch integers, and each resets its sum first.
' cbxMethod_SelectedIndexChanged presets weights, captions and options per scheme, and toggling an
' option reruns the calculation.
Imports System.Net.NetworkInformation

Public Class frmCDMDL

    ''' <summary>
    ''' Set by KeyDown when the last key was an arrow key. cbxMethod_SelectedIndexChanged reads and
    ''' clears it, so moving through the list with the arrows keeps focus on the list instead of
    ''' jumping to txtString.
    ''' </summary>
    Dim blnArrowKeyPressed As Boolean
    ''' <summary>
    ''' Mode flags are set once in Load and only decide which entries Load adds to cbxMethod.
    ''' CREDITCARD_MODE replaces the whole list with the card schemes.
    ''' </summary>
    Dim LANVORA_MODE As Boolean = False
    Dim DORTENO_MODE As Boolean = False
    Dim CREDITCARD_MODE As Boolean = False
    Dim ipprop As IPGlobalProperties

    ''' <summary>
    ''' Display texts of the list entries. The same constant fills cbxMethod and is matched in
    ''' cmdEnter_Click, CDMDL11, CDMDL10 and cbxMethod_SelectedIndexChanged, so an entry's text
    ''' doubles as its key and must stay unique. SEPARATE_LINE may appear several times because it
    ''' is only ever rejected.
    ''' </summary>
    Const MODULAS11_RALTANO As String = "モジュラス11 (AIU標準)"
    Const MODULAS10_ZENVEREL_POLICY As String = "モジュラス10 (FFM証券番号)"
    Const MODULAS11_PRODCD As String = "モジュラス11 (代理店コード)"
    Const MODULAS10_BOSHUNIN_ID As String = "モジュラス10 (募集人ID)"
    Const DANTAI_ID As String = "団体ID"
    Const DANTAI_DATA_ID As String = "団体ID+データID"
    Const MODULAS11_DORTENO As String = "モジュラス11 (ZURICH標準)"
    Const SEPARATE_LINE As String = "----------------------"
    Const MODULAS11 As String = "モジュラス11"
    Const MODULAS10 As String = "モジュラス10"
    Const MODULAS16 As String = "モジュラス16"
    Const MODULAS43 As String = "モジュラス43"
    Const DR_DSR_7 As String = "セブン・チェック"
    Const DR_DSR_9 As String = "ナイン・チェック"
    Const MY_NUMBER_KOJIN As String = "マイナンバー(個人番号)"
    Const MY_NUMBER_HOJIN As String = "マイナンバー(法人番号)"
    Const CREDIT_CARD As String = "クレジット・カード"
    Const MODULAS11_KC As String = "クレジット・カード(楽天KC)"
    Const ORICO_CARD As String = "クレジット・カード(オリコ)"
    Const YOUME_CARD As String = "クレジット・カード(ゆめカード)"
    Const MC_CARD As String = "クレジット・カード(UFJ)"

    ''' <summary>
    ''' Character sets whose zero-based IndexOf positions are the character values. MDL16_TABLE
    ''' gives A to D the values 16 to 19. MDL43_TABLE runs from 0 up to % at 42, with A at 10.
    ''' DANTAICD_TABLE holds 25 characters valued at position plus one (1 to 9, then A=10 up to
    ''' Y=25). ZENVEREL_POL_TABLE maps A to Z as 0 to 25.
    ''' </summary>
    Const MDL16_TABLE As String = "0123456789-$:/.+ABCD"
    Const MDL43_TABLE As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ-. $/+%"
    Const DANTAICD_TABLE As String = "123456789AEFGHKLMNPRTVWXY"
    Const ZENVEREL_POL_TABLE As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"

    ''' <summary>
    ''' Scratch values shared by the calculation routines: intSouwa is the running sum, intJousu the
    ''' current weight, intSeki a product, intShou and intAmari the quotient and remainder, and
    ''' intCD the check value. They hold meaning only within one calculation. CDMDL10 uses the
    ''' intWeight field, while DantaiID, DantaiDataID, MyNumberKojin, MyNumberHojin and OricoCard
    ''' declare their own intWeight, which hides it.
    ''' </summary>
    Dim intAmari As Integer, intCD As Integer
    Dim intNum As Integer, lngNum As Long, intJousu As Integer, intSeki As Integer, intShou As Integer, intSouwa As Integer
    Dim intWeight As Integer

    ''' <summary>
    ''' Toggles between the short form, 200 pixels high with the formula hidden, and the tall form
    ''' at 290 with lblFormula shown. KeyDown tests Height = 200 to tell which state the form is in,
    ''' and Load sets 200, so these values must stay in step.
    ''' </summary>
    Private Sub frmCDMDL_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        If Me.Height = 200 Then
            Me.Height = 290
            lblFormula.Visible = True
        Else
            Me.Height = 200
            lblFormula.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Form-level shortcuts. F1 opens frmAbout modally and disposes it, and F8 toggles the formula
    ''' area like a double click. Ctrl+C expands the form if needed and copies the formula through
    ''' lblFormula_Click. Ctrl+P hands the form to basPrintForm.PrintForm. The arrow flag is cleared
    ''' on every key press, so only an arrow key directly before a selection change keeps focus on
    ''' the list.
    ''' </summary>
    Private Sub frmCDMDL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        blnArrowKeyPressed = False
        Select Case e.KeyCode
            Case Keys.F1
                Dim frmA As New frmAbout
                frmA.ShowDialog()
                frmA.Dispose()
            Case Keys.F8
                frmCDMDL_DoubleClick(sender, e)
            Case Keys.C
                If e.Control Then
                    ' lblFormula_Click copies only while the label is visible, so the form is
                    ' expanded first; in the short form Ctrl+C would otherwise copy nothing.
                    If Me.Height = 200 Then
                        Me.Height = 290
                        lblFormula.Visible = True
                    End If
                    lblFormula_Click(sender, e)
                End If
            Case Keys.P
                If e.Control Then
                    basPrintForm.PrintForm(Me)
                End If
            Case Keys.Up, Keys.Down, Keys.Left, Keys.Right
                blnArrowKeyPressed = True
        End Select
    End Sub

    ''' <summary>
    ''' Only the first command-line argument is read, upper-cased before matching. UBound of the
    ''' argument array exceeds 0 whenever anything follows the program path, so an unrecognised
    ''' argument sets no mode and also skips the domain test below.
    ''' </summary>
    Private Sub frmCDMDL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If UBound(System.Environment.GetCommandLineArgs) > 0 Then
            Select Case StrConv(System.Environment.GetCommandLineArgs(1), vbUpperCase)
                Case "/LANVORA"
                    LANVORA_MODE = True
                Case "/DORTENO"
                    DORTENO_MODE = True
                Case "/CREDITCARD"
                    CREDITCARD_MODE = True
            End Select
        Else
            ' Without an argument, a machine whose domain name ends with the suffix below gets the
            ' LANVORA methods.
            ipprop = IPGlobalProperties.GetIPGlobalProperties()
            If Microsoft.VisualBasic.Right(ipprop.DomainName, Len(".corp.example")) = ".corp.example" Then
                LANVORA_MODE = True
            End If
        End If

        ' List order sets the default, since item 0 becomes the initial selection. Card mode
        ' starts on the plain card check, and the LANVORA mode starts on MODULAS11_RALTANO.
        ' DORTENO alone starts on MODULAS11_DORTENO, and otherwise the list starts on plain
        ' modulus 11. Outside card mode the general schemes always follow any mode-specific block
        ' and its separator.
        If CREDITCARD_MODE Then
            cbxMethod.Items.Add(CREDIT_CARD)
            cbxMethod.Items.Add(MODULAS11_KC)
            cbxMethod.Items.Add(ORICO_CARD)
            cbxMethod.Items.Add(YOUME_CARD)
            cbxMethod.Items.Add(MC_CARD)
        Else
            If LANVORA_MODE Then
                cbxMethod.Items.Add(MODULAS11_RALTANO)
                cbxMethod.Items.Add(MODULAS10_ZENVEREL_POLICY)
                cbxMethod.Items.Add(MODULAS11_PRODCD)
                cbxMethod.Items.Add(MODULAS10_BOSHUNIN_ID)
                cbxMethod.Items.Add(DANTAI_ID)
                cbxMethod.Items.Add(DANTAI_DATA_ID)
                cbxMethod.Items.Add(SEPARATE_LINE)
            End If
            If DORTENO_MODE Then
                cbxMethod.Items.Add(MODULAS11_DORTENO)
                cbxMethod.Items.Add(SEPARATE_LINE)
            End If
            cbxMethod.Items.Add(MODULAS11)
            cbxMethod.Items.Add(MODULAS10)
            cbxMethod.Items.Add(MODULAS16)
            cbxMethod.Items.Add(MODULAS43)
            cbxMethod.Items.Add(DR_DSR_7)
            cbxMethod.Items.Add(DR_DSR_9)
            cbxMethod.Items.Add(MY_NUMBER_KOJIN)
            cbxMethod.Items.Add(MY_NUMBER_HOJIN)
            cbxMethod.Items.Add(SEPARATE_LINE)
            cbxMethod.Items.Add(CREDIT_CARD)
        End If
        ' Item 0 is a real scheme in every mode, never a separator. The selection and clear
        ' handlers are then called directly so the controls, captions and status line match that
        ' scheme before the form shows. The height is forced to the short form afterwards.
        cbxMethod.Text = cbxMethod.GetItemText(cbxMethod.Items(0))
        cbxMethod_SelectedIndexChanged(sender, e)
        cmdCancel_Click(sender, e)
        Me.Height = 200
        lblFormula.Visible = False
    End Sub

    ''' <summary>
    ''' Central entry point, also called by both option buttons. It wipes all outputs first, so a
    ''' routine that exits on bad input leaves only its status message. Afterwards the caret goes to
    ''' the end of txtString, which several routines rewrite trimmed and upper-cased.
    ''' </summary>
    Private Sub cmdEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnter.Click
        lblCD.Text = String.Empty
        lblResult.Text = String.Empty
        lblFormula.Text = String.Empty
        sbrStatus.Text = String.Empty

        ' Separator entries are real list items, so selecting one and pressing Enter reaches here;
        ' the status asks for a method and focus returns to the list.
        If cbxMethod.SelectedItem.ToString = SEPARATE_LINE Then
            sbrStatus.Text = "▲計算の方式を選択してください。"
            cbxMethod.Focus()
            Exit Sub
        End If
        ' The length is taken from the untrimmed text, so input made only of spaces passes here
        ' and is left to each routine's own checks.
        If Len(txtString.Text) > 0 Then
            ' Several entries share a routine: CDMDL11 serves five of them and CDMDL10 three, and
            ' each tells its entries apart by rereading cbxMethod.SelectedItem. DR_DSR gets its
            ' divisor as an argument instead.
            Select Case cbxMethod.SelectedItem.ToString
                Case MODULAS11_RALTANO
                    CDMDL11()
                Case MODULAS10_ZENVEREL_POLICY
                    CDMDL10()
                Case MODULAS11_PRODCD
                    CDMDL11()
                Case MODULAS10_BOSHUNIN_ID
                    CDMDL10()
                Case DANTAI_ID
                    DantaiID()
                Case DANTAI_DATA_ID
                    DantaiDataID()
                Case MODULAS11_DORTENO
                    CDMDL11()
                Case MODULAS11
                    CDMDL11()
                Case MODULAS10
                    CDMDL10()
                Case MODULAS16
                    CDMDL16()
                Case MODULAS43
                    CDMDL43()
                Case DR_DSR_7
                    DR_DSR(7)
                Case DR_DSR_9
                    DR_DSR(9)
                Case MY_NUMBER_KOJIN
                    MyNumberKojin()
                Case MY_NUMBER_HOJIN
                    MyNumberHojin()
                Case CREDIT_CARD
                    CreditCard()
                Case MODULAS11_KC
                    CDMDL11()
                Case ORICO_CARD
                    OricoCard()
                Case YOUME_CARD
                    YoumeCard()
                Case MC_CARD
                    McCard()
            End Select
        Else
            sbrStatus.Text = "▲符号を入力してください。"
        End If
        txtString.SelectionStart = Len(txtString.Text)
        txtString.Focus()
    End Sub

    ''' <summary>
    ''' Weighted modulus 11 over txtString, read right to left. The weight range comes from
    ''' txtWeight as min-max, defaulting to 2-9 when blank. Each value times its weight is summed
    ''' whole (bulk) or as tens plus units of the product (split), and the check value is 11 minus
    ''' the remainder. Example with 2-9, bulk, "123": 3*2+2*3+1*4=16, 16 mod 11=5, 11-5=6.
    ''' </summary>
    Private Sub CDMDL11()
        If Trim(txtWeight.Text) = String.Empty Then
            txtWeight.Text = "2-9"
        End If
        Dim minWeight As Integer, maxWeight As Integer
        If txtWeight.Text.IndexOf("-") < 0 Then
            sbrStatus.Text = "▲モジュラス11のウエイトは「2-9」のように入力してください。(1)"
            Exit Sub
        Else
            ' Splitting yields at least two parts because the text contains a dash. A trailing
            ' dash leaves an empty second part, which fails IsNumeric. Any part after a second
            ' dash is ignored.
            Dim wSplited As String() = Split(txtWeight.Text, "-", -1, CompareMethod.Text)
            If IsNumeric(wSplited(0)) Then
                minWeight = wSplited(0)
            Else
                sbrStatus.Text = "▲モジュラス11のウエイトは「2-9」のように入力してください。(2)"
                Exit Sub
            End If
            If IsNumeric(wSplited(1)) Then
                maxWeight = wSplited(1)
            Else
                sbrStatus.Text = "▲モジュラス11のウエイトは「2-9」のように入力してください。(3)"
                Exit Sub
            End If
            ' Rejecting min >= max keeps the wrap step maxWeight-minWeight+1 at 2 or more, so the
            ' wrap-around loop below always ends.
            If minWeight >= maxWeight Then
                sbrStatus.Text = "▲モジュラス11のウエイトは「2-9」のように入力してください。(3)"
                Exit Sub
            End If
        End If

        Dim intCount As Integer
        Dim sndWeight As Integer
        Dim strSequence As String
        Dim strMdl11Seki As String
        Dim strMdl11Souwa As String

        ' Upper-casing lets lower-case letters reach the letter tables. The trimmed, upper-cased
        ' text is written back to the box, and the five-or-seven length rule for MODULAS11_PRODCD
        ' is checked on that text.
        txtString.Text = Trim(StrConv(txtString.Text, vbUpperCase))
        If cbxMethod.SelectedItem.ToString = MODULAS11_PRODCD Then
            If Not (Len(txtString.Text) = 5) And Not (Len(txtString.Text) = 7) Then
                sbrStatus.Text = "▲代理店コードは5桁または7桁で入力してください。"
                Exit Sub
            End If
        End If

        sndWeight = 0
        intSouwa = 0
        lblFormula.Text = String.Empty
        strSequence = String.Empty
        strMdl11Seki = String.Empty
        strMdl11Souwa = String.Empty
        ' Walking from the last character to the first starts the weight sequence at the rightmost
        ' position. Letters are allowed only for MODULAS11_RALTANO, MODULAS11_PRODCD and
        ' MODULAS11_DORTENO. Any other entry, including MODULAS11_KC, stops with the digits-only
        ' message. Each accepted letter also adds a "letter->value" pair to strSequence, which
        ' becomes the first formula line.
        For intCount = Len(txtString.Text) To 1 Step -1
            If IsNumeric(Mid$(txtString.Text, intCount, 1)) Then
                intNum = Mid$(txtString.Text, intCount, 1)
            ElseIf (cbxMethod.SelectedItem.ToString = MODULAS11_RALTANO) Or _
                (cbxMethod.SelectedItem.ToString = MODULAS11_DORTENO) Or _
                (cbxMethod.SelectedItem.ToString = MODULAS11_PRODCD) Then
                ' Letters are compared as strings against A and Z; after upper-casing, anything
                ' outside that range stops the run with the alphanumeric message.
                If Mid$(txtString.Text, intCount, 1) >= "A" And _
                    Mid$(txtString.Text, intCount, 1) <= "Z" Then
                    If (cbxMethod.SelectedItem.ToString = MODULAS11_RALTANO) Or _
                        (cbxMethod.SelectedItem.ToString = MODULAS11_PRODCD) Then
                        intNum = MDL11_RALTANO_CtoN(Mid$(txtString.Text, intCount, 1))
                    Else
                        intNum = MDL11_DORTENO_CtoN(Mid$(txtString.Text, intCount, 1))
                    End If
                    strSequence &= Mid$(txtString.Text, intCount, 1) & "->" & intNum & ", "
                Else
                    sbrStatus.Text = "▲符号に英数字以外の文字が入力されています。"
                    Exit Sub
                End If
            Else
                sbrStatus.Text = "▲符号に数字以外の文字が入力されています。"
                Exit Sub
            End If
            ' The weight starts at minWeight for the rightmost character and rises by one each
            ' step leftwards. Past maxWeight it wraps back to minWeight, as often as the length
            ' needs. With 2-9, the ninth character from the right gets 10-8=2.
            intJousu = sndWeight + minWeight
            Do While intJousu > maxWeight
                intJousu = intJousu - (maxWeight - minWeight + 1)
            Loop
            intSeki = intNum * intJousu

            strMdl11Seki &= "(" & intNum & "*" & intJousu & ")+"
            ' Bulk adds the product as it is, while split adds its tens digit and units digit.
            ' Example: 9 with weight 7 gives 63, added as 63 in bulk but as 6+3=9 in split.
            If optBulkAggregate.Checked Then
                '一括集計
                intSouwa = intSouwa + intSeki
                strMdl11Souwa &= "(" & intSeki & ")+"
            Else
                '分割集計
                intSouwa = intSouwa + (intSeki \ 10) + (intSeki Mod 10)
                strMdl11Souwa &= "(" & intSeki \ 10 & "+" & intSeki Mod 10 & ")+"
            End If
            If maxWeight >= minWeight Then
                sndWeight = sndWeight + 1
            Else
                sndWeight = sndWeight - 1
            End If
        Next intCount

        ' intShou only feeds the formula line. intAmari goes to lblResult, and intCD = 11 -
        ' intAmari lies from 1 to 11.
        intShou = intSouwa \ 11
        intAmari = intSouwa Mod 11
        intCD = 11 - intAmari

        lblResult.Text = intAmari

        If strSequence <> String.Empty Then
            ' Each piece string ends with a separator that is cut off before display. strSequence
            ' is trimmed first because its entries end in a comma and a space, so one more
            ' character removes the comma.
            lblFormula.Text = Microsoft.VisualBasic.Left(Trim(strSequence), Len(Trim(strSequence)) - 1) & vbCrLf
        End If
        If strMdl11Seki <> String.Empty Then
            lblFormula.Text &= Microsoft.VisualBasic.Left(strMdl11Seki, Len(strMdl11Seki) - 1) & "->" & vbCrLf
        End If
        If strMdl11Souwa <> String.Empty Then
            lblFormula.Text &= Microsoft.VisualBasic.Left(strMdl11Souwa, Len(strMdl11Souwa) - 1) & _
                "=" & intSouwa & vbCrLf
        End If
        lblFormula.Text &= intSouwa & "/11=" & intShou & " R" & intAmari & vbCrLf & _
            "11-" & intAmari & "=" & intCD & vbCrLf

        ' Two check values do not fit one digit: 11 (remainder 0) is shown as 1 and 10 (remainder
        ' 1) as 0, as the status line states. With bulk aggregation and the weight text exactly
        ' "2-10", the formula adds a note giving the old ISBN digit for that case.
        Select Case intCD
            Case 11
                lblCD.Text = 1
                If optBulkAggregate.Checked And txtWeight.Text = "2-10" Then
                    lblFormula.Text &= vbCrLf & "※旧ISBNのチェックディジットは「0」です。" & vbCrLf
                End If
            Case 10
                lblCD.Text = 0
                If optBulkAggregate.Checked And txtWeight.Text = "2-10" Then
                    lblFormula.Text &= vbCrLf & "※旧ISBNのチェックディジットは「X」です。" & vbCrLf
                End If
            Case Else
                lblCD.Text = intCD
        End Select
        sbrStatus.Text = "あまりが0のときは「1」、1のときは「0」としています。"
    End Sub

    Private Function MDL11_RALTANO_CtoN(ByVal prmI As String) As Integer
        Dim i As Integer = 0

        Select Case prmI
            Case "A", "J" : i = 1
            Case "B", "K", "S" : i = 2
            Case "C", "L", "T" : i = 3
            Case "D", "M", "U" : i = 4
            Case "E", "N", "V" : i = 5
            Case "F", "O", "W" : i = 6
            Case "G", "P", "X" : i = 7
            Case "H", "Q", "Y" : i = 8
            Case "I", "R", "Z" : i = 9
        End Select

        MDL11_RALTANO_CtoN = i
    End Function

    ''' <summary>
    ''' Maps a letter to a digit in runs of ten starting at 0: A to J give 0 to 9, K to T repeat 0
    ''' to 9, and U to Z give 0 to 5. Example: W gives 2. A, K and U map to 0 and so add nothing to
    ''' the sum.
    ''' </summary>
    Private Function MDL11_DORTENO_CtoN(ByVal prmI As String) As Integer
        Dim i As Integer = 0

        Select Case prmI
            Case "A", "K", "U" : i = 0
            Case "B", "L", "V" : i = 1
            Case "C", "M", "W" : i = 2
            Case "D", "N", "X" : i = 3
            Case "E", "O", "Y" : i = 4
            Case "F", "P", "Z" : i = 5
            Case "G", "Q"      : i = 6
            Case "H", "R"      : i = 7
            Case "I", "S"      : i = 8
            Case "J", "T"      : i = 9
        End Select

        MDL11_DORTENO_CtoN = i
    End Function

    ''' <summary>
    ''' Modulus 10 with alternating weights. The rightmost digit is multiplied by the weight from
    ''' txtWeight, which defaults to 3 when blank and is kept in the shared intWeight field. The
    ''' next digit leftwards is multiplied by 1, and so on. Products are summed whole or as tens
    ''' plus units, and the check digit is 10 minus the remainder. Example with weight 3, "49": bulk
    ''' 27+4=31 gives digit 9; split 2+7+4=13 gives digit 7.
    ''' </summary>
    Private Sub CDMDL10()
        Dim intCount As Integer, j As Integer
        Dim strMdl10Seki As String, strMdl10Souwa As String
        Dim strString As String = String.Empty

        txtWeight.Text = Trim(txtWeight.Text)
        If txtWeight.Text = String.Empty Then
            txtWeight.Text = "3"
        End If
        If IsNumeric(txtWeight.Text) Then
            intWeight = txtWeight.Text
        Else
            sbrStatus.Text = "▲モジュラス10のウエイトは数字で入力してください。"
            Exit Sub
        End If

        txtString.Text = Trim(StrConv(txtString.Text, vbUpperCase))
        ' Entry-specific formats. MODULAS10_ZENVEREL_POLICY takes either 9 digits or 8 characters
        ' made of two letters then six digits. MODULAS10_BOSHUNIN_ID takes exactly 9 digits. For
        ' plain MODULAS10 any length passes, and only the loop checks the characters.
        If cbxMethod.SelectedItem.ToString = MODULAS10_ZENVEREL_POLICY Then
            If Len(txtString.Text) = 9 Then
                If Not IsNumeric(txtString.Text) Then
                    sbrStatus.Text = "▲FFMの10桁の証券番号は数字を入力してください。"
                    Exit Sub
                End If
            ElseIf Len(txtString.Text) = 8 Then
                If (Mid$(txtString.Text, 1, 1) < "A") Or _
                    (Mid$(txtString.Text, 1, 1) > "Z") Or _
                   ((Mid$(txtString.Text, 2, 1) < "A") Or _
                    (Mid$(txtString.Text, 2, 1) > "Z")) Then
                    sbrStatus.Text = "▲FFMの9桁の証券番号の1-2桁目は英字を入力してください。"
                    Exit Sub
                ElseIf Not IsNumeric(Microsoft.VisualBasic.Right(txtString.Text, 6)) Then
                    sbrStatus.Text = "▲FFMの9桁の証券番号の3桁目以降は数字で入力してください。"
                    Exit Sub
                End If
            Else
                sbrStatus.Text = "▲FFMの証券番号は8桁または9桁で入力してください。"
                Exit Sub
            End If
        End If
        If cbxMethod.SelectedItem.ToString = MODULAS10_BOSHUNIN_ID Then
            If Len(txtString.Text) = 9 Then
                If Not IsNumeric(txtString.Text) Then
                    sbrStatus.Text = "▲募集人IDは数字を入力してください。"
                    Exit Sub
                End If
            Else
                sbrStatus.Text = "▲募集人IDは9桁の数字を入力してください。"
                Exit Sub
            End If
        End If

        intSouwa = 0
        j = 0
        lblFormula.Text = String.Empty

        strMdl10Seki = String.Empty
        strMdl10Souwa = String.Empty
        If cbxMethod.SelectedItem.ToString = MODULAS10_ZENVEREL_POLICY And Len(txtString.Text) = 8 Then
            ' Each of the two letters becomes a two-digit number, its position in
            ' ZENVEREL_POL_TABLE plus 50 (A=50, Z=75). An 8-character number thus becomes 10 digits
            ' before weighting, since the loop below only accepts 0 to 9.
            strString = (ZENVEREL_POL_TABLE.IndexOf(Mid$(txtString.Text, 1, 1)) + 50).ToString & _
                            (ZENVEREL_POL_TABLE.IndexOf(Mid$(txtString.Text, 2, 1)) + 50).ToString & _
                            Microsoft.VisualBasic.Right(txtString.Text, 6)
            ' The letter conversion is written as its own formula line before the weighted terms,
            ' pairing each letter with the two digits it became.
            lblFormula.Text &= Mid$(txtString.Text, 1, 1) & "->" & _
                        Mid$(strString, 1, 2) & ", " & _
                        Mid$(txtString.Text, 2, 1) & "->" & _
                        Mid$(strString, 3, 2) & vbCrLf
        Else
            strString = txtString.Text
        End If
        ' j counts accepted digits from the right, and (j+1) Mod 2 is nonzero for even j.
        ' Positions 1, 3, 5 from the right therefore take intWeight, and positions 2, 4, 6 take 1.
        ' Any character outside 0 to 9 ends the run.
        For intCount = Len(strString) To 1 Step -1
            If (Mid$(strString, intCount, 1) >= "0") And _
                (Mid$(strString, intCount, 1) <= "9") Then

                If (j + 1) Mod 2 Then
                    intJousu = intWeight
                Else
                    intJousu = 1
                End If

                intSeki = CInt(Mid$(strString, intCount, 1)) * intJousu

                strMdl10Seki &= "(" & Mid$(strString, intCount, 1) & "*" & intJousu & ")+"
                If optBulkAggregate.Checked Then
                    '一括集計
                    intSouwa = intSouwa + intSeki
                    strMdl10Souwa &= "(" & intSeki & ")+"
                Else
                    '分割集計
                    intSouwa = intSouwa + (intSeki \ 10) + (intSeki Mod 10)
                    strMdl10Souwa &= "(" & intSeki \ 10 & "+" & intSeki Mod 10 & ")+"
                End If
                j = j + 1
            Else
                sbrStatus.Text = "▲符号に数字以外の文字が入力されています。"
                Exit Sub
            End If
        Next intCount

        intAmari = intSouwa Mod 10
        lblResult.Text = intAmari

        If strMdl10Seki <> String.Empty Then
            lblFormula.Text &= Microsoft.VisualBasic.Left(strMdl10Seki, Len(strMdl10Seki) - 1) & "->" & vbCrLf
        End If
        If strMdl10Souwa <> String.Empty Then
            lblFormula.Text &= Microsoft.VisualBasic.Left(strMdl10Souwa, Len(strMdl10Souwa) - 1) & _
                "=" & intSouwa & vbCrLf
        End If

        lblFormula.Text &= intSouwa & "/10=" & (intSouwa \ 10) & " R" & intAmari & vbCrLf

        ' A zero remainder gives check digit 0 directly with no "10-0" line; otherwise the
        ' subtraction is added to the formula.
        If intAmari = 0 Then
            lblCD.Text = "0"
        Else
            lblCD.Text = 10 - intAmari
            lblFormula.Text &= "10-" & intAmari & "=" & lblCD.Text & vbCrLf
        End If
    End Sub

    ''' <summary>
    ''' Modulus 16 for codes with a start and a stop character from A to D at both ends. Every
    ''' character, start and stop included, is valued by its position in MDL16_TABLE and summed; the
    ''' check value is 16 minus the remainder. The check character is inserted before the stop
    ''' character in the status line. The text is upper-cased but not trimmed, so a leading or
    ''' trailing space fails the start or stop test.
    ''' </summary>
    Private Sub CDMDL16()
        Dim intCount As Integer
        Dim strMdl16Seki As String, strMdl16Souwa As String

        txtString.Text = StrConv(txtString.Text, vbUpperCase)
        If (Microsoft.VisualBasic.Left(txtString.Text, 1) <> "A") And _
            (Microsoft.VisualBasic.Left(txtString.Text, 1) <> "B") And _
            (Microsoft.VisualBasic.Left(txtString.Text, 1) <> "C") And _
            (Microsoft.VisualBasic.Left(txtString.Text, 1) <> "D") Then
            sbrStatus.Text = "▲モジュラス16の符号にはスタートコード(A/B/C/D)を含めて入力してください。"
            Exit Sub
        End If
        If (Microsoft.VisualBasic.Right(txtString.Text, 1) <> "A") And _
            (Microsoft.VisualBasic.Right(txtString.Text, 1) <> "B") And _
            (Microsoft.VisualBasic.Right(txtString.Text, 1) <> "C") And _
            (Microsoft.VisualBasic.Right(txtString.Text, 1) <> "D") Then
            sbrStatus.Text = "▲モジュラス16の符号にはストップコード(A/B/C/D)を含めて入力してください。"
            Exit Sub
        End If

        intSouwa = 0
        lblFormula.Text = String.Empty
        strMdl16Seki = String.Empty
        strMdl16Souwa = String.Empty

        ' Unlike the weighted routines, this loop runs left to right with no weights, since only
        ' the plain sum matters. The first character not in the table ends the run.
        For intCount = 1 To Len(txtString.Text)
            intNum = MDL16_TABLE.IndexOf(Mid$(txtString.Text, intCount, 1))
            strMdl16Seki &= Mid$(txtString.Text, intCount, 1) & "->" & intNum & ", "
            If intNum >= 0 Then
                intSouwa = intSouwa + intNum
                strMdl16Souwa &= intNum & "+"
            Else
                sbrStatus.Text = "▲符号にモジュラス16で処理できない文字が入力されています。"
                Exit Sub
            End If
        Next intCount

        intAmari = intSouwa Mod 16
        ' intCD runs from 1 to 16; 16 (remainder 0) gives check character 0, not the start/stop
        ' letter at position 17. Example: "A1B" gives 16+1+17=34, remainder 2, intCD 14, table
        ' character ".", printed as A1.B.
        intCD = 16 - intAmari
        lblResult.Text = intCD

        ' intCD Mod 16 turns 16 into 0, so the lookup stays within the sixteen data characters at
        ' positions 1 to 16.
        lblCD.Text = Mid$(MDL16_TABLE, (intCD Mod 16) + 1, 1)
        sbrStatus.Text = "NW-7は「" & Microsoft.VisualBasic.Left(txtString.Text, Len(txtString.Text) - 1) & _
            lblCD.Text & _
            Microsoft.VisualBasic.Right(txtString.Text, 1) & "」です。"

        If strMdl16Seki <> String.Empty Then
            lblFormula.Text &= Microsoft.VisualBasic.Left(strMdl16Seki, Len(strMdl16Seki) - 2) & vbCrLf
        End If
        If strMdl16Souwa <> String.Empty Then
            lblFormula.Text &= Microsoft.VisualBasic.Left(strMdl16Souwa, Len(strMdl16Souwa) - 1) & _
                "=" & intSouwa & vbCrLf
        End If
        lblFormula.Text &= intSouwa & "/16=" & (intSouwa \ 16) & " R" & intAmari & vbCrLf & _
            "16-" & intAmari & "=" & lblResult.Text & "->" & lblCD.Text & vbCrLf
    End Sub

    ''' <summary>
    ''' Modulus 43. The code is entered without the * start and stop marks, each character is valued
    ''' by its position in MDL43_TABLE, and the values are summed. The remainder itself picks the
    ''' check character. Example: "AB" gives 10+11=21, the 22nd table character L, so the status
    ''' shows *ABL*. A space is a table character, but Trim removes it from the ends.
    ''' </summary>
    Private Sub CDMDL43()
        Dim intCount As Integer
        Dim strMdl43Seki As String, strMdl43Souwa As String

        txtString.Text = Trim(StrConv(txtString.Text, vbUpperCase))
        ' An asterisk at either end is refused because the marks are added back only in the status
        ' line; an asterisk elsewhere fails the table lookup instead.
        If Microsoft.VisualBasic.Left(txtString.Text, 1) = "*" Or _
            Microsoft.VisualBasic.Right(txtString.Text, 1) = "*" Then
            sbrStatus.Text = "▲符号にはスタートコード、ストップコードは除いて入力してください。"
            Exit Sub
        End If
        txtString.Text = Mid$(txtString.Text, 1)

        intSouwa = 0
        lblFormula.Text = String.Empty
        strMdl43Seki = String.Empty
        strMdl43Souwa = String.Empty

        For intCount = 1 To Len(txtString.Text)
            intNum = MDL43_TABLE.IndexOf(Mid$(txtString.Text, intCount, 1))
            strMdl43Seki &= Mid$(txtString.Text, intCount, 1) & "->" & intNum & ", "
            If intNum >= 0 Then
                intSouwa = intSouwa + intNum
                strMdl43Souwa &= intNum & "+"
            Else
                sbrStatus.Text = "▲符号にモジュラス43で処理できない文字が入力されました。"
                Exit Sub
            End If
        Next intCount

        ' The remainder lies from 0 to 42, so the lookup at intAmari+1 always lands on one of the
        ' 43 table characters.
        intAmari = intSouwa Mod 43
        lblResult.Text = intAmari

        lblCD.Text = Mid$(MDL43_TABLE, intAmari + 1, 1)
        ' The status line shows the complete symbol: start mark, the entered code, the check
        ' character and the stop mark.
        sbrStatus.Text = "CODE39は「*" & txtString.Text & lblCD.Text & "*」です。"

        If strMdl43Seki <> String.Empty Then
            lblFormula.Text &= Microsoft.VisualBasic.Left(strMdl43Seki, Len(strMdl43Seki) - 2) & vbCrLf
        End If
        If strMdl43Souwa <> String.Empty Then
            lblFormula.Text &= Microsoft.VisualBasic.Left(strMdl43Souwa, Len(strMdl43Souwa) - 1) & _
                "=" & intSouwa & vbCrLf
        End If
        lblFormula.Text &= intSouwa & "/43=" & (intSouwa \ 43) & " R" & lblResult.Text & "->" & lblCD.Text & vbCrLf
    End Sub

    ''' <summary>
    ''' Divides the whole code, read as one Long number, by 7 or 9. The remainder is the DR value in
    ''' lblResult, and the divisor minus it is the DSR value in lblCD. Example with 7 and 1234: 1234
    ''' = 7*176 + 2, so DR is 2 and DSR 5. Text that fails IsNumeric only sets the status message.
    ''' </summary>
    Private Sub DR_DSR(ByVal intDivide As Integer)
        If IsNumeric(txtString.Text) Then
            lngNum = txtString.Text
            intAmari = lngNum Mod intDivide
            lblResult.Text = intAmari
            lblCD.Text = intDivide - intAmari
            sbrStatus.Text = intDivide & "DRは「" & lblResult.Text & "」が、" & _
                intDivide & "DSRは「" & lblCD.Text & "」がチェック・ディジットです。"
            lblFormula.Text = txtString.Text & "/" & intDivide & "=" & (lngNum \ intDivide) & " R" & lblResult.Text & vbCrLf & _
                intDivide & "-" & lblResult.Text & "=" & lblCD.Text & vbCrLf
        Else
            sbrStatus.Text = "▲符号に数字以外の文字が入力されました。"
        End If
    End Sub

    ''' <summary>
    ''' Check character for a six-character group ID drawn from DANTAICD_TABLE. The ID must be
    ''' exactly six characters, its second character may not be A or E, and the six may not all
    ''' match. Values are weighted 2, 3, 2, 3, 2, 3 from the right, and the sum is taken mod 25; the
    ''' check value is 25 minus the remainder. Example "123456": 12+15+8+9+4+3=51, remainder 1, 24,
    ''' shown as 4, so the status reads 1234564.
    ''' </summary>
    Private Sub DantaiID()
        Dim intCount As Integer
        Dim intWeight As Integer
        Dim strDantaiSeki As String, strDantaiSouwa As String, strBulkDantaiSouwa As String

        txtString.Text = Trim(StrConv(txtString.Text, vbUpperCase))
        If Len(txtString.Text) <> 6 Then
            sbrStatus.Text = "▲団体IDは6桁で入力してください。"
            Exit Sub
        End If
        If Mid$(txtString.Text, 2, 1) = "A" Or _
            Mid$(txtString.Text, 2, 1) = "E" Then
            sbrStatus.Text = "▲団体IDに使用できない英字・数字が入力されました。(2)"
            Exit Sub
        End If
        If Mid$(txtString.Text, 1, 1) = Mid$(txtString.Text, 2, 1) And _
            Mid$(txtString.Text, 1, 1) = Mid$(txtString.Text, 3, 1) And _
            Mid$(txtString.Text, 1, 1) = Mid$(txtString.Text, 4, 1) And _
            Mid$(txtString.Text, 1, 1) = Mid$(txtString.Text, 5, 1) And _
            Mid$(txtString.Text, 1, 1) = Mid$(txtString.Text, 6, 1) Then
            sbrStatus.Text = "▲団体IDは6桁のすべてに同じ文字・数字を指定することはできません。"
            Exit Sub
        End If
        txtString.Text = StrConv(txtString.Text, vbUpperCase)
        intSouwa = 0
        intWeight = 0
        lblFormula.Text = String.Empty

        For intCount = 6 To 1 Step -1
            ' IndexOf returns -1 for a character outside the table, which becomes 0 after the +1
            ' and stops the run. Table characters give 1 to 25.
            intNum = DANTAICD_TABLE.IndexOf(Mid$(txtString.Text, intCount, 1)) + 1
            strDantaiSeki &= Mid$(txtString.Text, intCount, 1) & "->" & intNum & ", "
            If intNum > 0 Then
                ' intWeight counts positions from the right starting at 0, and (intWeight+2) Mod 2
                ' alternates 0 and 1. The weight therefore alternates 2, 3, beginning with 2 at
                ' the rightmost character.
                intJousu = ((intWeight + 2) Mod 2) + 2
                intSouwa = intSouwa + (intNum * intJousu)

                strDantaiSouwa &= "(" & intNum & "*" & intJousu & ")+"
                strBulkDantaiSouwa &= intNum * intJousu & "+"
            Else
                sbrStatus.Text = "▲団体IDに使用できない英字・数字が入力されました。(1)"
                Exit Sub
            End If
            intWeight = intWeight + 1
        Next intCount
        If strDantaiSeki <> String.Empty Then
            lblFormula.Text = Microsoft.VisualBasic.Left(strDantaiSeki, Len(strDantaiSeki) - 2) & vbCrLf
        End If
        If strDantaiSouwa <> String.Empty Then
            lblFormula.Text &= Microsoft.VisualBasic.Left(strDantaiSouwa, Len(strDantaiSouwa) - 1) & "->" & vbCrLf
        End If
        If strBulkDantaiSouwa <> String.Empty Then
            lblFormula.Text &= Microsoft.VisualBasic.Left(strBulkDantaiSouwa, Len(strBulkDantaiSouwa) - 1) & _
                "=" & intSouwa & vbCrLf
        End If
        intShou = intSouwa \ 25
        intAmari = intSouwa Mod 25
        lblFormula.Text &= intSouwa & "/25=" & intShou & " R" & intAmari & vbCrLf

        lblResult.Text = intAmari
        lblCD.Text = 25 - intAmari
        lblFormula.Text &= "25-" & lblResult.Text & "=" & lblCD.Text
        ' The check value can be 1 to 25. When it has two digits, lblCD and the status keep only
        ' its last digit, while the formula line above still shows the full difference.
        If Len(lblCD.Text) > 1 Then
            lblCD.Text = Microsoft.VisualBasic.Right(lblCD.Text, 1)
        End If
        sbrStatus.Text = "団体IDは「" & txtString.Text & lblCD.Text & "」です。"
    End Sub

    ''' <summary>
    ''' Nine characters: a group ID under the same rules as DantaiID, then a three-digit data ID
    ''' other than 000. The group ID is weighted 3, 2, 3, 2, 3, 2 from the right, the reverse of
    ''' DantaiID. With group sum S and data ID d, (S+d)*d mod 25 gives the remainder; 25 minus it,
    ''' cut to one digit, is the check digit. Example "123456001": S=54, d=1, 55 mod 25=5, 20, shown
    ''' as 0, so the data ID reads 0010.
    ''' </summary>
    Private Sub DantaiDataID()
        Dim intCount As Integer
        Dim intWeight As Integer, intDataID As Integer
        Dim strDantaiSeki As String, strDantaiSouwa As String, strBulkDantaiSouwa As String

        txtString.Text = Trim(StrConv(txtString.Text, vbUpperCase))
        If Len(txtString.Text) <> 9 Then
            sbrStatus.Text = "▲団体ID+データIDは9桁で入力してください。"
            Exit Sub
        End If
        If Mid$(txtString.Text, 2, 1) = "A" Or _
            Mid$(txtString.Text, 2, 1) = "E" Then
            sbrStatus.Text = "▲団体ID(上6桁)に使用できない英字・数字が入力されました。"
            Exit Sub
        End If
        If Mid$(txtString.Text, 1, 1) = Mid$(txtString.Text, 2, 1) And _
            Mid$(txtString.Text, 1, 1) = Mid$(txtString.Text, 3, 1) And _
            Mid$(txtString.Text, 1, 1) = Mid$(txtString.Text, 4, 1) And _
            Mid$(txtString.Text, 1, 1) = Mid$(txtString.Text, 5, 1) And _
            Mid$(txtString.Text, 1, 1) = Mid$(txtString.Text, 6, 1) Then
            sbrStatus.Text = "▲団体ID(上6桁)は6桁すべてに同じ文字・数字を指定することはできません。"
            Exit Sub
        End If
        If Not IsNumeric(Microsoft.VisualBasic.Right(txtString.Text, 3)) Then
            sbrStatus.Text = "▲データID(下3桁)には数字以外指定できません。"
            Exit Sub
        ElseIf Microsoft.VisualBasic.Right(txtString.Text, 3) = "000" Then
            sbrStatus.Text = "▲データID(下3桁)に使用できない数字が入力されました。"
            Exit Sub
        End If

        txtString.Text = StrConv(txtString.Text, vbUpperCase)
        intSouwa = 0
        intWeight = 0
        lblFormula.Text = String.Empty
        For intCount = 6 To 1 Step -1
            intNum = DANTAICD_TABLE.IndexOf(Mid$(txtString.Text, intCount, 1)) + 1
            strDantaiSeki &= Mid$(txtString.Text, intCount, 1) & "->" & intNum & ", "
            If intNum > 0 Then
                ' With intWeight starting at 0, (intWeight+1) Mod 2 is 1 at the rightmost
                ' character, so the weight starts at 3 here.
                intJousu = ((intWeight + 1) Mod 2) + 2
                intSouwa = intSouwa + (intNum * intJousu)
                strDantaiSouwa &= "(" & intNum & "*" & intJousu & ")+"
                strBulkDantaiSouwa &= intNum * intJousu & "+"
            Else
                sbrStatus.Text = "▲団体ID(上6桁)に使用できない英字・数字が入力されました。"
                Exit Sub
            End If
            intWeight = intWeight + 1
        Next intCount
        If strDantaiSeki <> String.Empty Then
            lblFormula.Text = Microsoft.VisualBasic.Left(strDantaiSeki, Len(strDantaiSeki) - 2) & vbCrLf
        End If
        If strDantaiSouwa <> String.Empty Then
            lblFormula.Text &= Microsoft.VisualBasic.Left(strDantaiSouwa, Len(strDantaiSouwa) - 1) & "->" & vbCrLf
        End If
        If strBulkDantaiSouwa <> String.Empty Then
            lblFormula.Text &= Microsoft.VisualBasic.Left(strBulkDantaiSouwa, Len(strBulkDantaiSouwa) - 1) & _
                "=" & intSouwa & vbCrLf
        End If

        intDataID = Microsoft.VisualBasic.Right(txtString.Text, 3)
        ' The formula text is written before the next line because it needs the group sum, which
        ' that line overwrites with the combined value. Group sums reach at most 375 and d at most
        ' 999, so the product stays well within Integer.
        lblFormula.Text &= "(" & intSouwa & "+" & intDataID & ")*" & intDataID & "="
        intSouwa = (intSouwa + intDataID) * intDataID
        lblFormula.Text &= intSouwa & vbCrLf
        intAmari = intSouwa Mod 25
        lblResult.Text = intAmari
        lblCD.Text = 25 - intAmari
        lblFormula.Text &= intSouwa & "/25=" & (intSouwa \ 25) & " R" & lblResult.Text & vbCrLf & _
                        "25-" & lblResult.Text & "=" & lblCD.Text & vbCrLf
        If Len(lblCD.Text) > 1 Then
            lblCD.Text = Microsoft.VisualBasic.Right(lblCD.Text, 1)
        End If
        sbrStatus.Text = "データIDは「" & Microsoft.VisualBasic.Right(txtString.Text, 3) & lblCD.Text & "」です。"
    End Sub

    ''' <summary>
    ''' Check digit for an 11-digit individual number; the computed digit becomes the 12th. Read
    ''' right to left, weights run 2 to 7 over the six rightmost digits and 2 to 6 over the next
    ''' five, and the products are summed whole. Example "12345678901":
    ''' 2+0+36+40+42+42+10+12+12+10+6=212, and 212 mod 11=3, so the check digit is 8. The text is
    ''' not trimmed, so spaces count toward the length and then fail the digit test.
    ''' </summary>
    Private Sub MyNumberKojin()
        Dim intCounter As Integer
        Dim intWeight As Integer
        Dim strMyNumberSeki As String, strMyNumberSouwa As String

        If Len(txtString.Text) <> 11 Then
            sbrStatus.Text = "▲個人番号は11桁で入力してください(末尾の1桁は検査用数字です)。"
            Exit Sub
        End If

        intSouwa = 0
        intWeight = 0
        lblFormula.Text = String.Empty
        For intCounter = 11 To 1 Step -1
            If IsNumeric(Mid$(txtString.Text, intCounter, 1)) Then
                intWeight = intWeight + 1
                If intWeight >= 1 And intWeight <= 6 Then
                    intJousu = intWeight + 1
                Else
                    intJousu = intWeight - 5
                End If
            Else
                sbrStatus.Text = "▲個人番号は数字で入力してください。"
                Exit Sub
            End If
            intSouwa = intSouwa + CInt(Mid$(txtString.Text, intCounter, 1) * intJousu)
            strMyNumberSeki &= "(" & Mid$(txtString.Text, intCounter, 1) & "*" & intJousu & ")+"
            strMyNumberSouwa &= CInt(Mid$(txtString.Text, intCounter, 1) * intJousu) & "+"
        Next intCounter
        If strMyNumberSeki <> String.Empty Then
            lblFormula.Text = Microsoft.VisualBasic.Left(strMyNumberSeki, Len(strMyNumberSeki) - 1) & "->" & vbCrLf
        End If
        If strMyNumberSouwa <> String.Empty Then
            lblFormula.Text &= Microsoft.VisualBasic.Left(strMyNumberSouwa, Len(strMyNumberSouwa) - 1) & _
                "=" & intSouwa & vbCrLf
        End If
        intAmari = intSouwa Mod 11
        lblFormula.Text &= intSouwa & "/11=" & (intSouwa \ 11) & " R" & intAmari & vbCrLf
        ' Remainders 0 and 1 would give 11 and 10, which are not single digits, so both map to 0
        ' and no subtraction line is written.
        If intAmari <= 1 Then
            intCD = 0
        Else
            intCD = 11 - intAmari
            lblFormula.Text &= "11-" & intAmari & "=" & intCD & vbCrLf
        End If
        lblCD.Text = intCD
        lblResult.Text = intAmari
        lblFormula.Text &= "モジュラス11 ウエイト2-7 一括集計で計算しました。" & vbCrLf
        lblFormula.Text &= "あまりが0または1になる場合「0」が検査用数字になります。" & vbCrLf
        sbrStatus.Text = "マイナンバー(個人番号)の検査用数字は12桁の末尾の1桁です。"
    End Sub

    ''' <summary>
    ''' Check digit for the 12 base digits of a corporate number; the result belongs in front of
    ''' them. Weights alternate 1, 2 from the right, starting with 1, and the products are summed
    ''' whole. The check digit is 9 minus the sum mod 9, so it lies from 1 to 9. Example
    ''' "123456789012": the sum is 74, 74 mod 9=2, so the check digit is 7.
    ''' </summary>
    Private Sub MyNumberHojin()
        Dim intCounter As Integer
        Dim intWeight As Integer
        Dim strMyNumberSeki As String, strMyNumberSouwa As String

        If Len(txtString.Text) <> 12 Then
            sbrStatus.Text = "▲法人番号は12桁で入力してください(先頭の1桁は検査用数字です)。"
            Exit Sub
        End If

        intSouwa = 0
        intWeight = 0
        lblFormula.Text = String.Empty
        For intCounter = 12 To 1 Step -1
            intWeight = intWeight + 1
            If IsNumeric(Mid$(txtString.Text, intCounter, 1)) Then
                ' intWeight counts positions from the right from 1, and intWeight Mod 2 is nonzero
                ' at odd positions, which take weight 1; even positions take 2.
                If intWeight Mod 2 Then
                    intJousu = 1
                Else
                    intJousu = 2
                End If
            Else
                sbrStatus.Text = "▲法人番号は数字で入力してください。"
                Exit Sub
            End If

            intSouwa = intSouwa + CInt(Mid$(txtString.Text, intCounter, 1)) * intJousu
            strMyNumberSeki &= "(" & Mid$(txtString.Text, intCounter, 1) & "*" & intJousu & ")+"
            strMyNumberSouwa &= CInt(Mid$(txtString.Text, intCounter, 1)) * intJousu & "+"
        Next intCounter
        If strMyNumberSeki <> String.Empty Then
            lblFormula.Text = Microsoft.VisualBasic.Left(strMyNumberSeki, Len(strMyNumberSeki) - 1) & "->" & vbCrLf
        End If
        If strMyNumberSouwa <> String.Empty Then
            lblFormula.Text &= Microsoft.VisualBasic.Left(strMyNumberSouwa, Len(strMyNumberSouwa) - 1) & _
                "=" & intSouwa & vbCrLf
        End If
        intAmari = intSouwa Mod 9
        intCD = 9 - intAmari
        lblCD.Text = intCD
        lblResult.Text = intAmari
        lblFormula.Text &= intSouwa & "/9=" & (intSouwa \ 9) & " R" & lblResult.Text & vbCrLf & _
            "9-" & intAmari & "=" & lblCD.Text & vbCrLf
        sbrStatus.Text = "マイナンバー(法人番号)の検査用数字は13桁の先頭の1桁です。"
    End Sub

    ''' <summary>
    ''' Computes the last digit of a card number entered without it. Starting with the rightmost
    ''' entered digit, every second digit is doubled, and a double above 9 adds its two digits. The
    ''' check digit is 10 minus the sum mod 10, with 10 becoming 0. The prefix tests only choose the
    ''' status text. Example "7992739871": the doubled digits give 2+7+6+4+9=28, the rest give 39,
    ''' 67 mod 10=7, so the check digit is 3.
    ''' </summary>
    Private Sub CreditCard()
        Dim intCounter As Integer
        Dim AmariSeki As String, BulkAmariSouwa As String
        Dim intSubSeki As Integer

        ' The unrecognised message is the default. A prefix test below can replace it with a brand
        ' and the full length, which is the entered length plus one, or with its own unrecognised
        ' code. The prefixes do not overlap, so at most one test applies.
        sbrStatus.Text = "▲クレジットカード番号として認識できません。結果は保証されません。(0)"
        txtString.Text = Trim(txtString.Text)

        If Microsoft.VisualBasic.Left(txtString.Text, 2) = "36" Then
            If Len(txtString.Text) = 13 Then
                sbrStatus.Text = "Diners Club(" & Len(txtString.Text) + 1 & "桁)"
            Else
                sbrStatus.Text = "▲クレジットカード番号として認識できません。結果は保証されません。(D)"
            End If
        End If
        If Microsoft.VisualBasic.Left(txtString.Text, 2) = "34" Or _
            Microsoft.VisualBasic.Left(txtString.Text, 2) = "37" Then
            If Len(txtString.Text) = 14 Then
                sbrStatus.Text = "AMEX(" & Len(txtString.Text) + 1 & "桁)"
            Else
                sbrStatus.Text = "▲クレジットカード番号として認識できません。結果は保証されません。(3)"
            End If
        End If
        If Microsoft.VisualBasic.Left(txtString.Text, 2) = "35" Then
            If Len(txtString.Text) = 15 Then
                sbrStatus.Text = "JCB(" & Len(txtString.Text) + 1 & "桁)"
            Else
                sbrStatus.Text = "▲クレジットカード番号として認識できません。結果は保証されません。(J)"
            End If
        End If
        If Microsoft.VisualBasic.Left(txtString.Text, 1) = "4" Then
            If Len(txtString.Text) = 12 Or Len(txtString.Text) = 15 Then
                sbrStatus.Text = "Visa(" & Len(txtString.Text) + 1 & "桁)"
            Else
                sbrStatus.Text = "▲クレジットカード番号として認識できません。結果は保証されません。(4)"
            End If
        End If
        If Microsoft.VisualBasic.Left(txtString.Text, 1) = "5" Then
            If Len(txtString.Text) = 15 Then
                sbrStatus.Text = "MasterCard(" & Len(txtString.Text) + 1 & "桁)"
            Else
                sbrStatus.Text = "▲クレジットカード番号として認識できません。結果は保証されません。(5)"
            End If
        End If
        If Microsoft.VisualBasic.Left(txtString.Text, 4) = "6011" Or _
            Microsoft.VisualBasic.Left(txtString.Text, 2) = "65" Then
            If Len(txtString.Text) = 15 Then
                sbrStatus.Text = "Discover(" & Len(txtString.Text) + 1 & "桁)"
            Else
                sbrStatus.Text = "▲クレジットカード番号として認識できません。結果は保証されません。(6)"
            End If
        End If

        ' intSubSeki is 0 for an odd entered length and 2 for an even one. Added to intCounter Mod
        ' 2, it yields 1 or 2 exactly at the positions to double: odd positions for an odd length
        ' and even positions for an even one. Either way the rightmost entered digit is doubled.
        ' Example: length 15, position 15 gives 1+0; length 10, position 10 gives 0+2.
        intSubSeki = 2 * ((Len(txtString.Text) + 1) Mod 2)
        intSouwa = 0
        lblFormula.Text = String.Empty
        AmariSeki = String.Empty
        BulkAmariSouwa = String.Empty
        ' Positions are numbered from the left, but the loop walks from the right, so the formula
        ' lists terms from the rightmost digit. Which digits are doubled depends only on position
        ' parity, not on loop order.
        For intCounter = Len(txtString.Text) To 1 Step -1
            If IsNumeric(Mid$(txtString.Text, intCounter, 1)) Then
                Select Case (intCounter Mod 2) + intSubSeki
                    Case 0, 3
                        intSouwa = intSouwa + CInt(Mid$(txtString.Text, intCounter, 1))
                        AmariSeki &= "(" & Mid$(txtString.Text, intCounter, 1) & ")+"
                        '一括集計
                        BulkAmariSouwa &= Mid$(txtString.Text, intCounter, 1) & "+"
                    Case 1, 2
                        intSeki = CInt(Mid$(txtString.Text, intCounter, 1)) * 2
                        AmariSeki &= "(" & Mid$(txtString.Text, intCounter, 1) & "*2)+"
                        ' A doubled digit is at most 18, so tens plus units is its digit sum; e.g.
                        ' 8 doubles to 16, which adds 1+6=7.
                        If intSeki > 9 Then
                            intSouwa = intSouwa + (intSeki \ 10 + intSeki Mod 10)
                            BulkAmariSouwa &= "(" & intSeki \ 10 & "+" & intSeki Mod 10 & ")+"
                        Else
                            intSouwa = intSouwa + intSeki
                            BulkAmariSouwa &= "(" & intSeki & ")+"
                        End If
                End Select
            Else
                sbrStatus.Text = "▲数字以外の文字が入力されました。"
                Exit Sub
            End If
        Next intCounter
        If AmariSeki <> String.Empty Then
            lblFormula.Text = Microsoft.VisualBasic.Left(AmariSeki, Len(AmariSeki) - 1) & "->" & vbCrLf
        End If
        If BulkAmariSouwa <> String.Empty Then
            lblFormula.Text &= Microsoft.VisualBasic.Left(BulkAmariSouwa, Len(BulkAmariSouwa) - 1) & _
                "=" & intSouwa & vbCrLf
        End If
        intAmari = intSouwa Mod 10
        intCD = 10 - intAmari
        lblFormula.Text &= intSouwa & "/10=" & (intSouwa \ 10) & " R" & intAmari & vbCrLf & _
                           "10-" & intAmari & "=" & intCD
        ' Ten minus a zero remainder gives 10, which becomes check digit 0 and is marked "->0" in
        ' the formula.
        If intCD > 9 Then
            intCD = 0
            lblFormula.Text &= "->0"
        End If
        lblFormula.Text &= vbCrLf
        lblCD.Text = intCD
        lblResult.Text = intAmari
    End Sub

    ''' <summary>
    ''' Verifies a modulus 101 check pair. The first 11 digits are weighted 13 down to 3 from the
    ''' left and summed mod 101, and 101 minus the remainder is the expected value, always shown in
    ''' lblCD. Characters 12 and 13, if present, are compared with it. Example "00000000001": only
    ''' 1*3=3 counts, giving remainder 3 and expected value 98, so 0000000000198 shows OK.
    ''' Characters after the eleventh are not checked for digits.
    ''' </summary>
    Private Sub OricoCard()
        Dim intCounter As Integer, intWeight As Integer
        Dim strOricoSeki As String, strOricoSouwa As String
        Dim strOricoDesc As String

        txtString.Text = Trim(StrConv(txtString.Text, vbUpperCase))
        If Len(txtString.Text) < 11 Then
            sbrStatus.Text = "▲11桁以上の数字を入力してください。"
            Exit Sub
        End If

        ' intWeight drops by one after each character, so character 1 gets 13 and character 11
        ' gets 3.
        intWeight = 13
        intSouwa = 0
        lblFormula.Text = String.Empty
        For intCounter = 1 To 11
            If IsNumeric(Mid$(txtString.Text, intCounter, 1)) Then
                intNum = Mid$(txtString.Text, intCounter, 1)
            Else
                sbrStatus.Text = "▲符号に数字以外の文字が入力されています。"
                Exit Sub
            End If
            intSeki = intNum * intWeight
            intSouwa = intSouwa + intSeki

            strOricoSeki &= "(" & intNum & "*" & intWeight & ")"
            strOricoSouwa &= intSeki
            If intCounter < 11 Then
                strOricoSeki &= "+"
                strOricoSouwa &= "+"
            Else
                strOricoSeki &= "="
                strOricoSouwa &= "=" & intSouwa
            End If
            intWeight = intWeight - 1
        Next intCounter

        intShou = intSouwa \ 101
        intAmari = intSouwa Mod 101
        intCD = 101 - intAmari
        strOricoDesc = intSouwa & "/101=" & intShou & " R" & intAmari & " 101-" & intAmari & "=" & intCD

        lblCD.Text = intCD
        ' With at least 13 characters, characters 12 and 13 are compared as text with the computed
        ' value written in two digits (5 as 05, and 101, which is 0 in mod 101, as 00); with
        ' fewer, "-" is shown.
        If Len(txtString.Text) >= 13 Then
            If Mid$(txtString.Text, 12, 2) = Format(intCD Mod 101, "00") Then
                lblResult.Text = "OK"
            Else
                lblResult.Text = "NG"
            End If
        Else
            lblResult.Text = "-"
        End If

        lblFormula.Text = strOricoSeki & vbCrLf & strOricoSouwa & vbCrLf & strOricoDesc
        sbrStatus.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Verifies a 16-digit number. Weights 1, 2, 3 repeat from the left, and each product, at most
    ''' 27, adds its tens and units digits. The sum mod 10 is shown in lblCD, with OK only for 0.
    ''' Only the first 16 characters are read, and shorter input is refused. Example: 9 at position
    ''' 3 gives 9*3=27, which adds 2+7=9.
    ''' </summary>
    Private Sub YoumeCard()
        Dim intCounter As Integer, SeisuuKousuu As Integer, amari As Integer
        Dim strYoumeSeki As String, strYoumeSouwa As String, strYoumeKarisan As String

        txtString.Text = Trim(StrConv(txtString.Text, vbUpperCase))
        If Len(txtString.Text) < 16 Then
            sbrStatus.Text = "▲16桁の数字を入力してください。"
            Exit Sub
        End If

        intSouwa = 0
        lblFormula.Text = String.Empty
        For intCounter = 1 To 16
            If IsNumeric(Mid$(txtString.Text, intCounter, 1)) Then
                intNum = Mid$(txtString.Text, intCounter, 1)
            Else
                sbrStatus.Text = "▲符号に数字以外の文字が入力されています。"
                Exit Sub
            End If
            intJousu = ((intCounter - 1) Mod 3) + 1
            intSeki = intNum * intJousu
            amari = intSeki Mod 10
            SeisuuKousuu = intSeki \ 10
            intSouwa = intSouwa + SeisuuKousuu + amari
            strYoumeSeki &= "(" & intNum & "*" & intJousu & ")"
            ' Format "00" pads products under 10, so Left and Right below always find a tens and a
            ' units digit; 8 shows as 08 and splits into 0+8.
            strYoumeSouwa &= Format(intSeki, "00")
            strYoumeKarisan &= "(" & Microsoft.VisualBasic.Left(Format(intSeki, "00"), 1) & "+" & Microsoft.VisualBasic.Right(Format(intSeki, "00"), 1) & ")"
            If intCounter < 16 Then
                strYoumeSeki &= ","
                strYoumeSouwa &= ","
                strYoumeKarisan &= "+"
            Else
                strYoumeKarisan &= "=" & intSouwa
            End If
        Next intCounter

        ' The remainder itself is the result, with no subtraction: the number passes only when the
        ' digit sum is a multiple of 10.
        intShou = intSouwa \ 10
        intAmari = intSouwa Mod 10
        lblCD.Text = intAmari
        If intAmari = 0 Then
            lblResult.Text = "OK"
        Else
            lblResult.Text = "NG"
        End If
        lblFormula.Text = strYoumeSeki & vbCrLf & strYoumeSouwa & vbCrLf & strYoumeKarisan & vbCrLf & _
            intSouwa & "/10=" & intShou & " R" & intAmari
        sbrStatus.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Verifies a number using only characters 6 to 15. Each takes a weight from -1, 3 and 7 in
    ''' turn, and the units digit of each product is added. The sum mod 10 goes to lblCD, and only 0
    ''' shows OK. Input under 15 characters is refused, and characters 1 to 5 and any after 15 are
    ''' not read. VB's Mod keeps the sign, so 7 at character 6 gives -7 Mod 10 = -7.
    ''' </summary>
    Private Sub McCard()
        Dim intCounter As Integer, amari As Integer
        Dim strMacardSeki As String, strMacardSouwa As String, strMacardJukou3 As String

        txtString.Text = Trim(StrConv(txtString.Text, vbUpperCase))
        If Len(txtString.Text) < 15 Then
            sbrStatus.Text = "▲15桁以上の数字を入力してください。"
            Exit Sub
        End If

        intSouwa = 0
        lblFormula.Text = String.Empty
        For intCounter = 6 To 15
            If IsNumeric(Mid$(txtString.Text, intCounter, 1)) Then
                intNum = Mid$(txtString.Text, intCounter, 1)
            Else
                sbrStatus.Text = "▲符号に数字以外の文字が入力されています。"
                Exit Sub
            End If
            ' ((intCounter-6) Mod 3)+1 cycles 1, 2, 3 from character 6. Characters 6, 9, 12 and 15
            ' take -1, characters 7, 10 and 13 take 3, and characters 8, 11 and 14 take 7.
            Select Case ((intCounter - 5 - 1) Mod 3) + 1
                Case 1 : intJousu = -1
                Case 2 : intJousu = 3
                Case 3 : intJousu = 7
            End Select
            intSeki = intNum * intJousu
            amari = intSeki Mod 10
            intSouwa = intSouwa + amari
            strMacardSeki &= "(" & intNum & "*" & intJousu & ")"
            strMacardJukou3 &= "(" & intSeki & ")"
            strMacardSouwa &= "(" & amari & ")"
            If intCounter < 15 Then
                strMacardSeki &= ","
                strMacardJukou3 &= ","
                strMacardSouwa &= "+"
            Else
                strMacardSouwa &= "=" & intSouwa
            End If
        Next intCounter

        intShou = intSouwa \ 10
        intAmari = intSouwa Mod 10
        lblCD.Text = intAmari
        If intAmari = 0 Then
            lblResult.Text = "OK"
        Else
            lblResult.Text = "NG"
        End If

        lblFormula.Text = strMacardSeki & vbCrLf & strMacardJukou3 & vbCrLf & strMacardSouwa & vbCrLf & _
            intSouwa & "/10=" & intShou & " R" & intAmari
        sbrStatus.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Resets the input and outputs and restores the default status hint; Load calls it directly to
    ''' set up the initial state.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        txtString.Clear()
        lblCD.Text = String.Empty
        lblResult.Text = String.Empty
        lblFormula.Text = String.Empty
        sbrStatus.Text = "[F1] バージョン情報"
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Configures the form for the chosen scheme: result captions, whether txtWeight and the
    ''' aggregation options can be edited, and the preset weight or divisor text. Fixed schemes
    ''' preset their weights (2-9, 2-7, 3, or 2 with split aggregation) and lock the box. Plain
    ''' MODULAS11 and MODULAS10 unlock and blank it, so the routines fill in 2-9 or 3. For DR_DSR
    ''' and the card checks, txtWeight only displays a divisor the routines do not read.
    ''' </summary>
    Private Sub cbxMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxMethod.SelectedIndexChanged
        Select Case cbxMethod.SelectedItem.ToString
            Case MODULAS11_RALTANO
                lblCdCaption.Text = "CD"
                lblResultCaption.Text = "剰余"
                txtWeight.Enabled = False
                lblWeight.Enabled = True
                lblWeight.Text = "ウエイト(&W)"
                txtWeight.Text = "2-9"
                lblString.Enabled = True
                txtString.Enabled = True
                lblDigit.Enabled = True
                optBulkAggregate.Checked = True
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = BackColor
            Case MODULAS10_ZENVEREL_POLICY
                lblCdCaption.Text = "CD"
                lblResultCaption.Text = "剰余"
                txtWeight.Enabled = False
                lblWeight.Enabled = True
                lblWeight.Text = "ウエイト(&W)"
                txtWeight.Text = "2"
                lblString.Enabled = True
                txtString.Enabled = True
                lblDigit.Enabled = True
                optBulkAggregate.Checked = False
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = True
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = BackColor
            Case MODULAS11_PRODCD
                lblCdCaption.Text = "CD"
                lblResultCaption.Text = "剰余"
                txtWeight.Enabled = False
                lblWeight.Enabled = True
                lblWeight.Text = "ウエイト(&W)"
                txtWeight.Text = "2-7"
                lblString.Enabled = True
                txtString.Enabled = True
                lblDigit.Enabled = True
                optBulkAggregate.Checked = True
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = BackColor
            Case MODULAS10_BOSHUNIN_ID
                lblCdCaption.Text = "CD"
                lblResultCaption.Text = "剰余"
                txtWeight.Enabled = False
                lblWeight.Enabled = True
                lblWeight.Text = "ウエイト(&W)"
                txtWeight.Text = "3"
                lblString.Enabled = True
                txtString.Enabled = True
                lblDigit.Enabled = True
                optBulkAggregate.Checked = True
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = BackColor
            Case DANTAI_ID
                lblCdCaption.Text = "CD"
                lblResultCaption.Text = "剰余"
                txtWeight.Enabled = False
                lblWeight.Enabled = False
                lblWeight.Text = "ウエイト(&W)"
                txtWeight.Text = String.Empty
                lblString.Enabled = True
                txtString.Enabled = True
                lblDigit.Enabled = True
                optBulkAggregate.Checked = False
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = BackColor
            Case DANTAI_DATA_ID
                lblCdCaption.Text = "CD"
                lblResultCaption.Text = "剰余"
                txtWeight.Enabled = False
                lblWeight.Enabled = False
                lblWeight.Text = "ウエイト(&W)"
                txtWeight.Text = String.Empty
                lblString.Enabled = True
                txtString.Enabled = True
                lblDigit.Enabled = True
                optBulkAggregate.Checked = False
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = BackColor
            Case MODULAS11_DORTENO
                lblCdCaption.Text = "CD"
                lblResultCaption.Text = "剰余"
                txtWeight.Enabled = False
                lblWeight.Enabled = True
                lblWeight.Text = "ウエイト(&W)"
                txtWeight.Text = "2-9"
                lblString.Enabled = True
                txtString.Enabled = True
                lblDigit.Enabled = True
                optBulkAggregate.Checked = True
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = BackColor
            ' The separator disables txtString and blanks the remainder caption; cmdEnter_Click
            ' still refuses it if Enter is pressed.
            Case SEPARATE_LINE
                lblCdCaption.Text = "CD"
                lblResultCaption.Text = String.Empty
                txtWeight.Enabled = False
                lblWeight.Enabled = False
                lblWeight.Text = "ウエイト(&W)"
                txtWeight.Text = String.Empty
                lblString.Enabled = False
                txtString.Enabled = False
                lblDigit.Enabled = False
                optBulkAggregate.Checked = False
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = BackColor
            Case MODULAS11
                lblCdCaption.Text = "CD"
                lblResultCaption.Text = "剰余"
                txtWeight.Enabled = True
                lblWeight.Enabled = True
                lblWeight.Text = "ウエイト(&W)"
                txtWeight.Text = String.Empty
                lblString.Enabled = True
                txtString.Enabled = True
                lblDigit.Enabled = True
                optBulkAggregate.Checked = True
                optBulkAggregate.Enabled = True
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = True
                pnlResult.BackColor = BackColor
            Case MODULAS10
                lblCdCaption.Text = "CD"
                lblResultCaption.Text = "剰余"
                txtWeight.Enabled = True
                lblWeight.Enabled = True
                lblWeight.Text = "ウエイト(&W)"
                txtWeight.Text = String.Empty
                lblString.Enabled = True
                txtString.Enabled = True
                lblDigit.Enabled = True
                optBulkAggregate.Checked = True
                optBulkAggregate.Enabled = True
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = True
                pnlResult.BackColor = BackColor
            Case MODULAS16
                lblCdCaption.Text = "CD"
                lblResultCaption.Text = "剰余"
                txtWeight.Enabled = False
                lblWeight.Enabled = False
                lblWeight.Text = "ウエイト(&W)"
                txtWeight.Text = String.Empty
                lblString.Enabled = True
                txtString.Enabled = True
                lblDigit.Enabled = True
                optBulkAggregate.Checked = False
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = BackColor
            Case MODULAS43
                lblCdCaption.Text = "CD"
                lblResultCaption.Text = "剰余"
                txtWeight.Enabled = False
                lblWeight.Enabled = False
                lblWeight.Text = "ウエイト(&W)"
                txtWeight.Text = String.Empty
                lblString.Enabled = True
                txtString.Enabled = True
                lblDigit.Enabled = True
                optBulkAggregate.Checked = False
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = BackColor
            Case DR_DSR_7
                lblCdCaption.Text = "7DSR"
                lblResultCaption.Text = "7DR"
                txtWeight.Enabled = False
                lblWeight.Enabled = False
                lblWeight.Text = "除数"
                txtWeight.Text = "7"
                lblString.Enabled = True
                txtString.Enabled = True
                lblDigit.Enabled = True
                optBulkAggregate.Checked = False
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                ' DR_DSR produces two check values, so pnlResult takes pnlCd's colour to mark
                ' lblResult as an answer too; the OK/NG card checks do the same.
                pnlResult.BackColor = pnlCd.BackColor
            Case DR_DSR_9
                lblCdCaption.Text = "9DSR"
                lblResultCaption.Text = "9DR"
                txtWeight.Enabled = False
                lblWeight.Enabled = False
                lblWeight.Text = "除数"
                txtWeight.Text = "9"
                lblString.Enabled = True
                txtString.Enabled = True
                lblDigit.Enabled = True
                optBulkAggregate.Checked = False
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = pnlCd.BackColor
            Case MY_NUMBER_KOJIN
                lblCdCaption.Text = "CD"
                lblResultCaption.Text = "剰余"
                txtWeight.Enabled = False
                lblWeight.Enabled = False
                lblWeight.Text = "ウエイト(&W)"
                txtWeight.Text = String.Empty
                lblString.Enabled = True
                txtString.Enabled = True
                lblDigit.Enabled = True
                optBulkAggregate.Checked = False
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = BackColor
            Case MY_NUMBER_HOJIN
                lblCdCaption.Text = "CD"
                lblResultCaption.Text = "剰余"
                txtWeight.Enabled = False
                lblWeight.Enabled = False
                lblWeight.Text = "ウエイト(&W)"
                txtWeight.Text = String.Empty
                lblString.Enabled = True
                txtString.Enabled = True
                lblDigit.Enabled = True
                optBulkAggregate.Checked = False
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = BackColor
            Case CREDIT_CARD
                lblCdCaption.Text = "CD"
                lblResultCaption.Text = "剰余"
                txtWeight.Enabled = False
                lblWeight.Enabled = False
                lblWeight.Text = "ウエイト(&W)"
                txtWeight.Text = String.Empty
                lblString.Enabled = True
                txtString.Enabled = True
                lblDigit.Enabled = True
                optBulkAggregate.Checked = False
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = BackColor
            Case MODULAS11_KC
                lblCdCaption.Text = "CD"
                lblResultCaption.Text = "剰余"
                txtWeight.Enabled = False
                lblWeight.Enabled = True
                lblWeight.Text = "ウエイト(&W)"
                txtWeight.Text = "2-9"
                lblString.Enabled = True
                txtString.Enabled = True
                ' MODULAS11_KC runs CDMDL11 with weights 2-9 and bulk aggregation. It prefills
                ' txtString with a fixed prefix and puts the caret after it, so only the rest
                ' needs typing.
                txtString.Text = "00000725"
                txtString.SelectionStart = Len(txtString.Text)
                lblDigit.Enabled = True
                optBulkAggregate.Checked = True
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = BackColor
            Case ORICO_CARD
                lblCdCaption.Text = "CD"
                lblResultCaption.Text = "結果"
                txtWeight.Enabled = False
                lblWeight.Enabled = False
                lblWeight.Text = "除数"
                txtWeight.Text = "101"
                lblString.Enabled = True
                txtString.Enabled = True
                ' The same prefill and caret placement apply here and in the next entry; the last
                ' card entry only moves the caret and keeps the current text.
                txtString.Text = "041535"
                txtString.SelectionStart = Len(txtString.Text)
                lblDigit.Enabled = True
                optBulkAggregate.Checked = False
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = pnlCd.BackColor
            Case YOUME_CARD
                lblCdCaption.Text = "剰余"
                lblResultCaption.Text = "結果"
                txtWeight.Enabled = False
                lblWeight.Enabled = False
                lblWeight.Text = "除数"
                txtWeight.Text = "10"
                lblString.Enabled = True
                txtString.Enabled = True
                txtString.Text = "0001"
                txtString.SelectionStart = Len(txtString.Text)
                lblDigit.Enabled = True
                optBulkAggregate.Checked = False
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = pnlCd.BackColor
            Case MC_CARD
                lblCdCaption.Text = "剰余"
                lblResultCaption.Text = "結果"
                txtWeight.Enabled = False
                lblWeight.Enabled = False
                lblWeight.Text = "除数"
                txtWeight.Text = "10"
                lblString.Enabled = True
                txtString.Enabled = True
                txtString.SelectionStart = Len(txtString.Text)
                lblDigit.Enabled = True
                optBulkAggregate.Checked = False
                optBulkAggregate.Enabled = False
                optSplitAggregate.Checked = False
                optSplitAggregate.Enabled = False
                pnlResult.BackColor = pnlCd.BackColor
        End Select
        ' Setting the option buttons' Checked values above can raise their CheckedChanged events,
        ' which call cmdEnter_Click. Clearing the outputs and status here removes whatever that
        ' produced, so a change of scheme always ends with empty results. After an arrow-key move
        ' focus stays on the list for further browsing; otherwise it goes to txtString, and the
        ' flag is reset once used.
        lblCD.Text = String.Empty
        lblResult.Text = String.Empty
        lblFormula.Text = String.Empty
        sbrStatus.Text = "[F1] バージョン情報"
        If blnArrowKeyPressed Then
            cbxMethod.Focus()
            blnArrowKeyPressed = False
        Else
            txtString.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shows the current length as a digit count; Update repaints the label at once instead of
    ''' waiting for the next paint cycle.
    ''' </summary>
    Private Sub txtString_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtString.TextChanged
        lblDigit.Text = Len(txtString.Text) & "桁"
        lblDigit.Update()
    End Sub

    ''' <summary>
    ''' Clipboard.SetText rejects an empty string, hence the early exit. Copying also needs the
    ''' label visible, which happens only in the tall form.
    ''' </summary>
    Private Sub lblFormula_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFormula.Click
        If lblFormula.Text = String.Empty Then
            Exit Sub
        End If
        If lblFormula.Visible Then
            Windows.Forms.Clipboard.Clear()

            Windows.Forms.Clipboard.SetText(lblFormula.Text)
        End If
    End Sub

    ''' <summary>
    ''' Either option changing reruns the calculation with the current input, so switching between
    ''' bulk and split updates the results at once; with an empty txtString it only shows the input
    ''' prompt.
    ''' </summary>
    Private Sub optBulkAggregate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBulkAggregate.CheckedChanged
        cmdEnter_Click(sender, e)
    End Sub

    Private Sub optSplitAggregate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSplitAggregate.CheckedChanged
        cmdEnter_Click(sender, e)
    End Sub
End Class
