' Dialog that edits the shared TimeInterval and IsSeconds values from Generic. Load copies them
' into the controls, and only OK writes them back.
Option Explicit On 

Imports FileWatcher.Generic


Public Class Options
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Options_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If IsSeconds Then
            optSeconds.Checked = True
            ' CType rounds the Double, so 2500 ms shows as 2, because banker's rounding takes 2.5
            ' to 2.
            txtUpDown.Text = CType(TimeInterval / 1000, Integer).ToString
        Else
            optMilliSeconds.Checked = True
            txtUpDown.Text = TimeInterval.ToString
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        IsSeconds = optSeconds.Checked
        ' The spinner value is converted back to milliseconds, so 5 seconds is stored as 5000.
        TimeInterval = CLng(txtUpDown.Value * IIf(IsSeconds = True, 1000, 1))
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub optSeconds_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSeconds.CheckedChanged
        If optSeconds.Checked Then
            ' Both limits cap the interval at 30 seconds: 30 here, and 30000 in milliseconds.
            txtUpDown.Maximum = 30
        End If
    End Sub

    Private Sub optMilliSeconds_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMilliSeconds.CheckedChanged
        If optMilliSeconds.Checked Then
            txtUpDown.Maximum = 30000
        End If
    End Sub
End Class
