''' <summary>
''' Drives the main form's downloads end to end. Each test serves generated files from the test
''' site, queues their addresses in the snatched-files list, starts the download from the context
''' menu and waits for the download timer to stop. The constructor first resets the list and the
''' download settings, so each test changes only what it checks: a fresh folder, two threads, the
''' add-to-filename option off and existing files overwritten (index 0). Results are read from each
''' row's status column, from the saved files and from the log text.
''' </summary>
Public Class DownloadTests
    Inherits SiteTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own folder. Nothing here
    ''' creates it, which is why the existing-file test makes it itself.
    ''' </summary>
    Private ReadOnly sFolder As String = Path.Combine(Path.GetTempPath(), "snootch-downloads-" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Program.Start()
        UI(Sub()
               fMain.lstSnatchedFiles.Items.Clear()
               fMain.txtDownloadPath.Text = sFolder
               fMain.txtDownloadingThreads.Text = "2"
               fMain.chkAddHtmlToFilename.Checked = False
               fMain.cmbExistingFiles.SelectedIndex = 0
           End Sub)
        ClearLog()
    End Sub

    ''' <summary>
    ''' The generator is seeded with the size, so equal sizes give equal bytes. For example, the
    ''' three 300000-byte files served at the top of the first test are identical. The page path
    ''' matches the queued address, and the bytes are returned for comparison with the saved file.
    ''' </summary>
    Private Function Serve(ByVal sName As String, ByVal iSize As Integer) As Byte()
        Dim data(iSize - 1) As Byte
        Dim random As New Random(iSize)
        random.NextBytes(data)
        site.Pages("/" & sName) = data
        UI(Sub() AddItem("http://127.0.0.1/" & sName, "http://127.0.0.1/"))
        Return data
    End Function

    Private Function Download() As String()
        StartDownload()
        WaitFor(Function() UI(Function() Not fMain.tmrDownloads.Enabled), 60000)
        ' Gives the status text of every row, in list order, once the timer has stopped or 60000
        ' has passed.
        Return UI(Function() fMain.lstSnatchedFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray())
    End Function

    Private Sub StartDownload()
        Finish(Later(Sub() fMain.conmnuitmActionsDownload.PerformClick()))
    End Sub

    ''' <summary>
    ''' Waits until the given number of rows download at the same time.
    ''' </summary>
    Private Sub WaitUntilRunning(ByVal iRows As Integer)
        ' Rows that are transferring show a status starting with "D: ", so the site's Delay must
        ' keep them busy long enough to be counted.
        WaitFor(Function() UI(Function() fMain.lstSnatchedFiles.Items.Cast(Of ListViewItem).Count(Function(i) i.SubItems(1).Text.StartsWith("D: ")) = iRows), 30000)
    End Sub

    <Fact>
    Public Sub ThreeThreadsDownloadThreeFilesAtOnce()
        ' Three rows can only run together with three threads; at the constructor's two,
        ' WaitUntilRunning(3) would time out.
        UI(Sub() fMain.txtDownloadingThreads.Text = "3")
        Dim files As New Dictionary(Of String, Byte())
        For Each sName As String In {"a.zip", "b.zip", "c.zip"}
            files(sName) = Serve(sName, 300000)
        Next
        site.Delay = 10
        StartDownload()
        WaitUntilRunning(3)
        Assert.True(UI(Function() trkTracker IsNot Nothing AndAlso fMain.panProgressBars.Controls.Contains(trkTracker)))
        WaitFor(Function() UI(Function() Not fMain.tmrDownloads.Enabled), 60000)

        Assert.Equal({"Finished", "Finished", "Finished"}, UI(Function() fMain.lstSnatchedFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray()))
        For Each file In files
            Assert.Equal(file.Value, IO.File.ReadAllBytes(Path.Combine(sFolder, file.Key)))
        Next
        Assert.Contains("Downloading done!", LogText)
    End Sub

    <Fact>
    Public Sub SavingWhileDownloadingLeavesTheDownloadsRunning()
        Serve("a.zip", 100000)
        Serve("b.zip", 100000)
        site.Delay = 20
        StartDownload()
        WaitUntilRunning(2)

        Finish(Later(Sub() fMain.conmnuitmSavesettings.PerformClick()))
        WaitFor(Function() LogText.Contains("Settings saved successfully!"))

        ' The save must leave the download display in place: the tracker stays on the panel, the
        ' second progress bar still exists and Download stays disabled.
        Assert.True(UI(Function() trkTracker IsNot Nothing AndAlso fMain.panProgressBars.Controls.Contains(trkTracker) AndAlso ProgressBars(1) IsNot Nothing AndAlso Not fMain.btnDownload.Enabled))
        WaitFor(Function() UI(Function() Not fMain.tmrDownloads.Enabled), 60000)
        Assert.Equal({"Finished", "Finished"}, UI(Function() fMain.lstSnatchedFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray()))
        ' Saved rows are numbered from zero, so Item1 is the second row, b.zip.
        Assert.Equal("http://127.0.0.1/b.zip", Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\JALRENIA\Snootch\Snatched_Items").GetValue("Item1_Text"))
    End Sub
    <Fact>
    Public Sub ExistingFileIsSkippedRenamedOrOverwritten()
        UI(Sub() fMain.chkAddHtmlToFilename.Checked = True)
        Directory.CreateDirectory(sFolder)
        ' With the option checked, the saved name carries the host, so this file is where x.zip
        ' would be saved.
        Dim sExisting As String = Path.Combine(sFolder, "127.0.0.1_x.zip")
        IO.File.WriteAllText(sExisting, "old")

        Dim data As Byte() = Nothing
        ' Each mode downloads the same file afresh into the folder that already holds it.
        Dim downloadWith = Function(iMode As Integer) As String()
                               UI(Sub()
                                      fMain.lstSnatchedFiles.Items.Clear()
                                      fMain.cmbExistingFiles.SelectedIndex = iMode
                                  End Sub)
                               ' The fixed seed gives the same 3000 bytes every round, so data
                               ' matches whichever round wrote the file.
                               data = Serve("x.zip", 3000)
                               Return Download()
                           End Function

        ' Skip and rename run while the folder holds only the original, so exactly one other file
        ' appears; overwrite runs last against that original.
        Assert.Equal({"Skipped, file alreaady exists!"}, downloadWith(1))
        Assert.Equal("old", IO.File.ReadAllText(sExisting))

        Assert.Equal({"Finished"}, downloadWith(2))
        Dim renamed As String() = Directory.GetFiles(sFolder).Where(Function(f) f <> sExisting).ToArray()
        Assert.Single(renamed)
        Assert.Matches("127\.0\.0\.1_x\.\d+\.zip$", renamed(0))
        Assert.Equal(data, IO.File.ReadAllBytes(renamed(0)))

        Assert.Equal({"Finished"}, downloadWith(0))
        Assert.Equal(data, IO.File.ReadAllBytes(sExisting))
    End Sub

    <Fact>
    Public Sub MissingFileEndsInErrorWhileTheOthersFinish()
        Serve("a.zip", 2000)
        ' No page is served for this address, so its row must end in an error while the rows on
        ' either side finish.
        UI(Sub() AddItem("http://127.0.0.1/missing.zip", "http://127.0.0.1/"))
        Serve("b.zip", 2000)

        Dim statuses As String() = Download()

        Assert.Equal("Finished", statuses(0))
        Assert.StartsWith("Error - ", statuses(1))
        Assert.Equal("Finished", statuses(2))
    End Sub

    <Fact>
    Public Sub NoCheckedFileIsRefused()
        Serve("a.zip", 2000)
        ' With the only row unchecked there is nothing to download, so the timer must never start.
        UI(Sub() fMain.lstSnatchedFiles.Items(0).Checked = False)

        StartDownload()

        Assert.Contains("No files were selected!", LogText)
        Assert.False(UI(Function() fMain.tmrDownloads.Enabled))
    End Sub

    <Fact>
    Public Sub StopEndsTheDownloadsKeepsTheirPartsAndADownloadAfterWorks()
        UI(Sub() fMain.txtDownloadingThreads.Text = "3")
        For Each sName As String In {"a.zip", "b.zip", "c.zip"}
            Serve(sName, 100000)
        Next
        Serve("next.zip", 2000)
        ' The long delay keeps all three transfers mid-way at Stop; with three threads busy,
        ' next.zip (row 3) is still waiting and must end as Stopped.
        site.Delay = 200
        StartDownload()
        WaitUntilRunning(3)

        Finish(Click(fMain.btnStopDownloading))

        Assert.False(UI(Function() fMain.tmrDownloads.Enabled))
        Assert.True(UI(Function() fMain.btnDigIn.Enabled AndAlso fMain.txtDownloadPath.Enabled))
        Assert.Equal("Stopped", UI(Function() fMain.lstSnatchedFiles.Items(3).SubItems(1).Text))
        Assert.Contains("All downloads stopped by user...", LogText)
        ' The aborted downloads are no longer checked, so a later Download does not pick them up.
        WaitFor(Function() UI(Function() fMain.lstSnatchedFiles.CheckedItems.Count = 1))
        For Each sName As String In {"a.zip", "b.zip", "c.zip"}
            Assert.True(IO.File.Exists(Path.Combine(sFolder, sName)), sName)
        Next
        Assert.DoesNotContain("Uable to delete", LogText)

        site.Delay = 0
        ' With the delay gone, next.zip, the only row still checked, downloads to the end.
        Assert.Equal("Finished", Download()(3))
    End Sub
    <Fact>
    Public Sub TrackerLimitIsSetOnlyWithinItsRange()
        Serve("slow.zip", 100000)
        site.Delay = 100
        StartDownload()
        WaitFor(Function() UI(Function() trkTracker IsNot Nothing))

        Dim handler As IAsyncResult = Later(Sub() fMain.conmnuitmTrackerUpper.PerformClick())
        ' 300 lies above the maximum of 250, so it is refused and the upper limit keeps its 250.
        TypeAnswer("300")
        Finish(handler)
        Assert.Contains("Upper limit can not be higher than maximum!", LogText)
        Assert.Equal(250, UI(Function() trkTracker.UpperRange))

        handler = Later(Sub() fMain.conmnuitmTrackerUpper.PerformClick())
        TypeAnswer("100")
        Finish(handler)
        Assert.Equal(100, UI(Function() trkTracker.UpperRange))
        ' An accepted limit reaches both the control and trkInfo.
        Assert.Equal(100, trkInfo.iUpper)

        ' Cancel in any of the four boxes changes nothing.
        For Each limit As MenuItem In {fMain.conmnuitmTrackerUpper, fMain.conmnuitmTrackerLower, fMain.conmnuitmTrackerMax, fMain.conmnuitmTrackerMin}
            handler = Later(Sub() limit.PerformClick())
            TypeAnswer("", DialogResult.Cancel)
            Finish(handler)
        Next
        Assert.Equal({100, 20, 250, 0}, {trkInfo.iUpper, trkInfo.iLower, trkInfo.iMax, trkInfo.iMin})

        ' Stops the slow download so it does not run on past the test.
        Finish(Click(fMain.btnStopDownloading))
    End Sub
End Class
