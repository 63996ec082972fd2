Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents conmnuitmPanelsWeb As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmPanelsLog As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmPanelsSettings As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmPanelsDownloadsProgress As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmSnatchedFilesList As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmRemove As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmRemoveSelected As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmRemoveFinished As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmRemoveErrors As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmRemoveByStr As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmCheck As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmUnCheck As System.Windows.Forms.MenuItem
    Friend WithEvents conmnutimCopyFileLink As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmAbout As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmExit As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmButtonsBar As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmActionsDrill As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmActionsDownload As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmActionsStop As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmClearList As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmSavesettings As System.Windows.Forms.MenuItem
    Friend WithEvents stbarDownloads As System.Windows.Forms.StatusBar
    Friend WithEvents panLogAndHTMLs As System.Windows.Forms.Panel
    Friend WithEvents panLog As System.Windows.Forms.Panel
    Friend WithEvents panHTMLs As System.Windows.Forms.Panel
    Friend WithEvents spltLogHTMLs As System.Windows.Forms.Splitter
    Friend WithEvents lstHTMLs As System.Windows.Forms.ListView
    Friend WithEvents colLink As System.Windows.Forms.ColumnHeader
    Friend WithEvents stpanDownloadsInfo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents chkHTMLs As System.Windows.Forms.CheckBox
    Friend WithEvents conmnuitmHTMLs As System.Windows.Forms.MenuItem
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents panSnatchedAndDownloads As System.Windows.Forms.Panel
    Friend WithEvents spltSnatchedfilesDownloads As System.Windows.Forms.Splitter
    Friend WithEvents spltLogSnatched As System.Windows.Forms.Splitter
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmShowAllPanels As System.Windows.Forms.MenuItem
    Friend WithEvents btnSettings As System.Windows.Forms.Button
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmSelectNone As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents lblT13 As System.Windows.Forms.Label
    Friend WithEvents cmbToolbarLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblT14 As System.Windows.Forms.Label
    Friend WithEvents tabDownloads As System.Windows.Forms.TabPage
    Friend WithEvents tabDrilling As System.Windows.Forms.TabPage
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents lblT15 As System.Windows.Forms.Label
#End Region

End Class
