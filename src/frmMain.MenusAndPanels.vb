' Event handlers for the main form's menus, panels, files list, settings boxes, tracker limits and
' file-type dialogs. Most panel menu items only flip a checkbox, and that checkbox's
' CheckedChanged handler shows or hides the panel and sets the menu item's check. Action menu
' items call the matching button handler with Nothing for sender and e. The bHTMLsInFocus flag is
' set and cleared by the HTML list's focus events, and it is read when the context menu pops up
' and when a file is opened. The tracker limits are kept in trkInfo and copied to trkTracker
' whenever one is accepted.
Imports System.IO



Imports Microsoft
Imports SHDocVw

Imports Microsoft.VisualBasic


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only a left-button press in the top 16 pixels of the files list raises bColumnSizeChange.
    ''' For example, a press at Y = 10 sets it and a press at Y = 20 leaves it as it was; this
    ''' handler never clears it.
    ''' </summary>
    Private Sub lstSnatchedFiles_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSnatchedFiles.MouseDown
        If e.Button = MouseButtons.Left Then
            If e.Y < 16 Then
                'Click event is on header
                bColumnSizeChange = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking a new column sorts it ascending, and clicking the same column again flips the
    ''' order. For example, clicking column 2 twice gives ascending and then descending, and
    ''' clicking column 3 next gives ascending again.
    ''' </summary>
    Private Sub lstSnatchedFiles_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstSnatchedFiles.ColumnClick

        ' sortColumn keeps the last clicked column between clicks, so this test tells a repeat
        ' click from a new one.
        If e.Column <> sortColumn Then
            ' Set the sort column to the new column.
            sortColumn = e.Column
            ' Set the sort order to ascending by default.
            lstSnatchedFiles.Sorting = System.Windows.Forms.SortOrder.Ascending
        Else
            ' Determine what the last sort order was and change it.
            If lstSnatchedFiles.Sorting = System.Windows.Forms.SortOrder.Ascending Then
                lstSnatchedFiles.Sorting = System.Windows.Forms.SortOrder.Descending
            Else
                lstSnatchedFiles.Sorting = System.Windows.Forms.SortOrder.Ascending
            End If
        End If

        ' Call the sort method to manually sort.
        lstSnatchedFiles.Sort()
        ' Set the ListViewItemSorter property to a new ListViewItemComparer
        ' object. Setting this property immediately sorts the 
        ' ListView using the ListViewItemComparer object.
        lstSnatchedFiles.ListViewItemSorter = New ListViewItemComparer(e.Column, lstSnatchedFiles.Sorting)
        Dim iColumn As Integer
        Dim iColumnX As Integer

        For iColumn = 0 To e.Column
            iColumnX = iColumnX + lstSnatchedFiles.Columns(iColumn).Width
        Next

        ' Besides sortColumn, the clicked column is also kept in iSortingColumn.
        iSortingColumn = e.Column

    End Sub

    ''' <summary>
    ''' Serves both the main menu item and the files list menu item. It matches the typed text
    ''' against each item's Text (the first column), counts the hits for the confirmation, and
    ''' removes the items only on Yes.
    ''' </summary>
    Private Sub conmnuitmRemoveByStr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnuitmRemoveByStr.Click, conmnuitmSLRemoveByString.Click



        Dim sUserEntry As String
        Dim iItemsFound As Int32
        Dim li As ListViewItem
        sUserEntry = InputBox("Please select a common string to remove:", "Remove item by string")

        ' Only the test is trimmed; the text itself is matched as typed, so " zip" with a leading
        ' space still needs that space to match. An all-space answer or Cancel ends here.
        If Trim(sUserEntry) = "" Then Exit Sub

        For Each li In lstSnatchedFiles.Items
            ' InStr gives the 1-based position or 0, and any nonzero position counts as True. For
            ' example, with "zip", "a.zip" counts and "b.rar" does not.
            If InStr(li.Text, sUserEntry) Then iItemsFound += 1
        Next

        If iItemsFound > 0 Then
            If MsgBox("Are you sure you want to remove " & iItemsFound & " items from the list?", vbYesNo, "Remove items by string") = vbYes Then
                ' Walks a copy, since under Mono the list skips the item after one removed while
                ' walked.
                For Each li In New ArrayList(lstSnatchedFiles.Items)
                    If InStr(li.Text, sUserEntry) Then
                        li.Remove()
                    End If
                Next

                Exit Sub
            End If
        Else
            ' This is reached only when nothing matched; answering No to the confirmation returns
            ' without a message.
            MSGLOG("No matching item found, 0 files removed!", False)
        End If

    End Sub

    ''' <summary>
    ''' The checkbox holds the state, and both the panel and the menu check follow it. sender is
    ''' used late-bound, which works because sender is always this checkbox.
    ''' </summary>
    Private Sub chkProgressBars_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProgressBars.CheckedChanged
        panProgressBars.Visible = sender.checked
        conmnuitmPanelsDownloadsProgress.Checked = sender.checked
    End Sub

    ''' <summary>
    ''' The title button toggles the checkbox, so the panel and the menu check update through
    ''' chkProgressBars_CheckedChanged.
    ''' </summary>
    Private Sub btnPrgressBarTitle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrgressBarTitle.Click
        chkProgressBars.Checked = Not chkProgressBars.Checked
    End Sub

    ''' <summary>
    ''' The panel menu items only toggle their checkbox and leave the panel itself to the checkbox's
    ''' handler.
    ''' </summary>
    Private Sub conmnuitmPanelsWeb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmPanelsWeb.Click
        chkWebSiteAddress.Checked = Not chkWebSiteAddress.Checked
    End Sub

    Private Sub conmnuitmPanelsLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnuitmPanelsLog.Click
        chkLog.Checked = Not chkLog.Checked
    End Sub

    Private Sub conmnuitmPanelsSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnuitmPanelsSettings.Click
        chkSettings.Checked = Not chkSettings.Checked
    End Sub

    ''' <summary>
    ''' The item's own Checked is not toggled here; chkProgressBars_CheckedChanged sets it from the
    ''' checkbox.
    ''' </summary>
    Private Sub conmnuitmPanelsDownloadsProgress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnuitmPanelsDownloadsProgress.Click
        chkProgressBars.Checked = Not chkProgressBars.Checked
    End Sub

    ''' <summary>
    ''' Each block below can override the ones before it, so their order decides the final state.
    ''' The HTML-focus block, then the selection block, then the list-size block, then the
    ''' stop-button block.
    ''' </summary>
    Private Sub conmnuMain_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuMain.Popup
        If bHTMLsInFocus = True Then
            conmnuitmRemove.Enabled = False
            conmnuitmOpenFiles.Enabled = False
        Else
            conmnuitmRemove.Enabled = True
            conmnuitmOpenFiles.Enabled = True
        End If

        ' With a selection, Remove, Open files and Copy link are enabled; without one, all three
        ' are disabled.
        If lstSnatchedFiles.SelectedItems.Count > 0 Then
            conmnuitmRemove.Enabled = True
            conmnuitmOpenFiles.Enabled = True
            conmnutimCopyFileLink.Enabled = True
        Else
            conmnuitmRemove.Enabled = False
            conmnutimCopyFileLink.Enabled = False
            conmnuitmOpenFiles.Enabled = False
        End If
        ' This block runs after the selection block. For example, with three items and none
        ' selected, Remove stays disabled, but Open files and Copy link are turned back on here.
        ' An empty list disables every list-wide item.
        If lstSnatchedFiles.Items.Count > 0 Then
            conmnuitmCheck.Enabled = True
            conmnuitmUnCheck.Enabled = True
            conmnuitmVerifyLinks.Enabled = True
            conmnutimCopyFileLink.Enabled = True
            conmnuitmRemoveByStr.Enabled = True
            conmnuitmSelectAll.Enabled = True
            conmnuitmSelectNone.Enabled = True
            conmnuitmOpenFiles.Enabled = True
            conmnuitmClearList.Enabled = True
            conmnutimCopyFileLink.Enabled = True
        Else
            conmnuitmCheck.Enabled = False
            conmnuitmUnCheck.Enabled = False
            conmnuitmVerifyLinks.Enabled = False
            If bHTMLsInFocus = False Then conmnutimCopyFileLink.Enabled = False
            conmnuitmRemoveByStr.Enabled = False
            conmnuitmSelectAll.Enabled = False
            conmnuitmSelectNone.Enabled = False
            conmnuitmOpenFiles.Enabled = False
            conmnuitmClearList.Enabled = False
            conmnutimCopyFileLink.Enabled = False
        End If

        ' This block runs last. While the stop button is enabled it disables editing, saving,
        ' selecting and starting new actions, and it enables only Stop, whatever the blocks above
        ' set.
        If btnStopDownloading.Enabled Then
            conmnuitmCheck.Enabled = False
            conmnuitmUnCheck.Enabled = False

            conmnuitmRemove.Enabled = False
            conmnuitmVerifyLinks.Enabled = False

            conmnuitmSavesettings.Enabled = False
            conmnuitmRemoveByStr.Enabled = False
            conmnuitmClearList.Enabled = False
            conmnuitmSavesettings.Enabled = False

            conmnuitmRemoveByStr.Enabled = False
            conmnuitmActionsDownload.Enabled = False
            conmnuitmActionsDrill.Enabled = False
            conmnuitmActionsStop.Enabled = True
            conmnuitmSelectAll.Enabled = False
            conmnuitmSelectNone.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Serves both menus. The count is logged before the loop because the removed items leave
    ''' SelectedItems; with nothing selected, the handler returns without a message.
    ''' </summary>
    Private Sub conmnuitmRemoveSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmRemoveSelected.Click, conmnuitmSLRemoveSelected.Click

        If lstSnatchedFiles.SelectedItems.Count < 1 Then Exit Sub
        MSGLOG(lstSnatchedFiles.SelectedItems.Count & " links removed.", False)

        Dim li As ListViewItem

        For Each li In lstSnatchedFiles.SelectedItems
            li.Remove()
        Next

    End Sub

    ''' <summary>
    ''' The buttons bar has no checkbox, so the menu item's own Checked holds the state and the
    ''' panel follows it.
    ''' </summary>
    Private Sub conmnuitmButtonsBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmButtonsBar.Click
        conmnuitmButtonsBar.Checked = Not conmnuitmButtonsBar.Checked
        panButtons.Visible = conmnuitmButtonsBar.Checked
    End Sub

    Private Sub conmnuitmExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnuitmExit.Click
        ExitMain()
    End Sub

    Private Sub conmnuitmSavesettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnuitmSavesettings.Click
        SaveSettings()
    End Sub

    ''' <summary>
    ''' The action and list items reuse the button handlers and pass them Nothing for sender and e.
    ''' </summary>
    Private Sub conmnuitmActionsDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnuitmActionsDownload.Click
        btnDownload_Click(Nothing, Nothing)
    End Sub

    Private Sub conmnuitmActionsDrill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnuitmActionsDrill.Click
        btnDigIn_Click(Nothing, Nothing)
    End Sub

    Private Sub conmnuitmActionsStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnuitmActionsStop.Click
        btnStopDownloading_Click_1(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Clearing from either menu takes the same path as the New list button.
    ''' </summary>
    Private Sub conmnuitmClearList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnuitmClearList.Click, conmnuitmSLClearList.Click
        btnNewList_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' HTMLs shown means its splitter is visible and its show button hidden; HTMLs hidden means the
    ''' reverse.
    ''' </summary>
    Private Sub chkHTMLs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHTMLs.CheckedChanged
        panHTMLs.Visible = chkHTMLs.Checked

        If chkHTMLs.Checked Then
            spltLogHTMLs.Visible = True
            btnShowHTMLs.Visible = False
        Else
            spltLogHTMLs.Visible = False
            btnShowHTMLs.Visible = True
        End If

        ' The shared log-and-HTMLs area hides only when both parts are off. For example,
        ' unchecking HTMLs while Log is already unchecked hides the area and its splitter and
        ' shows btnShowLogAndHTMLs in their place.
        If chkLog.Checked = False And chkHTMLs.Checked = False Then
            panLogAndHTMLs.Visible = False
            spltLogSnatched.Visible = False
            btnShowLogAndHTMLs.Visible = True
        Else
            panLogAndHTMLs.Visible = True
            spltLogSnatched.Visible = True
            btnShowLogAndHTMLs.Visible = False
        End If
        conmnuitmHTMLs.Checked = chkHTMLs.Checked
    End Sub

    Private Sub conmnuitmHTMLs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmHTMLs.Click
        chkHTMLs.Checked = Not chkHTMLs.Checked
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ExitMain()
    End Sub

    ''' <summary>
    ''' Set while the HTML list has focus. It makes the context menu and Open files act on that list
    ''' instead of the files list.
    ''' </summary>
    Private Sub lstHTMLs_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstHTMLs.GotFocus
        bHTMLsInFocus = True
    End Sub

    Private Sub lstHTMLs_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstHTMLs.LostFocus
        bHTMLsInFocus = False
    End Sub

    ''' <summary>
    ''' Setting a checkbox to True fires its handler only if the box was unchecked, so panels
    ''' already shown are left alone. The buttons bar has no checkbox, so its panel and menu check
    ''' are set directly.
    ''' </summary>
    Private Sub conmnuitmShowAllPanels_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmShowAllPanels.Click
        chkHTMLs.Checked = True
        chkLog.Checked = True
        chkWebSiteAddress.Checked = True
        chkProgressBars.Checked = True
        panButtons.Visible = True
        conmnuitmButtonsBar.Checked = True
        chkSettings.Checked = True
    End Sub

    Private Sub btnSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettings.Click
        chkSettings.Checked = Not chkSettings.Checked
    End Sub


    ''' <summary>
    ''' Serves both menus and selects every item one by one.
    ''' </summary>
    Private Sub conmnuitmSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmSelectAll.Click, conmnuitmSLSelectAll.Click
        Dim li As ListViewItem

        For Each li In lstSnatchedFiles.Items
            li.Selected = True
        Next
    End Sub

    Private Sub conmnuitmSelectNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmSelectNone.Click, conmnuitmSLSelectNone.Click
        Dim li As ListViewItem

        For Each li In lstSnatchedFiles.Items
            li.Selected = False
        Next

    End Sub

    ''' <summary>
    ''' The new side is applied only while the toolbar is visible; any text other than "Left",
    ''' including empty text, docks it right.
    ''' </summary>
    Private Sub cmbToolbarLocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbToolbarLocation.SelectedIndexChanged

        If panButtons.Visible = True Then

            If cmbToolbarLocation.Text = "Left" Then panButtons.Dock = DockStyle.Left Else panButtons.Dock = DockStyle.Right
            ' Mono gives the toolbar its earlier bounds on the new side but leaves its window where
            ' it was, and moves the window only for a changed width.
            panButtons.Width -= 1
            panButtons.Width += 1
        End If
    End Sub

    ''' <summary>
    ''' The location combo skips a hidden toolbar, so showing it reapplies the chosen side.
    ''' </summary>
    Private Sub panButtons_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles panButtons.VisibleChanged
        If sender.visible Then cmbToolbarLocation_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' One handler serves both color buttons, and the button's name decides which update runs. The
    ''' button's BackColor stores the chosen color, so the next opening starts from it. Cancel
    ''' changes nothing.
    ''' </summary>
    Private Sub btnTitlesColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTitlesColor.Click, btnSplittersColor.Click
        Dim ColorDlg As New ColorDialog

        ColorDlg.AllowFullOpen = True

        ' The dialog opens on the clicked button's color.
        ColorDlg.Color = sender.BackColor

        ColorDlg.FullOpen = True

        If ColorDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            If sender.name = "btnTitlesColor" Then UpdateTitlesColor(ColorDlg.Color) Else UpdateSplittersColor(ColorDlg.Color)
            sender.BackColor = ColorDlg.Color
        End If
    End Sub

    ''' <summary>
    ''' The path is quoted so that a folder name with spaces reaches Explorer as one argument. A
    ''' missing folder is only logged.
    ''' </summary>
    Private Sub btnExploreDownloads_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExploreDownloads.Click
        If IO.Directory.Exists(txtDownloadPath.Text) Then
            Shell("Explorer.exe """ & txtDownloadPath.Text & """")
        Else
            MSGLOG(txtDownloadPath.Text & " could not be found!", True)
        End If
    End Sub

    Private Sub btnAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        Dim frmNewAbout As New frmAbout
        frmNewAbout.picLogoAnimation.Image = GetAnimation("SnootchLogo", "")
        frmNewAbout.ShowDialog()
    End Sub

    ''' <summary>
    ''' The path box changes only on OK, and only if the chosen file still exists; Cancel leaves the
    ''' old path.
    ''' </summary>
    Private Sub btnBrowseForMoviePlayer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseForMoviePlayer.Click
        Dim OpenFile As New OpenFileDialog


        OpenFile.Title = "Please select movie player EXE file"
        OpenFile.Multiselect = False
        OpenFile.Filter = "Exectable files (*.exe)|*.exe"
        OpenFile.CheckFileExists = True
        OpenFile.CheckPathExists = True
        OpenFile.FilterIndex = 0

        If OpenFile.ShowDialog() = DialogResult.OK Then
            'OK Pressed, check file
            If IO.File.Exists(OpenFile.FileName) Then
                txtMoviePlayerPath.Text = OpenFile.FileName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Serves both menus and opens the first selected item of the focused list. From the HTML list
    ''' it uses the item's Text; from the files list it uses the fifth column, SubItems(4), as a
    ''' file path.
    ''' </summary>
    Private Sub conmnuitmOpenFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmOpenFiles.Click, conmnuitmSLOpenFile.Click

        Dim sLink As String
        If bHTMLsInFocus Then
            If lstHTMLs.SelectedItems.Count > 0 Then sLink = lstHTMLs.SelectedItems(0).Text
        Else
            If lstSnatchedFiles.SelectedItems.Count > 0 Then sLink = lstSnatchedFiles.SelectedItems(0).SubItems(4).Text
        End If

        ' If nothing was selected, sLink stays Nothing, and VB compares Nothing as equal to "", so
        ' that case ends in the "not downloaded yet" message.
        If sLink <> "" Then
            If File.Exists(sLink) = True Then
                ' The path as the system gives it, which the viewers and programs it goes to can open.
                sLink = Path.GetFullPath(sLink)
                Dim sFileType As String
                ' The last four characters, lowercased, pick the handler. Four-letter extensions
                ' therefore appear without a dot and three-letter ones with it. For example,
                ' "clip.MPEG" gives "mpeg" and "a.jpg" gives ".jpg".
                sFileType = LCase(sLink.Substring(Len(sLink) - 4, 4))
                'MVs
                If sFileType = ".mpg" Or sFileType = "mpeg" Or sFileType = ".avi" Or sFileType = ".wmv" Or sFileType = ".mp3" Or sFileType = ".wav" Or sFileType = ".voc" Or sFileType = ".ogg" Then
                    ' Media files go to the configured player, with both the player and the file
                    ' quoted for paths that contain spaces.
                    If File.Exists(txtMoviePlayerPath.Text) Then
                        Shell("""" & txtMoviePlayerPath.Text & """ """ & sLink & """", AppWinStyle.NormalFocus)
                    Else
                        MSGLOG("Movie player could not be found!", True)
                    End If

                    'Pics
                ElseIf sFileType = ".jpg" Or sFileType = "jpeg" Or sFileType = ".gif" Or sFileType = ".png" Or sFileType = "tiff" Or sFileType = ".pcx" Then
                    PreviewPicture(sLink)

                    'Progs
                ElseIf sFileType = ".exe" Or sFileType = ".com" Or sFileType = ".bat" Then
                    Shell("""" & sLink & """", AppWinStyle.NormalFocus)

                    'Web files
                ElseIf sFileType = "html" Or sFileType = ".htm" Or sFileType = ".swf" Or sFileType = ".php" Then
                    Shell("explorer.exe """ & sLink & """", AppWinStyle.NormalFocus)
                Else
                    'Nothing matched, display message and do nothing
                    MSGLOG("Unknown file extention!", False)
                End If
            Else
                MSGLOG("File could not be found!", True)
            End If
        Else
            MSGLOG("File wasn't downloaded yet!", True)
        End If

    End Sub

    ''' <summary>
    ''' On Enter, the typed address is validated and added to the dropdown as a bare link, unless it
    ''' is already listed.
    ''' </summary>
    Private Sub cmbWebAdress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbWebAdress.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim sLink As String
            Dim sItem As String

            If InStr(cmbWebAdress.Text, " [") Then
                sLink = cmbWebAdress.Text.Substring(0, InStr(cmbWebAdress.Text, " [") - 1)
            Else
                sLink = cmbWebAdress.Text
            End If


            If CheckValidHTMLLink(sLink) = True Then
                'Valid link, search through combo box to check if it isn't there already

                For Each sItem In cmbWebAdress.Items
                    ' An entry that is the link, bare or labelled, counts as a duplicate. An
                    ' invalid or duplicate link adds nothing.
                    If sItem = sLink Or InStr(sItem, sLink & " [") = 1 Then
                        'Already in list, exit
                        Exit Sub
                    End If
                Next

                'Link doesn't exists, add and exit
                cmbWebAdress.Items.Add(sLink)
            Else
                'Invalid link, do nothing
                Exit Sub
            End If
        End If
    End Sub

    Private Sub SettingsBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDownloadPath.Enter, txtMoviePlayerPath.Enter, txtExternalPicturesViewerPath.Enter, txtLogFilePath.Enter, txtDownloadingThreads.Enter, numThreadsTimeout.Enter, txtDrillingLayers.Enter
        ' Delete, Ctrl+C and Ctrl+A typed in a settings box are the box's own. The panel's menu
        ' would take them as the files list's shortcuts, so the panel has none while a box has
        ' the focus.
        panSettings.ContextMenu = Nothing
    End Sub

    ''' <summary>
    ''' Gives the panel its menu back when a box loses focus. This handler and SettingsBox_Enter
    ''' list the same boxes, so each Enter is paired with a Leave.
    ''' </summary>
    Private Sub SettingsBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDownloadPath.Leave, txtMoviePlayerPath.Leave, txtExternalPicturesViewerPath.Leave, txtLogFilePath.Leave, txtDownloadingThreads.Leave, numThreadsTimeout.Leave, txtDrillingLayers.Leave
        panSettings.ContextMenu = conmnuMain
    End Sub

    ''' <summary>
    ''' The viewer path and its browse button are usable only while the external viewer is checked.
    ''' </summary>
    Private Sub chkExternalViewer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExternalViewer.CheckedChanged
        txtExternalPicturesViewerPath.Enabled = chkExternalViewer.Checked
        btnBrowseExternalViewer.Enabled = chkExternalViewer.Checked
    End Sub

    ''' <summary>
    ''' As with the movie player, the box changes only on OK and only if the chosen file exists.
    ''' </summary>
    Private Sub btnBrowseExternalViewer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseExternalViewer.Click
        Dim OpenFile As New OpenFileDialog


        OpenFile.Title = "Please select pictures viewer EXE file"
        OpenFile.Multiselect = False
        OpenFile.Filter = "Exectable files (*.exe)|*.exe"
        OpenFile.CheckFileExists = True
        OpenFile.CheckPathExists = True
        OpenFile.FilterIndex = 0

        If OpenFile.ShowDialog() = DialogResult.OK Then
            'OK Pressed, check file
            If IO.File.Exists(OpenFile.FileName) Then
                txtExternalPicturesViewerPath.Text = OpenFile.FileName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the file-type dialog for a new entry. The index -1 stands where editing passes the
    ''' selected row's index. The icon list gets one item per image in imglstMain, and the first is
    ''' preselected, so imglstMain needs at least one image.
    ''' </summary>
    Private Sub btnAddFileType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddFileType.Click
        With New frmAddFileType

            .iSelectedItemIndex = -1
            .txtFileTitle.Text = "New file type"
            .lstFileTypeIcons.SmallImageList = imglstMain
            .btnAddFileType.Text = "Add"

            For iIndex As Integer = 0 To imglstMain.Images.Count - 1
                .lstFileTypeIcons.Items.Add("", iIndex)
            Next

            .Text = "Add a new file type"
            .lstFileTypeIcons.Items.Item(0).Selected = True
            .ShowDialog()

        End With

    End Sub

    Private Sub conmnuitmRefreshFilesIcons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UpdateFilesIcons()
    End Sub

    Private Sub conmnuitmAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmAbout.Click
        btnAbout_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The current upper limit is offered as the default answer.
    ''' </summary>
    Private Sub conmnuitmTrackerUpper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnuitmTrackerUpper.Click
        Dim iNewValue As Integer
        Dim sAnswer As String = InputBox(Title:="Tracker - Set upper limit", Prompt:="Select a value for upper limit", DefaultResponse:=trkInfo.iUpper)
        ' Cancel gives an empty answer and changes nothing.
        If sAnswer = "" Then Exit Sub
        ' The answer is converted to Integer implicitly, and text that is not a number raises an
        ' InvalidCastException here.
        iNewValue = sAnswer
        ' An upper limit must be no more than the maximum, no less than the lower limit and no
        ' less than the minimum. For example, with maximum 250 and lower limit 20, 300 and 10 are
        ' both rejected.
        If iNewValue > trkInfo.iMax Then
            MSGLOG("Upper limit can not be higher than maximum!", True)
            Exit Sub
        ElseIf iNewValue < trkInfo.iLower Then
            MSGLOG("Upper limit can not be lower than lower limit!", True)
            Exit Sub
        ElseIf iNewValue < trkInfo.iMin Then
            MSGLOG("Upper limit can not be lower than minimum!", True)
            Exit Sub
        End If
        ' On success, trkInfo and trkTracker are updated together so that they hold the same
        ' limits.
        trkInfo.iUpper = iNewValue
        trkTracker.UpperRange = iNewValue
    End Sub

    ''' <summary>
    ''' A lower limit is accepted only if it is no more than the maximum, no less than the minimum
    ''' and no more than the upper limit. For example, with minimum 0 and upper limit 250, -5 and
    ''' 260 are both rejected.
    ''' </summary>
    Private Sub conmnuitmTrackerLower_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnuitmTrackerLower.Click
        Dim iNewValue As Integer
        Dim sAnswer As String = InputBox(Title:="Tracker - Set lower limit", Prompt:="Select a value for lower limit", DefaultResponse:=trkInfo.iLower)
        If sAnswer = "" Then Exit Sub
        ' This is the same implicit conversion as for the upper limit, so a non-numeric answer
        ' raises an exception here.
        iNewValue = sAnswer
        If iNewValue > trkInfo.iMax Then
            MSGLOG("Lower limit can not be higher than maximum!", True)
            Exit Sub
        ElseIf iNewValue < trkInfo.iMin Then
            MSGLOG("Upper limit can not be lower than minimum!", True)
            Exit Sub
        ElseIf iNewValue > trkInfo.iUpper Then
            MSGLOG("Upper limit can not be higher than upper limit!", True)
            Exit Sub
        End If
        trkInfo.iLower = iNewValue
        trkTracker.LowerRange = iNewValue
    End Sub

    ''' <summary>
    ''' An accepted maximum goes to both trkInfo.iMax and trkTracker.Maximum. For example, with
    ''' upper limit 250, an answer of 200 is rejected.
    ''' </summary>
    Private Sub conmnuitmTrackerMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnuitmTrackerMax.Click
        Dim iNewValue As Integer
        Dim sAnswer As String = InputBox(Title:="Tracker - Set maximum value", Prompt:="Select a value for miximum value", DefaultResponse:=trkInfo.iMax)
        If sAnswer = "" Then Exit Sub
        iNewValue = sAnswer
        ' The new maximum must not fall below the lower limit, the upper limit or the minimum.
        If iNewValue < trkInfo.iLower Then
            MSGLOG("Lower limit can not be lower than lower limit!", True)
            Exit Sub
        ElseIf iNewValue < trkInfo.iUpper Then
            MSGLOG("Maximum can not be lower than upper limit!", True)
            Exit Sub
        ElseIf iNewValue < trkInfo.iMin Then
            MSGLOG("Upper limit can not be lower than minimum!", True)
            Exit Sub
        End If
        trkInfo.iMax = iNewValue
        trkTracker.Maximum = iNewValue
    End Sub

    ''' <summary>
    ''' The minimum is checked only against the upper limit and the maximum. For example, with upper
    ''' limit 250, an answer of 300 is rejected.
    ''' </summary>
    Private Sub conmnuitmTrackerMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnuitmTrackerMin.Click
        Dim iNewValue As Integer
        Dim sAnswer As String = InputBox(Title:="Tracker - Set mimium value", Prompt:="Select a value for minimum value", DefaultResponse:=trkInfo.iMin)
        If sAnswer = "" Then Exit Sub
        iNewValue = sAnswer
        If iNewValue > trkInfo.iUpper Then
            MSGLOG("Lower limit can not be higher than upper limit!", True)
            Exit Sub
        ElseIf iNewValue > trkInfo.iMax Then
            MSGLOG("Upper limit can not be higher than minimum!", True)
            Exit Sub
        End If
        trkInfo.iMin = iNewValue
        trkTracker.Minimum = iNewValue
    End Sub

    Private Sub conmnuitmTrackerReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnuitmTrackerReset.Click
        ' A Yes/No box offers no other answer, so only No keeps the current settings.
        If (MsgBox("Are you sure you want to reset tracker settings to default?", MsgBoxStyle.YesNo, "Reset tracker settings") = MsgBoxResult.No) Then Exit Sub

        ' The defaults are upper 250, lower 20, maximum 250 and minimum 0, written to both trkInfo
        ' and trkTracker.
        trkInfo.iUpper = 250
        trkInfo.iLower = 20
        trkInfo.iMax = 250
        trkInfo.iMin = 0

        trkTracker.UpperRange = 250
        trkTracker.LowerRange = 20
        trkTracker.Minimum = 0
        trkTracker.Maximum = 250
    End Sub

    ''' <summary>
    ''' All seven toolbar buttons are reset to the control color first, so that only the hovered
    ''' button stays dark gray.
    ''' </summary>
    Private Sub btnDownload_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSettings.MouseHover, btnNewList.MouseHover, btnExit.MouseHover, btnDigIn.MouseHover, btnDownload.MouseHover, btnStopDownloading.MouseHover, btnAbout.MouseHover
        btnAbout.BackColor = SystemColors.Control
        btnDigIn.backcolor = SystemColors.Control
        btnDownload.backcolor = SystemColors.Control
        btnExit.BackColor = SystemColors.Control
        btnSettings.BackColor = SystemColors.Control
        btnStopDownloading.BackColor = SystemColors.Control
        btnNewList.BackColor = SystemColors.Control

        sender.backcolor = Color.DarkGray

    End Sub

    Private Sub conmnutimFileTypesAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnutimFileTypesAdd.Click
        btnAddFileType_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Fills the same dialog from the selected row: the index, the title from the second column,
    ''' the extensions from the item's Text, and the row's icon preselected. With nothing selected,
    ''' the dialog is created but never shown.
    ''' </summary>
    Private Sub conmnutimFileTypesEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnutimFileTypesEdit.Click
        With New frmAddFileType

            If lstFileTypes.SelectedItems.Count > 0 Then
                .iSelectedItemIndex = lstFileTypes.SelectedItems(0).Index
                .txtFileTitle.Text = lstFileTypes.SelectedItems(0).SubItems(1).Text
                .txtExtentions.Text = lstFileTypes.SelectedItems(0).Text
                .lstFileTypeIcons.SmallImageList = imglstMain
                .btnAddFileType.Text = "Apply"

                For iIndex As Integer = 0 To imglstMain.Images.Count - 1
                    .lstFileTypeIcons.Items.Add("", iIndex)
                Next

                .Text = "Edit file type"
                .lstFileTypeIcons.Items.Item(lstFileTypes.SelectedItems(0).ImageIndex).Selected = True
                .ShowDialog()
            End If

        End With
    End Sub

    ''' <summary>
    ''' The toolbar Edit button uses the same path as the Edit menu item.
    ''' </summary>
    Private Sub btnEditFileType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditFileType.Click
        conmnutimFileTypesEdit_Click(Nothing, Nothing)
    End Sub
End Class
