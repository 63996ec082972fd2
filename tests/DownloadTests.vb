Public Class DownloadTests
    Inherits SiteTests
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

    Private Function Serve(ByVal sName As String, ByVal iSize As Integer) As Byte()
        Dim data(iSize - 1) As Byte
        Dim random As New Random(iSize)
        random.NextBytes(data)
        site.Pages("/" & sName) = data
        UI(Sub() AddItem("http://127.0.0.1/" & sName, "http://127.0.0.1/"))
        Return data
    End Function

    Private Function Download() As String()
        Finish(Later(Sub() fMain.conmnuitmActionsDownload.PerformClick()))
        WaitFor(Function() UI(Function() Not fMain.tmrDownloads.Enabled), 60000)
        Return UI(Function() fMain.lstSnatchedFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray())
    End Function

    <Fact>
    Public Sub CheckedFilesDownloadOnTwoThreads()
        Dim files As New Dictionary(Of String, Byte())
        For Each sName As String In {"a.zip", "b.zip", "c.zip"}
            files(sName) = Serve(sName, 150000)
        Next
        site.Delay = 5
        Dim bTrackerShown As Boolean = False
        Dim handler As IAsyncResult = Later(Sub() fMain.conmnuitmActionsDownload.PerformClick())
        Finish(handler)
        WaitFor(Function()
                    bTrackerShown = bTrackerShown OrElse UI(Function() trkTracker IsNot Nothing AndAlso fMain.panProgressBars.Controls.Contains(trkTracker))
                    Return UI(Function() Not fMain.tmrDownloads.Enabled)
                End Function, 60000)

        Assert.True(bTrackerShown)
        Assert.Equal({"Finished", "Finished", "Finished"}, UI(Function() fMain.lstSnatchedFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray()))
        For Each file In files
            Assert.Equal(file.Value, IO.File.ReadAllBytes(Path.Combine(sFolder, file.Key)))
        Next
        Assert.Contains("Downloading done!", LogText)
    End Sub

    <Fact>
    Public Sub ExistingFileIsSkippedRenamedOrOverwritten()
        UI(Sub() fMain.chkAddHtmlToFilename.Checked = True)
        Directory.CreateDirectory(sFolder)
        Dim sExisting As String = Path.Combine(sFolder, "127.0.0.1_x.zip")
        IO.File.WriteAllText(sExisting, "old")

        Dim data As Byte() = Nothing
        ' Each mode downloads the same file afresh into the folder that already holds it.
        Dim downloadWith = Function(iMode As Integer) As String()
                               UI(Sub()
                                      fMain.lstSnatchedFiles.Items.Clear()
                                      fMain.cmbExistingFiles.SelectedIndex = iMode
                                  End Sub)
                               data = Serve("x.zip", 3000)
                               Return Download()
                           End Function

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
        UI(Sub() fMain.lstSnatchedFiles.Items(0).Checked = False)

        Finish(Later(Sub() fMain.conmnuitmActionsDownload.PerformClick()))

        Assert.Contains("No files were selected!", LogText)
        Assert.False(UI(Function() fMain.tmrDownloads.Enabled))
    End Sub

    <Fact>
    Public Sub StopEndsTheDownloads()
        UI(Sub() fMain.txtDownloadingThreads.Text = "1")
        Serve("slow.zip", 100000)
        Serve("next.zip", 2000)
        site.Delay = 200
        Finish(Later(Sub() fMain.conmnuitmActionsDownload.PerformClick()))
        WaitFor(Function() UI(Function() fMain.lstSnatchedFiles.Items(0).SubItems(1).Text.StartsWith("D: ")))

        Finish(Click(fMain.btnStopDownloading))

        Assert.False(UI(Function() fMain.tmrDownloads.Enabled))
        WaitFor(Function() UI(Function() Not fMain.lstSnatchedFiles.Items(0).Checked))
        ' The aborted download is no longer checked, so a later Download does not pick it up.
        Assert.False(UI(Function() fMain.lstSnatchedFiles.Items(0).Checked))
        Assert.Equal("Stopped", UI(Function() fMain.lstSnatchedFiles.Items(1).SubItems(1).Text))
        Assert.Contains("All downloads stopped by user...", LogText)
    End Sub

    <Fact>
    Public Sub TrackerLimitIsSetOnlyWithinItsRange()
        Serve("slow.zip", 100000)
        site.Delay = 100
        Finish(Later(Sub() fMain.conmnuitmActionsDownload.PerformClick()))
        WaitFor(Function() UI(Function() trkTracker IsNot Nothing))

        Dim handler As IAsyncResult = Later(Sub() fMain.conmnuitmTrackerUpper.PerformClick())
        TypeAnswer("300")
        Finish(handler)
        Assert.Contains("Upper limit can not be higher than maximum!", LogText)
        Assert.Equal(250, UI(Function() trkTracker.UpperRange))

        handler = Later(Sub() fMain.conmnuitmTrackerUpper.PerformClick())
        TypeAnswer("100")
        Finish(handler)
        Assert.Equal(100, UI(Function() trkTracker.UpperRange))
        Assert.Equal(100, trkInfo.iUpper)

        Finish(Click(fMain.btnStopDownloading))
    End Sub
End Class
