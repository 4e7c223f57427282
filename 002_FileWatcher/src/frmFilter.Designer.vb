Partial Class frmFilter
    Inherits System.Windows.Forms.Form

    Friend WithEvents lstFileTypes As System.Windows.Forms.CheckedListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lstFileTypeNot As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAddCustom As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents optBackup As System.Windows.Forms.RadioButton
    Friend WithEvents optFilter As System.Windows.Forms.RadioButton
    Friend WithEvents btnInvert As System.Windows.Forms.Button
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents chkTemp As System.Windows.Forms.CheckBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstFileTypes = New System.Windows.Forms.CheckedListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.optFilter = New System.Windows.Forms.RadioButton()
        Me.optBackup = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lstFileTypeNot = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnInvert = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAddCustom = New System.Windows.Forms.Button()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.chkTemp = New System.Windows.Forms.CheckBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstFileTypes
        '
        Me.lstFileTypes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstFileTypes.Enabled = False
        Me.lstFileTypes.Location = New System.Drawing.Point(0, 56)
        Me.lstFileTypes.Name = "lstFileTypes"
        Me.lstFileTypes.Size = New System.Drawing.Size(576, 169)
        Me.lstFileTypes.Sorted = True
        Me.lstFileTypes.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lstFileTypes)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(576, 232)
        Me.Panel1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(576, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Backup The Following File Types:"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.chkTemp)
        Me.Panel5.Controls.Add(Me.optFilter)
        Me.Panel5.Controls.Add(Me.optBackup)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(576, 40)
        Me.Panel5.TabIndex = 3
        '
        'optFilter
        '
        Me.optFilter.Location = New System.Drawing.Point(136, 8)
        Me.optFilter.Name = "optFilter"
        Me.optFilter.Size = New System.Drawing.Size(160, 24)
        Me.optFilter.TabIndex = 1
        Me.optFilter.Text = "Backup Based On Filter:"
        '
        'optBackup
        '
        Me.optBackup.Checked = True
        Me.optBackup.Location = New System.Drawing.Point(16, 8)
        Me.optBackup.Name = "optBackup"
        Me.optBackup.Size = New System.Drawing.Size(120, 24)
        Me.optBackup.TabIndex = 0
        Me.optBackup.TabStop = True
        Me.optBackup.Text = "Backup All Files"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lstFileTypeNot)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 238)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(576, 111)
        Me.Panel2.TabIndex = 2
        '
        'lstFileTypeNot
        '
        Me.lstFileTypeNot.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstFileTypeNot.Enabled = False
        Me.lstFileTypeNot.Location = New System.Drawing.Point(0, 16)
        Me.lstFileTypeNot.Name = "lstFileTypeNot"
        Me.lstFileTypeNot.Size = New System.Drawing.Size(576, 94)
        Me.lstFileTypeNot.Sorted = True
        Me.lstFileTypeNot.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(576, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Do Not Backup The Following File Types:"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnRemove)
        Me.Panel3.Controls.Add(Me.btnInvert)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.btnAddCustom)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 349)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(576, 40)
        Me.Panel3.TabIndex = 3
        '
        'btnInvert
        '
        Me.btnInvert.Enabled = False
        Me.btnInvert.Location = New System.Drawing.Point(160, 8)
        Me.btnInvert.Name = "btnInvert"
        Me.btnInvert.Size = New System.Drawing.Size(104, 24)
        Me.btnInvert.TabIndex = 2
        Me.btnInvert.Text = "Invert Selection"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnCancel)
        Me.Panel4.Controls.Add(Me.btnOK)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(408, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(168, 40)
        Me.Panel4.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(96, 8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(24, 8)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 24)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'btnAddCustom
        '
        Me.btnAddCustom.Enabled = False
        Me.btnAddCustom.Location = New System.Drawing.Point(8, 8)
        Me.btnAddCustom.Name = "btnAddCustom"
        Me.btnAddCustom.Size = New System.Drawing.Size(144, 24)
        Me.btnAddCustom.TabIndex = 0
        Me.btnAddCustom.Text = "Add Custom File Type"
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 232)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(576, 6)
        Me.Splitter1.TabIndex = 4
        Me.Splitter1.TabStop = False
        '
        'chkTemp
        '
        Me.chkTemp.Location = New System.Drawing.Point(296, 8)
        Me.chkTemp.Name = "chkTemp"
        Me.chkTemp.Size = New System.Drawing.Size(200, 24)
        Me.chkTemp.TabIndex = 2
        Me.chkTemp.Text = "Exclude Temp Files (*.tmp)"
        '
        'btnRemove
        '
        Me.btnRemove.Enabled = False
        Me.btnRemove.Location = New System.Drawing.Point(272, 8)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(104, 24)
        Me.btnRemove.TabIndex = 3
        Me.btnRemove.Text = "Remove Type"
        '
        'frmFilter
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(576, 389)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmFilter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Filter Options"
        Me.Panel1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
