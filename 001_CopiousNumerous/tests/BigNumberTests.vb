''' <summary>
''' Checks the string arithmetic of one BigNumber: sums, differences, products, quotients, whole
''' powers, comparison and binary conversion, on operands of up to thirty-one digits. Results are
''' strings, and a value below one has no leading zero, as the .01 and .0025 cases show. The divide
''' test lowers MAX_DIVIDE_CUTOFF on the shared instance, so only the calls after it in that method
''' see five places.
''' </summary>
Public Class BigNumberTests
    Private ReadOnly Numbers As New BigNumber
    ' Thirty digits and more, past what a Decimal holds.
    Private Const Big1 As String = "123456789012345678901234567890.25"
    Private Const Big2 As String = "987654321098765432109876543210.5"

    <Fact>
    Public Sub AddsAndSubtractsWithDecimals()
        ' The fractions line up by place, .25 + .50 = .75, and the thirty-digit integer parts
        ' carry into a thirty-first digit.
        Assert.Equal("1111111110111111111011111111100.75", Numbers.AddNumbers(Big1, Big2))
        Assert.Equal("-864197532086419753208641975320.25", Numbers.SubtractNumbers(Big1, Big2))
        Assert.Equal("864197532086419753208641975320.25", Numbers.SubtractNumbers(Big2, Big1))
        ' Borrows run the whole length.
        Assert.Equal(New String("9"c, 32), Numbers.SubtractNumbers("1" & New String("0"c, 32), "1"))
        ' Equal operands give a bare 0, not an empty string or -0.
        Assert.Equal("0", Numbers.SubtractNumbers("5", "5"))
    End Sub

    <Fact>
    Public Sub MultipliesWithSignsAndDecimals()
        ' One negative operand makes the product negative, and 30 digits times 20 digits give 50.
        Assert.Equal("-12193263113702179522496570642237463801111263526900", Numbers.MultiplyNumbers("-123456789012345678901234567890", "98765432109876543210"))
        ' 15 × 25 = 375, with one plus one decimal places, gives 3.75, made negative because the
        ' signs differ.
        Assert.Equal("-3.75", Numbers.MultiplyNumbers("1.5", "-2.5"))
        ' Fewer digits than decimal places.
        Assert.Equal(".01", Numbers.MultiplyNumbers("0.1", "0.1"))
    End Sub

    <Fact>
    Public Sub DividesUpToTheCutoff()
        Assert.Equal("24691357802469135780246913578", Numbers.DivideNumbers("123456789012345678901234567890", "5"))
        ' -10 / 4 = -2.5: the quotient stops as soon as the remainder is zero.
        Assert.Equal("-2.5", Numbers.DivideNumbers("-10", "4"))
        ' Dividing by zero returns 0 rather than throwing.
        Assert.Equal("0", Numbers.DivideNumbers("10", "0"))
        ' Zero digits after the point, and a dividend with decimals.
        Assert.Equal(".0025", Numbers.DivideNumbers("1", "400"))
        Assert.Equal(".5", Numbers.DivideNumbers("1.5", "3"))
        Dim CutOff As Boolean
        Numbers.MAX_DIVIDE_CUTOFF = 5
        ' 22 / 7 never ends, so it stops after five places, and CutOff, passed by reference,
        ' reports the cut.
        Assert.Equal("3.14285", Numbers.DivideNumbers("22", "7", CutOff))
        Assert.True(CutOff)
    End Sub

    <Fact>
    Public Sub RaisesToWholePowers()
        Assert.Equal("1267650600228229401496703205376", Numbers.RaiseToPower("2", "100"))
        ' 1.5^2 = 2.25, so the decimal places add up across the factors.
        Assert.Equal("2.25", Numbers.RaiseToPower("1.5", "2"))
        ' An odd power keeps a negative base's sign.
        Assert.Equal("-27", Numbers.RaiseToPower("-3", "3"))
        Assert.Equal("1", Numbers.RaiseToPower("7", "0"))
        Assert.Equal("7", Numbers.RaiseToPower("7", "1"))
    End Sub

    <Fact>
    Public Sub IsGreaterComparesSignsAndFractions()
        Assert.True(Numbers.IsGreater(Big2, Big1))
        Assert.False(Numbers.IsGreater(Big1, Big2))
        Assert.False(Numbers.IsGreater("-5", "3"))
        Assert.True(Numbers.IsGreater("3", "-5"))
        ' Between negatives the smaller magnitude is greater, so -2 beats -10 even though 10 has
        ' more digits.
        Assert.True(Numbers.IsGreater("-2", "-10"))
        Assert.False(Numbers.IsGreater("-10", "-2"))
        Assert.True(Numbers.IsGreater("-2.5", "-10.5"))
        ' The fraction .5 is weighed as .50 against .45, not as 5 against 45, so the magnitude 2.5
        ' is larger and -2.5 is the lesser.
        Assert.False(Numbers.IsGreater("-2.5", "-2.45"))
        Assert.True(Numbers.IsGreater("2.5", "2.45"))
        Dim IsEqual As Boolean
        ' Equal values are not greater, and the by-reference IsEqual flag tells this case apart
        ' from less.
        Assert.False(Numbers.IsGreater("7", "7", IsEqual))
        Assert.True(IsEqual)
    End Sub

    <Fact>
    Public Sub ToBinaryConvertsBigNumbers()
        Assert.Equal("1101", Numbers.ToBinary("13"))
        Assert.Equal("11111111", Numbers.ToBinary("255"))
        Assert.Equal("1" & New String("0"c, 99) & "1", Numbers.ToBinary("1267650600228229401496703205377"))
    End Sub
End Class
