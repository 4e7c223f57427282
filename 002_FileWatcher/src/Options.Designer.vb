Partial Class Options
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents optSeconds As System.Windows.Forms.RadioButton
    Friend WithEvents optMilliSeconds As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optMilliSeconds = New System.Windows.Forms.RadioButton()
        Me.optSeconds = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.txtUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Copy Delay:"
        '
        'txtUpDown
        '
        Me.txtUpDown.Location = New System.Drawing.Point(8, 24)
        Me.txtUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtUpDown.Name = "txtUpDown"
        Me.txtUpDown.Size = New System.Drawing.Size(96, 20)
        Me.txtUpDown.TabIndex = 1
        Me.txtUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optMilliSeconds)
        Me.Panel1.Controls.Add(Me.optSeconds)
        Me.Panel1.Location = New System.Drawing.Point(120, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(184, 40)
        Me.Panel1.TabIndex = 2
        '
        'optMilliSeconds
        '
        Me.optMilliSeconds.Location = New System.Drawing.Point(88, 8)
        Me.optMilliSeconds.Name = "optMilliSeconds"
        Me.optMilliSeconds.Size = New System.Drawing.Size(96, 24)
        Me.optMilliSeconds.TabIndex = 1
        Me.optMilliSeconds.Text = "Milliseconds"
        '
        'optSeconds
        '
        Me.optSeconds.Checked = True
        Me.optSeconds.Location = New System.Drawing.Point(8, 8)
        Me.optSeconds.Name = "optSeconds"
        Me.optSeconds.Size = New System.Drawing.Size(72, 24)
        Me.optSeconds.TabIndex = 0
        Me.optSeconds.TabStop = True
        Me.optSeconds.Text = "Seconds"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(304, 72)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Adjust the copy delay if errors occur backing up files.  Many applications lock f" & _
        "iles or files may be in use when copying is in progress.  A three second delay i" & _
        "s the default.  Set to 1 millisecond to backup files as soon as it is modified."
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(8, 136)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(88, 136)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        '
        'Options
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(320, 175)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtUpDown)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Options"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        CType(Me.txtUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
