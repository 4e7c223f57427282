''' <summary>
''' Runs a Windows Forms calculator for numbers held as strings and hands the arithmetic to a
''' BigNumber instance. In keypad mode, digits go into Num1 or Num2, and bROperand chooses which one
''' through the CurrentNum property. OperatorPressed applies the pending operator in LastOper once
''' both operands are filled, then carries the result forward as the next left operand. Type mode
''' reads two operand text boxes, rewrites signed inputs as unsigned add or subtract calls, and
''' shows the result, optionally grouped with commas. While OneFunct is True, add, multiply, divide,
''' power and mixed-sign subtraction show TrialMessage and stop.
''' </summary>
Public Class CopiousDigitus

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' One big-number engine serves both the keypad and the type view.
    ''' </summary>
    Dim bm As New BigNumber
    ''' <summary>
    ''' Left operand as typed on the keypad, also reused to carry a running result into the next
    ''' operation; empty means not entered yet.
    ''' </summary>
    Dim Num1 As String = ""
    Dim Num2 As String = ""
    ''' <summary>
    ''' False routes keypad input into Num1 and True routes it into Num2; CurrentNum and the
    ''' operator logic both read it.
    ''' </summary>
    Dim bROperand As Boolean
    ''' <summary>
    ''' Operator just pressed; it only becomes LastOper after the calculation already pending has
    ''' finished.
    ''' </summary>
    Dim Oper As BigNumber.Operations = BigNumber.Operations.None
    ''' <summary>
    ''' Tells OperatorPressed whether a number was entered since the last operator, so repeated
    ''' operator presses don't flip bROperand again.
    ''' </summary>
    Dim LastClicked As LBPressed
    ''' <summary>
    ''' Operator waiting to be applied once both operands exist. For 12 + 3 -, the plus sits here
    ''' when minus is pressed, so 15 is computed and minus becomes the new pending operator.
    ''' </summary>
    Dim LastOper As BigNumber.Operations = BigNumber.Operations.None

    ''' <summary>
    ''' While True, add, multiply, divide, power and mixed-sign subtraction are refused through
    ''' TrialMessage.
    ''' </summary>
    Dim OneFunct As Boolean = True
    Enum LBPressed
        lbpNothing = 0
        lbpNumber = 1
        lpbOperator = 2
        lpbOther = 3
    End Enum

    ''' <summary>
    ''' Entry point that starts the message loop on a new form.
    ''' </summary>
    Public Shared Sub Main()
        Application.Run(New CopiousDigitus)

    End Sub

#Region " Menu Methods "

    ''' <summary>
    ''' Shows the splash dialog modally first; any answer other than Yes closes the application
    ''' instead of showing the calculator.
    ''' </summary>
    Private Sub CopiousDigitus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As New DPCDSplash
        Dim diares As DialogResult

        diares = ds.ShowDialog()

        If diares <> DialogResult.Yes Then
            Application.Exit()
        End If

        bm.MultiplyNumbers("0", "0")  'initialize multiply function

        txtResult.Text = ""

        lblCompanyInfo.Text = "Northgate Copious Digitus Calculator" & vbCrLf & _
                              "Version 1.0" & vbCrLf & "Unlimited Digits"

    End Sub

    ''' <summary>
    ''' Appends the clicked button's text to whichever operand bROperand selects and mirrors that
    ''' operand to the display with the caret at the end.
    ''' </summary>
    Private Sub DigitPressed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZero.Click, btnSeven.Click, btnSix.Click, btnNine.Click, btnOne.Click, btnThree.Click, btnTwo.Click, btnFour.Click, btnFive.Click, btnEight.Click

        ' Each button's text is its digit.
        Dim digit As String = sender.Text

        If Not bROperand Then

            Num1 = Num1 & digit
        Else
            Num2 = Num2 & digit
        End If

        txtResult.Text = CurrentNum

        LastClicked = LBPressed.lbpNumber

        txtResult.SelectionStart = txtResult.Text.Length

    End Sub

    Private Function NameToNum(ByVal Nam As String) As String

        Dim upnam As String
        upnam = Nam.ToUpper.Substring(3)

        If upnam = "ONE" Then Return "1"
        If upnam = "TWO" Then Return "2"
        If upnam = "THREE" Then Return "3"
        If upnam = "FOUR" Then Return "4"
        If upnam = "FIVE" Then Return "5"
        If upnam = "SIX" Then Return "6"
        If upnam = "SEVEN" Then Return "7"
        If upnam = "EIGHT" Then Return "8"
        If upnam = "NINE" Then Return "9"
        Return "0"

    End Function

    ''' <summary>
    ''' Shows the restriction message, then resets all keypad state and clears the display so no
    ''' half-built calculation survives.
    ''' </summary>
    Private Sub TrialMessage()
        MsgBox("The trial version only allows for subtraction and the greater than comparision.  Please purchase the full product for " & _
        "full functionality", MsgBoxStyle.Information, "Trial Version")

        DoClear()

    End Sub

    ''' <summary>
    ''' Handles every operator button, including equals. A press toggles bROperand only after a
    ''' number and records the first operator as pending. When both operands exist, it applies the
    ''' pending LastOper, not the operator just pressed. Trace 12 + 3 =: plus finds Num2 empty, so
    ''' Num1 takes the display and input moves to Num2. After 3 is typed, equals adds 12 and 3 to
    ''' show 15, then empties both operands because it was equals.
    ''' </summary>
    Private Sub OperatorPressed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDivide.Click, btnAdd.Click, btnExponent.Click, btnMinus.Click, btnMultiply.Click, btnEqual.Click

        Dim buttext As String
        buttext = sender.Text

        ' Keeps the raw button text, because buttext is blanked for equals before it is shown in
        ' lblOper.
        Dim strEqual As String
        strEqual = buttext

        Select Case buttext

            Case "+"
                If OneFunct Then TrialMessage() : Exit Sub
                Oper = BigNumber.Operations.Addition

            Case "-"
                Oper = BigNumber.Operations.Subtraction

            Case "*"
                If OneFunct Then TrialMessage() : Exit Sub
                Oper = BigNumber.Operations.Multiplication

            Case "/"
                If OneFunct Then TrialMessage() : Exit Sub
                Oper = BigNumber.Operations.Division

            Case "^"
                If OneFunct Then TrialMessage() : Exit Sub
                Oper = BigNumber.Operations.Exponent

            Case "="
                Oper = BigNumber.Operations.None
                buttext = ""

        End Select

        lblOper.Text = buttext

        If LastClicked = LBPressed.lbpNumber Then bROperand = Not bROperand  '1st pass or Number pressed since last time

        ' On the first operator of a calculation nothing is pending yet, so the operator just
        ' pressed becomes pending.
        If LastOper = BigNumber.Operations.None Then LastOper = Oper

        Try
            If Num1.Length > 0 And Num2.Length > 0 Then  'Normal condition - ready to do math
                Dim neg1 As Boolean
                Dim neg2 As Boolean
                ' The sum is rewritten by sign: -a + b becomes b - a by swapping, -a + -b becomes
                ' -(a + b), and a + -b becomes a - b.
                If LastOper = BigNumber.Operations.Addition Then
                    bm.FormatNegative(Num1, Num2, neg1, neg2)

                    If neg1 And Not neg2 Then
                        bm.Swap(Num1, Num2)
                        txtResult.Text = bm.SubtractNumbers(Num1, Num2)
                    ElseIf neg1 And neg2 Then
                        If Not OneFunct Then
                            txtResult.Text = "-" & bm.AddNumbers(Num1, Num2)
                        Else
                            Exit Sub
                        End If
                    ElseIf Not neg1 And neg2 Then
                        txtResult.Text = bm.SubtractNumbers(Num1, Num2)
                    Else
                        If Not OneFunct Then
                            txtResult.Text = bm.AddNumbers(Num1, Num2)
                        Else
                            TrialMessage() : Exit Sub
                        End If
                    End If
                ElseIf LastOper = BigNumber.Operations.Subtraction Then
                    ' -a - b becomes -(a + b), -a - -b becomes b - a by swapping, and a - -b
                    ' becomes a + b; only the like-signed cases run while OneFunct is set.
                    bm.FormatNegative(Num1, Num2, neg1, neg2)
                    If (neg1 And Not neg2 And OneFunct) Or (Not neg1 And neg2 And OneFunct) Then
                        TrialMessage() : Exit Sub
                    ElseIf neg1 And Not neg2 Then
                        txtResult.Text = "-" & bm.AddNumbers(Num1, Num2)
                    ElseIf neg1 And neg2 Then
                        bm.Swap(Num1, Num2)
                        txtResult.Text = bm.SubtractNumbers(Num1, Num2)
                    ElseIf Not neg1 And neg2 Then
                        txtResult.Text = bm.AddNumbers(Num1, Num2)
                    Else
                        txtResult.Text = bm.SubtractNumbers(Num1, Num2)
                    End If
                ElseIf LastOper = BigNumber.Operations.Multiplication Then
                    txtResult.Text = bm.MultiplyNumbers(Num1, Num2)
                ElseIf LastOper = BigNumber.Operations.Division Then
                    ' Operands under 20 characters fit in Decimal, which holds 28 to 29
                    ' significant digits, so the quick path is used and longer ones go to
                    ' BigNumber. A zero divisor throws here, and the Catch shows the error and starts
                    ' over.
                    If Num1.Length < 20 And Num2.Length < 20 Then
                        ' Shows the Decimal quotient as text, so 1 / 4 gives 0.25.
                        txtResult.Text = CStr(CDec(Num1) / CDec(Num2))
                    Else
                        txtResult.Text = bm.DivideNumbers(Num1, Num2, False)
                    End If
                ElseIf LastOper = BigNumber.Operations.Exponent Then
                    ' Only non-negative whole exponents reach RaiseToPower; the message stays on
                    ' screen because DoClear is told not to clear the text.
                    If IsNegative(Num2) Then
                        txtResult.Text = "Negative exponents not handled"
                        DoClear(False) : Exit Sub
                    ElseIf Num2.IndexOf(".") > -1 Then
                        txtResult.Text = "Decimal exponents not handled"
                        DoClear(False) : Exit Sub
                    Else
                        txtResult.Text = bm.RaiseToPower(Num1, Num2)
                    End If
                End If
                ' The result becomes the left operand and input moves to the right one, so a
                ' following number continues the chain; equals instead ends the chain, and the
                ' next digits start a fresh Num1.
                bROperand = True
                Num2 = ""
                Num1 = txtResult.Text
                If strEqual = "=" Then Num1 = "" : bROperand = False
                ' Counts digits only, so -12.5 shows 3 digits.
                lblStatus.Text = txtResult.Text.Replace(".", "").Replace("-", "").Length & " digits"

            Else 'Not ready to do math yet (Num1 and or Num2 empty)

                ' An operator pressed with an operand missing adopts the displayed value as the
                ' left operand, which lets a previous result or a lone first number start the next
                ' calculation.
                If strEqual <> "=" Then
                    Num1 = txtResult.Text
                    bROperand = True
                Else
                    ' Equals pressed with an operand missing resets state but keeps the display.
                    DoClear(False)
                End If
            End If
        Catch ex As Exception
            ' Any failure, such as a zero divisor in the Decimal path, shows the exception text
            ' and resets the operands while leaving the message visible.
            txtResult.Text = ex.Message
            DoClear(False) : Exit Sub
        End Try
        ' Runs only when the step finished without an early exit, and makes the pressed operator
        ' the pending one for the next round.
        LastClicked = LBPressed.lpbOperator
        LastOper = Oper

    End Sub

    ''' <summary>
    ''' Adds one point to the active operand, and a second press is ignored. Recording a non-number
    ''' click keeps the next operator from toggling bROperand.
    ''' </summary>
    Private Sub btnDecimal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecimal.Click
        If CurrentNum.IndexOf(".") > -1 Then 'Already has a decimal supressing
        Else
            CurrentNum = CurrentNum & "."
            LastClicked = LBPressed.lpbOther
        End If
    End Sub

    ''' <summary>
    ''' Flips the leading minus of the active operand, and an empty operand becomes a lone minus. It
    ''' counts as a number click, so a following operator toggles bROperand just as it would after a
    ''' digit.
    ''' </summary>
    Private Sub btnPlusMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlusMinus.Click
        If IsNegative(CurrentNum) Then
            CurrentNum = CurrentNum.Substring(1) 'Remove the negative
        Else
            CurrentNum = "-" & CurrentNum 'Make Negative
        End If
        LastClicked = LBPressed.lbpNumber
    End Sub

    ''' <summary>
    ''' Reads or writes whichever operand bROperand selects. The setter also shows the value and
    ''' moves the caret to its end, so every edit made through it updates the display.
    ''' </summary>
    Private Property CurrentNum() As String
        Get
            If Me.bROperand Then Return Num2
            Return Num1
        End Get
        Set(ByVal Value As String)
            If Me.bROperand Then
                Num2 = Value
            Else
                Num1 = Value
            End If
            txtResult.Text = Value
            txtResult.SelectionStart = txtResult.Text.Length
        End Set

    End Property

    ''' <summary>
    ''' True only for a non-empty string that starts with a minus; AndAlso keeps Substring from
    ''' running on an empty string.
    ''' </summary>
    Private Function IsNegative(ByVal Num As String) As Boolean
        Return Num.Length > 0 AndAlso Num.Substring(0, 1) = "-"
    End Function

#End Region

#Region " Clear Buttons "

    ''' <summary>
    ''' Returns keypad state to a fresh start; pass False to keep an error or result message on the
    ''' display.
    ''' </summary>
    Private Sub DoClear(Optional ByVal ClearText As Boolean = True)

        LastClicked = LBPressed.lbpNothing
        Num1 = "" : Num2 = ""
        If ClearText Then txtResult.Text = ""
        bROperand = False
        Oper = BigNumber.Operations.None
        LastOper = BigNumber.Operations.None
        lblOper.Text = ""

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        DoClear()
    End Sub

    Private Sub btnClearEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearEntry.Click
        CurrentNum = "" 'Clear Entry
    End Sub

    ''' <summary>
    ''' Strings.Left throws on a negative length when the operand is already empty; the Catch
    ''' ignores that and leaves it empty.
    ''' </summary>
    Private Sub btnBKSP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBKSP.Click
        Try
            CurrentNum = Strings.Left(CurrentNum, Len(CurrentNum) - 1) 'BKSP function
        Catch
        End Try
        If CurrentNum = "." Or CurrentNum = "-" Then CurrentNum = "" 'not necessary but good
    End Sub

#End Region

#Region " Add Comma "

    ''' <summary>
    ''' Groups digits only when the comma box is checked, so callers can pass every result through
    ''' it.
    ''' </summary>
    Private Function IfComma(ByVal Num As String) As String
        If chkComma.Checked Then Return AddComma(Num) Else Return Num
    End Function

    ''' <summary>
    ''' Builds the grouped string from the right, counting integer digits in threes, so -1234 gives
    ''' 1,234 and then -1,234. Any exception returns the input unchanged.
    ''' </summary>
    Private Function AddComma(ByVal Num As String) As String

        Dim Index As Long
        Dim Count As Integer
        Dim Result As String

        Try
            Count = 0
            Index = InStr(Num, ".")
            ' Index is the 1-based position of the point, 0 if none. The loop walks right to left
            ' and stops before a leading minus, which is put back after it. Only digits left of the
            ' point are counted, so "1234567.89" becomes "1,234,567.89".
            For i As Long = Num.Length To IIf(Strings.Left(Num, 1) = "-", 2, 1) Step -1
                If Count = 3 Then
                    Result = "," & Result
                    Count = 0
                End If
                If (Index > 0 And i < Index) Or Index = 0 Then Count += 1
                Result = Mid(Num, i, 1) & Result
            Next
            If Strings.Left(Result, 1) = "," Then Result = Mid(Result, 2)
            If Strings.Left(Num, 1) = "-" Then Result = "-" & Result
            Return Result
        Catch
            Return Num
        End Try
    End Function

#End Region

#Region " Type View "

    ''' <summary>
    ''' Removes commas and spaces from both operand boxes in place, so input such as 1,234 reaches
    ''' BigNumber as 1234, then reports True.
    ''' </summary>
    Private Function DataOkay() As Boolean

        txtLOperand.Text = txtLOperand.Text.Replace(",", "")
        txtLOperand.Text = txtLOperand.Text.Replace(" ", "")
        txtROperand.Text = txtROperand.Text.Replace(",", "")
        txtROperand.Text = txtROperand.Text.Replace(" ", "")

        Return True

    End Function

    ''' <summary>
    ''' Type-view addition with the same sign rewriting as the keypad. Afterward the boxes are
    ''' refilled from the saved text, with the minus re-added to each operand that had one.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim currentl As String
        Dim currentr As String
        Dim negationl As Boolean
        Dim negationr As Boolean

        If OneFunct Then TrialMessage() : Exit Sub
        If Not DataOkay() Then Exit Sub

        Try

            bm.FormatNegative(txtLOperand.Text, txtROperand.Text, negationl, negationr)

            If negationl And Not negationr Then
                currentl = txtLOperand.Text
                currentr = txtROperand.Text
                bm.Swap(txtLOperand.Text, txtROperand.Text)
                txtTextResult.Text = IfComma(bm.SubtractNumbers(txtLOperand.Text, txtROperand.Text))
                txtLOperand.Text = "-" & currentl
                txtROperand.Text = currentr
            ElseIf negationl And negationr Then
                currentl = txtLOperand.Text
                currentr = txtROperand.Text
                txtTextResult.Text = "-" & IfComma(bm.AddNumbers(txtLOperand.Text, txtROperand.Text))
                txtLOperand.Text = "-" & currentl
                txtROperand.Text = "-" & currentr
            ElseIf Not negationl And negationr Then
                currentl = txtLOperand.Text
                currentr = txtROperand.Text
                txtTextResult.Text = IfComma(bm.SubtractNumbers(txtLOperand.Text, txtROperand.Text))
                txtLOperand.Text = currentl
                txtROperand.Text = "-" & currentr
            Else
                txtTextResult.Text = IfComma(bm.AddNumbers(txtLOperand.Text, txtROperand.Text))
            End If

        Catch ex As Exception
            txtTextResult.Text = "Error"
        End Try
    End Sub

    Private Sub cmdMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMinus.Click
        Dim currentl As String
        Dim currentr As String
        Dim negationl As Boolean
        Dim negationr As Boolean

        If Not DataOkay() Then Exit Sub

        Try
            bm.FormatNegative(txtLOperand.Text, txtROperand.Text, negationl, negationr)
            If (negationl And Not negationr And OneFunct) Or (Not negationl And negationr And OneFunct) Then TrialMessage() : Exit Sub
            ' -a - b is shown as -(a + b).
            If negationl And Not negationr Then
                currentl = txtLOperand.Text
                currentr = txtROperand.Text
                txtTextResult.Text = "-" & IfComma(bm.AddNumbers(txtLOperand.Text, txtROperand.Text))
                txtLOperand.Text = "-" & currentl
                txtROperand.Text = currentr
            ElseIf negationl And negationr Then
                currentl = txtLOperand.Text
                currentr = txtROperand.Text
                ' -a - -b equals b - a, so the right box is passed first instead of swapping.
                txtTextResult.Text = IfComma(bm.SubtractNumbers(txtROperand.Text, txtLOperand.Text))
                txtLOperand.Text = "-" & currentl
                txtROperand.Text = "-" & currentr
            ElseIf Not negationl And negationr Then
                currentl = txtLOperand.Text
                currentr = txtROperand.Text
                txtTextResult.Text = IfComma(bm.AddNumbers(txtLOperand.Text, txtROperand.Text))
                txtLOperand.Text = currentl
                txtROperand.Text = "-" & currentr
            Else
                txtTextResult.Text = IfComma(bm.SubtractNumbers(txtLOperand.Text, txtROperand.Text))
            End If

        Catch ex As Exception
            txtTextResult.Text = "Error"
        End Try
    End Sub

    Private Sub cmdMultiply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMultiply.Click
        If OneFunct Then TrialMessage() : Exit Sub
        If Not DataOkay() Then Exit Sub

        Try
            txtTextResult.Text = IfComma(bm.MultiplyNumbers(txtLOperand.Text, txtROperand.Text))
        Catch ex As Exception
            txtTextResult.Text = "Error"
        End Try
    End Sub

    Private Sub cmdDivide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDivide.Click
        If OneFunct Then TrialMessage() : Exit Sub
        If Not DataOkay() Then Exit Sub

        Try
            txtTextResult.Text = IfComma(bm.DivideNumbers(txtLOperand.Text, txtROperand.Text, False))
        Catch ex As Exception
            txtTextResult.Text = "Error"
        End Try
    End Sub

    Private Sub cmdExponent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExponent.Click
        If OneFunct Then TrialMessage() : Exit Sub
        If Not DataOkay() Then Exit Sub

        Try
            ' Negative or fractional exponents get a message instead of a call.
            If IsNegative(Me.txtROperand.Text) Then
                txtTextResult.Text = "Negative exponents not handled"
            ElseIf txtROperand.Text.IndexOf(".") > -1 Then
                txtTextResult.Text = "Decimal exponents not handled"
            Else
                txtTextResult.Text = IfComma(bm.RaiseToPower(txtLOperand.Text, txtROperand.Text))
            End If
        Catch ex As Exception
            txtTextResult.Text = "Error"
        End Try
    End Sub

    ''' <summary>
    ''' Shows only the Boolean that IsGreater returns; the value it writes to result is not
    ''' displayed.
    ''' </summary>
    Private Sub cmdGreaterThan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGreaterThan.Click

        Dim result As Boolean
        If Not DataOkay() Then Exit Sub
        Try
            If bm.IsGreater(txtLOperand.Text, txtROperand.Text, result) Then
                txtTextResult.Text = "Is Greater"
            Else
                txtTextResult.Text = "Is NOT Greater"
            End If
        Catch
            txtTextResult.Text = "Error"
        End Try

    End Sub

    ''' <summary>
    ''' Filters keys typed into the operand boxes: digits pass, a point passes only if none is
    ''' present yet, and everything else is swallowed. A minus key is never inserted where typed; it
    ''' puts one at the start if missing and moves the caret just after it.
    ''' </summary>
    Private Sub txtOperand_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLOperand.KeyPress, txtROperand.KeyPress
        Dim currentText As String = sender.Text

        If Char.IsNumber(e.KeyChar) Then
        Else
            ' Backspace is let through so editing still works.
            If e.KeyChar <> ControlChars.Back Then
                If e.KeyChar = "." And InStr(currentText, ".") = 0 Then
                Else
                    If e.KeyChar = "-" Then
                        If Strings.Left(currentText, 1) = "-" Then
                            e.Handled = True
                        Else
                            Try
                                sender.Text = "-" & currentText
                                sender.SelectionStart = 1
                            Catch
                            End Try
                        End If
                    End If
                    e.Handled = True
                End If
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Val reads the leading number of the text, so 25abc gives 25. A value CInt can't hold throws
    ''' and is ignored, which keeps the previous cutoff.
    ''' </summary>
    Private Sub txtDivCutoff_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDivCutoff.TextChanged
        Try
            bm.MAX_DIVIDE_CUTOFF = CInt(Val(txtDivCutoff.Text))
        Catch
        End Try
    End Sub

End Class
