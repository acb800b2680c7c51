<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The real main window, shown, with the keys and controls a user reaches.</summary>
Friend Class TestForm
    Inherits frmCDMDL

    ''' <summary>mode names a start-mode flag (LANVORA_MODE etc.), set as the command line would.</summary>
    Public Sub New(Optional ByVal mode As String = Nothing)
        If mode IsNot Nothing Then
            GetType(frmCDMDL).GetField(mode, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Me, True)
        End If
        Show()
    End Sub

    Public Function Find(ByVal name As String) As Control
        Return Controls.Find(name, True)(0)
    End Function

    Public Function Read(ByVal name As String) As String
        Return Find(name).Text
    End Function

    Public ReadOnly Property Status As String
        Get
            Return CType(Find("StatusStrip1"), StatusStrip).Items("sbrStatus").Text
        End Get
    End Property

    Public ReadOnly Property Methods As String()
        Get
            Return CType(Find("cbxMethod"), ComboBox).Items.Cast(Of String).ToArray
        End Get
    End Property

    ''' <summary>Chooses the method (when given), types the weight (when given) and the code, presses 計算; returns the CD box.</summary>
    Public Function Calc(ByVal method As String, ByVal code As String, Optional ByVal weight As String = Nothing) As String
        If method IsNot Nothing Then CType(Find("cbxMethod"), ComboBox).SelectedItem = method
        If weight IsNot Nothing Then Find("txtWeight").Text = weight
        Find("txtString").Text = code
        CType(Find("cmdEnter"), Button).PerformClick()
        Return Read("lblCD")
    End Function

    ''' <summary>Each code, in the method chosen, shows no check digit and the refusal that follows it.</summary>
    Public Sub AssertRefused(ByVal ParamArray codeThenStatus As String())
        For i As Integer = 0 To codeThenStatus.Length - 1 Step 2
            Assert.Equal("", Calc(Nothing, codeThenStatus(i)))
            Assert.Equal(codeThenStatus(i + 1), Status)
        Next
    End Sub

    Public Sub Press(ByVal key As Keys)
        OnKeyDown(New KeyEventArgs(key))
    End Sub

    Public Sub DoubleClickWindow()
        OnDoubleClick(EventArgs.Empty)
    End Sub

    Public Sub PressDialogKey(ByVal key As Keys)
        ProcessDialogKey(key)
    End Sub
End Class
