''' <summary>
''' Tests the program's drilling end to end against pages served by site at 127.0.0.1. Each test
''' adds pages, types an address into the main window and clicks the dig-in button through Program's
''' Click and Finish. It then reads the snatched files list, the HTML pages list, the log and the
''' address history on the UI thread. The constructor resets the shared main window, since
''' Program.Start launches the program only once and every test reuses it. Drill and DrillWithPhps
''' both wait for the dig-in button to be enabled again, but only Drill also returns on an error in
''' the log.
''' </summary>
Public Class DrillTests
    Inherits SiteTests

    ''' <summary>
    ''' Every test starts with empty result lists, one checked file type covering *.zip and *.jpg,
    ''' every method box checked and two layers, so a box one test unchecks, such as chkPHPs, is
    ''' checked again for the next.
    ''' </summary>
    Public Sub New()
        Program.Start()
        UI(Sub()
               fMain.lstSnatchedFiles.Items.Clear()
               fMain.lstFileTypes.Items.Clear()
               Dim types As New ListViewItem("*.zip,*.jpg")
               types.SubItems.Add("Test files")
               types.Checked = True
               fMain.lstFileTypes.Items.Add(types)
               For Each method As CheckBox In {fMain.chkMethod1, fMain.chkMethod2, fMain.chkMethod3, fMain.chkMethod4, fMain.chkMethod5, fMain.chkStatistics, fMain.chkPHPs}
                   method.Checked = True
               Next
               ' Two layers are enough to reach deep.html from / through mid.html in the sublayer
               ' test.
               fMain.txtDrillingLayers.Text = "2"
           End Sub)
        ' Cleared after setup so waits on the log only match messages of this test.
        ClearLog()
    End Sub

    ''' <summary>
    ''' The file addresses come back sorted, so assertions do not depend on which method found a
    ''' file first.
    ''' </summary>
    Private Function Drill(ByVal sAddress As String) As String()
        UI(Sub() fMain.cmbWebAdress.Text = sAddress)
        Finish(Click(fMain.btnDigIn))
        ' Either message ends the wait, so a failing root address returns here instead of timing
        ' out after WaitFor's 20000 ms.
        WaitFor(Function() LogText.Contains("Drilling done!") OrElse LogText.Contains("Error while drilling!"))
        WaitFor(Function() UI(Function() fMain.btnDigIn.Enabled))
        Return UI(Function() fMain.lstSnatchedFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray())
    End Function

    <Fact>
    Public Sub DrillFindsFilesByEachMethodOnTwoLayers()
        ' The index page names one file per kind of reference: quoted text, href links, a
        ' javascript call, a meta refresh and an img src. It also links second.html, whose s1.jpg
        ' only the second layer reaches.
        site.Add("/index.html", "<html><body><p>""http://127.0.0.1/m1.zip""</p>" &
                 "<a href=""http://127.0.0.1/second.html"">next</a> <a href=""m2.zip"">two</a>" &
                 "<a href=""javascript:openwindownew(""m3.zip"", 1)"">three</a>" &
                 "<meta content=""5; url=m4.zip""><img src=""m5.jpg""></body></html>")
        site.Add("/second.html", "<html><body><img src=""s1.jpg""></body></html>")

        Dim files As String() = Drill("http://127.0.0.1/index.html")

        Assert.Equal({"http://127.0.0.1/m1.zip", "http://127.0.0.1/m2.zip", "http://127.0.0.1/m3.zip",
                      "http://127.0.0.1/m4.zip", "http://127.0.0.1/m5.jpg", "http://127.0.0.1/s1.jpg"}, files)
        Assert.Equal({"http://127.0.0.1/second.html"}, UI(Function() fMain.lstHTMLs.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()))
        Assert.Equal(Color.Green, UI(Function() fMain.lstHTMLs.Items(0).ForeColor))
        ' The first five expected counts add up to 8 against six files and one linked page; the
        ' last two are 0.
        Assert.Equal({2, 2, 1, 1, 2, 0, 0}, UI(Function() cDrillingStat.iMethodsHits))
        ' Only the prefix is checked, as what follows "[Last accessed: " varies with the run.
        Assert.Contains(UI(Function() fMain.cmbWebAdress.Items.Cast(Of String).ToArray()), Function(sItem) sItem.StartsWith("http://127.0.0.1/index.html [Last accessed: "))
    End Sub

    <Fact>
    Public Sub PagesFoundOnASublayerAreDrilledAndTheHistoryKeepsOtherAddresses()
        ' An entry for another address, with a fixed date, is seeded to check that drilling keeps
        ' it in the history.
        UI(Sub() fMain.cmbWebAdress.Items.Add("http://127.0.0.1/index.html [Last accessed: 1/1/2026]"))
        site.Add("/", "<html><body><a href=""m.zip"">m</a> <a href=""http://127.0.0.1/mid.html"">mid</a></body></html>")
        site.Add("/mid.html", "<html><body><a href=""http://127.0.0.1/deep.html"">deep</a></body></html>")
        site.Add("/deep.html", "<html><body><a href=""d.zip"">d</a></body></html>")

        ' d.zip is linked only from deep.html, two links below /, so finding it shows the page
        ' found on the sublayer was drilled as well.
        Assert.Equal({"http://127.0.0.1/d.zip", "http://127.0.0.1/m.zip"}, Drill("http://127.0.0.1/"))

        Assert.DoesNotContain("Error while drilling!", LogText)
        Assert.Equal({"http://127.0.0.1/mid.html", "http://127.0.0.1/deep.html"}, UI(Function() fMain.lstHTMLs.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()))
        Assert.Equal({Color.Green, Color.Green}, UI(Function() fMain.lstHTMLs.Items.Cast(Of ListViewItem).Select(Function(i) i.ForeColor).ToArray()))
        Dim history As String() = UI(Function() fMain.cmbWebAdress.Items.Cast(Of String).ToArray())
        Assert.Contains("http://127.0.0.1/index.html [Last accessed: 1/1/2026]", history)
        Assert.Contains(history, Function(sItem) sItem.StartsWith("http://127.0.0.1/ [Last accessed: "))
    End Sub

    <Fact>
    Public Sub PhpPageIsDrilledThroughTheBrowser()
        site.Add("/index.html", "<html><body><a href=""/page.php"" title=""p"">php</a> <a href=""/last.php"">last</a></body></html>")
        site.Add("/page.php", "<html><head><title>t</title></head><body><a href=""p1.zip"">one</a></body></html>")
        site.Add("/last.php", "<html><body><a href=""p2.zip"">two</a></body></html>")

        ' PHP pages can be drilled after the root drill reports done, so the result is ignored and
        ' each PHP file is awaited on its own below.
        Drill("http://127.0.0.1/index.html")

        WaitFor(Function() UI(Function() fMain.lstSnatchedFiles.Items.Cast(Of ListViewItem).Any(Function(i) i.Text = "http://127.0.0.1/p1.zip")))
        WaitFor(Function() UI(Function() fMain.lstSnatchedFiles.Items.Cast(Of ListViewItem).Any(Function(i) i.Text = "http://127.0.0.1/p2.zip")))
        Assert.Contains("[TextDrill] - Drilling http://127.0.0.1/page.php...", LogText)
        Assert.True(UI(Function() cDrillingStat.iMethodsHits(5)) > 0)
    End Sub

    ''' <summary>
    ''' Drills an address whose PHP pages are drilled after the root drill has ended, and waits
    ''' until the whole drill is done.
    ''' </summary>
    Private Sub DrillWithPhps(ByVal sAddress As String)
        UI(Sub() fMain.cmbWebAdress.Text = sAddress)
        Finish(Click(fMain.btnDigIn))
        ' Unlike in Drill, an error in the log does not end this wait, so a failed PHP page does
        ' not cut it short.
        WaitFor(Function() LogText.Contains("Drilling done!") AndAlso UI(Function() fMain.btnDigIn.Enabled))
    End Sub

    <Fact>
    Public Sub MissingPhpPageIsLoggedAndTheOthersAreDrilled()
        ' gone.php is never added, so its request fails while one.php and two.php succeed.
        site.Add("/index.html", "<html><body><a href=""/one.php"" title=""1"">1</a> <a href=""/two.php"" title=""2"">2</a> <a href=""/gone.php"" title=""3"">3</a></body></html>")
        site.Add("/one.php", "<html><body><a href=""p1.zip"">one</a></body></html>")
        site.Add("/two.php", "<html><body><a href=""p2.zip"">two</a></body></html>")

        DrillWithPhps("http://127.0.0.1/index.html")

        ' Distinct counts each address once, so a file listed twice still makes the count 2.
        WaitFor(Function() UI(Function() fMain.lstSnatchedFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).Distinct().Count() = 2))
        Assert.Contains("[TextDrill] Error while drilling! - ", LogText)
        Assert.Equal(1, iErrors)
        Assert.False(UI(Function() fMain.btnStopDownloading.Enabled))
    End Sub

    <Fact>
    Public Sub PhpPageQueuedWhileAnotherLoadsIsDrilledToo()
        ' one.php is still loading when the drill of mid.html queues two.php.
        site.Add("/index.html", "<html><body><a href=""/one.php"" title=""1"">1</a> <a href=""http://127.0.0.1/mid.html"">mid</a> </body></html>")
        ' 5000 characters of padding against mid.html's 2500 make one.php the larger page, which
        ' together with site.Delay keeps its load running while two.php is queued.
        site.Add("/one.php", "<html><body><a href=""p1.zip"">one</a> " & New String("x"c, 5000) & "</body></html>")
        site.Add("/mid.html", "<html><body><a href=""/two.php"" title=""2"">2</a> " & New String("x"c, 2500) & "</body></html>")
        site.Add("/two.php", "<html><body><a href=""p2.zip"">two</a></body></html>")
        site.Delay = 600

        DrillWithPhps("http://127.0.0.1/index.html")

        WaitFor(Function() UI(Function() fMain.lstSnatchedFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).Distinct().Count() = 2))
        Assert.Equal(0, iErrors)
    End Sub

    <Fact>
    Public Sub StopEndsTheDrillOfPhpPagesAndASecondDrillWorks()
        site.Add("/index.html", "<html><body><a href=""/one.php"" title=""1"">1</a> <a href=""/two.php"" title=""2"">2</a></body></html>")
        site.Add("/one.php", "<html><body><a href=""p1.zip"">one</a></body></html>")
        site.Add("/two.php", "<html><body><a href=""p2.zip"">two</a></body></html>")
        site.Delay = 3000
        UI(Sub() fMain.cmbWebAdress.Text = "http://127.0.0.1/index.html")
        Finish(Click(fMain.btnDigIn))
        ' The stop waits for the request for two.php, so it lands after both PHP pages were
        ' requested.
        WaitFor(Function() site.Requests.Contains("/two.php"))

        Finish(Click(fMain.btnStopDownloading))

        Assert.Contains("Operation terminated by user!", LogText)
        Assert.True(UI(Function() fMain.btnDigIn.Enabled AndAlso Not fMain.btnStopDownloading.Enabled AndAlso Not fMain.tmrPHPs.Enabled))
        site.Delay = 0
        ' Delay is reset and the log cleared so the next Drill waits for its own "Drilling done!"
        ' and not a leftover line.
        ClearLog()
        site.Add("/again.html", "<html><body><a href=""a1.zip"">a</a></body></html>")
        Assert.Contains("http://127.0.0.1/a1.zip", Drill("http://127.0.0.1/again.html"))
    End Sub

    <Fact>
    Public Sub PhpPagesAreNotDrilledWithTheirBoxUnchecked()
        UI(Sub() fMain.chkPHPs.Checked = False)
        site.Add("/index.html", "<html><body><a href=""/page.php"" title=""p"">php</a> <a href=""m.zip"">m</a></body></html>")
        site.Add("/page.php", "<html><body><a href=""p1.zip"">one</a></body></html>")

        DrillWithPhps("http://127.0.0.1/index.html")

        Assert.Equal({"http://127.0.0.1/m.zip"}, UI(Function() fMain.lstSnatchedFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()))
        Assert.DoesNotContain("/page.php", site.Requests)
    End Sub

    <Fact>
    Public Sub NoCheckedFileTypeIsRefused()
        UI(Sub() fMain.lstFileTypes.Items(0).Checked = False)

        Finish(Click(fMain.btnDigIn))

        Assert.Contains("No file types selected!", LogText)
        Assert.Equal(2, UI(Function() fMain.tabctrlSettings.SelectedIndex))
    End Sub

    <Fact>
    Public Sub FailedRootAddressIsLoggedAndUnlocksTheForm()
        ' missing.html is never added, so the root download fails and Drill returns on the error
        ' message.
        Drill("http://127.0.0.1/missing.html")

        Assert.Contains("[Root layer] Error while drilling! - ", LogText)
        Assert.True(UI(Function() fMain.lstFileTypes.Enabled AndAlso Not fMain.btnStopDownloading.Enabled))

        ' An empty address drills nothing and leaves the form unlocked.
        UI(Sub() fMain.cmbWebAdress.Text = "")
        Finish(Click(fMain.btnDigIn))
        ' No log line marks this case, so the wait is for T2 to stop being alive.
        WaitFor(Function() UI(Function() Not T2.IsAlive))
        Assert.True(UI(Function() fMain.btnDigIn.Enabled AndAlso fMain.lstFileTypes.Enabled AndAlso Not fMain.btnStopDownloading.Enabled))
    End Sub

    <Fact>
    Public Sub StopEndsADrill()
        ' 20000 zero bytes with a delay keep the root download running until the stop below.
        site.Pages("/slow.html") = New Byte(19999) {}
        site.Delay = 500
        UI(Sub() fMain.cmbWebAdress.Text = "http://127.0.0.1/slow.html")
        Finish(Click(fMain.btnDigIn))
        WaitFor(Function() LogText.Contains("[Root layer] Downloading http://127.0.0.1/slow.html..."))

        Finish(Click(fMain.btnStopDownloading))

        Assert.Contains("Operation terminated by user!", LogText)
        Assert.True(UI(Function() fMain.btnDigIn.Enabled AndAlso Not fMain.btnStopDownloading.Enabled))
        Assert.Null(T2)
    End Sub
End Class
