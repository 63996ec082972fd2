' Runs the main window's interface events. It loads the saved web addresses into a separate
' dialog, keeps the window open when closing is declined, and ties labels and buttons to the
' checkboxes they toggle. It also picks the title background, resets the defaults, starts link
' verification on a worker thread, and sets which snatched-list menu items are enabled. The
' background choice goes through the shared iSelectTitleBackgroundImageIndex field, and the
' verification thread is kept in the T2 field. ListViewItemComparer sorts list view rows by the
' text of one column.
Option Strict Off
Option Explicit On
Imports vb = Microsoft.VisualBasic
Imports System.Threading
Imports System.IO
Imports Microsoft.Win32
Imports System.Collections
Imports System.Data.OleDb
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
#Region " frmMain Controls "
#End Region
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
#Region " frmMain Context Menu Lines "
#End Region

    ''' <summary>
    ''' The part of a saved entry before " [" becomes the address and the rest, from the bracket
    ''' on, becomes the second column. For example, "abc [d]" gives the columns "abc" and "[d]". An
    ''' entry without " [", as one typed with Enter, is all address with an empty second column.
    ''' </summary>
    Private Sub btnWebAdress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWebAdress.Click
        If cmbWebAdress.Items.Count <= 0 Then 'no web adresses has been saved
            MSGLOG("No web address were saved!", True)
            Exit Sub
        End If
        ' The dialog is created only once and then reused, so its list is cleared on each open to
        ' stop rows from piling up.
        If fWebAddress Is Nothing Then fWebAddress = New frmWebAddress
        fWebAddress.lstWebAddress.Items.Clear()
        Dim lvItemAddress As ListViewItem, sCurrentItem As String
        For Each sCurrentItem In cmbWebAdress.Items
            ' Appending " [" means InStr always finds a match and never returns 0. For "abc" it
            ' returns 4, so Substring(0, 3) takes the whole text and Mid from position 5 gives an
            ' empty string. For "abc [d]" it also returns 4, and Mid from 5 gives "[d]".
            Dim iBracket As Integer = InStr(sCurrentItem & " [", " [")
            lvItemAddress = New ListViewItem(sCurrentItem.Substring(0, iBracket - 1))
            lvItemAddress.SubItems.Add(Mid(sCurrentItem, iBracket + 1))
            fWebAddress.lstWebAddress.Items.Add(lvItemAddress)
        Next sCurrentItem
        fWebAddress.Icon = Me.Icon
        ' The dialog is modal, so this handler waits until the address window closes.
        fWebAddress.ShowDialog()
    End Sub
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' ExitMain ends the program on Yes, so coming back means the window stays open.
        ExitMain()
        e.Cancel = True
    End Sub
    Private Sub lblT1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblT1.Click
        ' Clicking the label works the same as clicking its checkbox.
        chkWebSiteAddress.Checked = Not chkWebSiteAddress.Checked
    End Sub
    Private Sub lblT8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblT8.Click
        chkLog.Checked = Not chkLog.Checked
    End Sub
    Private Sub lblTHTMLs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTHTMLs.Click
        chkHTMLs.Checked = Not chkHTMLs.Checked
    End Sub
    Private Sub lblT4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblT4.Click
        chkSettings.Checked = Not chkSettings.Checked
    End Sub
    ''' <summary>
    ''' These buttons toggle rather than set, so a second press undoes the first.
    ''' </summary>
    Private Sub btnShowHTMLs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowHTMLs.Click
        chkHTMLs.Checked = Not chkHTMLs.Checked
    End Sub
    Private Sub btnShowLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowLog.Click
        chkLog.Checked = Not chkLog.Checked
    End Sub
    Private Sub btnShowLogAndHTMLs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowLogAndHTMLs.Click
        ' Each box is flipped on its own. If only one was checked, the two states swap instead of
        ' both turning on.
        chkLog.Checked = Not chkLog.Checked
        chkHTMLs.Checked = Not chkHTMLs.Checked
    End Sub
    Private Sub rdbtnTitleImage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbtnTitleImage.CheckedChanged
        ' The seven background buttons are usable only while the image option is selected.
        btnBackground1.Enabled = rdbtnTitleImage.Checked
        btnBackground2.Enabled = rdbtnTitleImage.Checked
        btnBackground3.Enabled = rdbtnTitleImage.Checked
        btnBackground4.Enabled = rdbtnTitleImage.Checked
        btnBackground5.Enabled = rdbtnTitleImage.Checked
        btnBackground6.Enabled = rdbtnTitleImage.Checked
        btnBackground7.Enabled = rdbtnTitleImage.Checked
        UpdateTitlesBackgroundImage()
    End Sub
    Private Sub btnBackgroundClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackground1.Click, btnBackground2.Click, btnBackground3.Click, btnBackground4.Click, btnBackground5.Click, btnBackground6.Click, btnBackground7.Click
        ' The sender's Top is read late-bound, which Option Strict Off allows. The arrow is placed
        ' 3 pixels below the top of the clicked button.
        picPanelBackgroundArrow.Top = sender.top + 3
        ' The 1-based index comes from the button's position, assuming the buttons are stacked by
        ' btnBackground1's height. With Top 10 and Height 20, a button at Top 70 gives 60 / 20 + 1
        ' = 4.
        iSelectTitleBackgroundImageIndex = ((sender.top - btnBackground1.Top) / btnBackground1.Height) + 1
        UpdateTitlesBackgroundImage()
    End Sub
    Private Sub rdbtnTitlesColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbtnTitlesColor.CheckedChanged
        ' CheckedChanged fires on both check and uncheck, so the current colour is applied either
        ' way.
        UpdateTitlesColor(btnTitlesColor.BackColor)
    End Sub
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Preview runs the same handler as the context menu's open-files item, passing no sender
        ' or event args.
        conmnuitmOpenFiles_Click(Nothing, Nothing)
    End Sub
    Private Sub chkLogToFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLogToFile.CheckedChanged
        txtLogFilePath.Enabled = chkLogToFile.Checked
        btnBrowseLogFile.Enabled = chkLogToFile.Checked
    End Sub
    Private Sub btnBrowseLogFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseLogFile.Click
        Dim fDiag As New OpenFileDialog
        With fDiag
            .Title = "Please select a log file path"
            .Multiselect = False
            .Filter = "Log files (*.log,*.txt)|*.log;*.txt"
            .FilterIndex = 0
            ' Turning off the existence check lets the user name a new log file, while the folder
            ' must already exist.
            .CheckFileExists = False
            .CheckPathExists = True
            .DefaultExt = ".log"
            If .ShowDialog = DialogResult.OK Then txtLogFilePath.Text = .FileName
        End With
    End Sub
    Private Sub btnDefaultSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultSettings.Click
        ' Nothing is changed unless the user answers Yes.
        If MsgBox("Are you sure you want to set default settings?", MsgBoxStyle.YesNo, "Set default settings") = MsgBoxResult.Yes Then
            'Common
            chkAddHtmlToFilename.Checked = True
            chkExternalViewer.Checked = False
            txtExternalPicturesViewerPath.Text = ""
            chkLogToFile.Checked = False
            txtLogFilePath.Text = Application.StartupPath & "\System.log"
            chkMethod1.Checked = True
            chkMethod2.Checked = True
            chkMethod3.Checked = True
            chkMethod4.Checked = True
            chkMethod5.Checked = True
            chkPHPs.Checked = True
            ' Numbers assigned to Text are turned into strings implicitly under Option Strict Off.
            txtDownloadingThreads.Text = 3
            txtDownloadPath.Text = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\Snootch Downloads"
            txtDrillingLayers.Text = 4
            numThreadsTimeout.Text = 15
            ' The player path is filled in only if the executable exists at this fixed location;
            ' otherwise it is left empty.
            If File.Exists("C:\Program Files\Windows Media Player\wmplayer.exe") Then
                txtMoviePlayerPath.Text = "C:\Program Files\Windows Media Player\wmplayer.exe"
            Else
                txtMoviePlayerPath.Text = ""
            End If
            'Titles
            rdbtnTitleImage.Checked = True
            ' Calling the handler with btnBackground4 as sender makes the index come from that
            ' button's position, the same as clicking it.
            btnBackgroundClick(btnBackground4, Nothing)
            btnSplittersColor.BackColor = Color.Gainsboro
            btnTitlesColor.BackColor = Color.Gainsboro
            UpdateSplittersColor(Color.Gainsboro)
            'File Types
            btnSetDefaultFileTypes_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub conmnuitmVerifyLinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnuitmVerifyLinks.Click, conmnuitmSLVerifyLinks.Click
        If lstSnatchedFiles.Items.Count < 1 Then
            MSGLOG("Snatched files list is empty!", False)
            Exit Sub
        End If
        ' The form is locked and the progress bars are set up before the thread starts, so the
        ' worker begins with the interface already prepared.
        LockForm()
        InitProgressBars(1)
        'create new thread
        T2 = New Thread(AddressOf VerifyLinks)
        T2.Start()
    End Sub
    ''' <summary>
    ''' Items are first enabled or disabled by whether the list is empty, then the download check
    ''' can disable some of them again. Remove is set only in the download block, and Open File
    ''' stays enabled while downloading.
    ''' </summary>
    Private Sub conmnuSnatchedFilesList_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmnuSnatchedFilesList.Popup
        'if there are items in the snatched files list
        If lstSnatchedFiles.Items.Count > 0 Then
            conmnuitmSLCheck.Enabled = True
            conmnuitmSLUncheck.Enabled = True
            conmnuitmSLVerifyLinks.Enabled = True
            conmnuitmSLRemoveByString.Enabled = True
            conmnuitmSLSelectAll.Enabled = True
            conmnuitmSLSelectNone.Enabled = True
            conmnuitmSLOpenFile.Enabled = True
            conmnuitmSLClearList.Enabled = True
        Else 'empty list
            conmnuitmSLCheck.Enabled = False
            conmnuitmSLUncheck.Enabled = False
            conmnuitmSLVerifyLinks.Enabled = False
            conmnuitmSLRemoveByString.Enabled = False
            conmnuitmSLSelectAll.Enabled = False
            conmnuitmSLSelectNone.Enabled = False
            conmnuitmSLOpenFile.Enabled = False
            conmnuitmSLClearList.Enabled = False
        End If
        'while downloading
        If btnStopDownloading.Enabled Then
            conmnuitmSLCheck.Enabled = False
            conmnuitmSLUncheck.Enabled = False
            conmnuitmSLRemove.Enabled = False
            conmnuitmSLVerifyLinks.Enabled = False
            conmnuitmSLRemoveByString.Enabled = False
            conmnuitmSLClearList.Enabled = False
            conmnuitmSLSelectAll.Enabled = False
            conmnuitmSLSelectNone.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Sorts ListView rows by the text of one column. The parameterless constructor uses column 0
    ''' and leaves order at its default value. Since only Descending reverses the result, that
    ''' default sorts ascending.
    ''' </summary>
    Private Class ListViewItemComparer
        Implements IComparer
        Private col As Integer
        Private order As SortOrder
        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer, ByVal sortingorder As SortOrder)
            col = column
            order = sortingorder
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            ' String.Compare compares text, not numbers, so "10" sorts before "9".
            Dim returnVal As Integer = String.Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text)
            If order = SortOrder.Descending Then
                ' Negating the result reverses the order for a descending sort.
                returnVal = returnVal * -1
            End If
            Return returnVal
        End Function
    End Class
End Class 'frmMain
