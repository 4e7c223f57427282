''' <summary>
''' Drives the calculator form's keypad through Click and checks the entry box, the operator label
''' and the status label. Each test gets a new form from the field, so the entry starts empty. Only
''' subtraction of same-signed numbers goes through, and every other operation raises a message box
''' captioned Trial Version, which Messages closes and reports.
''' </summary>
Public Class CalcViewTests
    Private ReadOnly Calc As New CopiousDigitus

    <Fact>
    Public Sub KeypadEditsTheEntry()
        ' The second decimal point is ignored, so the entry stays 12.5.
        Click(Calc.btnOne, Calc.btnTwo, Calc.btnDecimal, Calc.btnFive, Calc.btnDecimal)
        Assert.Equal("12.5", Calc.txtResult.Text)
        Click(Calc.btnPlusMinus)
        Assert.Equal("-12.5", Calc.txtResult.Text)
        Click(Calc.btnBKSP)
        Assert.Equal("-12.", Calc.txtResult.Text)
        ' "-1", then the lone "-" is cleared, then an empty entry stays empty.
        Click(Calc.btnBKSP, Calc.btnBKSP, Calc.btnBKSP, Calc.btnBKSP)
        Assert.Equal("", Calc.txtResult.Text)

        ' CE clears only the entry: 3 - 4 CE 6 = is 3 - 6.
        Click(Calc.btnThree, Calc.btnMinus, Calc.btnFour, Calc.btnClearEntry)
        Assert.Equal("", Calc.txtResult.Text)
        ' With 4 cleared, 6 becomes the right operand of the pending subtraction from 3.
        Click(Calc.btnSix, Calc.btnEqual)
        Assert.Equal("-3", Calc.txtResult.Text)

        ' C drops the pending operator as well, so the 2 = that follows just shows 2.
        Click(Calc.btnNine, Calc.btnMinus, Calc.btnClear)
        Assert.Equal("", Calc.txtResult.Text)
        Assert.Equal("", Calc.lblOper.Text)
        Click(Calc.btnTwo, Calc.btnEqual)
        Assert.Equal("2", Calc.txtResult.Text)
    End Sub

    <Fact>
    Public Sub SubtractsAndCountsDigits()
        Click(Calc.btnNine, Calc.btnEight, Calc.btnSeven, Calc.btnMinus)
        Assert.Equal("-", Calc.lblOper.Text)
        Click(Calc.btnOne, Calc.btnTwo, Calc.btnThree, Calc.btnFour, Calc.btnFive, Calc.btnEqual)
        ' 987 - 12345 = -11358, and the status counts five digits, leaving the sign out.
        Assert.Equal("-11358", Calc.txtResult.Text)
        Assert.Equal("5 digits", Calc.lblStatus.Text)
    End Sub

    <Fact>
    Public Sub OperatorsChainOnTheResult()
        ' The second minus first finishes 10 - 3 and shows 7, which becomes the next left operand.
        Click(Calc.btnOne, Calc.btnZero, Calc.btnMinus, Calc.btnThree, Calc.btnMinus)
        Assert.Equal("7", Calc.txtResult.Text)
        Click(Calc.btnTwo, Calc.btnEqual)
        Assert.Equal("5", Calc.txtResult.Text)
        ' After "=" an operator takes the result up again, while a digit starts a new number.
        Click(Calc.btnMinus, Calc.btnSix, Calc.btnEqual)
        Assert.Equal("-1", Calc.txtResult.Text)
        Click(Calc.btnFour)
        Assert.Equal("4", Calc.txtResult.Text)
    End Sub

    <Fact>
    Public Sub TrialAllowsOnlySubtraction()
        For Each Oper As Button In New Button() {Calc.btnAdd, Calc.btnMultiply, Calc.btnDivide, Calc.btnExponent}
            Click(Calc.btnTwo)
            ' The operator is refused and the entry cleared, so the next 2 in the loop starts
            ' fresh.
            Assert.Equal("Trial Version;", Messages(Sub() Click(Oper)))
            Assert.Equal("", Calc.txtResult.Text)
        Next
        ' A subtraction across signs would be an addition, so it is refused as well.
        Click(Calc.btnFive, Calc.btnPlusMinus, Calc.btnMinus, Calc.btnThree)
        Assert.Equal("Trial Version;", Messages(Sub() Click(Calc.btnEqual)))
        ' Two negatives subtract: -3 - -5 = 2.
        Click(Calc.btnThree, Calc.btnPlusMinus, Calc.btnMinus, Calc.btnFive, Calc.btnPlusMinus, Calc.btnEqual)
        Assert.Equal("2", Calc.txtResult.Text)
    End Sub
End Class
