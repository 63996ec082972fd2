Imports System.Reflection

Public Class ListTests
    Inherits SiteTests

    ''' <summary>
    ''' The program runs once per process, so the shared list is emptied and the sorter and sort
    ''' order a column click leaves are removed, keeping rows in the order AddRows adds them.
    ''' </summary>
    Public Sub New()
        Program.Start()
        UI(Sub()
               fMain.lstSnatchedFiles.Items.Clear()
               fMain.lstSnatchedFiles.ListViewItemSorter = Nothing
               fMain.lstSnatchedFiles.Sorting = SortOrder.None
           End Sub)
        ClearLog()
    End Sub

    Private Sub AddRows(ByVal ParamArray names As String())
        UI(Sub()
               For Each sName As String In names
                   AddItem("http://127.0.0.1/" & sName, "http://127.0.0.1/")
               Next
           End Sub)
    End Sub

    Private Function Rows() As String()
        Return UI(Function() fMain.lstSnatchedFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.Text.Substring(17)).ToArray())
    End Function

    ''' <summary>
    ''' Clicks Verify links without waiting and answers its "Remove dead links" box. It then waits
    ''' for the handler, for the removal count in the log and for T2 to be Nothing.
    ''' </summary>
    Private Sub Verify(ByVal response As DialogResult)
        Dim handler As IAsyncResult = Later(Sub() fMain.conmnuitmVerifyLinks.PerformClick())
        Assert.Equal("Remove dead links", Answer(response))
        Finish(handler)
        WaitFor(Function() LogText.Contains("items removed!"))
        WaitFor(Function() UI(Function() T2 Is Nothing))
    End Sub

    <Fact>
    Public Sub VerifyLinksMarksOrRemovesDeadLinks()
        For Each sName As String In {"a.zip", "b.zip", "c.zip"}
            ' 1536 bytes, shown later as 1.50 kb: 1536 / 1024 = 1.5.
            site.Pages("/" & sName) = New Byte(1535) {}
        Next
        ' dead.zip has no page, so it is the only dead link.
        AddRows("a.zip", "dead.zip", "b.zip", "c.zip")

        ' With No the dead row stays, marked with image index 3 against 2 for the live rows, and
        ' the log still counts one item.
        Verify(DialogResult.No)
        Assert.False(UI(Function() fMain.btnStopDownloading.Enabled))
        Assert.Equal({2, 3, 2, 2}, UI(Function() fMain.lstSnatchedFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.ImageIndex).ToArray()))
        Assert.Equal("1.50 kb", UI(Function() fMain.lstSnatchedFiles.Items(3).SubItems(3).Text))
        Assert.Contains("1 items removed!", LogText)

        ' With Yes the dead row is removed.
        Verify(DialogResult.Yes)
        Assert.Equal({"a.zip", "b.zip", "c.zip"}, Rows())
    End Sub

    <Fact>
    Public Sub VerifyingAnEmptyListIsRefused()
        Finish(Later(Sub() fMain.conmnuitmVerifyLinks.PerformClick()))
        Assert.Contains("Snatched files list is empty!", LogText)
    End Sub

    <Fact>
    Public Sub ListCommandsChangeTheRows()
        AddRows("a.zip", "b.zip", "c.zip", "d.jpg", "e.jpg", "f.jpg")
        ' Rows a to c get Finished, Skipped and Error statuses and d.jpg an error image, while
        ' e.jpg and f.jpg stay plain.
        UI(Sub()
               fMain.lstSnatchedFiles.Items(0).SubItems(1).Text = "Finished"
               fMain.lstSnatchedFiles.Items(1).SubItems(1).Text = "Skipped, file alreaady exists!"
               fMain.lstSnatchedFiles.Items(2).SubItems(1).Text = "Error - 404"
               fMain.lstSnatchedFiles.Items(3).ImageIndex = 3
           End Sub)

        ' Remove finished takes a.zip and b.zip, so the Skipped status counts as finished.
        Finish(Later(Sub() fMain.conmnuitmRemoveFinished.PerformClick()))
        Assert.Equal({"c.zip", "d.jpg", "e.jpg", "f.jpg"}, Rows())
        ' Remove errors takes c.zip for its Error status and d.jpg for its image index 3.
        Finish(Later(Sub() fMain.conmnuitmRemoveErrors.PerformClick()))
        Assert.Equal({"e.jpg", "f.jpg"}, Rows())
        Assert.Contains("2 finished files removed!", LogText)
        Assert.Contains("2 bad files removed!", LogText)

        Finish(Later(Sub() fMain.conmnuitmSelectAll.PerformClick()))
        Finish(Later(Sub() fMain.conmnuitmUnCheck.PerformClick()))
        Assert.False(UI(Function() fMain.lstSnatchedFiles.Items.Cast(Of ListViewItem).Any(Function(i) i.Checked)))
        ' Both rows are still selected, so Check checks both.
        Finish(Later(Sub() fMain.conmnuitmCheck.PerformClick()))
        Assert.Equal(2, UI(Function() fMain.lstSnatchedFiles.CheckedItems.Count))
        Finish(Later(Sub() fMain.conmnuitmSelectNone.PerformClick()))
        Assert.Equal(0, UI(Function() fMain.lstSnatchedFiles.SelectedItems.Count))
        ' Copy link with no row selected copies nothing.
        UI(Sub() Clipboard.SetText("before"))
        Finish(Later(Sub() fMain.conmnutimCopyFileLink.PerformClick()))
        Assert.Equal("before", UI(Function() Clipboard.GetText()))

        UI(Sub() fMain.lstSnatchedFiles.Items(1).Selected = True)
        ' Delete typed in a settings box is the box's, not the list's.
        UI(Sub()
               fMain.tabctrlSettings.SelectedIndex = 1
               fMain.txtDownloadPath.Focus()
               ' &H100 is WM_KEYDOWN; a Delete key sent to the focused download path box must
               ' leave the selected list row in place.
               fMain.txtDownloadPath.PreProcessMessage(Message.Create(fMain.txtDownloadPath.Handle, &H100, New IntPtr(Keys.Delete), IntPtr.Zero))
               fMain.lstSnatchedFiles.Focus()
           End Sub)
        Assert.Equal({"e.jpg", "f.jpg"}, Rows())
        Finish(Later(Sub() fMain.conmnutimCopyFileLink.PerformClick()))
        Assert.Equal("http://127.0.0.1/f.jpg", UI(Function() Clipboard.GetText()))
        Finish(Later(Sub() fMain.conmnuitmRemoveSelected.PerformClick()))
        Assert.Equal({"e.jpg"}, Rows())

        AddRows("g1.zip", "g2.zip", "h.zip")
        ' An input box comes first, answered with "/g", then a confirmation box; g1.zip and g2.zip
        ' contain "/g" and go, while e.jpg and h.zip stay.
        Dim handler As IAsyncResult = Later(Sub() fMain.conmnuitmRemoveByStr.PerformClick())
        TypeAnswer("/g")
        Assert.Equal("Remove items by string", Answer(DialogResult.Yes))
        Finish(handler)
        Assert.Equal({"e.jpg", "h.zip"}, Rows())

        handler = Later(Sub() fMain.conmnuitmClearList.PerformClick())
        Assert.Equal("Clear list", Answer(DialogResult.Yes))
        Finish(handler)
        Assert.Empty(Rows())
    End Sub

    <Fact>
    Public Sub ColumnClickSortsAndASecondClickFlips()
        AddRows("b.zip", "c.zip", "a.zip")
        Dim columnClick As MethodInfo = GetType(ListView).GetMethod("OnColumnClick", BindingFlags.NonPublic Or BindingFlags.Instance)

        ' Reflection calls the protected OnColumnClick as a header click would; b, c, a is sorted
        ' ascending, then a second click reverses it.
        UI(Sub() columnClick.Invoke(fMain.lstSnatchedFiles, {New ColumnClickEventArgs(0)}))
        Assert.Equal({"a.zip", "b.zip", "c.zip"}, Rows())
        UI(Sub() columnClick.Invoke(fMain.lstSnatchedFiles, {New ColumnClickEventArgs(0)}))
        Assert.Equal({"c.zip", "b.zip", "a.zip"}, Rows())
    End Sub

    <Fact>
    Public Sub OpenFileShowsADownloadedPicture()
        ' A new temp folder per run means only this test's download can be found there.
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "snootch-open-" & Guid.NewGuid.ToString("N"))
        ' A real 64x48 JPEG lets the preview report its dimensions.
        Using b As New Bitmap(64, 48), picture As New MemoryStream
            b.Save(picture, Imaging.ImageFormat.Jpeg)
            site.Pages("/a.jpg") = picture.ToArray()
        End Using
        site.Add("/index.html", "<html><body><a href=""a.jpg"">a</a></body></html>")
        UI(Sub()
               fMain.lstFileTypes.Items.Clear()
               Dim types As ListViewItem = fMain.lstFileTypes.Items.Add("*.jpg")
               types.SubItems.Add("Pictures")
               types.Checked = True
               fMain.chkMethod2.Checked = True
               fMain.cmbWebAdress.Text = "http://127.0.0.1/index.html"
               fMain.txtDownloadPath.Text = sFolder
               ' With no page name added to file names, the file is expected at the folder joined
               ' with a.jpg.
               fMain.chkAddHtmlToFilename.Checked = False
               fMain.cmbExistingFiles.SelectedIndex = 0
           End Sub)
        Finish(Click(fMain.btnDigIn))
        WaitFor(Function() LogText.Contains("Drilling done!") AndAlso UI(Function() fMain.btnDownload.Enabled))
        Finish(Click(fMain.btnDownload))
        ' tmrDownloads stopping marks the end of the download.
        WaitFor(Function() UI(Function() Not fMain.tmrDownloads.Enabled))
        ' later.png is never downloaded and is used for the last case.
        AddRows("later.png")
        UI(Sub() fMain.lstSnatchedFiles.Items(0).Selected = True)

        ' The click starts through Later so the test can inspect the preview, and is finished only
        ' after the preview is closed.
        Dim handler As IAsyncResult = Later(Sub() fMain.conmnuitmOpenFiles.PerformClick())
        Dim preview As frmPicturesPreview = Dialog(Of frmPicturesPreview)()
        Assert.StartsWith("File: " & Path.Combine(sFolder, "a.jpg") & "  Size: ", UI(Function() preview.stpanFileInfo.Text))
        Assert.Contains("Dimention: 64x48", UI(Function() preview.stpanFileInfo.Text))
        UI(Sub() preview.Close())
        Finish(handler)

        UI(Sub()
               fMain.lstSnatchedFiles.Items(0).Selected = False
               fMain.lstSnatchedFiles.Items(1).Selected = True
           End Sub)
        Finish(Later(Sub() fMain.conmnuitmOpenFiles.PerformClick()))
        Assert.Contains("File wasn't downloaded yet!", LogText)
    End Sub

    <Fact>
    Public Sub ExploreDownloadsOpensTheFolderInExplorer()
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "snootch-explore-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(sFolder)
        UI(Sub()
               fMain.txtDownloadPath.Text = sFolder
               ' Tab 1 is shown so the button is on screen, which Click waits for through
               ' CanSelect.
               fMain.tabctrlSettings.SelectedIndex = 1
           End Sub)

        Finish(Click(fMain.btnExploreDownloads))

        Dim explorer As Process = Nothing
        ' The explorer started for the folder is found by its command line and killed so it does
        ' not outlive the test.
        WaitFor(Function()
                    explorer = Process.GetProcesses().FirstOrDefault(Function(p) CommandLine(p).ToLower.Contains("explorer.exe") AndAlso CommandLine(p).Contains(sFolder))
                    Return explorer IsNot Nothing
                End Function)
        explorer.Kill()
    End Sub

    ''' <summary>
    ''' Reads /proc/&lt;id&gt;/cmdline, joining its NUL-separated arguments with spaces; any
    ''' failure, such as a process that has exited, gives an empty string that matches nothing.
    ''' </summary>
    Private Shared Function CommandLine(ByVal p As Process) As String
        Try
            Return IO.File.ReadAllText("/proc/" & p.Id & "/cmdline").Replace(vbNullChar, " ")
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
