Partial Class DPCDSplash
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnAgree As System.Windows.Forms.Button
    Friend WithEvents btnDisagree As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DPCDSplash))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnAgree = New System.Windows.Forms.Button
        Me.btnDisagree = New System.Windows.Forms.Button
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(90, 132)
        Me.PictureBox1.Size = New System.Drawing.Size(153, 141)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Size = New System.Drawing.Size(234, 30)
        Me.Label1.Text = "Copious Digitus Calculator"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(3, 54)
        Me.Label2.Size = New System.Drawing.Size(234, 72)
        Me.Label2.Text = "This program is protected by international copyright laws.  Unauthorized duplicati" & _
        "on is prohibited.  Brightwell Software is not responsible for any undesired results or a" & _
        "ctions of this program.  Use at your own risk."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 36)
        Me.Label3.Size = New System.Drawing.Size(231, 18)
        Me.Label3.Text = "Usage Agreement"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnAgree
        '
        Me.btnAgree.Location = New System.Drawing.Point(6, 159)
        Me.btnAgree.Size = New System.Drawing.Size(75, 27)
        Me.btnAgree.Text = "I Agree"
        '
        'btnDisagree
        '
        Me.btnDisagree.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.btnDisagree.Location = New System.Drawing.Point(6, 189)
        Me.btnDisagree.Size = New System.Drawing.Size(75, 27)
        Me.btnDisagree.Text = "I Disagree"
        '
        'DPCDSplash
        '
        Me.ControlBox = False
        Me.Controls.Add(Me.btnDisagree)
        Me.Controls.Add(Me.btnAgree)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "brightwell.example"

    End Sub

End Class
