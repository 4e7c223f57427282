''' <summary>
''' Exercises the typed operands: the two operand text boxes, the command buttons that act on them,
''' the comma option and the divide cutoff box. Result fills both boxes, clicks one button and
''' returns the result box's text.
''' </summary>
Public Class TypeViewTests
    Private ReadOnly Calc As New CopiousDigitus

    Private Function Result(ByVal Left As String, ByVal Right As String, ByVal Oper As Button) As String
        Calc.txtLOperand.Text = Left
        Calc.txtROperand.Text = Right
        Click(Oper)
        Return Calc.txtTextResult.Text
    End Function

    <Fact>
    Public Sub OperandBoxesTakeOnlyNumbers()
        Dim Box As TextBox = Calc.txtLOperand
        Box.Text = "12"
        ' Press returns True when a key passes: digits, backspace and a first decimal point pass,
        ' but letters and spaces do not.
        Assert.True(Press(Box, "7"c))
        Assert.False(Press(Box, "a"c))
        Assert.False(Press(Box, " "c))
        Assert.True(Press(Box, ChrW(8)))
        Assert.True(Press(Box, "."c))
        Box.Text = "12.5"
        Assert.False(Press(Box, "."c))
        ' A minus goes once to the front, wherever the caret is.
        Assert.False(Press(Box, "-"c))
        Assert.Equal("-12.5", Box.Text)
        Assert.False(Press(Box, "-"c))
        Assert.Equal("-12.5", Box.Text)
    End Sub

    <Fact>
    Public Sub MinusSubtracts()
        Calc.chkComma.Checked = True
        Assert.Equal("1,234,566", Result("1234567", "1", Calc.cmdMinus))
        ' 1 - 10^30 = -(10^30 - 1), which is thirty nines grouped by threes, and the commas typed
        ' into the right operand are read past.
        Assert.Equal("-999,999,999,999,999,999,999,999,999,999", Result("1", "1,000,000,000,000,000,000,000,000,000,000", Calc.cmdMinus))
        Calc.chkComma.Checked = False
        Assert.Equal("2", Result("-3", "-5", Calc.cmdMinus))
        Assert.Equal("-2", Result("-5", "-3", Calc.cmdMinus))
        ' The subtraction leaves both operand boxes as they were typed.
        Assert.Equal("-5", Calc.txtLOperand.Text)
        Assert.Equal("-3", Calc.txtROperand.Text)
        ' Mixed signs would add the magnitudes, so the subtraction is refused.
        Assert.Equal("Trial Version;", Messages(Sub() Result("5", "-3", Calc.cmdMinus)))
    End Sub

    <Fact>
    Public Sub GreaterThanCompares()
        Assert.Equal("Is Greater", Result("123456789012345678901234567891", "123456789012345678901234567890", Calc.cmdGreaterThan))
        Assert.Equal("Is NOT Greater", Result("7", "7", Calc.cmdGreaterThan))
    End Sub

    <Fact>
    Public Sub TrialRefusesOtherOperations()
        For Each Oper As Button In New Button() {Calc.cmdAdd, Calc.cmdMultiply, Calc.cmdDivide, Calc.cmdExponent}
            Assert.Equal("Trial Version;", Messages(Sub() Result("6", "3", Oper)))
        Next
    End Sub

    <Fact>
    Public Sub DivDecMaxSetsTheDivideCutoff()
        ' bm is a private field of the form, read by reflection so the test calls the same
        ' BigNumber the form uses.
        Dim Numbers As BigNumber = GetType(CopiousDigitus).GetField("bm", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Calc)
        ' Setting the text alone updates MAX_DIVIDE_CUTOFF, so 2/3 stops after five places.
        Calc.txtDivCutoff.Text = "5"
        Assert.Equal(".66666", Numbers.DivideNumbers("2", "3"))
        ' Val reads the leading number only.
        Calc.txtDivCutoff.Text = "3x"
        Assert.Equal(3, Numbers.MAX_DIVIDE_CUTOFF)
    End Sub
End Class
