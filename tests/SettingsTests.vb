''' <summary>
''' Drives the program's settings through its window. Each test changes fMain's controls inside UI
''' calls. When an action opens a modal dialog or question, the test starts it with Later or Click,
''' fetches the dialog with Dialog or replies with Answer, and then waits for the action with
''' Finish. The constructor runs Program.Start and then ClearLog. Saving and reloading across an
''' exit is checked by StartAgain, which runs the SecondStart module twice as separate Mono
''' processes that share one registry folder.
''' </summary>
Public Class SettingsTests
    Public Sub New()
        Program.Start()
        ClearLog()
    End Sub

    ''' <summary>
    ''' Runs the test assembly's SecondStart entry under mono with the given command and returns
    ''' everything it printed. MONO_REGISTRY_PATH points both starts at sRegistry, so settings
    ''' written by the first start are the ones the second start reads.
    ''' </summary>
    Private Shared Function StartAgain(ByVal sRegistry As String, ByVal sCommand As String) As String
        Dim start As New ProcessStartInfo("mono", """" & GetType(SecondStart).Assembly.Location & """ " & sCommand)
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        start.EnvironmentVariables("MONO_REGISTRY_PATH") = sRegistry
        Using second As Process = Process.Start(start)
            ' The output is read to its end before waiting, so the child cannot stall on a full
            ' redirected pipe while the parent waits for it to exit. The 60 second wait then fails
            ' the test if the child never exits.
            Dim sOutput As String = second.StandardOutput.ReadToEnd()
            Assert.True(second.WaitForExit(60000))
            Return sOutput
        End Using
    End Function

    <Fact>
    Public Sub ExitSavesTheSettingsAndTheNextStartReadsThemBack()
        ' A fresh folder name on each run, so the two starts share settings only with each other.
        Dim sRegistry As String = Path.Combine(Path.GetTempPath(), "snootch-registry-" & Guid.NewGuid.ToString("N"))

        StartAgain(sRegistry, "exit")
        ' The show start prints one setting per line, joined by vbLf. Splitting on it and dropping
        ' empty entries lets each expected line be matched whole.
        Dim settings As String() = StartAgain(sRegistry, "show").Split(vbLf.ToCharArray, StringSplitOptions.RemoveEmptyEntries)

        Assert.Contains("path=/tmp/snootch-saved", settings)
        Assert.Contains("layers=3", settings)
        Assert.Contains("size=900x640", settings)
        ' The five method checkboxes are printed in order 1 to 5. Only method 3 was cleared in the
        ' exit run, so the expected text is True, True, False, True, True run together.
        Assert.Contains("methods=TrueTrueFalseTrueTrue", settings)
        Assert.Contains("types=*.mp3|Music|7|True", settings)
        Assert.Contains("addresses=http://a.example/ [Last accessed: 1/1/2026];http://b.example/ [Last accessed: 2/1/2026]", settings)
        ' The item added before exit must come back with "New file" in its second column.
        Assert.Contains("snatched=http://a.example/song.mp3|New file", settings)
    End Sub

    <Fact>
    Public Sub NoToTheCloseBoxQuestionKeepsTheProgramRunning()
        ' Close raises a modal question, so it runs through Later while Answer presses No. The
        ' text Answer hands back must be "Exit Snootch!".
        Dim handler As IAsyncResult = Later(Sub() fMain.Close())
        Assert.Equal("Exit Snootch!", Answer(DialogResult.No))
        Finish(handler)

        ' After No, the window is still visible and MSGLOG still reaches the log.
        Assert.True(UI(Function() fMain.Visible))
        UI(Sub() MSGLOG("still here"))
        Assert.Contains("still here", LogText)
    End Sub

    <Fact>
    Public Sub FileTypeIsAddedThenEditedAndABadOneRefused()
        ' Starting from an empty list makes the added type row 0.
        UI(Sub() fMain.lstFileTypes.Items.Clear())

        Dim handler As IAsyncResult = Later(Sub() fMain.conmnutimFileTypesAdd.PerformClick())
        ' Program.Dialog hands back the dialog the menu click opened, so its fields can be filled
        ' before pressing its button.
        Dim typeDialog As frmAddFileType = Program.Dialog(Of frmAddFileType)()
        UI(Sub()
               typeDialog.txtExtentions.Text = "*.ogg,*.wav"
               typeDialog.txtFileTitle.Text = "Sounds"
               ' Icon 9 is chosen so the edit below can check that the dialog preselects the row's
               ' own icon.
               typeDialog.lstFileTypeIcons.Items(9).Selected = True
               typeDialog.btnAddFileType.PerformClick()
           End Sub)
        Finish(handler)
        ' Row(0) reads text|title|icon|checked. A newly added type keeps both extensions, its
        ' title and icon 9, and comes in checked.
        Assert.Equal("*.ogg,*.wav|Sounds|9|True", UI(Function() Row(0)))

        UI(Sub()
               ' Edit acts on a selected row, so the file types tab and row 0 are selected first.
               fMain.tabctrlSettings.SelectedIndex = 2
               fMain.lstFileTypes.Items(0).Selected = True
           End Sub)
        handler = Later(Sub() fMain.conmnutimFileTypesEdit.PerformClick())
        typeDialog = Program.Dialog(Of frmAddFileType)()
        ' The edit dialog opens with the row's icon already selected.
        Assert.Equal(9, UI(Function() typeDialog.lstFileTypeIcons.SelectedItems(0).Index))
        UI(Sub()
               typeDialog.txtExtentions.Text = "*.ogg"
               typeDialog.btnAddFileType.PerformClick()
           End Sub)
        Finish(handler)
        ' Editing replaces the row in place: still one row, with only the extensions changed.
        Assert.Equal(1, UI(Function() fMain.lstFileTypes.Items.Count))
        Assert.StartsWith("*.ogg|Sounds|9|", UI(Function() Row(0)))

        handler = Later(Sub() fMain.conmnutimFileTypesAdd.PerformClick())
        typeDialog = Program.Dialog(Of frmAddFileType)()
        UI(Sub()
               ' "ogg" lacks the "*." form of the earlier entries. It is refused with a log
               ' message and the list stays at one row.
               typeDialog.txtExtentions.Text = "ogg"
               typeDialog.btnAddFileType.PerformClick()
           End Sub)
        Finish(handler)
        Assert.Contains("Extentions string is not valid!", LogText)
        Assert.Equal(1, UI(Function() fMain.lstFileTypes.Items.Count))
    End Sub

    ''' <summary>
    ''' Formats one file type row as text|title|image index|checked, the same shape SecondStart
    ''' prints under types=.
    ''' </summary>
    Private Shared Function Row(ByVal iIndex As Integer) As String
        Dim item As ListViewItem = fMain.lstFileTypes.Items(iIndex)
        Return item.Text & "|" & item.SubItems(1).Text & "|" & item.ImageIndex & "|" & item.Checked
    End Function

    <Fact>
    Public Sub AddressHistoryKeepsEachAddressOnceAndListsThem()
        ' OnKeyDown is protected, so it is reached through reflection to press Enter in the
        ' address box.
        Dim keyDown As Reflection.MethodInfo = GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        UI(Sub()
               fMain.cmbWebAdress.Items.Clear()
               fMain.cmbWebAdress.Text = "http://c.example/"
               keyDown.Invoke(fMain.cmbWebAdress, {New KeyEventArgs(Keys.Enter)})
               ' A second Enter with the same text must not add the address twice.
               keyDown.Invoke(fMain.cmbWebAdress, {New KeyEventArgs(Keys.Enter)})
           End Sub)
        Assert.Equal({"http://c.example/"}, UI(Function() fMain.cmbWebAdress.Items.Cast(Of String).ToArray()))
        Dim handler As IAsyncResult = Click(fMain.btnWebAdress)
        Dim addresses As frmWebAddress = Dialog(Of frmWebAddress)()
        ' A typed address has no "[Last accessed" part, so the dialog shows an empty second column
        ' for it.
        Assert.Equal({"http://c.example/", ""}, UI(Function() {addresses.lstWebAddress.Items(0).Text, addresses.lstWebAddress.Items(0).SubItems(1).Text}))
        UI(Sub() addresses.Close())
        Finish(handler)
        ' An address that another one starts with, and one holding a bracket, are new entries.
        UI(Sub()
               fMain.cmbWebAdress.Text = "http://c.example"
               keyDown.Invoke(fMain.cmbWebAdress, {New KeyEventArgs(Keys.Enter)})
               fMain.cmbWebAdress.Text = "http://c.example/a[1].html"
               keyDown.Invoke(fMain.cmbWebAdress, {New KeyEventArgs(Keys.Enter)})
           End Sub)
        Assert.Equal(3, UI(Function() fMain.cmbWebAdress.Items.Count))

        UI(Sub()
               fMain.cmbWebAdress.Items.Clear()
               fMain.cmbWebAdress.Items.Add("http://a.example/ [Last accessed: 1/1/2026]")
               fMain.cmbWebAdress.Items.Add("http://b.example/ [Last accessed: 2/1/2026]")
           End Sub)
        handler = Click(fMain.btnWebAdress)
        addresses = Dialog(Of frmWebAddress)()
        ' Stored entries are split at the bracket: the address goes to the first column and the
        ' bracketed part to the second.
        Assert.Equal({"http://a.example/", "http://b.example/"}, UI(Function() addresses.lstWebAddress.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()))
        Assert.Equal("[Last accessed: 2/1/2026]", UI(Function() addresses.lstWebAddress.Items(1).SubItems(1).Text))
        UI(Sub() addresses.Close())
        Finish(handler)

        UI(Sub() fMain.cmbWebAdress.Items.Clear())
        ' With no addresses the button only logs a message, so Finish returns without any dialog
        ' to close.
        Finish(Click(fMain.btnWebAdress))
        Assert.Contains("No web address were saved!", LogText)
    End Sub

    <Fact>
    Public Sub LogIsAppendedToTheChosenFileAndClearedOnDoubleClick()
        ' A new file name on each run, so the line count below sees only this run's lines.
        Dim sLog As String = Path.Combine(Path.GetTempPath(), "snootch-" & Guid.NewGuid.ToString("N") & ".log")
        UI(Sub()
               fMain.txtLogFilePath.Text = sLog
               fMain.chkLogToFile.Checked = True
               MSGLOG("first line")
               MSGLOG("second line")
               fMain.chkLogToFile.Checked = False
           End Sub)

        ' Each MSGLOG appends one line ending in " - " and the message, so two calls make exactly
        ' two lines in the new file.
        Dim lines As String() = IO.File.ReadAllLines(sLog)
        Assert.Equal(2, lines.Length)
        Assert.EndsWith(" - second line", lines(1))

        Dim doubleClick As Reflection.MethodInfo = GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' A double click on the log asks "Clean log". Yes empties lstLog.
        Dim handler As IAsyncResult = Later(Sub() doubleClick.Invoke(fMain.lstLog, {EventArgs.Empty}))
        Assert.Equal("Clean log", Answer(DialogResult.Yes))
        Finish(handler)
        Assert.Equal(0, UI(Function() fMain.lstLog.Items.Count))
    End Sub

    <Fact>
    Public Sub InterfaceAndPanelsChangeAsChosen()
        UI(Sub()
               fMain.rdbtnTitleImage.Checked = True
               fMain.tabctrlSettings.SelectedIndex = 3
           End Sub)
        ' With the title image option set, background button 3 sets the index to 3, copies the
        ' button's image to the title label, and moves the arrow to 3 pixels below the button's
        ' top.
        Finish(Click(fMain.btnBackground3))
        Assert.Equal(3, iSelectTitleBackgroundImageIndex)
        Assert.True(UI(Function() fMain.lblT1.BackgroundImage Is fMain.btnBackground3.BackgroundImage AndAlso fMain.picPanelBackgroundArrow.Top = fMain.btnBackground3.Top + 3))

        UI(Sub() fMain.rdbtnTitlesColor.Checked = True)
        ' Choosing a color removes the title image, so the back color shows.
        UI(Sub() UpdateTitlesColor(Color.Olive))
        Assert.True(UI(Function() fMain.lblT1.BackgroundImage Is Nothing AndAlso fMain.lblT1.BackColor = Color.Olive))

        ' Each choice lays the window out as on the first start: the toolbar on its side and in
        ' sight, the Log and the HTMLs list side by side at their widths. Bounds are read as the
        ' windows on screen have them (UpdateBounds).
        Dim updateBounds As Reflection.MethodInfo = GetType(Control).GetMethod("UpdateBounds", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, Type.EmptyTypes, Nothing)
        ' The empty type list picks the parameterless UpdateBounds overload. It runs in the same
        ' UI call as the Bounds read, so both see one layout.
        Dim onScreen As Func(Of Control, Rectangle) = Function(c) UI(Function()
                                                                         updateBounds.Invoke(c, Nothing)
                                                                         Return c.Bounds
                                                                     End Function)
        Dim buttons As Rectangle = onScreen(fMain.panButtons)
        Dim panels As Func(Of Rectangle()) = Function() {onScreen(fMain.panLog), onScreen(fMain.panHTMLs)}
        Dim sideBySide As Rectangle() = panels()
        ' The Log panel has width and ends before the HTMLs panel begins. This is the baseline
        ' every later layout is compared with.
        Assert.True(sideBySide(0).Width > 0 AndAlso sideBySide(0).Right < sideBySide(1).Left)
        UI(Sub() fMain.cmbToolbarLocation.Text = "Right")
        ' Right puts the toolbar flush with the client area's right edge. Left must then restore
        ' its first rectangle exactly.
        Assert.Equal(UI(Function() fMain.ClientSize.Width), onScreen(fMain.panButtons).Right)
        UI(Sub() fMain.cmbToolbarLocation.Text = "Left")
        Assert.Equal(buttons, onScreen(fMain.panButtons))

        UI(Sub() fMain.chkLog.Checked = False)
        Assert.False(UI(Function() fMain.panLog.Visible))
        UI(Sub() fMain.btnShowLog.PerformClick())
        ' Showing the log again must return both panels to the baseline rectangles.
        Assert.Equal(sideBySide, panels())
        UI(Sub() fMain.conmnuitmHTMLs.PerformClick())
        UI(Sub() fMain.btnShowHTMLs.PerformClick())
        Assert.Equal(sideBySide, panels())
        UI(Sub()
               fMain.conmnuitmPanelsLog.PerformClick()
               fMain.chkHTMLs.Checked = False
               fMain.btnShowLogAndHTMLs.PerformClick()
           End Sub)
        ' Each sequence of menu items, checkboxes and show buttons hides some panels and shows
        ' them again. Every path must end on the baseline layout.
        Assert.Equal(sideBySide, panels())
        UI(Sub()
               fMain.chkHTMLs.Checked = False
               fMain.conmnuitmPanelsLog.PerformClick()
               fMain.conmnuitmShowAllPanels.PerformClick()
           End Sub)
        Assert.Equal(sideBySide, panels())
    End Sub
End Class
