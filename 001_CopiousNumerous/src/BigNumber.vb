Public Class BigNumber
    Public Enum Operations
        None
        Addition
        Subtraction
        Multiplication
        Division
        Exponent
    End Enum
    ''' <summary>
    ''' Per instance, and read by DivideNumbers as the number of decimal places allowed.
    ''' </summary>
    Public MAX_DIVIDE_CUTOFF As Integer = 30

    ''' <summary>
    ''' Returns False for equal values and sets IsEqual only when the normalised strings match
    ''' exactly. A negative number is always less than a positive one. When both are negative the
    ''' comparison of magnitudes is inverted.
    ''' </summary>
    Public Function IsGreater(ByVal Num1 As String, ByVal Num2 As String, Optional ByRef IsEqual As Boolean = False) As Boolean
        Dim blnNegNum1 As Boolean
        Dim blnNegNum2 As Boolean
        InitNums(Num1, Num2)

        If Num1 = Num2 Then
            IsEqual = True
            Exit Function
        Else
            'Init this for use throughout function
            FormatNegative(Num1, Num2, blnNegNum1, blnNegNum2)
            If blnNegNum1 = True And blnNegNum2 = False Then
                'First here is negative
                Return False
            ElseIf blnNegNum1 = False And blnNegNum2 = True Then
                'Second here is negative
                Return True
            Else
                Dim blnBothNegative As Boolean = False 'If Num1 is negative and num2 is negative swap after
                'the two numbers are padded to the left of the decimal.
                If blnNegNum1 = True And blnNegNum2 = True Then
                    blnBothNegative = True
                End If

                Dim lngNum1LeftDec, lngNum2LeftDec As Long
                lngNum1LeftDec = CountLeftOfDecimal(Num1, False)
                lngNum2LeftDec = CountLeftOfDecimal(Num2, False)

                If (lngNum1LeftDec > -1) Or (lngNum2LeftDec > -1) Then 'On the line.
                    Dim LeftDecNum1, LeftDecNum2 As String
                    If lngNum1LeftDec > -1 Then
                        LeftDecNum1 = Num1.Substring(0, lngNum1LeftDec)
                    Else
                        LeftDecNum1 = Num1
                    End If
                    If lngNum2LeftDec > -1 Then
                        LeftDecNum2 = Num2.Substring(0, lngNum2LeftDec)
                    Else
                        LeftDecNum2 = Num2
                    End If
                    InitNums(LeftDecNum1, LeftDecNum2) 'Format Whole number sections here.

                    ' Whole parts are compared first. The fraction only matters when they tie.
                    If LeftDecNum1 <> LeftDecNum2 Then
                        If IsGreater(LeftDecNum1, LeftDecNum2) = True Then
                            If blnBothNegative = False Then
                                Return True
                            Else
                                Return False
                            End If
                        Else
                            If blnBothNegative = False Then
                                Return False
                            Else
                                Return True
                            End If
                        End If
                    Else
                        'Fix the decimal places here, LeftDecNum1 and LeftDecNum2 are equal. So compare the Dec. bits;
                        If lngNum1LeftDec > -1 Then
                            LeftDecNum1 = Num1.Substring(lngNum1LeftDec + 1)
                        Else
                            LeftDecNum1 = "0"
                        End If
                        If lngNum2LeftDec > -1 Then
                            LeftDecNum2 = Num2.Substring(lngNum2LeftDec + 1)
                        Else
                            LeftDecNum2 = "0"
                        End If

                        ' Fractions are padded right so digits line up. For 2.5 against 2.45, "5"
                        ' becomes "50" and beats "45".
                        If LeftDecNum1.Length > LeftDecNum2.Length Then
                            LeftDecNum2 = LeftDecNum2.PadRight(LeftDecNum1.Length, "0")
                        ElseIf LeftDecNum2.Length > LeftDecNum1.Length Then
                            LeftDecNum1 = LeftDecNum1.PadRight(LeftDecNum2.Length, "0")
                        End If

                        InitNums(LeftDecNum1, LeftDecNum2)

                        If LeftDecNum1 <> LeftDecNum2 Then
                            If IsGreater(LeftDecNum1, LeftDecNum2) = True Then
                                If blnBothNegative = False Then
                                    Return True
                                Else
                                    Return False
                                End If
                            Else
                                If blnBothNegative = False Then
                                    Return False
                                Else
                                    Return True
                                End If
                            End If
                        Else
                            Return False
                        End If

                    End If
                Else
                    ' No decimal point on either side, so the longer number without leading zeros
                    ' is larger, or smaller when both are negative.
                    If Num1.TrimStart("0").Length > Num2.TrimStart("0").Length Then
                        Return Not blnBothNegative
                    ElseIf Num1.TrimStart("0").Length < Num2.TrimStart("0").Length Then
                        Return blnBothNegative
                    Else
                        For ForCount As Long = 1 To Num1.Length
                            Dim Byte1 As Byte = QVal(Num1.Substring(ForCount - 1, 1))
                            Dim Byte2 As Byte = QVal(Num2.Substring(ForCount - 1, 1))

                            If Byte1 > Byte2 Then
                                If blnBothNegative = False Then
                                    Return True
                                Else
                                    Return False
                                End If
                            ElseIf Byte1 < Byte2 Then
                                If blnBothNegative = False Then
                                    Return False
                                Else
                                    Return True
                                End If
                            End If
                        Next
                        Return False 'If numbers are the same return false
                    End If
                End If
            End If
        End If
    End Function

    Public Function AddNumbers(ByVal Num1 As String, ByVal Num2 As String) As String
        InitNums(Num1, Num2)
        Dim bytCarryOver As Integer
        Dim lngDecNum1 As Long
        Dim bHasDP As Boolean
        ' Aligns both numbers on the point and drops it. The return value is the number of
        ' fractional digits to put back.
        lngDecNum1 = FormatForDecimals(Num1, Num2, bHasDP)

        If Num1.Length > Num2.Length Then
            Num2 = Num2.PadLeft(Num1.Length, "0")
        ElseIf Num2.Length > Num1.Length Then
            Num1 = Num1.PadLeft(Num2.Length, "0")
        End If

        Dim BigDecimal, SmallDecimal As String
        Dim ModCount As Long = Num1.Length
        Dim ReDimForSpeed1(), ReDimForSpeed2() As Char
        ReDimForSpeed1 = Num1.ToCharArray
        Num1 = "" 'dispose
        ReDimForSpeed2 = Num2.ToCharArray
        Num2 = "" 'dispose
        For ForCount As Long = ModCount - 1 To 0 Step -1
            ' Each column sums to at most 9 + 9 + 1 = 19. The padded tens character is the carry
            ' and the units character is the kept digit.
            BigDecimal = (QVal(ReDimForSpeed1(ForCount)) + QVal(ReDimForSpeed2(ForCount)) + bytCarryOver).ToString.PadLeft(2, "0")
            SmallDecimal = BigDecimal.Substring(1, 1) & SmallDecimal
            bytCarryOver = QVal(BigDecimal.Substring(0, 1))
        Next
        If bytCarryOver > 0 Then
            SmallDecimal = bytCarryOver.ToString & SmallDecimal
        End If

        'Add here
        If bHasDP = True Then
            ' For 9.5 + 0.75, "950" + "075" = "1025", and the point two places from the right
            ' gives "10.25".
            SmallDecimal = SmallDecimal.Insert(SmallDecimal.Length - lngDecNum1, ".")
        End If
        'End add here.

        Return SmallDecimal.TrimStart("0")
    End Function

    Public Function SubtractNumbers(ByVal Num1 As String, ByVal Num2 As String) As String
        InitNums(Num1, Num2)
        Dim bytCarryOver As Integer
        Dim lngDecNum1 As Long
        Dim bHasDP As Boolean
        lngDecNum1 = FormatForDecimals(Num1, Num2, bHasDP)

        If Num1.Length > Num2.Length Then
            Num2 = Num2.PadLeft(Num1.Length, "0")
        ElseIf Num2.Length > Num1.Length Then
            Num1 = Num1.PadLeft(Num2.Length, "0")
        End If

        Dim BigDecimal, NumberReturn, NegativeCheck As String

        ' The larger magnitude always goes first so the digit loop never ends with a borrow; the
        ' sign is added afterwards.
        If IsGreater(Num2, Num1) = True Then
            Swap(Num1, Num2)
            NegativeCheck = "-"
        End If

        Dim ModCount As Long = Num1.Length
        Dim ReDimForSpeed1(), ReDimForSpeed2() As Char
        ReDimForSpeed1 = Num1.ToCharArray
        Num1 = "" 'dispose
        ReDimForSpeed2 = Num2.ToCharArray
        Num2 = "" 'dispose
        For ForCount As Long = ModCount - 1 To 0 Step -1

            ' SimpleMath clears the carry on entry, so the borrow from the column to the right
            ' travels in through MinusDigit.
            BigDecimal = SimpleMath(ReDimForSpeed1(ForCount), Operations.Subtraction, ReDimForSpeed2(ForCount), bytCarryOver, (bytCarryOver <> 0))
            NumberReturn = BigDecimal & NumberReturn
        Next

        If NumberReturn = "0" Then
            Return "0"
        Else

            If bHasDP = True Then
                NumberReturn = NumberReturn.Insert(NumberReturn.Length - lngDecNum1, ".")
            End If

            Return NegativeCheck & NumberReturn.TrimStart("0")
        End If
    End Function

    Public Function MultiplyNumbers(ByVal Num1 As String, ByVal Num2 As String) As String
        ' Sized from the raw Num2, before the sign and point are removed. Slots never filled stay
        ' Nothing, which AddNumbers reads as "0".
        Dim arrarProduct(0 To Num2.Length) As String
        Dim bytCarryOver As Integer
        Dim SmallDecimal, ProductSum, NegativeCheck As String
        InitNums(Num1, Num2)
        'Remove the negatives and handle the negatives at the end of the calculation...
        Dim blnNegNum1, blnNegNum2 As Boolean
        FormatNegative(Num1, Num2, blnNegNum1, blnNegNum2)
        Dim itemsDP1, itemsDP2 As Long
        FormatForDecimalsMultiplication(Num1, Num2, itemsDP1, itemsDP2)

        'End remove negatives.
        Dim bNum1, bNum2 As Char

        For ForCount As Long = Num2.Length - 1 To 0 Step -1
            bNum2 = Num2.Substring(ForCount, 1)

            For ForCount2 As Long = Num1.Length - 1 To 0 Step -1
                bNum1 = Num1.Substring(ForCount2, 1)

                SmallDecimal = SimpleMath(bNum1, Operations.Multiplication, bNum2, bytCarryOver, False, bytCarryOver) & SmallDecimal

            Next
            If bytCarryOver > 0 Then SmallDecimal = bytCarryOver & SmallDecimal
            ' Each further row of partial products is shifted one place left, as in long
            ' multiplication.
            Num1 &= "0"
            arrarProduct(ForCount) = SmallDecimal

            SmallDecimal = "" : bytCarryOver = 0
        Next
        ProductSum = arrarProduct(0)
        For ForCount As Long = arrarProduct.GetLowerBound(0) + 1 To arrarProduct.GetUpperBound(0)
            ProductSum = AddNumbers(ProductSum, arrarProduct(ForCount))
        Next

        'If decimals are involved...
        If itemsDP1 > 0 Or itemsDP2 > 0 Then
            ' For 1.5 × 2.5, 15 × 25 = 375 with 1 + 1 places gives "3.75".
            ProductSum = FormatDecimalMultipliction(ProductSum, itemsDP1, itemsDP2)
        End If

        'Addition of Negatives here:
        NegativeCheck = ""
        If (blnNegNum1 = True) Xor (blnNegNum2 = True) Then NegativeCheck = "-"
        'End addition of negatives.

        Dim ReturnNum As String = NegativeCheck & ProductSum
        Return ReturnNum
    End Function

    ''' <summary>
    ''' Refines the quotient one place at a time: whole places first, then one decimal digit per
    ''' pass. A pass that adds nothing is a zero digit unless the quotient is already exact. It
    ''' stops when it is exact or MAX_DIVIDE_CUTOFF decimal places are used.
    ''' </summary>
    Public Function DivideNumbers(ByVal Num1 As String, ByVal Num2 As String, Optional ByRef MaxCutOffReached As Boolean = False) As String
        'remove all negatives.
        Dim blnIsEqual, blnIsLess, blnHasDP As Boolean
        Dim SeedNum, LastSeed, PrevSeed As String

        SeedNum = "1"
        LastSeed = ""
        Dim intMultCutoff As Long = 2
        Dim bPadNums As Boolean = True

        Dim blnNegNum1, blnNegNum2 As Boolean
        Dim strNegativeCheck As String
        ' Both strings must be non-empty here; Substring(0, 1) on an empty string throws before
        ' InitNums could replace it.
        FormatNegative(Num1, Num2, blnNegNum1, blnNegNum2)
        If blnNegNum1 Xor blnNegNum2 Then strNegativeCheck = "-"

        If Num1 = Num2 Then
            Return strNegativeCheck & "1"
        End If
        ' A zero divisor gives "0" rather than an error.
        If Num2.TrimStart("0") = "" Then
            Return "0"
        End If

        'Setting up LastSeed = "" for the simple fact that it has 
        'absolutely no value until the next iteration (I know I could have
        'just used a boolean flag but this keep the single iteration brances fast).
        SeedNum = "1"
        Do
            SeedNum = ApproxDivide(Num1, Num2, SeedNum, LastSeed, blnIsEqual, bPadNums, blnIsLess)
            If blnIsEqual = True Then
                Return strNegativeCheck & SeedNum
            End If
            ' The quotient is unchanged but whole places remain to refine, so fall through and
            ' refine the next place.
            If SeedNum = PrevSeed And blnHasDP = False And intMultCutoff < SeedNum.Length Then
            ElseIf (SeedNum = PrevSeed And blnHasDP = False) Or (blnIsLess = True And blnHasDP = False) Then 'First iteration of DP routine
                SeedNum = SeedNum & ".0"
                LastSeed = "0.1"
                blnHasDP = True
                GoTo BeginDP
            ElseIf (SeedNum = PrevSeed And blnHasDP = True AndAlso Not IsGreater(Num1, MultiplyNumbers(Num2, SeedNum))) Or (blnIsLess = True And blnHasDP = True) Then 'Same answer new digit added.
                Return strNegativeCheck & SeedNum
            ElseIf blnHasDP = True Then
                GoTo DecimalPoint
            End If

            If intMultCutoff > SeedNum.Length Then 'Why 2? Looks at the above if statements more.
                SeedNum = SeedNum & "0"
            Else
                ' Mid overwrites the single character at 1-based position intMultCutoff with "0".
                Mid(SeedNum, intMultCutoff) = "0"
            End If
            If LastSeed.Length - 2 > 0 Then
                ' The step drops one order, for example "1000" becomes "100".
                LastSeed = "1" & StrDup(LastSeed.Length - 2, "0")
            Else
                LastSeed = "1"
            End If
            intMultCutoff += 1
            bPadNums = False

            'Set up decimal
DecimalPoint:
            If blnHasDP = True Then

                ' "0.1" becomes "0.01", one more decimal place per pass.
                LastSeed = LastSeed.Insert(2, "0")
                ' With the cutoff at 30, LastSeed reaches "0." plus 31 digits (length 33 > 32), so
                ' the result carries at most 30 decimals.
                If LastSeed.Length > MAX_DIVIDE_CUTOFF + 2 Then
                    MaxCutOffReached = True
                    Return strNegativeCheck & SeedNum
                End If
            End If
            PrevSeed = SeedNum
BeginDP:
        Loop
    End Function

    ''' <summary>
    ''' The exponent must be a whole number. 0^0 returns "0". Any other base to the power 0 returns
    ''' "1".
    ''' </summary>
    Public Function RaiseToPower(ByVal Num1 As String, ByVal Num2 As String) As String
        InitNums(Num1, Num2)
        Dim PowerSeed, Minus1, MultAns As String
        PowerSeed = "1"

        If Num2.TrimStart("0") = "" Or Num2 = "0" Then
            If Num1 <> "0" Then Return "1" Else Return "0"
        ElseIf Num2.TrimStart("0") = "1" Then
            Return Num1
        Else
            MultAns = Num1
            Minus1 = SubtractNumbers(Num2, "1")
            Do
                ' PowerSeed counts the multiplications done. For 2^3, Minus1 is "2", and 2 → 4 → 8
                ' is returned once PowerSeed reaches 3.
                If IsGreater(PowerSeed, Minus1) = True Then Return MultAns
                MultAns = MultiplyNumbers(MultAns, Num1)
                PowerSeed = AddNumbers(PowerSeed, "1")
            Loop
        End If
    End Function

    'Convert a string this way:
    '1) Create a number called NSeed, and start it at 0.
    '2) Take the highest number 2^x that is greater than the number to convert; call this R.
    '3) Subtract  'r'; f>r; g=f-r; then repeat, where 'f' serves as the number to convert to Binary, '
    'r' is the highest number such as 2^x, and 'g' ends up using the inverse of the number
    'therefore yielding the lowest residual.
    '4) So... repeat the follwing:
    '   a) This is for 1 bit, so we make 1 bit total:
    '   b) Add up multiple 2^x numbers, never going above 2^x until NSeed+already used 2^x's + 2^x total equal the number to Be converted. This is called Z.
    '   c) Calculate f-Z;
    '   d) call this next number G. Increase x by  -1 and repeat from b) with 'G' replacing 'f' until you end up reaching 2^0 = 1. Then you are done.

    Public Function ToBinary(ByVal Num As String) As String
        Dim strNseed As String = "0"
        Dim strReturn As String
        Dim strBinary As String = "0"
        Dim strR As String = "0"
        InitNums(Num, "")

        If Num = "0" Then
            strReturn = "0"
        ElseIf Num = "1" Then
            strReturn = "1"
        ElseIf Num = "2" Then
            strReturn = "10"

        Else
            ' Finds the smallest x with 2^x >= Num. If 2^x overshoots, x steps back one so the top
            ' bit is the highest power not above Num.
            Do
                'calculate 'r'
                strR = RaiseToPower("2", strBinary)

                If IsGreater(strR, Num) = True Or strR = Num Then
                    Exit Do
                End If
                strBinary = AddNumbers(strBinary, "1")
            Loop
            If strR <> Num Then
                strBinary = SubtractNumbers(strBinary, "1")
            End If

            ' Greedy from the top bit down. For 13: 8 fits (1), 12 fits (1), 14 exceeds (0), 13
            ' fits (1), giving "1101".
            Do
                'calculate 'r'
                strR = RaiseToPower("2", strBinary)

                If IsGreater(AddNumbers(strNseed, strR), Num) = True Then
                    'if addition then add the number Else append the value... 
                    strReturn &= "0"
                Else
                    strReturn &= "1"
                    strNseed = AddNumbers(strNseed, strR)
                End If
                ' 2^0 has just been handled, so every bit is written.
                If strBinary = "0" Then Exit Do 'Take it back.
                strBinary = SubtractNumbers(strBinary, 1) 'end loop.
            Loop
        End If
        Return strReturn
    End Function

    ''' <summary>
    ''' Every character other than 1 to 9, including "0", "." and "-", counts as 0.
    ''' </summary>
    Public Function QVal(ByVal C As Char) As Byte
        If CStr(C) = "1" Then
            Return 1
        ElseIf CStr(C) = "2" Then
            Return 2
        ElseIf CStr(C) = "3" Then
            Return 3
        ElseIf CStr(C) = "4" Then
            Return 4
        ElseIf CStr(C) = "5" Then
            Return 5
        ElseIf CStr(C) = "6" Then
            Return 6
        ElseIf CStr(C) = "7" Then
            Return 7
        ElseIf CStr(C) = "8" Then
            Return 8
        ElseIf CStr(C) = "9" Then
            Return 9
        End If
        Return 0
    End Function

    Public Function CountRightOfDecimal(ByVal Num As String)
        Dim lngCountDP As Long = Num.TrimStart("-").IndexOf(".")
        If lngCountDP > -1 Then
            Return Num.Length - 1 - lngCountDP
        End If


    End Function

    ''' <summary>
    ''' Index of the point in the unsigned number, or its length (or -1) when there is no point.
    ''' </summary>
    Public Function CountLeftOfDecimal(ByVal Num As String, Optional ByVal RetLenIfNotExist As Boolean = True)
        Dim lngCountDP As Long = Num.TrimStart("-").IndexOf(".")
        If lngCountDP > -1 Then
            Return lngCountDP
        Else
            If RetLenIfNotExist = True Then
                Return Num.TrimStart("-").Length
            Else
                Return -1
            End If
        End If

    End Function

    Public Function StringToByte(ByVal Strg As String) As Byte()
        Dim Bytes(0 To Strg.Length - 1) As Byte
        For ForCount As Long = 0 To Strg.Length - 1
            Bytes(ForCount) = CByte(Strg.Substring(ForCount, 1))
        Next
        Return Bytes
    End Function

    Public Function TruthTableAdd(ByVal Bit1 As Boolean, ByVal Bit2 As Boolean) As BitArrayContinuous
        If Bit1 = True And Bit2 = True Then
            'return 1 with carryover
            Dim NewBitArrayWithBit1 As New BitArrayContinuous(2)
            ' Both bits set gives binary 10: bit 0 clear, bit 1 set.
            NewBitArrayWithBit1.Exposed.Set(0, False)
            NewBitArrayWithBit1.Exposed.Set(1, True)
            Return NewBitArrayWithBit1
        ElseIf Bit1 = True And Bit2 = False Or Bit1 = False And Bit2 = True Then
            'return one
            Dim NewBitArrayWithBit1 As New BitArrayContinuous(1)
            NewBitArrayWithBit1.Exposed.Set(0, True)
            Return NewBitArrayWithBit1

        Else 'Both false
            'return 0
            Dim NewBitArrayWithoutBit1 As New BitArrayContinuous(1)
            Return NewBitArrayWithoutBit1
        End If
    End Function

    ''' <summary>
    ''' Returns only the sum bit, which is True when exactly one input is True.
    ''' </summary>
    Public Function TruthTableAddStrict(ByVal Bit1 As Boolean, ByVal Bit2 As Boolean, Optional ByRef CarryOverBit As Boolean = False) As Boolean
        If Bit1 = True And Bit2 = True Then
            'return 1 with carryover
            Return False
        ElseIf Bit1 = True Or Bit2 = True Then
            'return one
            Return True
        Else 'Both false
            'return 0
            Return False
        End If
    End Function

    ''' <summary>
    ''' Handles only Addition, Subtraction and Multiplication; any other operation returns Nothing.
    ''' CarryDigit is always overwritten.
    ''' </summary>
    Public Function SimpleMath(ByVal C1 As Char, ByVal Oper As BigNumber.Operations, ByVal C2 As Char, ByRef CarryDigit As Integer, Optional ByVal MinusDigit As Boolean = False, Optional ByVal ProductSumDigit As Integer = 0) As String
        CarryDigit = 0
        Dim BigDec, SmallDec As String
        If Oper = Operations.Addition Then
            BigDec = (QVal(C1) + QVal(C2)).ToString.PadLeft(2, "0")
            CarryDigit = CInt(BigDec.Substring(0, 1))
            SmallDec = BigDec.Substring(1, 1)

        ElseIf Oper = Operations.Subtraction Then
            'We need to take a minus from either BigNum1() or BigNum2() / either we can pass the required number or modify the array.

            If MinusDigit = True Then
                ' Borrowing from a "0" makes it "9" and passes the borrow on to the next column.
                If CStr(C1) = "0" Then
                    C1 = CChar("9")
                    CarryDigit = 1
                Else : C1 = CChar(CStr(QVal(C1) - 1))
                End If
            End If
            'end condition

            If C1 < C2 Then
                CarryDigit = 1
                SmallDec = QVal(C1) + 10 - QVal(C2)
            Else
                SmallDec = (QVal(C1) - QVal(C2))
            End If

        ElseIf Oper = Operations.Multiplication Then
            ' The incoming carry is added in. 7 × 8 + 5 = 61 keeps 1 and carries 6.
            BigDec = (QVal(C1) * QVal(C2) + ProductSumDigit).ToString.PadLeft(2, "0")
            CarryDigit = CInt(BigDec.Substring(0, 1))
            SmallDec = BigDec.Substring(1, 1)
        End If
        Return SmallDec
    End Function

    ''' <summary>
    ''' Finds the largest multiplier, counted up from MultiplierBase in steps of MultiplierSeed,
    ''' whose product with Num2 does not exceed Num1. bSameAnswer stays True when the first try
    ''' already overshoots.
    ''' </summary>
    Public Function ApproxDivide(ByVal Num1 As String, ByVal Num2 As String, Optional ByVal MultiplierBase As String = "1", Optional ByRef MultiplierSeed As String = "", Optional ByRef IsEqual As Boolean = False, Optional ByVal bPadNum As Boolean = True, Optional ByRef bSameAnswer As Boolean = False) As String
        If Num1 = Num2 Then
            Return "1"
        ElseIf Num2.TrimStart("0") = "" Then
            Return "0"
        End If
        Dim strMultiplyer As String
        Dim strSmallTest As String
        strMultiplyer = MultiplierBase

        ' Starts the multiplier near the right magnitude. For 5 whole digits in Num1 and 2 in Num2,
        ' "1" becomes "100"; digits after a point are not counted.
        If CountLeftOfDecimal(Num1) > CountLeftOfDecimal(Num2) And bPadNum = True Then
            strMultiplyer = strMultiplyer & StrDup(CInt(CountLeftOfDecimal(Num1) - CountLeftOfDecimal(Num2) - 1), "0")
        End If
        ' An empty seed compares below "0", so the first call adopts the starting multiplier as
        ' its step size; later calls keep the step passed in.
        If MultiplierSeed < "0" Then MultiplierSeed = strMultiplyer
        strSmallTest = Left(strMultiplyer, strMultiplyer.Length - 1)
        bSameAnswer = True
        Do 'This loop can be omitted and simply used via mod function Interger Squares if I could only just figure it out. Binary search, something, discover the predetermined number of times to run the loop?':
            If IsGreater(MultiplyNumbers(Num2, strMultiplyer), Num1, IsEqual) = True Then
                ' Overshot, so fall back to the last multiplier that fit.
                strMultiplyer = strSmallTest
                Exit Do
            ElseIf IsEqual = True Then
                Exit Do
            Else
                strSmallTest = strMultiplyer
                strMultiplyer = AddNumbers(strMultiplyer, MultiplierSeed)
                bSameAnswer = False
            End If
        Loop
        Return strMultiplyer
    End Function

#Region "Explicit Functions"
    Public Function Swap(ByRef Str1 As String, ByRef Str2 As String) As String
        Dim NewString As String
        NewString = Str2
        Str2 = Str1
        Str1 = NewString
        NewString = ""
    End Function

    ''' <summary>
    ''' Nothing also equals "" here, so it becomes "0". A leading point gains a "0", and a trailing
    ''' point is dropped.
    ''' </summary>
    Public Sub InitNums(ByRef Num1 As String, ByRef Num2 As String)
        If Num1 = "" Then
            Num1 = "0"
        End If
        If Num2 = "" Then
            Num2 = "0"
        End If
        If Num1.Substring(0, 1) = "." Then
            Num1 = "0" & Num1
        End If
        If Num2.Substring(0, 1) = "." Then
            Num2 = "0" & Num2
        End If
        If Num1.Substring(Num1.Length - 1, 1) = "." Then
            Num1 = Num1.Replace(".", "")
        End If
        If Num2.Substring(Num2.Length - 1, 1) = "." Then
            Num2 = Num2.Replace(".", "")
        End If
    End Sub

    ''' <summary>
    ''' Pads whole parts on the left and fractions on the right, then removes the points. For "3.14"
    ''' and "12.5" this yields "0314" and "1250" and returns 2.
    ''' </summary>
    Private Function FormatForDecimals(ByRef Num1 As String, ByRef Num2 As String, Optional ByRef ReallyHasDP As Boolean = False) As Long
        Dim lngLen1 As Long = CountLeftOfDecimal(Num1, True)
        Dim lngLen2 As Long = CountLeftOfDecimal(Num2, True)
        ' True when either number contains a point, since CountLeftOfDecimal then differs from the
        ' full length.
        ReallyHasDP = Not (Num1.Length = lngLen1) Or Not (Num2.Length = lngLen2)
        'Force equalization of left of decimal portions:
        If lngLen1 >= 0 Or lngLen2 >= 0 Then
            Dim lngDP1 As Long = CountRightOfDecimal(Num1)
            Dim lngDP2 As Long = CountRightOfDecimal(Num2)
            'Equalise the left of decimal portions:
            If lngLen1 > lngLen2 Then
                Num2 = Num2.PadLeft(Num2.Length + (lngLen1 - lngLen2), "0")
            ElseIf lngLen2 > lngLen1 Then
                Num1 = Num1.PadLeft(Num1.Length + (lngLen2 - lngLen1), "0")
            End If

            'Temporarily remove the decimal and pad the numbers to the right of the decimal
            'with zeros to force equal length, remember to remember the DPs length of one of the two numbers.
            'Then insert the decimals in at that point (or times 2 if multiplication) later in another function.
            If lngDP1 > lngDP2 Then
                FormatForDecimals = lngDP1
            Else
                FormatForDecimals = lngDP2
            End If
            If lngDP1 > lngDP2 Then
                Num2 = Num2.PadRight(Num2.Length + (lngDP1 - lngDP2), "0")
            ElseIf lngDP1 < lngDP2 Then
                Num1 = Num1.PadRight(Num1.Length + (lngDP2 - lngDP1), "0")
            End If

            Num1 = Num1.Replace(".", "")
            Num2 = Num2.Replace(".", "")
        Else
            FormatForDecimals = -1
        End If
    End Function

    Private Sub FormatForDecimalsMultiplication(ByRef Num1 As String, ByRef Num2 As String, ByRef dp1 As Long, ByRef dp2 As Long)
        ' Without a point CountRightOfDecimal returns Nothing, which is stored here as 0.
        dp1 = CountRightOfDecimal(Num1)
        dp2 = CountRightOfDecimal(Num2)
        Num1 = Num1.Replace(".", "")
        Num2 = Num2.Replace(".", "")
    End Sub

    Private Function FormatDecimalMultipliction(ByVal Product As String, ByVal dp1 As Long, ByVal dp2 As Long) As String
        Try
            ' A product with fewer digits than dp1 + dp2 is padded with zeros first, so 0.1 × 0.1
            ' gives ".01".
            Product = Product.Replace(".", "").PadLeft(dp1 + dp2, "0")
            FormatDecimalMultipliction = Product.Insert(Product.Length - (dp1 + dp2), ".")
        Catch
            FormatDecimalMultipliction = "0."
        End Try
    End Function

    ''' <summary>
    ''' Strips a single leading "-" from each number and reports it. Both strings must be non-empty.
    ''' </summary>
    Public Sub FormatNegative(ByRef Num1 As String, ByRef Num2 As String, Optional ByRef IsNegative1 As Boolean = False, Optional ByRef IsNegative2 As Boolean = False)
        If Num1.Substring(0, 1) = "-" Then
            IsNegative1 = True
            Num1 = Num1.Substring(1)
        End If
        If Num2.Substring(0, 1) = "-" Then
            IsNegative2 = True
            Num2 = Num2.Substring(1)
        End If
    End Sub
#End Region

End Class
