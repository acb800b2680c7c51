''' <summary>
''' Drives the window through its keys, buttons and mouse and checks the effects. Esc clears, the
''' close button disposes the form, F8 and a double-click toggle the formula panel by resizing the
''' window, Ctrl+C copies the formula, Ctrl+P prints, F1 opens the version dialog, and the digit
''' label follows the code box. Each test builds its own window, and some run a calculation first so
''' there is something to clear, copy or print.
''' </summary>
Public Class WindowTests

    <Fact> Sub EscClearsCodeAndResults()
        Using f As New TestForm
            f.Calc("モジュラス11", "12")
            f.PressDialogKey(Keys.Escape)
            Assert.Equal("", f.Read("txtString") & f.Read("lblCD") & f.Read("lblResult") & f.Read("lblFormula"))
            Assert.Equal("[F1] バージョン情報", f.Status)
        End Using
    End Sub

    <Fact> Sub CloseButtonClosesTheWindow()
        Dim f As New TestForm
        CType(f.Find("cmdExit"), Button).PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact> Sub F8AndDoubleClickToggleTheFormulaPanel()
        Using f As New TestForm
            ' The window is 200 high with the formula hidden and 290 high with it shown.
            Assert.Equal(200, f.Height)
            Assert.False(f.Find("lblFormula").Visible)
            f.Press(Keys.F8)
            Assert.Equal(290, f.Height)
            Assert.True(f.Find("lblFormula").Visible)
            f.Press(Keys.F8)
            Assert.Equal(200, f.Height)
            f.DoubleClickWindow()
            Assert.Equal(290, f.Height)
        End Using
    End Sub

    <Fact> Sub CtrlCCopiesTheFormula()
        Using f As New TestForm
            f.Calc("モジュラス11", "12")
            Clipboard.Clear()
            f.Press(Keys.Control Or Keys.C)
            ' Copying also opens the formula panel, as the height of 290 shows.
            Assert.Equal(290, f.Height)
            ' 2*2 + 1*3 = 7, remainder 7, 11-7 = 4.
            Assert.Equal("(2*2)+(1*3)->" & vbCrLf & "(4)+(3)=7" & vbCrLf & "7/11=0 R7" & vbCrLf & "11-7=4" & vbCrLf, Clipboard.GetText())
        End Using
    End Sub

    <Fact> Sub CtrlPPrintsTheWindowOnTheDefaultPrinter()
        ' stubs/pdf-printer.sh writes each printed job into this folder.
        Const folder As String = "/tmp/cups-pdf"
        Dim before As Integer = IO.Directory.GetFiles(folder, "*.pdf").Length
        Using f As New TestForm
            f.Calc("モジュラス11", "12")
            f.Press(Keys.Control Or Keys.P)
        End Using
        ' Printing completes outside the test, so the folder is polled every half second for up to
        ' a minute until one new file appears.
        Dim deadline As Date = Now.AddSeconds(60)
        Do While IO.Directory.GetFiles(folder, "*.pdf").Length = before And Now < deadline
            Threading.Thread.Sleep(500)
        Loop
        Assert.Equal(before + 1, IO.Directory.GetFiles(folder, "*.pdf").Length)
    End Sub

    <Fact> Sub F1OpensAndClosesTheVersionDialog()
        Using f As New TestForm
            Dim seen As String = Nothing
            ' Press does not return while the dialog is open, so a timer on the same message loop
            ' reads the labels and clicks OK to let it return.
            Using t As New Timer With {.Interval = 200}
                AddHandler t.Tick, Sub()
                                       Dim about As frmAbout = Application.OpenForms.OfType(Of frmAbout).FirstOrDefault
                                       If about Is Nothing Then Exit Sub
                                       seen = about.Controls("lblTitle").Text & " " & about.Controls("lblVersion").Text
                                       CType(about.Controls("cmdOK"), Button).PerformClick()
                                   End Sub
                t.Start()
                f.Press(Keys.F1)
            End Using
            Assert.Equal("CDMDL バージョン " & GetType(frmCDMDL).Assembly.GetName.Version.ToString, seen)
            Assert.False(Application.OpenForms.OfType(Of frmAbout).Any)
        End Using
    End Sub

    <Fact> Sub DigitCountFollowsEachKeystroke()
        Using f As New TestForm
            For Each typed In {"1", "12", "123"}
                ' Setting Text raises the change event, so the count updates without a key press.
                f.Find("txtString").Text = typed
                Assert.Equal(typed.Length & "桁", f.Read("lblDigit"))
            Next
        End Using
    End Sub
End Class
