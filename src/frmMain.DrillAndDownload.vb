' Handles the main form's crawl, download and layout events. btnDigIn_Click resets the shared
' counters and lists and starts DrillHTML on T2. tmrPHPs_Tick feeds queued PHPs entries to
' WebBrowser one page at a time, and WebBrowser_DocumentComplete passes each loaded page to
' DrillText. btnDownload_Click marks the checked rows "Waiting..." and sizes Downloads and
' bThreads; tmrDownloads_Tick then hands waiting rows to free slots each tick and ends the run
' when no row waits and no slot is busy. btnStopDownloading_Click stops the crawl if one is
' active, and otherwise stops the downloads. The handlers share T2, T3, Downloads, bThreads, PHPs
' and the counters iFilesFound, iHTMLsIndex and iErrors.
Option Explicit On 

Imports System.Threading
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Array
Imports System.Math
Imports System.IO
Imports Tracker

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	Private Sub btnBrowseDownloadPath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseDownloadPath.Click
		Dim fdlgBrowseFolders As New FolderBrowserDialog
		With fdlgBrowseFolders
			.Description = "Select a download path"
			.ShowNewFolderButton = True
			' The path is copied only when the dialog returns OK, so a cancelled dialog leaves the
			' current path unchanged.
			If .ShowDialog() = DialogResult.OK Then
				txtDownloadPath.Text = .SelectedPath
			End If
		End With
	End Sub

	''' <summary>
	''' Starts a crawl. It does nothing unless at least one file type is checked. It strips any "
	''' [Last accessed: ...]" suffix from the address, records the address with a fresh timestamp,
	''' resets the crawl state and runs DrillHTML on a new T2.
	''' </summary>
	Private Sub btnDigIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDigIn.Click
		Dim iItem As Integer = -1
		Dim iCount As Integer = 0
		Dim iCheckedCount As Integer = lstFileTypes.CheckedItems.Count

		If iCheckedCount <= 0 Then
			MSGLOG("No file types selected!", False)
			tabctrlSettings.SelectedIndex = 2
			lstFileTypes.Focus()
			Exit Sub
		End If

		Dim sAddress As String
		If InStr(cmbWebAdress.Text, " [") Then
			sAddress = cmbWebAdress.Text.Substring(0, InStr(cmbWebAdress.Text, " [") - 1)
		Else
			sAddress = cmbWebAdress.Text
		End If

		sRootWebAddress = sAddress
		' The timeout box holds seconds, while iThreadsTimeOut is in milliseconds, so "30" becomes
		' 30000.
		iThreadsTimeOut = CType(numThreadsTimeout.Text, Double) * 1000

		If CheckValidHTMLLink(sAddress) Then
			Dim obj As Object
			For Each obj In cmbWebAdress.Items
				' An entry matches either as the bare address or as the address followed by a " ["
				' suffix at position 1, so the timestamp of an existing entry is replaced rather
				' than a duplicate added.
				If obj = sAddress Or InStr(obj, sAddress & " [") = 1 Then
					iItem = iCount
					Exit For
				End If
				iCount = iCount + 1
			Next
		End If

		' iItem stays -1 when the address fails CheckValidHTMLLink, so an invalid address is added
		' as a new entry below.
		picAnimation.Image = GetAnimation("Search", "Drilling...")

		If iItem = -1 Then
			cmbWebAdress.Items.Add(sAddress & " [Last accessed: " & Now & "]")
		Else
			cmbWebAdress.Items(iItem) = sAddress & " [Last accessed: " & Now & "]"
		End If

		cmbWebAdress.Text = sAddress & " [Last accessed: " & Now & "]"

		iFilesFound = 0
		iHTMLsIndex = 0
		lstHTMLs.Items.Clear()
		' The old bars are disposed before InitProgressBars(1) runs, so their controls do not
		' outlive the new set.
		If Not ProgressBars Is Nothing Then
			Dim p As ProgressBar
			For Each p In ProgressBars
				If Not p Is Nothing Then
					p.Dispose()
				End If
			Next p
		End If
		InitProgressBars(1)

		' A new DrillingStatistics starts the counts from zero for this crawl. Setting it to
		' Nothing when the box is unchecked marks that no statistics are kept.
		If chkStatistics.Checked Then
			'Flush Drilling Statistics
			cDrillingStat = New DrillingStatistics

			panProgressBars.Controls.Add(panStatistics)
			panStatistics.Dock = DockStyle.Fill
			panStatistics.Visible = True
			panStatistics.BringToFront()

			UpdateStatistics()
		Else
			cDrillingStat = Nothing
		End If

		' iUsingWebBrowser = -1 lets the next tmrPHPs_Tick navigate. ReDim PHPs(0) leaves the
		' one-slot array that tmrPHPs_Tick reads as an empty queue.
		iUsingWebBrowser = -1
		bWaitingForTimer = False
		tmrPHPs.Enabled = chkPHPs.Checked
		ReDim PHPs(0)

		tmrDrillingInfo.Enabled = True
		iErrors = 0

		' Any crawl thread still running is aborted first, so that no two DrillHTML threads run at
		' once.
		If T2 IsNot Nothing Then
			If T2.IsAlive() Then
				T2.Abort()
			End If
		End If

		T2 = New Thread(AddressOf DrillHTML)
		T2.Start()
	End Sub

	''' <summary>
	''' Prepares a download run but starts no thread itself. The checked rows become "Waiting..."
	''' and tmrDownloads_Tick starts them.
	''' </summary>
	Private Sub btnDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDownload.Click
		Try
			If lstSnatchedFiles.CheckedItems.Count < 1 Then
				MSGLOG("No files were selected!", True)
				Exit Sub
			End If

			iFilesFound = 0

			iThreadsTimeOut = CType(numThreadsTimeout.Text, Double) * 1000

			iDownloadIsDeadTimer = 0

			btnStopDownloading.Enabled = True

			Dim lvItemDownload As ListViewItem
			For Each lvItemDownload In lstSnatchedFiles.CheckedItems
				lvItemDownload.SubItems(1).Text = "Waiting..."
				lvItemDownload.ImageIndex = 5
			Next

			picAnimation.Image = GetAnimation("Downloading", "Downloading...")

			' ReDim n allocates n + 1 elements, so with 3 threads the slots are 0..3. Slot 3 is
			' never taken (tmrDownloads_Tick requires i < iThreads), so it always stays False.
			ReDim Downloads(CInt(txtDownloadingThreads.Text))
			ReDim bThreads(CInt(txtDownloadingThreads.Text))

			'Show Progress Bars
			InitProgressBars(CInt(txtDownloadingThreads.Text))

			Dim b As Boolean
			For Each b In bThreads
				b = False
			Next b

			tmrDownloads.Enabled = True
		Catch ex As Exception
			MSGLOG("btnDownload_Click() - " & ex.Message, False)
		End Try
	End Sub

	''' <summary>
	''' Starts the next waiting row in each free slot, shows the running downloads' progress, and ends
	''' the downloads once no row waits and no slot is busy.
	''' </summary>
	Private Sub tmrDownloads_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrDownloads.Tick
		Dim i As Integer
		Dim lvItemFile As ListViewItem
		Dim iThreads As Integer = CInt(txtDownloadingThreads.Text)
		Dim iWaiting As Integer = 0
		Dim iBusy As Integer = 0
		Dim dSpeed As Double = 0

		' A row is started only if it is "Waiting..." and not already held by a slot, so a row
		' whose slot is still busy is not started twice.
		For Each lvItemFile In lstSnatchedFiles.CheckedItems
			If lvItemFile.SubItems(1).Text = "Waiting..." And Not IsDownloading(lvItemFile.Index) Then
				' A free slot takes the row; otherwise it goes on waiting.
				i = Array.IndexOf(bThreads, False)
				' Array.IndexOf returns the first False slot. With 3 threads and slots 0..2 busy
				' it returns the spare slot 3, which fails i < iThreads, so the row is counted as
				' waiting.
				If i >= 0 And i < iThreads Then
					Downloads(i) = New cDownload
					Downloads(i).Index = i
					Downloads(i).ItemIndex = lvItemFile.Index
					Downloads(i).Link = lvItemFile.Text
					Downloads(i).Title = lvItemFile.Text
					Downloads(i).DownloadPath = txtDownloadPath.Text
					Downloads(i).iOverwrite = cmbExistingFiles.SelectedIndex
					' The slot is marked busy in bThreads before the thread starts, so later rows
					' in this same loop see the slot as taken.
					Downloads(i).T = New Thread(AddressOf Downloads(i).Download)
					bThreads(i) = True
					Downloads(i).T.Start()
				Else
					iWaiting += 1
				End If
			End If
		Next lvItemFile

		' Only slots that are both flagged and filled are counted as busy. The progress bar is set
		' only once the download knows a positive FileSize.
		For i = 0 To iThreads - 1
			If bThreads(i) And Not Downloads(i) Is Nothing Then
				iBusy += 1
				With Downloads(i)
					If .FileSize > 0 Then
						ProgressBars(i).Maximum = .FileSize
						ProgressBars(i).Value = .Value
					End If
					' The timer ticks once a second, so the bytes read since the last tick are the
					' speed in bytes per second.
					dSpeed += .number - .Tempnumber
					UpdateItemDownload(.ItemIndex, .Status, Format((.number - .Tempnumber) / 1024, "#,###,###,###0.00") & " KB/s")
					.Tempnumber = .number
				End With
			End If
		Next i

		If Not trkTracker Is Nothing Then trkTracker.Value = dSpeed / 1024
		' The total is finished, waiting and busy files together: 4 found, 2 waiting and 3 busy
		' shows "Files: 4 / 9".
		stpanDownloadsInfo.Text = "Files: " & iFilesFound & " / " & (iFilesFound + iWaiting + iBusy)

		' The run ends only when no checked row waits for a slot and no slot is busy. ReDim
		' Downloads(0) then shrinks the array, and lstSnatchedFiles_ItemCheck allows check changes
		' again.
		If iWaiting = 0 And iBusy = 0 Then
			tmrDownloads.Enabled = False
			btnStopDownloading.Enabled = False
			UnLockForm()
			ReDim Downloads(0)
			MSGLOG("Downloading done! - " & iFilesFound & " files", False)
		End If
	End Sub

	''' <summary>
	''' Scans every slot, including the spare one, for a busy download that holds the given row.
	''' </summary>
	Private Function IsDownloading(ByVal iItemIndex As Integer) As Boolean
		Dim i As Integer
		For i = 0 To UBound(bThreads)
			If bThreads(i) AndAlso Not Downloads(i) Is Nothing AndAlso Downloads(i).ItemIndex = iItemIndex Then Return True
		Next i
		Return False
	End Function

	Private Sub lstSnatchedFiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSnatchedFiles.DoubleClick
		Clipboard.SetDataObject(lstSnatchedFiles.FocusedItem.Text)
	End Sub

	Private Sub chkSettings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSettings.CheckedChanged
		' Mirrors the checkbox in the panels context menu item.
		conmnuitmPanelsSettings.Checked = sender.checked
		' When shown, the settings panel gets back the log height saved on hide. When hidden, the
		' height is saved and the log grows by the panel's height to fill the freed space.
		If chkSettings.Checked Then
			panSettings.Visible = True
			lstLog.Height = iLogListHeight
		Else
			panSettings.Visible = False
			iLogListHeight = lstLog.Height
			lstLog.Height = lstLog.Height + panSettings.Height
		End If

		' The checkboxes are kept 3 pixels below their labels, since these layout changes move the
		' labels.
		chkLog.Top = lblT8.Top + 3
		chkSettings.Top = lblT4.Top + 3
		chkWebSiteAddress.Top = lblT1.Top + 3
	End Sub

	Private Sub chkLog_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLog.CheckedChanged
		panLog.Visible = chkLog.Checked
		spltLogHTMLs.Visible = chkLog.Checked
		conmnuitmPanelsLog.Checked = sender.checked

		chkLog.Top = lblT8.Top + 3
		chkSettings.Top = lblT4.Top + 3

		If chkLog.Checked Then
			panHTMLs.Dock = DockStyle.Right
			' Mono gives the HTML list back its earlier bounds but leaves its window as wide as Fill
			' made it, and moves the window only for a changed width.
			panHTMLs.Width -= 1
			panHTMLs.Width += 1
			btnShowLog.Visible = False
		Else
			panHTMLs.Dock = DockStyle.Fill
			btnShowLog.Visible = True
		End If

		' The combined log and HTML panel, with its splitter, is hidden only when both the log and
		' the HTML list are unchecked; a button to show it again then appears.
		If chkLog.Checked = False And chkHTMLs.Checked = False Then
			panLogAndHTMLs.Visible = False
			spltLogSnatched.Visible = False
			btnShowLogAndHTMLs.Visible = True
		Else
			panLogAndHTMLs.Visible = True
			spltLogSnatched.Visible = True
			btnShowLogAndHTMLs.Visible = False
		End If
	End Sub

	Public Sub frmMain_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
		chkLog.Top = lblT8.Top + 3
		chkSettings.Top = lblT4.Top + 3
		chkWebSiteAddress.Top = lblT1.Top + 3

		' The message column takes the log's width less the date column and 4 pixels.
		colMessage.Width = lstLog.Width - colDate.Width - 4

		' The eight buttons share the panel height equally and sit at multiples of that height. If
		' the height is 50, btnStopDownloading sits at 100 and btnExit at 350.
		btnDownload.Height = panButtons.Height / BUTTONSNUM
		btnDigIn.Top = btnDownload.Height
		btnDigIn.Height = btnDownload.Height
		btnStopDownloading.Top = btnDownload.Height * 2
		btnStopDownloading.Height = btnDownload.Height
		btnNewList.Top = btnDownload.Height * 3
		btnNewList.Height = btnDownload.Height
		btnPreview.Top = btnDownload.Height * 4
		btnPreview.Height = btnDownload.Height
		btnSettings.Top = btnDownload.Height * 5
		btnSettings.Height = btnDownload.Height
		btnAbout.Top = btnDownload.Height * 6
		btnAbout.Height = btnDownload.Height
		btnExit.Top = btnDownload.Height * 7
		btnExit.Height = btnDownload.Height

		' panAnimations is kept at the bottom-right corner, inset from the window edges, and
		' panSaving is centred on the form.
		panAnimations.Left = Me.Width - panAnimations.Width - 16
		panAnimations.Top = Me.Height - panAnimations.Height - 36

		panSaving.Left = (Me.Width / 2) - (panSaving.Width / 2)
		panSaving.Top = (Me.Height / 2) - (panSaving.Height / 2)
	End Sub

	Public Sub btnStopDownloading_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStopDownloading.Click
		Try
			' A live T2, or a crawl still waiting on tmrPHPs, means a crawl is being stopped;
			' otherwise the downloads are stopped.
			If (Not T2 Is Nothing AndAlso T2.IsAlive) Or (bWaitingForTimer And tmrPHPs.Enabled) Then
				' A crawl waiting on tmrPHPs may have no T2 left, a settings save having cleared it.
				If Not T2 Is Nothing Then T2.Abort()
				' T2 and T3 are cleared after aborting, so a later check sees no crawl running.
				T2 = Nothing

				If Not T3 Is Nothing Then
					If T3.IsAlive Then
						T3.Abort()
					End If
				End If
				'Here I'm using a WebBrowser aswell
				T3 = Nothing
				WebBrowser.Stop()
				bWaitingForTimer = False

				btnStopDownloading.Enabled = False

				' Download becomes available only if the crawl left files in the list.
				If lstSnatchedFiles.Items.Count > 0 Then
					btnDownload.Enabled = True
				Else
					btnDownload.Enabled = False
				End If

				UnLockForm()

				tmrPHPs.Enabled = False
				ReDim PHPs(0)

				MSGLOG("Operation terminated by user!", False)
			Else
				tmrDownloads.Enabled = False

				' ReDim without Preserve keeps the same number of slots but resets every flag to
				' False, so no slot counts as busy any more.
				ReDim bThreads(UBound(bThreads))

				UnLockForm()

				Dim lvItemFile As ListViewItem
				For Each lvItemFile In lstSnatchedFiles.CheckedItems
					' Rows that already finished or failed are unchecked so that a new run skips
					' them. Each other row is reset to "Stopped" with its speed cleared.
					If InStr(lvItemFile.SubItems(1).Text, "Finished") Or InStr(lvItemFile.SubItems(1).Text, "Error") Then
						lvItemFile.Checked = False
					Else
						lvItemFile.ImageIndex = 0
						lvItemFile.SubItems(1).Text = "Stopped"
						lvItemFile.SubItems(2).Text = ""
					End If
				Next lvItemFile

				Dim d As cDownload
				For Each d In Downloads
					If Not d Is Nothing Then
						' A failure while aborting one download is ignored, so that the remaining
						' threads are still stopped.
						Try
							If Not d.T Is Nothing Then
								If d.T.IsAlive Then
									d.T.Abort()
								End If
							End If
							d.T = Nothing
						Catch ex As Exception
						End Try
					End If
				Next d

				' Shrinking Downloads lifts the check lock in lstSnatchedFiles_ItemCheck.
				ReDim Downloads(0)

				WebBrowser.Stop()
				MSGLOG("All downloads stopped by user...", False)
				btnStopDownloading.Enabled = False

				If Not T3 Is Nothing Then
					If T3.IsAlive Then
						T3.Abort()
					End If
				End If
				'Here I'm using a WebBrowser aswell
				T3 = Nothing
				InitProgressBars(0)
				stpanDownloadsInfo.Text = ""

				' A second pass unchecks rows whose status changed to "Finished" or to a text
				' starting with "Error" while the threads were being aborted.
				For Each lvItemFile In lstSnatchedFiles.CheckedItems
					If lvItemFile.SubItems(1).Text = "Finished" Or InStr(lvItemFile.SubItems(1).Text, "Error") = 1 Then
						lvItemFile.Checked = False
					End If
				Next lvItemFile

				UpdateFilesIcons()
			End If
		Catch ex As Exception
			MSGLOG("btnStopDownloading_Click() - " & ex.Message, False)
		End Try
	End Sub

	''' <summary>
	''' Shared by both context menus. Every selected row is checked.
	''' </summary>
	Private Sub conmnuitmCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmCheck.Click, conmnuitmSLCheck.Click
		Dim itemFile As ListViewItem
		For Each itemFile In lstSnatchedFiles.SelectedItems
			itemFile.Checked = True
		Next
	End Sub

	Private Sub conmnuitmUnCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmUnCheck.Click, conmnuitmSLUncheck.Click
		Dim itemFile As ListViewItem
		For Each itemFile In lstSnatchedFiles.SelectedItems
			itemFile.Checked = False
		Next
	End Sub

	''' <summary>
	''' Replaces the file type list with seven checked groups. Each row holds comma-separated
	''' patterns and a category subitem, and its ImageIndex picks the group icon.
	''' </summary>
	Public Sub btnSetDefaultFileTypes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetDefaultFileTypes.Click
		Dim itemFile As ListViewItem

		itemFile = New ListViewItem("*.jpg,*.gif,*.bmp,*.ico,*.tiff")
		lstFileTypes.Items.Clear()
		itemFile.SubItems.Add("Images")
		itemFile.Checked = True
		itemFile.ImageIndex = 12
		lstFileTypes.Items.Add(itemFile)

		itemFile = New ListViewItem("*.mpg,*.mpeg,*.avi,*.wmv")
		itemFile.SubItems.Add("Movies")
		itemFile.Checked = True
		itemFile.ImageIndex = 8
		lstFileTypes.Items.Add(itemFile)

		itemFile = New ListViewItem("*.zip,*.exe,*.ace,*.rar")
		itemFile.SubItems.Add("Compressed")
		itemFile.Checked = True
		itemFile.ImageIndex = 14
		lstFileTypes.Items.Add(itemFile)

		itemFile = New ListViewItem("*.txt,*.doc,*.nfo")
		itemFile.SubItems.Add("Documents")
		itemFile.Checked = True
		itemFile.ImageIndex = 13
		lstFileTypes.Items.Add(itemFile)

		itemFile = New ListViewItem("*.exe,*.com")
		itemFile.SubItems.Add("Executable")
		itemFile.Checked = True
		itemFile.ImageIndex = 10
		lstFileTypes.Items.Add(itemFile)

		itemFile = New ListViewItem("*.html,*.htm,*.php,*.shtml")
		itemFile.SubItems.Add("Web pages")
		itemFile.Checked = True
		itemFile.ImageIndex = 11
		lstFileTypes.Items.Add(itemFile)

		itemFile = New ListViewItem("*.js,*.css,*.java,*.vb,*.vs")
		itemFile.SubItems.Add("Source code")
		itemFile.Checked = True
		itemFile.ImageIndex = 0
		lstFileTypes.Items.Add(itemFile)

	End Sub

	Private Sub chkWebSiteAddress_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWebSiteAddress.CheckedChanged
		conmnuitmPanelsWeb.Checked = sender.checked
		panWebAdress.Visible = sender.checked

		chkLog.Top = lblT8.Top + 3
		chkSettings.Top = lblT4.Top + 3
		chkWebSiteAddress.Top = lblT1.Top + 3
	End Sub

	Private Sub lstLog_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLog.DoubleClick
		' The log is cleared only after the user confirms.
		If MsgBox("Are you sure you want to clean the log?", MsgBoxStyle.YesNo, "Clean log") = MsgBoxResult.Yes Then
			lstLog.Items.Clear()
		End If
	End Sub

	''' <summary>
	''' Entries below PHPs' last slot form the queue. Each navigation takes the entry just below the
	''' last slot and shrinks the array by one, so that entry becomes the new last slot and is not
	''' read again. With UBound 3, PHPs(2) is loaded and the array shrinks to UBound 2.
	''' </summary>
	Private Sub tmrPHPs_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrPHPs.Tick
		Try
			If PHPs.Length > 1 Then
				If PHPs(UBound(PHPs) - 1) IsNot Nothing Then
					' Only one page loads at a time. iUsingWebBrowser = 1 keeps later ticks from
					' navigating until it is set back to -1.
					If iUsingWebBrowser = -1 Then
						WebBrowser.Navigate(PHPs(UBound(PHPs) - 1).Link)
						iUsingWebBrowser = 1
						iPHPLayer = PHPs(UBound(PHPs) - 1).Layer

						ReDim Preserve PHPs(UBound(PHPs) - 1)
					End If
				End If
			Else
				' An empty queue ends the crawl only once bWaitingForTimer is set. Until then the
				' crawl is still running and may queue more pages.
				If bWaitingForTimer Then
					MSGLOG("Drilling done!", False)
					tmrPHPs.Enabled = False
					UnLockForm()
					btnStopDownloading.Enabled = False
				End If
			End If
		Catch e2 As Exception
			MSGLOG("Error - " & e2.ToString, False)
		End Try
	End Sub

	''' <summary>
	''' Passes the loaded page's body HTML and its url to DrillText.
	''' </summary>
	Private Sub WebBrowser_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles WebBrowser.DocumentComplete
		If Not WebBrowser.Document Is Nothing Then
			Dim d As mshtml.HTMLDocumentClass = WebBrowser.Document
			Dim s As String = d.body.innerHTML
			' tmrPHPs_Tick kept the layer of the page it navigated to, since the queue can take new
			' pages while it loads.
			DrillText(s, iPHPLayer, d.url)
		End If
	End Sub

	''' <summary>
	''' Shows crawl progress as pages done / pages listed, followed by the error and file counts,
	''' for example "HTMLs: 3 / 10  Errors: 0 Files: 25".
	''' </summary>
	Private Sub tmrDrillingInfo_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrDrillingInfo.Tick
		stpanDownloadsInfo.Text = "HTMLs: " & iHTMLsIndex & " / " & lstHTMLs.Items.Count & _
		"  Errors: " & iErrors & " Files: " & iFilesFound
		If chkStatistics.Checked Then UpdateStatistics()
	End Sub

	Private Sub conmnuitmRemoveFinished_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmRemoveFinished.Click, conmnuitmSLRemoveFinished.Click
		Dim fileitem As ListViewItem
		Dim n As Integer = 0
		' Walks a copy, since under Mono the list skips the item after one removed while walked.
		For Each fileitem In New ArrayList(lstSnatchedFiles.Items)
			' A row counts as finished if it has icon 2, status exactly "Finished", or "Skipped"
			' anywhere in its status.
			If fileitem.ImageIndex = 2 Or fileitem.SubItems(1).Text = "Finished" Or InStr(fileitem.SubItems(1).Text, "Skipped") Then
				fileitem.Remove()
				n += 1
			End If
		Next
		MSGLOG(n & " finished files removed!", False)
	End Sub

	Private Sub conmnuitmRemoveErrors_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmRemoveErrors.Click, conmnuitmSLRemoveErrors.Click
		Dim fileitem As ListViewItem
		Dim n As Integer = 0
		For Each fileitem In New ArrayList(lstSnatchedFiles.Items)
			' A row counts as bad if it has icon 3 or "Error" anywhere in its status.
			If fileitem.ImageIndex = 3 Or InStr(fileitem.SubItems(1).Text, "Error") Then
				fileitem.Remove()
				n += 1
			End If
		Next
		MSGLOG(n & " bad files removed!", False)
	End Sub

	''' <summary>
	''' Any check change is undone by setting NewValue back to CurrentValue while Downloads has an
	''' upper bound above 1. ReDim Downloads(0) after a run or a stop lets checks change again.
	''' </summary>
	Private Sub lstSnatchedFiles_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstSnatchedFiles.ItemCheck
		If Not Downloads Is Nothing Then
			If UBound(Downloads) > 1 Then
				e.NewValue = e.CurrentValue
			End If
		End If
	End Sub

	Private Sub btnSaveSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveSettings.Click
		SaveSettings()
	End Sub

	Private Sub lstFileTypes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstFileTypes.KeyDown
		' While bRemoveLastFileType is True, any key press removes the last file type; LostFocus
		' clears the flag.
		If bRemoveLastFileType = True Then
			lstFileTypes.Items(lstFileTypes.Items.Count - 1).Remove()
			Exit Sub
		End If
	End Sub

	''' <summary>
	''' Leaving the list clears the flag, so that later key presses no longer remove file types.
	''' </summary>
	Private Sub lstFileTypes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFileTypes.LostFocus
		bRemoveLastFileType = False
	End Sub

	Private Sub conmnuFilesType_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuFilesType.Popup
		' Check all and check none need at least one file type; remove and edit also need a
		' selected one.
		If lstFileTypes.Items.Count < 1 Then
			conmnutimFileTypesCheckAll.Enabled = False
			conmnutimFileTypesCheckNone.Enabled = False
			conmnutimFileTypesRemove.Enabled = False
			conmnutimFileTypesEdit.Enabled = False
		ElseIf lstFileTypes.SelectedItems.Count < 1 Then
			conmnutimFileTypesCheckAll.Enabled = True
			conmnutimFileTypesCheckNone.Enabled = True
			conmnutimFileTypesRemove.Enabled = False
			conmnutimFileTypesEdit.Enabled = False
		Else
			conmnutimFileTypesCheckAll.Enabled = True
			conmnutimFileTypesCheckNone.Enabled = True
			conmnutimFileTypesRemove.Enabled = True
			conmnutimFileTypesEdit.Enabled = True
		End If
	End Sub

	Private Sub conmnutimFileTypesRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnutimFileTypesRemove.Click
		lstFileTypes.FocusedItem.Remove()
	End Sub

	Private Sub conmnutimFileTypesCheckAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnutimFileTypesCheckAll.Click
		Dim itemFile As ListViewItem
		For Each itemFile In lstFileTypes.Items
			itemFile.Checked = True
		Next
	End Sub

	Private Sub conmnutimFileTypesCheckNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnutimFileTypesCheckNone.Click
		Dim itemFile As ListViewItem
		For Each itemFile In lstFileTypes.Items
			itemFile.Checked = False
		Next
	End Sub

	Private Sub btnNewList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewList.Click
		If lstSnatchedFiles.Items.Count > 0 Then
			If MsgBox("Are you sure you want to cleat the Snatched files list?", MsgBoxStyle.YesNo, "Clear list") = MsgBoxResult.Yes Then
				lstSnatchedFiles.Items.Clear()
			End If
		End If
	End Sub

	Private Sub conmnutimCopyFileLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnutimCopyFileLink.Click
		' bHTMLsInFocus picks which list the link is copied from. Only the first selected item is
		' copied, and nothing happens with no selection.
		If bHTMLsInFocus = False Then
			If lstSnatchedFiles.SelectedItems.Count > 0 Then
				Clipboard.SetDataObject(lstSnatchedFiles.SelectedItems(0).Text)
				MSGLOG("File link copied to clipboard", False)
			End If
		Else
			If lstHTMLs.SelectedItems.Count > 0 Then
				Clipboard.SetDataObject(lstHTMLs.SelectedItems(0).Text)
				MSGLOG("HTML link copied to clipboard", False)
			End If
		End If
	End Sub

	Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Sorts the snatched files list once at startup.
		lstSnatchedFiles.Sort()
		btnDownload.Focus()
	End Sub

End Class
