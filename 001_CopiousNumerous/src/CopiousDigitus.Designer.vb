Partial Class CopiousDigitus
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tbpCalcView As System.Windows.Forms.TabPage
    Friend WithEvents tbpTypeView As System.Windows.Forms.TabPage
    Friend WithEvents btnSeven As System.Windows.Forms.Button
    Friend WithEvents btnEight As System.Windows.Forms.Button
    Friend WithEvents txtTextResult As System.Windows.Forms.TextBox
    Friend WithEvents btnNine As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdGreaterThan As System.Windows.Forms.Button
    Friend WithEvents lblOper As System.Windows.Forms.Label
    Friend WithEvents btnSix As System.Windows.Forms.Button
    Friend WithEvents btnFive As System.Windows.Forms.Button
    Friend WithEvents btnFour As System.Windows.Forms.Button
    Friend WithEvents cmdExponent As System.Windows.Forms.Button
    Friend WithEvents btnThree As System.Windows.Forms.Button
    Friend WithEvents btnTwo As System.Windows.Forms.Button
    Friend WithEvents cmdDivide As System.Windows.Forms.Button
    Friend WithEvents btnOne As System.Windows.Forms.Button
    Friend WithEvents txtDivCutoff As System.Windows.Forms.TextBox
    Friend WithEvents cmdMultiply As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents txtResult As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnMinus As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdMinus As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents btnDivide As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtROperand As System.Windows.Forms.TextBox
    Friend WithEvents txtLOperand As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnMultiply As System.Windows.Forms.Button
    Friend WithEvents btnZero As System.Windows.Forms.Button
    Friend WithEvents btnDecimal As System.Windows.Forms.Button
    Friend WithEvents btnPlusMinus As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnClearEntry As System.Windows.Forms.Button
    Friend WithEvents btnBKSP As System.Windows.Forms.Button
    Friend WithEvents btnExponent As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents chkComma As System.Windows.Forms.CheckBox
    Friend WithEvents lblCompanyInfo As System.Windows.Forms.Label
    Friend WithEvents btnEqual As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CopiousDigitus))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tbpCalcView = New System.Windows.Forms.TabPage
        Me.btnEqual = New System.Windows.Forms.Button
        Me.lblOper = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.btnExponent = New System.Windows.Forms.Button
        Me.btnBKSP = New System.Windows.Forms.Button
        Me.btnClearEntry = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnPlusMinus = New System.Windows.Forms.Button
        Me.btnDecimal = New System.Windows.Forms.Button
        Me.btnZero = New System.Windows.Forms.Button
        Me.btnDivide = New System.Windows.Forms.Button
        Me.btnMultiply = New System.Windows.Forms.Button
        Me.btnMinus = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnThree = New System.Windows.Forms.Button
        Me.btnTwo = New System.Windows.Forms.Button
        Me.btnOne = New System.Windows.Forms.Button
        Me.btnSix = New System.Windows.Forms.Button
        Me.btnFive = New System.Windows.Forms.Button
        Me.btnFour = New System.Windows.Forms.Button
        Me.btnNine = New System.Windows.Forms.Button
        Me.btnEight = New System.Windows.Forms.Button
        Me.btnSeven = New System.Windows.Forms.Button
        Me.txtResult = New System.Windows.Forms.TextBox
        Me.tbpTypeView = New System.Windows.Forms.TabPage
        Me.chkComma = New System.Windows.Forms.CheckBox
        Me.txtTextResult = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdGreaterThan = New System.Windows.Forms.Button
        Me.cmdExponent = New System.Windows.Forms.Button
        Me.cmdDivide = New System.Windows.Forms.Button
        Me.cmdMultiply = New System.Windows.Forms.Button
        Me.cmdMinus = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.txtROperand = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtLOperand = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblCompanyInfo = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDivCutoff = New System.Windows.Forms.TextBox
        Me.TabControl1.Controls.Add(Me.tbpCalcView)
        Me.TabControl1.Controls.Add(Me.tbpTypeView)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(240, 219)
        Me.tbpCalcView.Controls.Add(Me.btnEqual)
        Me.tbpCalcView.Controls.Add(Me.lblOper)
        Me.tbpCalcView.Controls.Add(Me.lblStatus)
        Me.tbpCalcView.Controls.Add(Me.btnExponent)
        Me.tbpCalcView.Controls.Add(Me.btnBKSP)
        Me.tbpCalcView.Controls.Add(Me.btnClearEntry)
        Me.tbpCalcView.Controls.Add(Me.btnClear)
        Me.tbpCalcView.Controls.Add(Me.btnPlusMinus)
        Me.tbpCalcView.Controls.Add(Me.btnDecimal)
        Me.tbpCalcView.Controls.Add(Me.btnZero)
        Me.tbpCalcView.Controls.Add(Me.btnDivide)
        Me.tbpCalcView.Controls.Add(Me.btnMultiply)
        Me.tbpCalcView.Controls.Add(Me.btnMinus)
        Me.tbpCalcView.Controls.Add(Me.btnAdd)
        Me.tbpCalcView.Controls.Add(Me.btnThree)
        Me.tbpCalcView.Controls.Add(Me.btnTwo)
        Me.tbpCalcView.Controls.Add(Me.btnOne)
        Me.tbpCalcView.Controls.Add(Me.btnSix)
        Me.tbpCalcView.Controls.Add(Me.btnFive)
        Me.tbpCalcView.Controls.Add(Me.btnFour)
        Me.tbpCalcView.Controls.Add(Me.btnNine)
        Me.tbpCalcView.Controls.Add(Me.btnEight)
        Me.tbpCalcView.Controls.Add(Me.btnSeven)
        Me.tbpCalcView.Controls.Add(Me.txtResult)
        Me.tbpCalcView.Location = New System.Drawing.Point(4, 4)
        Me.tbpCalcView.Size = New System.Drawing.Size(232, 193)
        Me.tbpCalcView.Text = "Calc View"
        Me.btnEqual.Location = New System.Drawing.Point(120, 159)
        Me.btnEqual.Size = New System.Drawing.Size(48, 24)
        Me.btnEqual.Text = "="
        Me.lblOper.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.lblOper.Location = New System.Drawing.Point(192, 171)
        Me.lblOper.Size = New System.Drawing.Size(21, 9)
        Me.lblOper.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblStatus.Location = New System.Drawing.Point(9, 165)
        Me.lblStatus.Size = New System.Drawing.Size(99, 21)
        Me.lblStatus.Text = "0 digits"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExponent.Location = New System.Drawing.Point(177, 132)
        Me.btnExponent.Size = New System.Drawing.Size(48, 24)
        Me.btnExponent.Text = "^"
        Me.btnBKSP.Location = New System.Drawing.Point(177, 105)
        Me.btnBKSP.Size = New System.Drawing.Size(48, 24)
        Me.btnBKSP.Text = "BKSP"
        Me.btnClearEntry.Location = New System.Drawing.Point(177, 78)
        Me.btnClearEntry.Size = New System.Drawing.Size(48, 24)
        Me.btnClearEntry.Text = "CE"
        Me.btnClear.Location = New System.Drawing.Point(177, 51)
        Me.btnClear.Size = New System.Drawing.Size(48, 24)
        Me.btnClear.Text = "C"
        Me.btnPlusMinus.Location = New System.Drawing.Point(78, 132)
        Me.btnPlusMinus.Size = New System.Drawing.Size(33, 24)
        Me.btnPlusMinus.Text = "+/-"
        Me.btnDecimal.Location = New System.Drawing.Point(42, 132)
        Me.btnDecimal.Size = New System.Drawing.Size(33, 24)
        Me.btnDecimal.Text = "."
        Me.btnZero.Location = New System.Drawing.Point(6, 132)
        Me.btnZero.Size = New System.Drawing.Size(33, 24)
        Me.btnZero.Text = "0"
        Me.btnDivide.Location = New System.Drawing.Point(120, 132)
        Me.btnDivide.Size = New System.Drawing.Size(48, 24)
        Me.btnDivide.Text = "/"
        Me.btnMultiply.Location = New System.Drawing.Point(120, 105)
        Me.btnMultiply.Size = New System.Drawing.Size(48, 24)
        Me.btnMultiply.Text = "*"
        Me.btnMinus.Location = New System.Drawing.Point(120, 78)
        Me.btnMinus.Size = New System.Drawing.Size(48, 24)
        Me.btnMinus.Text = "-"
        Me.btnAdd.Location = New System.Drawing.Point(120, 51)
        Me.btnAdd.Size = New System.Drawing.Size(48, 24)
        Me.btnAdd.Text = "+"
        Me.btnThree.Location = New System.Drawing.Point(78, 105)
        Me.btnThree.Size = New System.Drawing.Size(33, 24)
        Me.btnThree.Text = "3"
        Me.btnTwo.Location = New System.Drawing.Point(42, 105)
        Me.btnTwo.Size = New System.Drawing.Size(33, 24)
        Me.btnTwo.Text = "2"
        Me.btnOne.Location = New System.Drawing.Point(6, 105)
        Me.btnOne.Size = New System.Drawing.Size(33, 24)
        Me.btnOne.Text = "1"
        Me.btnSix.Location = New System.Drawing.Point(78, 78)
        Me.btnSix.Size = New System.Drawing.Size(33, 24)
        Me.btnSix.Text = "6"
        Me.btnFive.Location = New System.Drawing.Point(42, 78)
        Me.btnFive.Size = New System.Drawing.Size(33, 24)
        Me.btnFive.Text = "5"
        Me.btnFour.Location = New System.Drawing.Point(6, 78)
        Me.btnFour.Size = New System.Drawing.Size(33, 24)
        Me.btnFour.Text = "4"
        Me.btnNine.Location = New System.Drawing.Point(78, 51)
        Me.btnNine.Size = New System.Drawing.Size(33, 24)
        Me.btnNine.Text = "9"
        Me.btnEight.Location = New System.Drawing.Point(42, 51)
        Me.btnEight.Size = New System.Drawing.Size(33, 24)
        Me.btnEight.Text = "8"
        Me.btnSeven.Location = New System.Drawing.Point(6, 51)
        Me.btnSeven.Size = New System.Drawing.Size(33, 24)
        Me.btnSeven.Text = "7"
        Me.txtResult.Location = New System.Drawing.Point(3, 6)
        Me.txtResult.MaxLength = 65536
        Me.txtResult.Multiline = True
        Me.txtResult.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtResult.Size = New System.Drawing.Size(225, 36)
        Me.txtResult.Text = "0"
        Me.txtResult.WordWrap = False
        Me.tbpTypeView.Controls.Add(Me.txtDivCutoff)
        Me.tbpTypeView.Controls.Add(Me.Label4)
        Me.tbpTypeView.Controls.Add(Me.chkComma)
        Me.tbpTypeView.Controls.Add(Me.txtTextResult)
        Me.tbpTypeView.Controls.Add(Me.Label3)
        Me.tbpTypeView.Controls.Add(Me.cmdGreaterThan)
        Me.tbpTypeView.Controls.Add(Me.cmdExponent)
        Me.tbpTypeView.Controls.Add(Me.cmdDivide)
        Me.tbpTypeView.Controls.Add(Me.cmdMultiply)
        Me.tbpTypeView.Controls.Add(Me.cmdMinus)
        Me.tbpTypeView.Controls.Add(Me.cmdAdd)
        Me.tbpTypeView.Controls.Add(Me.txtROperand)
        Me.tbpTypeView.Controls.Add(Me.Label2)
        Me.tbpTypeView.Controls.Add(Me.txtLOperand)
        Me.tbpTypeView.Controls.Add(Me.Label1)
        Me.tbpTypeView.Location = New System.Drawing.Point(4, 4)
        Me.tbpTypeView.Size = New System.Drawing.Size(232, 193)
        Me.tbpTypeView.Text = "Type View"
        Me.chkComma.Location = New System.Drawing.Point(162, 99)
        Me.chkComma.Size = New System.Drawing.Size(66, 21)
        Me.chkComma.Text = "Comma"
        Me.txtTextResult.Location = New System.Drawing.Point(15, 150)
        Me.txtTextResult.Multiline = True
        Me.txtTextResult.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtTextResult.Size = New System.Drawing.Size(210, 33)
        Me.txtTextResult.Text = ""
        Me.txtTextResult.WordWrap = False
        Me.Label3.Location = New System.Drawing.Point(15, 129)
        Me.Label3.Size = New System.Drawing.Size(93, 15)
        Me.Label3.Text = "Result:"
        Me.cmdGreaterThan.Location = New System.Drawing.Point(132, 99)
        Me.cmdGreaterThan.Size = New System.Drawing.Size(21, 21)
        Me.cmdGreaterThan.Text = ">"
        Me.cmdExponent.Location = New System.Drawing.Point(108, 99)
        Me.cmdExponent.Size = New System.Drawing.Size(21, 21)
        Me.cmdExponent.Text = "^"
        Me.cmdDivide.Location = New System.Drawing.Point(84, 99)
        Me.cmdDivide.Size = New System.Drawing.Size(21, 21)
        Me.cmdDivide.Text = "/"
        Me.cmdMultiply.Location = New System.Drawing.Point(60, 99)
        Me.cmdMultiply.Size = New System.Drawing.Size(21, 21)
        Me.cmdMultiply.Text = "*"
        Me.cmdMinus.Location = New System.Drawing.Point(36, 99)
        Me.cmdMinus.Size = New System.Drawing.Size(21, 21)
        Me.cmdMinus.Text = "-"
        Me.cmdAdd.Location = New System.Drawing.Point(12, 99)
        Me.cmdAdd.Size = New System.Drawing.Size(21, 21)
        Me.cmdAdd.Text = "+"
        Me.txtROperand.Location = New System.Drawing.Point(10, 72)
        Me.txtROperand.Size = New System.Drawing.Size(216, 22)
        Me.txtROperand.Text = ""
        Me.Label2.Location = New System.Drawing.Point(7, 54)
        Me.Label2.Size = New System.Drawing.Size(93, 15)
        Me.Label2.Text = "Right Operand"
        Me.txtLOperand.Location = New System.Drawing.Point(9, 27)
        Me.txtLOperand.Size = New System.Drawing.Size(216, 22)
        Me.txtLOperand.Text = ""
        Me.Label1.Location = New System.Drawing.Point(6, 9)
        Me.Label1.Size = New System.Drawing.Size(93, 15)
        Me.Label1.Text = "Left Operand"
        Me.lblCompanyInfo.Location = New System.Drawing.Point(6, 222)
        Me.lblCompanyInfo.Size = New System.Drawing.Size(231, 42)
        Me.lblCompanyInfo.Text = "Northgate Copious Digitus Calculator"
        Me.lblCompanyInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(120, 6)
        Me.Label4.Size = New System.Drawing.Size(63, 15)
        Me.Label4.Text = "Div Dec Max:"
        Me.txtDivCutoff.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.txtDivCutoff.Location = New System.Drawing.Point(183, 3)
        Me.txtDivCutoff.MaxLength = 5
        Me.txtDivCutoff.Size = New System.Drawing.Size(42, 19)
        Me.txtDivCutoff.Text = "30"
        Me.Controls.Add(Me.lblCompanyInfo)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Text = "Copious Digitus Calc"

    End Sub

End Class
