Public Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Files As New FileHelper
    ''' <summary>
    ''' What frmFilter sets; Flag starts set, so every file is backed up.
    ''' </summary>
    Friend Filter As New ItemsValues With {.Flag = True}

    Public Shared Sub Main()
        Application.Run(New frmMain)

    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtWatch.Text = Generic.GetSetting("", "Settings", "WatchFolder")
        txtBackup.Text = Generic.GetSetting("", "Settings", "BackupFolder")
        TimeInterval = CLng(Generic.GetSetting("", "Settings", "TimeInterval", CStr(TimeInterval)))
        IsSeconds = CBool(Generic.GetSetting("", "Settings", "IsSeconds", CStr(IsSeconds)))
    End Sub

    Private Sub frmMain_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Generic.SaveSetting("", "Settings", "WatchFolder", txtWatch.Text)
        Generic.SaveSetting("", "Settings", "BackupFolder", txtBackup.Text)
        Generic.SaveSetting("", "Settings", "TimeInterval", CStr(TimeInterval))
        Generic.SaveSetting("", "Settings", "IsSeconds", CStr(IsSeconds))
    End Sub

    Private Sub btnWatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWatch.Click
        Try
            If Not Watcher.EnableRaisingEvents Then Watcher.Path = txtWatch.Text
            Watcher.EnableRaisingEvents = Not Watcher.EnableRaisingEvents
            btnWatch.Text = IIf(Watcher.EnableRaisingEvents, "Stop Watching", "Watch")
        Catch ex As Exception
            lstLog.Items.Add(ex.Message)
        End Try
    End Sub

    Private Sub Watcher_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles Watcher.Changed, Watcher.Created
        ' Each file waits TimeInterval milliseconds, so the program writing it can finish first.
        Dim Delay As New Timer With {.Interval = CInt(TimeInterval), .Tag = e.FullPath}
        AddHandler Delay.Tick, AddressOf Delay_Tick
        Delay.Start()
    End Sub

    Private Sub Delay_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FullPath As String = sender.Tag
        sender.Dispose()
        Dim FileName As String = Files.ParseFile(FullPath)
        ' Folders raise the same events, and only files are backed up.
        If Not System.IO.File.Exists(FullPath) Then Exit Sub
        If Filter.TempFlag And Files.StrWildCard(FileName, "*.tmp") Then Exit Sub
        If Not Filter.Flag And Not Files.StrWildCard(FileName, Filter.ItemsToArray(), Filter.ValuesToArray()) Then Exit Sub

        ' The same steps as XCopy, for one file.
        Dim NewDir As String
        Dim SubDirs As String = Files.ParseSubDirs(txtWatch.Text, Files.ParseDir(FullPath))
        If SubDirs.Length > 0 Then
            ' In parentheses, so MakeSubDir's ByRef RootDir leaves the text box as it was typed.
            Files.MakeSubDir((txtBackup.Text), SubDirs, NewDir)
        Else
            NewDir = txtBackup.Text
        End If
        Try
            FileCopy(FullPath, Files.AddLastChar(NewDir, "\") & FileName)
            lstLog.Items.Add(FullPath)
        Catch ex As Exception
            lstLog.Items.Add(ex.Message)
        End Try
    End Sub

    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        Dim XErrors As New ArrayList
        Try
            Files.XCopy(txtWatch.Text, txtBackup.Text, Not Filter.Flag, True, ProgressBar1, XErrors)
        Catch ex As Exception
            XErrors.Add(ex.Message)
        End Try
        lstLog.Items.AddRange(XErrors.ToArray())
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Files.StopXCopy()
    End Sub

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        Dim Dialog As New Options
        Dialog.ShowDialog()
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Dim Dialog As New frmFilter(Filter, Filter.Flag)
        If Dialog.ShowDialog() <> DialogResult.OK Then Exit Sub

        ' XCopy's patterns follow the filter: "*" for all files, else the included types.
        Files.Clear()
        If Filter.Flag Then Exit Sub
        Files.RemoveAt(0)
        For I As Integer = 0 To Filter.Count() - 1
            If Filter.Value(I) Then Files.Add(IIf(Filter.sItem(I).StartsWith("."), "*", "") & Filter.sItem(I))
        Next
    End Sub
End Class
