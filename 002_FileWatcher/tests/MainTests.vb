''' <summary>
''' Drives the main window through its buttons against two fresh folders, one watched and one for
''' backups. Each test instance creates its own pair, and Dispose closes the window and deletes both
''' folders. Dialogs are answered through WhileOpen, which runs an action and hands each form that
''' opens to a callback. WaitFor keeps the message loop running while a test polls for copies, so
''' the watcher's delay and events can fire. The delay lives in Generic's shared TimeInterval and
''' IsSeconds, which the tests set directly and read back.
''' </summary>
Public Class MainTests
    Implements IDisposable

    Private ReadOnly Watched As String = FileHelperTests.NewFolder()
    Private ReadOnly Backup As String = FileHelperTests.NewFolder()
    Private Main As frmMain

    ''' <summary>
    ''' Only tests that need the window call this. Started goes through frmMain.Main instead and
    ''' leaves Main as Nothing.
    ''' </summary>
    Private Sub Open()
        Main = New frmMain
        Main.Show()
        Main.txtWatch.Text = Watched
        Main.txtBackup.Text = Backup
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Main IsNot Nothing Then Main.Close()
        Directory.Delete(Watched, True)
        Directory.Delete(Backup, True)
    End Sub

    ''' <summary>
    ''' Lets the window run until Done, or for Seconds at the most.
    ''' </summary>
    Private Shared Function WaitFor(ByVal Done As Func(Of Boolean), Optional ByVal Seconds As Double = 10) As Boolean
        ' Checks Done about every 20 ms and lets DoEvents handle window messages in between, so
        ' timers and events on the UI thread still run. It returns Done's final value. With a Done
        ' that is always False, it acts as a plain pause of Seconds.
        Dim Limit As Date = Now.AddSeconds(Seconds)
        Do Until Done() OrElse Now > Limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return Done()
    End Function

    ''' <summary>
    ''' Creates any subfolder in Name first, so "sub/a.txt" makes Watched/sub. It returns the same
    ''' relative path under Backup, where the copy should appear.
    ''' </summary>
    Private Function Write(ByVal Name As String, ByVal Text As String) As String
        Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(Watched, Name)))
        File.WriteAllText(Path.Combine(Watched, Name), Text)
        Return Path.Combine(Backup, Name)
    End Function

    ''' <summary>
    ''' Starts the program and returns its two folders and delay as its window shows them.
    ''' </summary>
    Private Shared Function Started() As String
        ' The form opened by frmMain.Main is the main window. Its text boxes and the Generic
        ' values are joined with "|", for example "W|B|2500|False". Closing the window lets Main
        ' return.
        Dim Seen As String = ""
        WhileOpen(AddressOf frmMain.Main,
                  Sub(OpenForm)
                      Dim Window As frmMain = OpenForm
                      Seen = Window.txtWatch.Text & "|" & Window.txtBackup.Text & "|" & Generic.TimeInterval & "|" & Generic.IsSeconds
                      Window.Close()
                  End Sub)
        Return Seen
    End Function

    <Fact>
    Public Sub StartsWithTheSavedSettings()
        Generic.SaveSetting("", "Settings", "WatchFolder", Watched)
        Generic.SaveSetting("", "Settings", "BackupFolder", Backup)
        Generic.SaveSetting("", "Settings", "TimeInterval", "2500")
        Generic.SaveSetting("", "Settings", "IsSeconds", "False")
        ' All four saved values must reach the window and Generic, so TimeInterval must be 2500
        ' and IsSeconds False.
        Assert.Equal(Watched & "|" & Backup & "|2500|False", Started())
    End Sub

    Private Sub SetDelay(ByVal Delay As Integer, ByVal InSeconds As Boolean)
        WhileOpen(Sub() Click(Main.btnOptions),
                  Sub(OpenForm)
                      ' TryCast skips any other form that opens. Both radio buttons are set
                      ' explicitly before the spin value, then OK saves.
                      Dim Dialog As Options = TryCast(OpenForm, Options)
                      If Dialog Is Nothing Then Exit Sub
                      Dialog.optSeconds.Checked = InSeconds
                      Dialog.optMilliSeconds.Checked = Not InSeconds
                      Dialog.txtUpDown.Value = Delay
                      Click(Dialog.btnOK)
                  End Sub)
    End Sub

    <Fact>
    Public Sub OptionsSetTheDelayTheWatcherWaits()
        Open()
        SetDelay(1500, False)
        Assert.Equal(1500L, Generic.TimeInterval)
        Click(Main.btnWatch)
        Dim Copy As String = Write("a.txt", "a")
        ' A 1500 ms delay means the copy must not exist within 1 second. It must then appear
        ' within the default 10 seconds.
        Assert.False(WaitFor(Function() File.Exists(Copy), 1))
        Assert.True(WaitFor(Function() File.Exists(Copy)))

        ' Seconds are kept as milliseconds, and both outlast a restart.
        SetDelay(2, True)
        Main.Close()
        Main = Nothing
        ' These values are overwritten before the restart. Started must therefore return the saved
        ' 2000 and True, not 3000 and False.
        Generic.TimeInterval = 3000
        Generic.IsSeconds = False
        Assert.Equal(Watched & "|" & Backup & "|2000|True", Started())
    End Sub

    <Fact>
    Public Sub WatchBacksUpNewAndChangedFiles()
        Open()
        ' A 200 ms delay keeps the waits short. With TempFlag True, b.tmp is still expected never
        ' to be copied.
        Generic.TimeInterval = 200
        Main.Filter.TempFlag = True
        Directory.CreateDirectory(Path.Combine(Watched, "sub"))
        Click(Main.btnWatch)
        Assert.Equal("Stop Watching", Main.btnWatch.Text)
        Dim Copy As String = Write("sub/a.txt", "new")
        Dim Temp As String = Write("sub/b.tmp", "temp")
        Assert.True(WaitFor(Function() File.Exists(Copy) AndAlso File.ReadAllText(Copy) = "new"))
        Assert.Equal(Backup, Main.txtBackup.Text)
        Write("sub/a.txt", "changed")
        Assert.True(WaitFor(Function() File.ReadAllText(Copy) = "changed"))

        ' Only the types the filter includes.
        Main.Filter.Flag = False
        Main.Filter.Add(".txt", True)
        Main.Filter.Add(".doc", False)
        ' c.doc is valued False and d.txt True. The test waits for d.txt, then pauses half a
        ' second, because the absence of the other copies cannot be waited for. The log holds the
        ' full source path of each copied file.
        Dim Doc As String = Write("sub/c.doc", "doc")
        Dim Text As String = Write("d.txt", "text")
        Assert.True(WaitFor(Function() File.Exists(Text)))
        WaitFor(Function() False, 0.5)
        Assert.False(File.Exists(Temp))
        Assert.False(File.Exists(Doc))
        Assert.Contains(Path.Combine(Watched, "d.txt"), Main.lstLog.Items.Cast(Of String))

        ' A second click stops watching and sets the button back to "Watch", so a file written
        ' afterwards stays uncopied.
        Click(Main.btnWatch)
        Assert.Equal("Watch", Main.btnWatch.Text)
        Dim Unwatched As String = Write("e.txt", "e")
        WaitFor(Function() False, 0.5)
        Assert.False(File.Exists(Unwatched))
    End Sub

    <Fact>
    Public Sub BackupNowCopiesTheTreeAndListsErrors()
        Open()
        For Each Name As String In New String() {"a.txt", "sub/b.txt", "sub/deep/c.doc", "blocked/d.txt", "gone/e.txt"}
            Write(Name, Name)
        Next
        ' A file where the backup needs a folder makes the one copy into it fail.
        File.WriteAllText(Path.Combine(Backup, "blocked"), "")
        ' A folder removed while the backup runs, after its first file, can no longer be read.
        Main.BeginInvoke(New MethodInvoker(Sub() Directory.Delete(Path.Combine(Watched, "gone"), True)))
        Click(Main.btnBackup)
        ' The expected listing holds a.txt, the plain file "blocked", b.txt and c.doc. There is
        ' one log line for each of the two failures, and the progress bar still counts all five
        ' files.
        Assert.Equal("a.txt blocked sub/b.txt sub/deep/c.doc", FileHelperTests.Listed(Backup))
        Assert.Equal(2, Main.lstLog.Items.Count)
        Assert.Equal(5, Main.ProgressBar1.Maximum)
        Assert.Equal(5, Main.ProgressBar1.Value)
    End Sub

    <Fact>
    Public Sub BackupNowWithAMissingWatchFolderListsTheError()
        Open()
        Main.txtWatch.Text = Path.Combine(Watched, "missing")
        Click(Main.btnBackup)
        ' One line from reading its subfolders, one from reading its files.
        Assert.Equal(2, Main.lstLog.Items.Count)
        ' The error goes to the log and the window stays open.
        Assert.True(Main.Visible)
    End Sub

    <Fact>
    Public Sub StopHaltsARunningBackup()
        Open()
        ' 500 files give the backup enough work. The 1 ms timer clicks Stop once on its first
        ' tick. That tick can fire only while the backup lets messages through. A count from 1 to
        ' 499 shows the backup started and stopped early.
        For I As Integer = 1 To 500
            Write("f" & I & ".txt", "")
        Next
        Dim Stopper As New Timer With {.Interval = 1}
        AddHandler Stopper.Tick, Sub()
                                     Stopper.Stop()
                                     Click(Main.btnStop)
                                 End Sub
        Stopper.Start()
        Click(Main.btnBackup)
        Dim Count As Integer = Directory.GetFiles(Backup).Length
        Assert.InRange(Count, 1, 499)
    End Sub

    <Fact>
    Public Sub FilterDecidesWhatIsCopied()
        ' The Using block registers the .fw* types for the dialog and removes them afterwards.
        Using Types As New RegisteredTypes
            Open()
            Generic.TimeInterval = 200
            WhileOpen(Sub() Click(Main.btnFilter),
                      Sub(OpenForm)
                          Dim Dialog As frmFilter = TryCast(OpenForm, frmFilter)
                          ' Skips forms other than frmFilter, and a frmFilter already in filter
                          ' mode, so the setup runs once.
                          If Dialog Is Nothing OrElse Dialog.optFilter.Checked Then Exit Sub
                          Dialog.optFilter.Checked = True
                          Click(Dialog.btnInvert)
                          Dialog.lstFileTypes.SetItemChecked(Dialog.lstFileTypes.FindString(".fwa"), True)
                          FilterTests.AddCustom(Dialog, "ms*.fwx")
                          Click(Dialog.btnOK)
                      End Sub)
            For Each Name As String In New String() {"a.fwa", "b.fwb", "sub/msc.fwx", "sub/d.fwx"}
                Write(Name, Name)
            Next
            Click(Main.btnBackup)
            ' Inverting and then checking ".fwa" leaves ".fwb" excluded, and "ms*.fwx" matches
            ' msc.fwx but not d.fwx.
            Assert.Equal("a.fwa sub/msc.fwx", FileHelperTests.Listed(Backup))

            ' Watching uses the same filter: mse.fwx is copied and e.fwb is not.
            Click(Main.btnWatch)
            Dim Excluded As String = Write("e.fwb", "e")
            Dim Included As String = Write("sub/mse.fwx", "e")
            Assert.True(WaitFor(Function() File.Exists(Included)))
            WaitFor(Function() False, 0.5)
            Assert.False(File.Exists(Excluded))
        End Using
    End Sub
End Class
