Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtWatch As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBackup As System.Windows.Forms.TextBox
    Friend WithEvents btnWatch As System.Windows.Forms.Button
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
    Friend WithEvents Watcher As System.IO.FileSystemWatcher
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtWatch = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtBackup = New System.Windows.Forms.TextBox
        Me.btnWatch = New System.Windows.Forms.Button
        Me.btnBackup = New System.Windows.Forms.Button
        Me.btnStop = New System.Windows.Forms.Button
        Me.btnOptions = New System.Windows.Forms.Button
        Me.btnFilter = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.lstLog = New System.Windows.Forms.ListBox
        Me.Watcher = New System.IO.FileSystemWatcher
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.Text = "Watch Folder:"
        '
        'txtWatch
        '
        Me.txtWatch.Location = New System.Drawing.Point(104, 8)
        Me.txtWatch.Size = New System.Drawing.Size(304, 20)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 36)
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.Text = "Backup Folder:"
        '
        'txtBackup
        '
        Me.txtBackup.Location = New System.Drawing.Point(104, 36)
        Me.txtBackup.Size = New System.Drawing.Size(304, 20)
        '
        'btnWatch
        '
        Me.btnWatch.Location = New System.Drawing.Point(8, 64)
        Me.btnWatch.Size = New System.Drawing.Size(96, 24)
        Me.btnWatch.Text = "Watch"
        '
        'btnBackup
        '
        Me.btnBackup.Location = New System.Drawing.Point(112, 64)
        Me.btnBackup.Size = New System.Drawing.Size(96, 24)
        Me.btnBackup.Text = "Backup Now"
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(216, 64)
        Me.btnStop.Size = New System.Drawing.Size(56, 24)
        Me.btnStop.Text = "Stop"
        '
        'btnOptions
        '
        Me.btnOptions.Location = New System.Drawing.Point(280, 64)
        Me.btnOptions.Size = New System.Drawing.Size(64, 24)
        Me.btnOptions.Text = "Options"
        '
        'btnFilter
        '
        Me.btnFilter.Location = New System.Drawing.Point(352, 64)
        Me.btnFilter.Size = New System.Drawing.Size(56, 24)
        Me.btnFilter.Text = "Filter"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 96)
        Me.ProgressBar1.Size = New System.Drawing.Size(400, 16)
        '
        'lstLog
        '
        Me.lstLog.Location = New System.Drawing.Point(8, 120)
        Me.lstLog.Size = New System.Drawing.Size(400, 160)
        '
        'Watcher
        '
        Me.Watcher.IncludeSubdirectories = True
        Me.Watcher.SynchronizingObject = Me
        '
        'frmMain
        '
        Me.ClientSize = New System.Drawing.Size(416, 288)
        Me.Controls.Add(Me.lstLog)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnBackup)
        Me.Controls.Add(Me.btnWatch)
        Me.Controls.Add(Me.txtBackup)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtWatch)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Text = "File Watcher"

    End Sub

End Class
