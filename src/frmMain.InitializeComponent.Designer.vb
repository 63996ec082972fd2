Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Private components As System.ComponentModel.IContainer

    Friend WithEvents colLinks As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDownload As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSpeed As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFileSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents imglstMain As System.Windows.Forms.ImageList
    Friend WithEvents conmnuMain As System.Windows.Forms.ContextMenu
    Friend WithEvents btnDigIn As System.Windows.Forms.Button
    Friend WithEvents txtDownloadPath As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseDownloadPath As System.Windows.Forms.Button
    Friend WithEvents lblT5 As System.Windows.Forms.Label
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents tmrDownloads As System.Windows.Forms.Timer
    Friend WithEvents conmnutimPanels As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmOpenFiles As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents lblT6 As System.Windows.Forms.Label
    Friend WithEvents lblT12 As System.Windows.Forms.Label
    Friend WithEvents lblT7 As System.Windows.Forms.Label
    Friend WithEvents panSettings As System.Windows.Forms.Panel
    Friend WithEvents tabctrlSettings As System.Windows.Forms.TabControl
    Friend WithEvents btnSaveSettings As System.Windows.Forms.Button
    Friend WithEvents btnExploreDownloads As System.Windows.Forms.Button
    Friend WithEvents txtDownloadingThreads As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbExistingFiles As System.Windows.Forms.ComboBox
    Friend WithEvents lblT10 As System.Windows.Forms.Label
    Friend WithEvents chkAddHtmlToFilename As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkMethod2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMethod3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMethod5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMethod1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMethod4 As System.Windows.Forms.CheckBox
    Friend WithEvents txtDrillingLayers As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPHPs As System.Windows.Forms.CheckBox
    Friend WithEvents lstFileTypes As System.Windows.Forms.ListView
    Friend WithEvents colFileTypeExtention As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFileTypeTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents conmnuFilesType As System.Windows.Forms.ContextMenu
    Friend WithEvents conmnutimFileTypesAdd As System.Windows.Forms.MenuItem
    Friend WithEvents conmnutimFileTypesEdit As System.Windows.Forms.MenuItem
    Friend WithEvents conmnutimFileTypesRemove As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents conmnutimFileTypesCheckAll As System.Windows.Forms.MenuItem
    Friend WithEvents conmnutimFileTypesCheckNone As System.Windows.Forms.MenuItem
    Friend WithEvents btnAddFileType As System.Windows.Forms.Button
    Friend WithEvents btnSetDefaultFileTypes As System.Windows.Forms.Button
    Friend WithEvents btnEditFileType As System.Windows.Forms.Button
    Friend WithEvents tabInterface As System.Windows.Forms.TabPage
    Friend WithEvents picPanelBackgroundArrow As System.Windows.Forms.PictureBox
    Friend WithEvents btnBackground1 As System.Windows.Forms.Button
    Friend WithEvents rdbtnTitleImage As System.Windows.Forms.RadioButton
    Friend WithEvents lblT16 As System.Windows.Forms.Label
    Friend WithEvents btnTitlesColor As System.Windows.Forms.Button
    Friend WithEvents rdbtnTitlesColor As System.Windows.Forms.RadioButton
    Friend WithEvents btnBackground2 As System.Windows.Forms.Button
    Friend WithEvents btnBackground3 As System.Windows.Forms.Button
    Friend WithEvents btnBackground4 As System.Windows.Forms.Button
    Friend WithEvents btnBackground5 As System.Windows.Forms.Button
    Friend WithEvents btnBackground6 As System.Windows.Forms.Button
    Friend WithEvents btnBackground7 As System.Windows.Forms.Button
    Friend WithEvents btnSplittersColor As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents panButtons As System.Windows.Forms.Panel
    Friend WithEvents btnAbout As System.Windows.Forms.Button
    Friend WithEvents btnStopDownloading As System.Windows.Forms.Button
    Friend WithEvents btnNewList As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents lstLog As System.Windows.Forms.ListView
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMessage As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkSettings As System.Windows.Forms.CheckBox
    Friend WithEvents chkWebSiteAddress As System.Windows.Forms.CheckBox
    Friend WithEvents chkLog As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents WebBrowser As AxSHDocVw.AxWebBrowser
    Friend WithEvents tmrPHPs As System.Windows.Forms.Timer
    Friend WithEvents tmrDrillingInfo As System.Windows.Forms.Timer
    Friend WithEvents lstSnatchedFiles As System.Windows.Forms.ListView
    Friend WithEvents colLocalFilePath As System.Windows.Forms.ColumnHeader
    Friend WithEvents panProgressBars As System.Windows.Forms.Panel
    Friend WithEvents chkProgressBars As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrgressBarTitle As System.Windows.Forms.Button
    Friend WithEvents btnShowHTMLs As System.Windows.Forms.Button
    Friend WithEvents lblT8 As System.Windows.Forms.Button
    Friend WithEvents btnShowLog As System.Windows.Forms.Button
    Friend WithEvents lblTHTMLs As System.Windows.Forms.Button
    Friend WithEvents lblT2 As System.Windows.Forms.Button
    Friend WithEvents cmbWebAdress As System.Windows.Forms.ComboBox
    Friend WithEvents panAnimations As System.Windows.Forms.Panel
    Friend WithEvents picAnimation As System.Windows.Forms.PictureBox
    Friend WithEvents lblAnimationTitle As System.Windows.Forms.Label
    Friend WithEvents conmnuTracker As System.Windows.Forms.ContextMenu
    Friend WithEvents conmnuitmTrackerSet As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmTrackerUpper As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmTrackerLower As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmTrackerMax As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmTrackerMin As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmTrackerReset As System.Windows.Forms.MenuItem
    Friend WithEvents panWebAdress As System.Windows.Forms.Panel
    Friend WithEvents btnWebAdress As System.Windows.Forms.Button
    Friend WithEvents lblT1 As System.Windows.Forms.Button
    Friend WithEvents lblT4 As System.Windows.Forms.Button
    Friend WithEvents btnShowLogAndHTMLs As System.Windows.Forms.Button
    Friend WithEvents lstBrowsedFiles As System.Windows.Forms.ListBox
    Friend WithEvents chkExternalViewer As System.Windows.Forms.CheckBox
    Friend WithEvents btnBrowseForMoviePlayer As System.Windows.Forms.Button
    Friend WithEvents txtExternalPicturesViewerPath As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseExternalViewer As System.Windows.Forms.Button
    Friend WithEvents lblT17_2 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.colLinks = New System.Windows.Forms.ColumnHeader
        Me.colDownload = New System.Windows.Forms.ColumnHeader
        Me.colSpeed = New System.Windows.Forms.ColumnHeader
        Me.colFileSize = New System.Windows.Forms.ColumnHeader
        Me.imglstMain = New System.Windows.Forms.ImageList(Me.components)
        Me.conmnuMain = New System.Windows.Forms.ContextMenu
        Me.conmnuitmActionsDownload = New System.Windows.Forms.MenuItem
        Me.conmnuitmActionsDrill = New System.Windows.Forms.MenuItem
        Me.conmnuitmActionsStop = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.conmnutimPanels = New System.Windows.Forms.MenuItem
        Me.conmnuitmPanelsWeb = New System.Windows.Forms.MenuItem
        Me.conmnuitmPanelsLog = New System.Windows.Forms.MenuItem
        Me.conmnuitmHTMLs = New System.Windows.Forms.MenuItem
        Me.conmnuitmPanelsSettings = New System.Windows.Forms.MenuItem
        Me.conmnuitmPanelsDownloadsProgress = New System.Windows.Forms.MenuItem
        Me.conmnuitmButtonsBar = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.conmnuitmShowAllPanels = New System.Windows.Forms.MenuItem
        Me.conmnuitmSnatchedFilesList = New System.Windows.Forms.MenuItem
        Me.conmnuitmRemove = New System.Windows.Forms.MenuItem
        Me.conmnuitmRemoveSelected = New System.Windows.Forms.MenuItem
        Me.conmnuitmRemoveFinished = New System.Windows.Forms.MenuItem
        Me.conmnuitmRemoveErrors = New System.Windows.Forms.MenuItem
        Me.conmnuitmRemoveByStr = New System.Windows.Forms.MenuItem
        Me.conmnuitmClearList = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.conmnuitmOpenFiles = New System.Windows.Forms.MenuItem
        Me.conmnuitmVerifyLinks = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.conmnuitmCheck = New System.Windows.Forms.MenuItem
        Me.conmnuitmUnCheck = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.conmnuitmSelectAll = New System.Windows.Forms.MenuItem
        Me.conmnuitmSelectNone = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.conmnutimCopyFileLink = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.conmnuitmSavesettings = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.conmnuitmAbout = New System.Windows.Forms.MenuItem
        Me.conmnuitmExit = New System.Windows.Forms.MenuItem
        Me.btnDigIn = New System.Windows.Forms.Button
        Me.txtDownloadPath = New System.Windows.Forms.TextBox
        Me.btnBrowseDownloadPath = New System.Windows.Forms.Button
        Me.lblT5 = New System.Windows.Forms.Label
        Me.btnDownload = New System.Windows.Forms.Button
        Me.tmrDownloads = New System.Windows.Forms.Timer(Me.components)
        Me.lblT6 = New System.Windows.Forms.Label
        Me.lblT12 = New System.Windows.Forms.Label
        Me.lblT7 = New System.Windows.Forms.Label
        Me.panSettings = New System.Windows.Forms.Panel
        Me.tabctrlSettings = New System.Windows.Forms.TabControl
        Me.tabGeneral = New System.Windows.Forms.TabPage
        Me.btnSaveSettings = New System.Windows.Forms.Button
        Me.chkExternalViewer = New System.Windows.Forms.CheckBox
        Me.btnBrowseForMoviePlayer = New System.Windows.Forms.Button
        Me.txtMoviePlayerPath = New System.Windows.Forms.TextBox
        Me.lblT14 = New System.Windows.Forms.Label
        Me.txtExternalPicturesViewerPath = New System.Windows.Forms.TextBox
        Me.btnBrowseExternalViewer = New System.Windows.Forms.Button
        Me.chkLogToFile = New System.Windows.Forms.CheckBox
        Me.txtLogFilePath = New System.Windows.Forms.TextBox
        Me.btnBrowseLogFile = New System.Windows.Forms.Button
        Me.btnDefaultSettings = New System.Windows.Forms.Button
        Me.tabDownloads = New System.Windows.Forms.TabPage
        Me.btnExploreDownloads = New System.Windows.Forms.Button
        Me.txtDownloadingThreads = New System.Windows.Forms.NumericUpDown
        Me.numThreadsTimeout = New System.Windows.Forms.NumericUpDown
        Me.cmbExistingFiles = New System.Windows.Forms.ComboBox
        Me.lblT10 = New System.Windows.Forms.Label
        Me.chkAddHtmlToFilename = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabDrilling = New System.Windows.Forms.TabPage
        Me.lblT15 = New System.Windows.Forms.Label
        Me.chkMethod2 = New System.Windows.Forms.CheckBox
        Me.chkMethod3 = New System.Windows.Forms.CheckBox
        Me.chkMethod5 = New System.Windows.Forms.CheckBox
        Me.chkMethod1 = New System.Windows.Forms.CheckBox
        Me.chkMethod4 = New System.Windows.Forms.CheckBox
        Me.txtDrillingLayers = New System.Windows.Forms.NumericUpDown
        Me.chkPHPs = New System.Windows.Forms.CheckBox
        Me.lstFileTypes = New System.Windows.Forms.ListView
        Me.colFileTypeExtention = New System.Windows.Forms.ColumnHeader
        Me.colFileTypeTitle = New System.Windows.Forms.ColumnHeader
        Me.conmnuFilesType = New System.Windows.Forms.ContextMenu
        Me.conmnutimFileTypesAdd = New System.Windows.Forms.MenuItem
        Me.conmnutimFileTypesEdit = New System.Windows.Forms.MenuItem
        Me.conmnutimFileTypesRemove = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.conmnutimFileTypesCheckAll = New System.Windows.Forms.MenuItem
        Me.conmnutimFileTypesCheckNone = New System.Windows.Forms.MenuItem
        Me.btnAddFileType = New System.Windows.Forms.Button
        Me.btnSetDefaultFileTypes = New System.Windows.Forms.Button
        Me.btnEditFileType = New System.Windows.Forms.Button
        Me.chkStatistics = New System.Windows.Forms.CheckBox
        Me.tabInterface = New System.Windows.Forms.TabPage
        Me.cmbToolbarLocation = New System.Windows.Forms.ComboBox
        Me.picPanelBackgroundArrow = New System.Windows.Forms.PictureBox
        Me.btnBackground1 = New System.Windows.Forms.Button
        Me.rdbtnTitleImage = New System.Windows.Forms.RadioButton
        Me.lblT13 = New System.Windows.Forms.Label
        Me.lblT16 = New System.Windows.Forms.Label
        Me.btnTitlesColor = New System.Windows.Forms.Button
        Me.rdbtnTitlesColor = New System.Windows.Forms.RadioButton
        Me.btnBackground2 = New System.Windows.Forms.Button
        Me.btnBackground3 = New System.Windows.Forms.Button
        Me.btnBackground4 = New System.Windows.Forms.Button
        Me.btnBackground5 = New System.Windows.Forms.Button
        Me.btnBackground6 = New System.Windows.Forms.Button
        Me.btnBackground7 = New System.Windows.Forms.Button
        Me.btnSplittersColor = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.panButtons = New System.Windows.Forms.Panel
        Me.btnAbout = New System.Windows.Forms.Button
        Me.btnStopDownloading = New System.Windows.Forms.Button
        Me.btnNewList = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnSettings = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.lstLog = New System.Windows.Forms.ListView
        Me.colDate = New System.Windows.Forms.ColumnHeader
        Me.colMessage = New System.Windows.Forms.ColumnHeader
        Me.chkSettings = New System.Windows.Forms.CheckBox
        Me.chkWebSiteAddress = New System.Windows.Forms.CheckBox
        Me.chkLog = New System.Windows.Forms.CheckBox
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.WebBrowser = New AxSHDocVw.AxWebBrowser
        Me.tmrPHPs = New System.Windows.Forms.Timer(Me.components)
        Me.tmrDrillingInfo = New System.Windows.Forms.Timer(Me.components)
        Me.lstSnatchedFiles = New System.Windows.Forms.ListView
        Me.colLocalFilePath = New System.Windows.Forms.ColumnHeader
        Me.panProgressBars = New System.Windows.Forms.Panel
        Me.stbarDownloads = New System.Windows.Forms.StatusBar
        Me.stpanDownloadsInfo = New System.Windows.Forms.StatusBarPanel
        Me.chkProgressBars = New System.Windows.Forms.CheckBox
        Me.btnPrgressBarTitle = New System.Windows.Forms.Button
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.panLogAndHTMLs = New System.Windows.Forms.Panel
        Me.panLog = New System.Windows.Forms.Panel
        Me.btnShowHTMLs = New System.Windows.Forms.Button
        Me.lblT8 = New System.Windows.Forms.Button
        Me.spltLogHTMLs = New System.Windows.Forms.Splitter
        Me.panHTMLs = New System.Windows.Forms.Panel
        Me.lstHTMLs = New System.Windows.Forms.ListView
        Me.colLink = New System.Windows.Forms.ColumnHeader
        Me.btnShowLog = New System.Windows.Forms.Button
        Me.chkHTMLs = New System.Windows.Forms.CheckBox
        Me.lblTHTMLs = New System.Windows.Forms.Button
        Me.panSnatchedAndDownloads = New System.Windows.Forms.Panel
        Me.lblT2 = New System.Windows.Forms.Button
        Me.spltSnatchedfilesDownloads = New System.Windows.Forms.Splitter
        Me.spltLogSnatched = New System.Windows.Forms.Splitter
        Me.cmbWebAdress = New System.Windows.Forms.ComboBox
        Me.panAnimations = New System.Windows.Forms.Panel
        Me.picAnimation = New System.Windows.Forms.PictureBox
        Me.lblAnimationTitle = New System.Windows.Forms.Label
        Me.conmnuTracker = New System.Windows.Forms.ContextMenu
        Me.conmnuitmTrackerSet = New System.Windows.Forms.MenuItem
        Me.conmnuitmTrackerUpper = New System.Windows.Forms.MenuItem
        Me.conmnuitmTrackerLower = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.conmnuitmTrackerMax = New System.Windows.Forms.MenuItem
        Me.conmnuitmTrackerMin = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.conmnuitmTrackerReset = New System.Windows.Forms.MenuItem
        Me.panWebAdress = New System.Windows.Forms.Panel
        Me.btnWebAdress = New System.Windows.Forms.Button
        Me.lblT1 = New System.Windows.Forms.Button
        Me.lblT4 = New System.Windows.Forms.Button
        Me.btnShowLogAndHTMLs = New System.Windows.Forms.Button
        Me.panSaving = New System.Windows.Forms.Panel
        Me.lblT17 = New System.Windows.Forms.Label
        Me.picSaving = New System.Windows.Forms.PictureBox
        Me.panStatistics = New System.Windows.Forms.Panel
        Me.lblStatistics = New System.Windows.Forms.Label
        Me.conmnuSnatchedFilesList = New System.Windows.Forms.ContextMenu
        Me.conmnuitmSLRemove = New System.Windows.Forms.MenuItem
        Me.conmnuitmSLRemoveSelected = New System.Windows.Forms.MenuItem
        Me.conmnuitmSLRemoveFinished = New System.Windows.Forms.MenuItem
        Me.conmnuitmSLRemoveErrors = New System.Windows.Forms.MenuItem
        Me.conmnuitmSLRemoveByString = New System.Windows.Forms.MenuItem
        Me.conmnuitmSLClearList = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.conmnuitmSLOpenFile = New System.Windows.Forms.MenuItem
        Me.conmnuitmSLVerifyLinks = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.conmnuitmSLCheck = New System.Windows.Forms.MenuItem
        Me.conmnuitmSLUncheck = New System.Windows.Forms.MenuItem
        Me.MenuItem27 = New System.Windows.Forms.MenuItem
        Me.conmnuitmSLSelectAll = New System.Windows.Forms.MenuItem
        Me.conmnuitmSLSelectNone = New System.Windows.Forms.MenuItem
        Me.panSettings.SuspendLayout()
        Me.tabctrlSettings.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabDownloads.SuspendLayout()
        CType(Me.txtDownloadingThreads, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numThreadsTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDrilling.SuspendLayout()
        CType(Me.txtDrillingLayers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabInterface.SuspendLayout()
        Me.panButtons.SuspendLayout()
        CType(Me.WebBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panProgressBars.SuspendLayout()
        CType(Me.stpanDownloadsInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panLogAndHTMLs.SuspendLayout()
        Me.panLog.SuspendLayout()
        Me.panHTMLs.SuspendLayout()
        Me.panSnatchedAndDownloads.SuspendLayout()
        Me.panAnimations.SuspendLayout()
        Me.panWebAdress.SuspendLayout()
        Me.panSaving.SuspendLayout()
        Me.panStatistics.SuspendLayout()
        Me.SuspendLayout()
        '
        'colLinks
        '
        Me.colLinks.Text = "Links"
        Me.colLinks.Width = 303
        '
        'colDownload
        '
        Me.colDownload.Text = "Status"
        Me.colDownload.Width = 147
        '
        'colSpeed
        '
        Me.colSpeed.Text = "Speed"
        '
        'colFileSize
        '
        Me.colFileSize.Text = "File size"
        Me.colFileSize.Width = 69
        '
        'imglstMain
        '
        Me.imglstMain.ImageSize = New System.Drawing.Size(16, 16)
        Me.imglstMain.ImageStream = CType(resources.GetObject("imglstMain.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstMain.TransparentColor = System.Drawing.Color.White
        '
        'conmnuMain
        '
        Me.conmnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conmnuitmActionsDownload, Me.conmnuitmActionsDrill, Me.conmnuitmActionsStop, Me.MenuItem11, Me.conmnutimPanels, Me.conmnuitmSnatchedFilesList, Me.MenuItem7, Me.conmnutimCopyFileLink, Me.MenuItem6, Me.conmnuitmSavesettings, Me.MenuItem13, Me.conmnuitmAbout, Me.conmnuitmExit})
        '
        'conmnuitmActionsDownload
        '
        Me.conmnuitmActionsDownload.Index = 0
        Me.conmnuitmActionsDownload.Text = "Start downloading"
        '
        'conmnuitmActionsDrill
        '
        Me.conmnuitmActionsDrill.Index = 1
        Me.conmnuitmActionsDrill.Text = "Drill web site address"
        '
        'conmnuitmActionsStop
        '
        Me.conmnuitmActionsStop.Index = 2
        Me.conmnuitmActionsStop.Text = "Stop current operation"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 3
        Me.MenuItem11.Text = "-"
        '
        'conmnutimPanels
        '
        Me.conmnutimPanels.Index = 4
        Me.conmnutimPanels.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conmnuitmPanelsWeb, Me.conmnuitmPanelsLog, Me.conmnuitmHTMLs, Me.conmnuitmPanelsSettings, Me.conmnuitmPanelsDownloadsProgress, Me.conmnuitmButtonsBar, Me.MenuItem8, Me.conmnuitmShowAllPanels})
        Me.conmnutimPanels.Text = "Panels"
        '
        'conmnuitmPanelsWeb
        '
        Me.conmnuitmPanelsWeb.Checked = True
        Me.conmnuitmPanelsWeb.Index = 0
        Me.conmnuitmPanelsWeb.Shortcut = System.Windows.Forms.Shortcut.Alt1
        Me.conmnuitmPanelsWeb.Text = "Web site address"
        '
        'conmnuitmPanelsLog
        '
        Me.conmnuitmPanelsLog.Checked = True
        Me.conmnuitmPanelsLog.Index = 1
        Me.conmnuitmPanelsLog.Shortcut = System.Windows.Forms.Shortcut.Alt2
        Me.conmnuitmPanelsLog.Text = "Log"
        '
        'conmnuitmHTMLs
        '
        Me.conmnuitmHTMLs.Checked = True
        Me.conmnuitmHTMLs.Index = 2
        Me.conmnuitmHTMLs.Shortcut = System.Windows.Forms.Shortcut.Alt3
        Me.conmnuitmHTMLs.Text = "HTMLs"
        '
        'conmnuitmPanelsSettings
        '
        Me.conmnuitmPanelsSettings.Checked = True
        Me.conmnuitmPanelsSettings.Index = 3
        Me.conmnuitmPanelsSettings.Shortcut = System.Windows.Forms.Shortcut.Alt4
        Me.conmnuitmPanelsSettings.Text = "Settings"
        '
        'conmnuitmPanelsDownloadsProgress
        '
        Me.conmnuitmPanelsDownloadsProgress.Checked = True
        Me.conmnuitmPanelsDownloadsProgress.Index = 4
        Me.conmnuitmPanelsDownloadsProgress.Shortcut = System.Windows.Forms.Shortcut.Alt5
        Me.conmnuitmPanelsDownloadsProgress.Text = "Downloads progress"
        '
        'conmnuitmButtonsBar
        '
        Me.conmnuitmButtonsBar.Checked = True
        Me.conmnuitmButtonsBar.Index = 5
        Me.conmnuitmButtonsBar.Shortcut = System.Windows.Forms.Shortcut.Alt6
        Me.conmnuitmButtonsBar.Text = "Buttons bar"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 6
        Me.MenuItem8.Text = "-"
        '
        'conmnuitmShowAllPanels
        '
        Me.conmnuitmShowAllPanels.Index = 7
        Me.conmnuitmShowAllPanels.Shortcut = System.Windows.Forms.Shortcut.Alt0
        Me.conmnuitmShowAllPanels.Text = "All Panels"
        '
        'conmnuitmSnatchedFilesList
        '
        Me.conmnuitmSnatchedFilesList.Index = 5
        Me.conmnuitmSnatchedFilesList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conmnuitmRemove, Me.conmnuitmRemoveByStr, Me.conmnuitmClearList, Me.MenuItem1, Me.conmnuitmOpenFiles, Me.conmnuitmVerifyLinks, Me.MenuItem12, Me.conmnuitmCheck, Me.conmnuitmUnCheck, Me.MenuItem10, Me.conmnuitmSelectAll, Me.conmnuitmSelectNone})
        Me.conmnuitmSnatchedFilesList.Text = "Files list"
        '
        'conmnuitmRemove
        '
        Me.conmnuitmRemove.Index = 0
        Me.conmnuitmRemove.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conmnuitmRemoveSelected, Me.conmnuitmRemoveFinished, Me.conmnuitmRemoveErrors})
        Me.conmnuitmRemove.Text = "Remove"
        '
        'conmnuitmRemoveSelected
        '
        Me.conmnuitmRemoveSelected.Index = 0
        Me.conmnuitmRemoveSelected.Shortcut = System.Windows.Forms.Shortcut.Del
        Me.conmnuitmRemoveSelected.Text = "Selected"
        '
        'conmnuitmRemoveFinished
        '
        Me.conmnuitmRemoveFinished.Index = 1
        Me.conmnuitmRemoveFinished.Text = "Finished"
        '
        'conmnuitmRemoveErrors
        '
        Me.conmnuitmRemoveErrors.Index = 2
        Me.conmnuitmRemoveErrors.Text = "Errors"
        '
        'conmnuitmRemoveByStr
        '
        Me.conmnuitmRemoveByStr.Index = 1
        Me.conmnuitmRemoveByStr.Shortcut = System.Windows.Forms.Shortcut.CtrlDel
        Me.conmnuitmRemoveByStr.Text = "Remove by string"
        '
        'conmnuitmClearList
        '
        Me.conmnuitmClearList.Index = 2
        Me.conmnuitmClearList.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.conmnuitmClearList.Text = "Clear List"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'conmnuitmOpenFiles
        '
        Me.conmnuitmOpenFiles.Index = 4
        Me.conmnuitmOpenFiles.Shortcut = System.Windows.Forms.Shortcut.F10
        Me.conmnuitmOpenFiles.Text = "Open file"
        '
        'conmnuitmVerifyLinks
        '
        Me.conmnuitmVerifyLinks.Index = 5
        Me.conmnuitmVerifyLinks.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.conmnuitmVerifyLinks.Text = "Verify links"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 6
        Me.MenuItem12.Text = "-"
        '
        'conmnuitmCheck
        '
        Me.conmnuitmCheck.Index = 7
        Me.conmnuitmCheck.Text = "Check"
        '
        'conmnuitmUnCheck
        '
        Me.conmnuitmUnCheck.Index = 8
        Me.conmnuitmUnCheck.Text = "Uncheck"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 9
        Me.MenuItem10.Text = "-"
        '
        'conmnuitmSelectAll
        '
        Me.conmnuitmSelectAll.Index = 10
        Me.conmnuitmSelectAll.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.conmnuitmSelectAll.Text = "Select all"
        '
        'conmnuitmSelectNone
        '
        Me.conmnuitmSelectNone.Index = 11
        Me.conmnuitmSelectNone.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftD
        Me.conmnuitmSelectNone.Text = "Select none"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.Text = "-"
        '
        'conmnutimCopyFileLink
        '
        Me.conmnutimCopyFileLink.Index = 7
        Me.conmnutimCopyFileLink.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.conmnutimCopyFileLink.Text = "Copy link"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 8
        Me.MenuItem6.Text = "-"
        '
        'conmnuitmSavesettings
        '
        Me.conmnuitmSavesettings.Index = 9
        Me.conmnuitmSavesettings.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.conmnuitmSavesettings.Text = "Save settings"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 10
        Me.MenuItem13.Text = "-"
        '
        'conmnuitmAbout
        '
        Me.conmnuitmAbout.Index = 11
        Me.conmnuitmAbout.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.conmnuitmAbout.Text = "About"
        '
        'conmnuitmExit
        '
        Me.conmnuitmExit.Index = 12
        Me.conmnuitmExit.Text = "Exit"
        '
        'btnDigIn
        '
        Me.btnDigIn.ContextMenu = Me.conmnuMain
        Me.btnDigIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnDigIn.Image = CType(resources.GetObject("btnDigIn.Image"), System.Drawing.Image)
        Me.btnDigIn.Location = New System.Drawing.Point(0, 40)
        Me.btnDigIn.Name = "btnDigIn"
        Me.btnDigIn.Size = New System.Drawing.Size(64, 40)
        Me.btnDigIn.TabIndex = 3
        Me.btnDigIn.Text = "Drill"
        Me.btnDigIn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipMain.SetToolTip(Me.btnDigIn, "Drill web site for selected file types")
        '
        'txtDownloadPath
        '
        Me.txtDownloadPath.Location = New System.Drawing.Point(80, 8)
        Me.txtDownloadPath.Name = "txtDownloadPath"
        Me.txtDownloadPath.Size = New System.Drawing.Size(496, 20)
        Me.txtDownloadPath.TabIndex = 4
        Me.txtDownloadPath.Text = ""
        '
        'btnBrowseDownloadPath
        '
        Me.btnBrowseDownloadPath.Image = CType(resources.GetObject("btnBrowseDownloadPath.Image"), System.Drawing.Image)
        Me.btnBrowseDownloadPath.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBrowseDownloadPath.Location = New System.Drawing.Point(584, 8)
        Me.btnBrowseDownloadPath.Name = "btnBrowseDownloadPath"
        Me.btnBrowseDownloadPath.Size = New System.Drawing.Size(24, 24)
        Me.btnBrowseDownloadPath.TabIndex = 6
        '
        'lblT5
        '
        Me.lblT5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT5.ForeColor = System.Drawing.Color.Navy
        Me.lblT5.Location = New System.Drawing.Point(8, 8)
        Me.lblT5.Name = "lblT5"
        Me.lblT5.Size = New System.Drawing.Size(56, 16)
        Me.lblT5.TabIndex = 2
        Me.lblT5.Text = "File types"
        Me.lblT5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDownload
        '
        Me.btnDownload.ContextMenu = Me.conmnuMain
        Me.btnDownload.Enabled = False
        Me.btnDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnDownload.Image = CType(resources.GetObject("btnDownload.Image"), System.Drawing.Image)
        Me.btnDownload.Location = New System.Drawing.Point(0, 0)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(64, 40)
        Me.btnDownload.TabIndex = 3
        Me.btnDownload.Text = "Download"
        Me.btnDownload.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipMain.SetToolTip(Me.btnDownload, "Download checked links")
        '
        'tmrDownloads
        '
        Me.tmrDownloads.Interval = 1000
        '
        'lblT6
        '
        Me.lblT6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT6.ForeColor = System.Drawing.Color.Navy
        Me.lblT6.Location = New System.Drawing.Point(8, 8)
        Me.lblT6.Name = "lblT6"
        Me.lblT6.Size = New System.Drawing.Size(72, 24)
        Me.lblT6.TabIndex = 11
        Me.lblT6.Text = "Download Path"
        '
        'lblT12
        '
        Me.lblT12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT12.ForeColor = System.Drawing.Color.Navy
        Me.lblT12.Location = New System.Drawing.Point(600, 32)
        Me.lblT12.Name = "lblT12"
        Me.lblT12.Size = New System.Drawing.Size(80, 16)
        Me.lblT12.TabIndex = 2
        Me.lblT12.Text = "Drilling Layers"
        Me.lblT12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblT7
        '
        Me.lblT7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT7.ForeColor = System.Drawing.Color.Navy
        Me.lblT7.Location = New System.Drawing.Point(8, 64)
        Me.lblT7.Name = "lblT7"
        Me.lblT7.Size = New System.Drawing.Size(120, 24)
        Me.lblT7.TabIndex = 2
        Me.lblT7.Text = "Downloading Threads"
        Me.lblT7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panSettings
        '
        Me.panSettings.ContextMenu = Me.conmnuMain
        Me.panSettings.Controls.Add(Me.tabctrlSettings)
        Me.panSettings.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panSettings.Location = New System.Drawing.Point(64, 333)
        Me.panSettings.Name = "panSettings"
        Me.panSettings.Size = New System.Drawing.Size(792, 224)
        Me.panSettings.TabIndex = 12
        '
        'tabctrlSettings
        '
        Me.tabctrlSettings.Controls.Add(Me.tabGeneral)
        Me.tabctrlSettings.Controls.Add(Me.tabDownloads)
        Me.tabctrlSettings.Controls.Add(Me.tabDrilling)
        Me.tabctrlSettings.Controls.Add(Me.tabInterface)
        Me.tabctrlSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabctrlSettings.ImageList = Me.imglstMain
        Me.tabctrlSettings.Location = New System.Drawing.Point(0, 0)
        Me.tabctrlSettings.Name = "tabctrlSettings"
        Me.tabctrlSettings.SelectedIndex = 0
        Me.tabctrlSettings.Size = New System.Drawing.Size(792, 224)
        Me.tabctrlSettings.TabIndex = 19
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.btnSaveSettings)
        Me.tabGeneral.Controls.Add(Me.chkExternalViewer)
        Me.tabGeneral.Controls.Add(Me.btnBrowseForMoviePlayer)
        Me.tabGeneral.Controls.Add(Me.txtMoviePlayerPath)
        Me.tabGeneral.Controls.Add(Me.lblT14)
        Me.tabGeneral.Controls.Add(Me.txtExternalPicturesViewerPath)
        Me.tabGeneral.Controls.Add(Me.btnBrowseExternalViewer)
        Me.tabGeneral.Controls.Add(Me.chkLogToFile)
        Me.tabGeneral.Controls.Add(Me.txtLogFilePath)
        Me.tabGeneral.Controls.Add(Me.btnBrowseLogFile)
        Me.tabGeneral.Controls.Add(Me.btnDefaultSettings)
        Me.tabGeneral.ImageIndex = 6
        Me.tabGeneral.Location = New System.Drawing.Point(4, 23)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Size = New System.Drawing.Size(784, 197)
        Me.tabGeneral.TabIndex = 2
        Me.tabGeneral.Text = "General"
        '
        'btnSaveSettings
        '
        Me.btnSaveSettings.Image = CType(resources.GetObject("btnSaveSettings.Image"), System.Drawing.Image)
        Me.btnSaveSettings.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSaveSettings.Location = New System.Drawing.Point(8, 136)
        Me.btnSaveSettings.Name = "btnSaveSettings"
        Me.btnSaveSettings.Size = New System.Drawing.Size(96, 56)
        Me.btnSaveSettings.TabIndex = 18
        Me.btnSaveSettings.Text = "Save Settings"
        Me.btnSaveSettings.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipMain.SetToolTip(Me.btnSaveSettings, "Save settings")
        '
        'chkExternalViewer
        '
        Me.chkExternalViewer.ForeColor = System.Drawing.Color.Navy
        Me.chkExternalViewer.Location = New System.Drawing.Point(8, 32)
        Me.chkExternalViewer.Name = "chkExternalViewer"
        Me.chkExternalViewer.Size = New System.Drawing.Size(104, 32)
        Me.chkExternalViewer.TabIndex = 17
        Me.chkExternalViewer.Text = "Use external pictures viewer"
        '
        'btnBrowseForMoviePlayer
        '
        Me.btnBrowseForMoviePlayer.Image = CType(resources.GetObject("btnBrowseForMoviePlayer.Image"), System.Drawing.Image)
        Me.btnBrowseForMoviePlayer.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBrowseForMoviePlayer.Location = New System.Drawing.Point(616, 8)
        Me.btnBrowseForMoviePlayer.Name = "btnBrowseForMoviePlayer"
        Me.btnBrowseForMoviePlayer.Size = New System.Drawing.Size(24, 24)
        Me.btnBrowseForMoviePlayer.TabIndex = 15
        '
        'txtMoviePlayerPath
        '
        Me.txtMoviePlayerPath.Location = New System.Drawing.Point(112, 8)
        Me.txtMoviePlayerPath.Name = "txtMoviePlayerPath"
        Me.txtMoviePlayerPath.Size = New System.Drawing.Size(496, 20)
        Me.txtMoviePlayerPath.TabIndex = 4
        Me.txtMoviePlayerPath.Text = ""
        '
        'lblT14
        '
        Me.lblT14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT14.ForeColor = System.Drawing.Color.Navy
        Me.lblT14.Location = New System.Drawing.Point(8, 8)
        Me.lblT14.Name = "lblT14"
        Me.lblT14.Size = New System.Drawing.Size(96, 16)
        Me.lblT14.TabIndex = 2
        Me.lblT14.Text = "Movie player path"
        Me.lblT14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtExternalPicturesViewerPath
        '
        Me.txtExternalPicturesViewerPath.Enabled = False
        Me.txtExternalPicturesViewerPath.Location = New System.Drawing.Point(112, 40)
        Me.txtExternalPicturesViewerPath.Name = "txtExternalPicturesViewerPath"
        Me.txtExternalPicturesViewerPath.Size = New System.Drawing.Size(496, 20)
        Me.txtExternalPicturesViewerPath.TabIndex = 4
        Me.txtExternalPicturesViewerPath.Text = ""
        '
        'btnBrowseExternalViewer
        '
        Me.btnBrowseExternalViewer.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBrowseExternalViewer.Location = New System.Drawing.Point(616, 40)
        Me.btnBrowseExternalViewer.Name = "btnBrowseExternalViewer"
        Me.btnBrowseExternalViewer.Size = New System.Drawing.Size(24, 24)
        Me.btnBrowseExternalViewer.TabIndex = 15
        '
        'chkLogToFile
        '
        Me.chkLogToFile.ForeColor = System.Drawing.Color.Navy
        Me.chkLogToFile.Location = New System.Drawing.Point(8, 72)
        Me.chkLogToFile.Name = "chkLogToFile"
        Me.chkLogToFile.TabIndex = 17
        Me.chkLogToFile.Text = "Write log to file"
        '
        'txtLogFilePath
        '
        Me.txtLogFilePath.Enabled = False
        Me.txtLogFilePath.Location = New System.Drawing.Point(112, 72)
        Me.txtLogFilePath.Name = "txtLogFilePath"
        Me.txtLogFilePath.Size = New System.Drawing.Size(496, 20)
        Me.txtLogFilePath.TabIndex = 4
        Me.txtLogFilePath.Text = ""
        '
        'btnBrowseLogFile
        '
        Me.btnBrowseLogFile.Enabled = False
        Me.btnBrowseLogFile.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBrowseLogFile.Location = New System.Drawing.Point(616, 72)
        Me.btnBrowseLogFile.Name = "btnBrowseLogFile"
        Me.btnBrowseLogFile.Size = New System.Drawing.Size(24, 24)
        Me.btnBrowseLogFile.TabIndex = 15
        '
        'btnDefaultSettings
        '
        Me.btnDefaultSettings.Image = CType(resources.GetObject("btnDefaultSettings.Image"), System.Drawing.Image)
        Me.btnDefaultSettings.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDefaultSettings.Location = New System.Drawing.Point(112, 136)
        Me.btnDefaultSettings.Name = "btnDefaultSettings"
        Me.btnDefaultSettings.Size = New System.Drawing.Size(96, 56)
        Me.btnDefaultSettings.TabIndex = 18
        Me.btnDefaultSettings.Text = "Default Settings"
        Me.btnDefaultSettings.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipMain.SetToolTip(Me.btnDefaultSettings, "Set default settings")
        '
        'tabDownloads
        '
        Me.tabDownloads.Controls.Add(Me.lblT6)
        Me.tabDownloads.Controls.Add(Me.txtDownloadPath)
        Me.tabDownloads.Controls.Add(Me.btnExploreDownloads)
        Me.tabDownloads.Controls.Add(Me.btnBrowseDownloadPath)
        Me.tabDownloads.Controls.Add(Me.lblT7)
        Me.tabDownloads.Controls.Add(Me.txtDownloadingThreads)
        Me.tabDownloads.Controls.Add(Me.numThreadsTimeout)
        Me.tabDownloads.Controls.Add(Me.cmbExistingFiles)
        Me.tabDownloads.Controls.Add(Me.lblT10)
        Me.tabDownloads.Controls.Add(Me.chkAddHtmlToFilename)
        Me.tabDownloads.Controls.Add(Me.Label1)
        Me.tabDownloads.ImageIndex = 1
        Me.tabDownloads.Location = New System.Drawing.Point(4, 23)
        Me.tabDownloads.Name = "tabDownloads"
        Me.tabDownloads.Size = New System.Drawing.Size(784, 197)
        Me.tabDownloads.TabIndex = 0
        Me.tabDownloads.Text = "Downloads"
        '
        'btnExploreDownloads
        '
        Me.btnExploreDownloads.Image = CType(resources.GetObject("btnExploreDownloads.Image"), System.Drawing.Image)
        Me.btnExploreDownloads.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExploreDownloads.Location = New System.Drawing.Point(616, 8)
        Me.btnExploreDownloads.Name = "btnExploreDownloads"
        Me.btnExploreDownloads.Size = New System.Drawing.Size(24, 24)
        Me.btnExploreDownloads.TabIndex = 6
        Me.ToolTipMain.SetToolTip(Me.btnExploreDownloads, "Open downloads folder in explorer")
        '
        'txtDownloadingThreads
        '
        Me.txtDownloadingThreads.Location = New System.Drawing.Point(136, 64)
        Me.txtDownloadingThreads.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtDownloadingThreads.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDownloadingThreads.Name = "txtDownloadingThreads"
        Me.txtDownloadingThreads.Size = New System.Drawing.Size(48, 20)
        Me.txtDownloadingThreads.TabIndex = 15
        Me.txtDownloadingThreads.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numThreadsTimeout
        '
        Me.numThreadsTimeout.Location = New System.Drawing.Point(328, 64)
        Me.numThreadsTimeout.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numThreadsTimeout.Name = "numThreadsTimeout"
        Me.numThreadsTimeout.Size = New System.Drawing.Size(48, 20)
        Me.numThreadsTimeout.TabIndex = 15
        Me.numThreadsTimeout.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'cmbExistingFiles
        '
        Me.cmbExistingFiles.Items.AddRange(New Object() {"Overwrite", "Skip", "Rename"})
        Me.cmbExistingFiles.Location = New System.Drawing.Point(104, 96)
        Me.cmbExistingFiles.Name = "cmbExistingFiles"
        Me.cmbExistingFiles.Size = New System.Drawing.Size(80, 21)
        Me.cmbExistingFiles.TabIndex = 14
        Me.cmbExistingFiles.Text = "Skip"
        '
        'lblT10
        '
        Me.lblT10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT10.ForeColor = System.Drawing.Color.Navy
        Me.lblT10.Location = New System.Drawing.Point(8, 96)
        Me.lblT10.Name = "lblT10"
        Me.lblT10.Size = New System.Drawing.Size(80, 16)
        Me.lblT10.TabIndex = 2
        Me.lblT10.Text = "Exisiting files"
        Me.lblT10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAddHtmlToFilename
        '
        Me.chkAddHtmlToFilename.Checked = True
        Me.chkAddHtmlToFilename.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAddHtmlToFilename.ForeColor = System.Drawing.Color.Navy
        Me.chkAddHtmlToFilename.Location = New System.Drawing.Point(80, 32)
        Me.chkAddHtmlToFilename.Name = "chkAddHtmlToFilename"
        Me.chkAddHtmlToFilename.Size = New System.Drawing.Size(184, 16)
        Me.chkAddHtmlToFilename.TabIndex = 13
        Me.chkAddHtmlToFilename.Text = "Add HTML address to filename"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(232, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 24)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Threads timeout"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabDrilling
        '
        Me.tabDrilling.Controls.Add(Me.lblT15)
        Me.tabDrilling.Controls.Add(Me.chkMethod2)
        Me.tabDrilling.Controls.Add(Me.chkMethod3)
        Me.tabDrilling.Controls.Add(Me.chkMethod5)
        Me.tabDrilling.Controls.Add(Me.chkMethod1)
        Me.tabDrilling.Controls.Add(Me.chkMethod4)
        Me.tabDrilling.Controls.Add(Me.lblT12)
        Me.tabDrilling.Controls.Add(Me.txtDrillingLayers)
        Me.tabDrilling.Controls.Add(Me.chkPHPs)
        Me.tabDrilling.Controls.Add(Me.lstFileTypes)
        Me.tabDrilling.Controls.Add(Me.btnAddFileType)
        Me.tabDrilling.Controls.Add(Me.btnSetDefaultFileTypes)
        Me.tabDrilling.Controls.Add(Me.lblT5)
        Me.tabDrilling.Controls.Add(Me.btnEditFileType)
        Me.tabDrilling.Controls.Add(Me.chkStatistics)
        Me.tabDrilling.ImageIndex = 7
        Me.tabDrilling.Location = New System.Drawing.Point(4, 23)
        Me.tabDrilling.Name = "tabDrilling"
        Me.tabDrilling.Size = New System.Drawing.Size(784, 197)
        Me.tabDrilling.TabIndex = 1
        Me.tabDrilling.Text = "Dirlling"
        '
        'lblT15
        '
        Me.lblT15.ForeColor = System.Drawing.Color.Navy
        Me.lblT15.Location = New System.Drawing.Point(480, 8)
        Me.lblT15.Name = "lblT15"
        Me.lblT15.Size = New System.Drawing.Size(56, 16)
        Me.lblT15.TabIndex = 18
        Me.lblT15.Text = "Methods"
        '
        'chkMethod2
        '
        Me.chkMethod2.Checked = True
        Me.chkMethod2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMethod2.Location = New System.Drawing.Point(464, 64)
        Me.chkMethod2.Name = "chkMethod2"
        Me.chkMethod2.Size = New System.Drawing.Size(96, 16)
        Me.chkMethod2.TabIndex = 12
        Me.chkMethod2.Text = "II) Single files"
        '
        'chkMethod3
        '
        Me.chkMethod3.Checked = True
        Me.chkMethod3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMethod3.Location = New System.Drawing.Point(464, 96)
        Me.chkMethod3.Name = "chkMethod3"
        Me.chkMethod3.Size = New System.Drawing.Size(112, 16)
        Me.chkMethod3.TabIndex = 12
        Me.chkMethod3.Text = "III) - Javascript"
        '
        'chkMethod5
        '
        Me.chkMethod5.Checked = True
        Me.chkMethod5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMethod5.Location = New System.Drawing.Point(464, 128)
        Me.chkMethod5.Name = "chkMethod5"
        Me.chkMethod5.Size = New System.Drawing.Size(88, 16)
        Me.chkMethod5.TabIndex = 12
        Me.chkMethod5.Text = "V) - Images"
        '
        'chkMethod1
        '
        Me.chkMethod1.Checked = True
        Me.chkMethod1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMethod1.Location = New System.Drawing.Point(464, 32)
        Me.chkMethod1.Name = "chkMethod1"
        Me.chkMethod1.Size = New System.Drawing.Size(104, 16)
        Me.chkMethod1.TabIndex = 12
        Me.chkMethod1.Text = "I) Web address"
        '
        'chkMethod4
        '
        Me.chkMethod4.Checked = True
        Me.chkMethod4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMethod4.Location = New System.Drawing.Point(464, 160)
        Me.chkMethod4.Name = "chkMethod4"
        Me.chkMethod4.Size = New System.Drawing.Size(72, 16)
        Me.chkMethod4.TabIndex = 12
        Me.chkMethod4.Text = "IV) - URL"
        '
        'txtDrillingLayers
        '
        Me.txtDrillingLayers.Location = New System.Drawing.Point(696, 32)
        Me.txtDrillingLayers.Maximum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.txtDrillingLayers.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDrillingLayers.Name = "txtDrillingLayers"
        Me.txtDrillingLayers.Size = New System.Drawing.Size(48, 20)
        Me.txtDrillingLayers.TabIndex = 15
        Me.txtDrillingLayers.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkPHPs
        '
        Me.chkPHPs.Checked = True
        Me.chkPHPs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPHPs.ForeColor = System.Drawing.Color.Navy
        Me.chkPHPs.Location = New System.Drawing.Point(600, 64)
        Me.chkPHPs.Name = "chkPHPs"
        Me.chkPHPs.Size = New System.Drawing.Size(104, 16)
        Me.chkPHPs.TabIndex = 13
        Me.chkPHPs.Text = "Drill PHP files"
        '
        'lstFileTypes
        '
        Me.lstFileTypes.CheckBoxes = True
        Me.lstFileTypes.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colFileTypeExtention, Me.colFileTypeTitle})
        Me.lstFileTypes.ContextMenu = Me.conmnuFilesType
        Me.lstFileTypes.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstFileTypes.LabelEdit = True
        Me.lstFileTypes.Location = New System.Drawing.Point(8, 24)
        Me.lstFileTypes.MultiSelect = False
        Me.lstFileTypes.Name = "lstFileTypes"
        Me.lstFileTypes.Size = New System.Drawing.Size(400, 160)
        Me.lstFileTypes.SmallImageList = Me.imglstMain
        Me.lstFileTypes.TabIndex = 17
        Me.lstFileTypes.View = System.Windows.Forms.View.Details
        '
        'colFileTypeExtention
        '
        Me.colFileTypeExtention.Text = "Extentions"
        Me.colFileTypeExtention.Width = 261
        '
        'colFileTypeTitle
        '
        Me.colFileTypeTitle.Text = "Title"
        Me.colFileTypeTitle.Width = 133
        '
        'conmnuFilesType
        '
        Me.conmnuFilesType.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conmnutimFileTypesAdd, Me.conmnutimFileTypesEdit, Me.conmnutimFileTypesRemove, Me.MenuItem5, Me.conmnutimFileTypesCheckAll, Me.conmnutimFileTypesCheckNone})
        '
        'conmnutimFileTypesAdd
        '
        Me.conmnutimFileTypesAdd.Index = 0
        Me.conmnutimFileTypesAdd.Text = "Add"
        '
        'conmnutimFileTypesEdit
        '
        Me.conmnutimFileTypesEdit.Index = 1
        Me.conmnutimFileTypesEdit.Text = "Edit"
        '
        'conmnutimFileTypesRemove
        '
        Me.conmnutimFileTypesRemove.Index = 2
        Me.conmnutimFileTypesRemove.Shortcut = System.Windows.Forms.Shortcut.Del
        Me.conmnutimFileTypesRemove.Text = "Remove"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "-"
        '
        'conmnutimFileTypesCheckAll
        '
        Me.conmnutimFileTypesCheckAll.Index = 4
        Me.conmnutimFileTypesCheckAll.Text = "Check All"
        '
        'conmnutimFileTypesCheckNone
        '
        Me.conmnutimFileTypesCheckNone.Index = 5
        Me.conmnutimFileTypesCheckNone.Text = "Check None"
        '
        'btnAddFileType
        '
        Me.btnAddFileType.Image = CType(resources.GetObject("btnAddFileType.Image"), System.Drawing.Image)
        Me.btnAddFileType.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddFileType.Location = New System.Drawing.Point(416, 24)
        Me.btnAddFileType.Name = "btnAddFileType"
        Me.btnAddFileType.Size = New System.Drawing.Size(24, 24)
        Me.btnAddFileType.TabIndex = 6
        Me.ToolTipMain.SetToolTip(Me.btnAddFileType, "Add a file type to list")
        '
        'btnSetDefaultFileTypes
        '
        Me.btnSetDefaultFileTypes.Image = CType(resources.GetObject("btnSetDefaultFileTypes.Image"), System.Drawing.Image)
        Me.btnSetDefaultFileTypes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSetDefaultFileTypes.Location = New System.Drawing.Point(416, 104)
        Me.btnSetDefaultFileTypes.Name = "btnSetDefaultFileTypes"
        Me.btnSetDefaultFileTypes.Size = New System.Drawing.Size(24, 24)
        Me.btnSetDefaultFileTypes.TabIndex = 6
        Me.ToolTipMain.SetToolTip(Me.btnSetDefaultFileTypes, "Set default file types")
        '
        'btnEditFileType
        '
        Me.btnEditFileType.Image = CType(resources.GetObject("btnEditFileType.Image"), System.Drawing.Image)
        Me.btnEditFileType.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEditFileType.Location = New System.Drawing.Point(416, 64)
        Me.btnEditFileType.Name = "btnEditFileType"
        Me.btnEditFileType.Size = New System.Drawing.Size(24, 24)
        Me.btnEditFileType.TabIndex = 6
        Me.ToolTipMain.SetToolTip(Me.btnEditFileType, "Edit selected file type")
        '
        'chkStatistics
        '
        Me.chkStatistics.Checked = True
        Me.chkStatistics.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStatistics.ForeColor = System.Drawing.Color.Navy
        Me.chkStatistics.Location = New System.Drawing.Point(600, 96)
        Me.chkStatistics.Name = "chkStatistics"
        Me.chkStatistics.Size = New System.Drawing.Size(104, 16)
        Me.chkStatistics.TabIndex = 13
        Me.chkStatistics.Text = "Activate statistics"
        '
        'tabInterface
        '
        Me.tabInterface.Controls.Add(Me.cmbToolbarLocation)
        Me.tabInterface.Controls.Add(Me.picPanelBackgroundArrow)
        Me.tabInterface.Controls.Add(Me.btnBackground1)
        Me.tabInterface.Controls.Add(Me.rdbtnTitleImage)
        Me.tabInterface.Controls.Add(Me.lblT13)
        Me.tabInterface.Controls.Add(Me.lblT16)
        Me.tabInterface.Controls.Add(Me.btnTitlesColor)
        Me.tabInterface.Controls.Add(Me.rdbtnTitlesColor)
        Me.tabInterface.Controls.Add(Me.btnBackground2)
        Me.tabInterface.Controls.Add(Me.btnBackground3)
        Me.tabInterface.Controls.Add(Me.btnBackground4)
        Me.tabInterface.Controls.Add(Me.btnBackground5)
        Me.tabInterface.Controls.Add(Me.btnBackground6)
        Me.tabInterface.Controls.Add(Me.btnBackground7)
        Me.tabInterface.Controls.Add(Me.btnSplittersColor)
        Me.tabInterface.Controls.Add(Me.Label2)
        Me.tabInterface.ImageIndex = 15
        Me.tabInterface.Location = New System.Drawing.Point(4, 23)
        Me.tabInterface.Name = "tabInterface"
        Me.tabInterface.Size = New System.Drawing.Size(784, 197)
        Me.tabInterface.TabIndex = 3
        Me.tabInterface.Text = "Interface"
        '
        'cmbToolbarLocation
        '
        Me.cmbToolbarLocation.Items.AddRange(New Object() {"Left", "Right"})
        Me.cmbToolbarLocation.Location = New System.Drawing.Point(456, 88)
        Me.cmbToolbarLocation.Name = "cmbToolbarLocation"
        Me.cmbToolbarLocation.Size = New System.Drawing.Size(80, 21)
        Me.cmbToolbarLocation.TabIndex = 14
        Me.cmbToolbarLocation.Text = "Left"
        '
        'picPanelBackgroundArrow
        '
        Me.picPanelBackgroundArrow.Image = CType(resources.GetObject("picPanelBackgroundArrow.Image"), System.Drawing.Image)
        Me.picPanelBackgroundArrow.Location = New System.Drawing.Point(149, 11)
        Me.picPanelBackgroundArrow.Name = "picPanelBackgroundArrow"
        Me.picPanelBackgroundArrow.Size = New System.Drawing.Size(16, 16)
        Me.picPanelBackgroundArrow.TabIndex = 22
        Me.picPanelBackgroundArrow.TabStop = False
        '
        'btnBackground1
        '
        Me.btnBackground1.BackgroundImage = CType(resources.GetObject("btnBackground1.BackgroundImage"), System.Drawing.Image)
        Me.btnBackground1.Enabled = False
        Me.btnBackground1.Location = New System.Drawing.Point(168, 8)
        Me.btnBackground1.Name = "btnBackground1"
        Me.btnBackground1.Size = New System.Drawing.Size(184, 23)
        Me.btnBackground1.TabIndex = 21
        Me.btnBackground1.Text = "Purple Haze"
        '
        'rdbtnTitleImage
        '
        Me.rdbtnTitleImage.ForeColor = System.Drawing.Color.Navy
        Me.rdbtnTitleImage.Location = New System.Drawing.Point(88, 8)
        Me.rdbtnTitleImage.Name = "rdbtnTitleImage"
        Me.rdbtnTitleImage.Size = New System.Drawing.Size(64, 16)
        Me.rdbtnTitleImage.TabIndex = 20
        Me.rdbtnTitleImage.Text = "Image"
        '
        'lblT13
        '
        Me.lblT13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT13.ForeColor = System.Drawing.Color.Navy
        Me.lblT13.Location = New System.Drawing.Point(368, 88)
        Me.lblT13.Name = "lblT13"
        Me.lblT13.Size = New System.Drawing.Size(96, 16)
        Me.lblT13.TabIndex = 2
        Me.lblT13.Text = "Toolbar location"
        Me.lblT13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblT16
        '
        Me.lblT16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT16.ForeColor = System.Drawing.Color.Navy
        Me.lblT16.Location = New System.Drawing.Point(8, 8)
        Me.lblT16.Name = "lblT16"
        Me.lblT16.Size = New System.Drawing.Size(72, 24)
        Me.lblT16.TabIndex = 2
        Me.lblT16.Text = "Titles background"
        Me.lblT16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnTitlesColor
        '
        Me.btnTitlesColor.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.btnTitlesColor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTitlesColor.Location = New System.Drawing.Point(456, 8)
        Me.btnTitlesColor.Name = "btnTitlesColor"
        Me.btnTitlesColor.Size = New System.Drawing.Size(80, 24)
        Me.btnTitlesColor.TabIndex = 16
        '
        'rdbtnTitlesColor
        '
        Me.rdbtnTitlesColor.Checked = True
        Me.rdbtnTitlesColor.ForeColor = System.Drawing.Color.Navy
        Me.rdbtnTitlesColor.Location = New System.Drawing.Point(368, 8)
        Me.rdbtnTitlesColor.Name = "rdbtnTitlesColor"
        Me.rdbtnTitlesColor.Size = New System.Drawing.Size(64, 16)
        Me.rdbtnTitlesColor.TabIndex = 20
        Me.rdbtnTitlesColor.TabStop = True
        Me.rdbtnTitlesColor.Text = "Color"
        '
        'btnBackground2
        '
        Me.btnBackground2.BackgroundImage = CType(resources.GetObject("btnBackground2.BackgroundImage"), System.Drawing.Image)
        Me.btnBackground2.Enabled = False
        Me.btnBackground2.Location = New System.Drawing.Point(168, 32)
        Me.btnBackground2.Name = "btnBackground2"
        Me.btnBackground2.Size = New System.Drawing.Size(184, 23)
        Me.btnBackground2.TabIndex = 21
        Me.btnBackground2.Text = "Blue Ocean"
        '
        'btnBackground3
        '
        Me.btnBackground3.BackgroundImage = CType(resources.GetObject("btnBackground3.BackgroundImage"), System.Drawing.Image)
        Me.btnBackground3.Enabled = False
        Me.btnBackground3.Location = New System.Drawing.Point(168, 56)
        Me.btnBackground3.Name = "btnBackground3"
        Me.btnBackground3.Size = New System.Drawing.Size(184, 23)
        Me.btnBackground3.TabIndex = 21
        Me.btnBackground3.Text = "Pink Makeup"
        '
        'btnBackground4
        '
        Me.btnBackground4.BackgroundImage = CType(resources.GetObject("btnBackground4.BackgroundImage"), System.Drawing.Image)
        Me.btnBackground4.Enabled = False
        Me.btnBackground4.Location = New System.Drawing.Point(168, 80)
        Me.btnBackground4.Name = "btnBackground4"
        Me.btnBackground4.Size = New System.Drawing.Size(184, 23)
        Me.btnBackground4.TabIndex = 21
        Me.btnBackground4.Text = "Green Rock"
        '
        'btnBackground5
        '
        Me.btnBackground5.BackgroundImage = CType(resources.GetObject("btnBackground5.BackgroundImage"), System.Drawing.Image)
        Me.btnBackground5.Enabled = False
        Me.btnBackground5.Location = New System.Drawing.Point(168, 104)
        Me.btnBackground5.Name = "btnBackground5"
        Me.btnBackground5.Size = New System.Drawing.Size(184, 23)
        Me.btnBackground5.TabIndex = 21
        Me.btnBackground5.Text = "Sunrise"
        '
        'btnBackground6
        '
        Me.btnBackground6.BackgroundImage = CType(resources.GetObject("btnBackground6.BackgroundImage"), System.Drawing.Image)
        Me.btnBackground6.Enabled = False
        Me.btnBackground6.Location = New System.Drawing.Point(168, 128)
        Me.btnBackground6.Name = "btnBackground6"
        Me.btnBackground6.Size = New System.Drawing.Size(184, 23)
        Me.btnBackground6.TabIndex = 21
        Me.btnBackground6.Text = "Squares"
        '
        'btnBackground7
        '
        Me.btnBackground7.BackgroundImage = CType(resources.GetObject("btnBackground7.BackgroundImage"), System.Drawing.Image)
        Me.btnBackground7.Enabled = False
        Me.btnBackground7.Location = New System.Drawing.Point(168, 152)
        Me.btnBackground7.Name = "btnBackground7"
        Me.btnBackground7.Size = New System.Drawing.Size(184, 23)
        Me.btnBackground7.TabIndex = 21
        Me.btnBackground7.Text = "Wood"
        '
        'btnSplittersColor
        '
        Me.btnSplittersColor.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.btnSplittersColor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSplittersColor.Location = New System.Drawing.Point(456, 40)
        Me.btnSplittersColor.Name = "btnSplittersColor"
        Me.btnSplittersColor.Size = New System.Drawing.Size(80, 24)
        Me.btnSplittersColor.TabIndex = 16
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(368, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Splitters color"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panButtons
        '
        Me.panButtons.ContextMenu = Me.conmnuMain
        Me.panButtons.Controls.Add(Me.btnAbout)
        Me.panButtons.Controls.Add(Me.btnDigIn)
        Me.panButtons.Controls.Add(Me.btnDownload)
        Me.panButtons.Controls.Add(Me.btnStopDownloading)
        Me.panButtons.Controls.Add(Me.btnNewList)
        Me.panButtons.Controls.Add(Me.btnExit)
        Me.panButtons.Controls.Add(Me.btnSettings)
        Me.panButtons.Controls.Add(Me.btnPreview)
        Me.panButtons.Dock = System.Windows.Forms.DockStyle.Left
        Me.panButtons.Location = New System.Drawing.Point(0, 0)
        Me.panButtons.Name = "panButtons"
        Me.panButtons.Size = New System.Drawing.Size(64, 557)
        Me.panButtons.TabIndex = 13
        '
        'btnAbout
        '
        Me.btnAbout.ContextMenu = Me.conmnuMain
        Me.btnAbout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnAbout.Image = CType(resources.GetObject("btnAbout.Image"), System.Drawing.Image)
        Me.btnAbout.Location = New System.Drawing.Point(0, 240)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(64, 40)
        Me.btnAbout.TabIndex = 3
        Me.btnAbout.Text = "About"
        Me.btnAbout.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipMain.SetToolTip(Me.btnAbout, "About")
        '
        'btnStopDownloading
        '
        Me.btnStopDownloading.ContextMenu = Me.conmnuMain
        Me.btnStopDownloading.Enabled = False
        Me.btnStopDownloading.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnStopDownloading.Image = CType(resources.GetObject("btnStopDownloading.Image"), System.Drawing.Image)
        Me.btnStopDownloading.Location = New System.Drawing.Point(0, 80)
        Me.btnStopDownloading.Name = "btnStopDownloading"
        Me.btnStopDownloading.Size = New System.Drawing.Size(64, 40)
        Me.btnStopDownloading.TabIndex = 3
        Me.btnStopDownloading.Text = "Stop!"
        Me.btnStopDownloading.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipMain.SetToolTip(Me.btnStopDownloading, "Stop all running downloads")
        '
        'btnNewList
        '
        Me.btnNewList.ContextMenu = Me.conmnuMain
        Me.btnNewList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnNewList.Image = CType(resources.GetObject("btnNewList.Image"), System.Drawing.Image)
        Me.btnNewList.Location = New System.Drawing.Point(0, 120)
        Me.btnNewList.Name = "btnNewList"
        Me.btnNewList.Size = New System.Drawing.Size(64, 40)
        Me.btnNewList.TabIndex = 3
        Me.btnNewList.Text = "Clear"
        Me.btnNewList.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipMain.SetToolTip(Me.btnNewList, "Clear Snatched files list")
        '
        'btnExit
        '
        Me.btnExit.ContextMenu = Me.conmnuMain
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(0, 280)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(64, 40)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "Exit"
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipMain.SetToolTip(Me.btnExit, "Exit")
        '
        'btnSettings
        '
        Me.btnSettings.ContextMenu = Me.conmnuMain
        Me.btnSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnSettings.Image = CType(resources.GetObject("btnSettings.Image"), System.Drawing.Image)
        Me.btnSettings.Location = New System.Drawing.Point(0, 200)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(64, 40)
        Me.btnSettings.TabIndex = 3
        Me.btnSettings.Text = "Settings"
        Me.btnSettings.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipMain.SetToolTip(Me.btnSettings, "Settings")
        '
        'btnPreview
        '
        Me.btnPreview.ContextMenu = Me.conmnuMain
        Me.btnPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnPreview.Image = CType(resources.GetObject("btnPreview.Image"), System.Drawing.Image)
        Me.btnPreview.Location = New System.Drawing.Point(0, 160)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(64, 40)
        Me.btnPreview.TabIndex = 3
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipMain.SetToolTip(Me.btnPreview, "Exit")
        '
        'lstLog
        '
        Me.lstLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colDate, Me.colMessage})
        Me.lstLog.ContextMenu = Me.conmnuMain
        Me.lstLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstLog.FullRowSelect = True
        Me.lstLog.GridLines = True
        Me.lstLog.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstLog.Location = New System.Drawing.Point(0, 24)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.Size = New System.Drawing.Size(268, 144)
        Me.lstLog.TabIndex = 14
        Me.lstLog.View = System.Windows.Forms.View.Details
        '
        'colDate
        '
        Me.colDate.Text = "Time"
        '
        'colMessage
        '
        Me.colMessage.Text = "Message"
        Me.colMessage.Width = 200
        '
        'chkSettings
        '
        Me.chkSettings.BackColor = System.Drawing.Color.Transparent
        Me.chkSettings.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSettings.Checked = True
        Me.chkSettings.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSettings.Location = New System.Drawing.Point(72, 312)
        Me.chkSettings.Name = "chkSettings"
        Me.chkSettings.Size = New System.Drawing.Size(24, 16)
        Me.chkSettings.TabIndex = 15
        '
        'chkWebSiteAddress
        '
        Me.chkWebSiteAddress.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.chkWebSiteAddress.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkWebSiteAddress.Checked = True
        Me.chkWebSiteAddress.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWebSiteAddress.Location = New System.Drawing.Point(72, 5)
        Me.chkWebSiteAddress.Name = "chkWebSiteAddress"
        Me.chkWebSiteAddress.Size = New System.Drawing.Size(24, 16)
        Me.chkWebSiteAddress.TabIndex = 15
        '
        'chkLog
        '
        Me.chkLog.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.chkLog.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkLog.Checked = True
        Me.chkLog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLog.Location = New System.Drawing.Point(8, 5)
        Me.chkLog.Name = "chkLog"
        Me.chkLog.Size = New System.Drawing.Size(24, 16)
        Me.chkLog.TabIndex = 15
        '
        'WebBrowser
        '
        Me.WebBrowser.AllowDrop = True
        Me.WebBrowser.Enabled = True
        Me.WebBrowser.Location = New System.Drawing.Point(-500, 80)
        Me.WebBrowser.OcxState = CType(resources.GetObject("WebBrowser.OcxState"), System.Windows.Forms.AxHost.State)
        Me.WebBrowser.Size = New System.Drawing.Size(223, 80)
        Me.WebBrowser.TabIndex = 19
        '
        'tmrPHPs
        '
        Me.tmrPHPs.Interval = 1000
        '
        'tmrDrillingInfo
        '
        Me.tmrDrillingInfo.Interval = 1000
        '
        'lstSnatchedFiles
        '
        Me.lstSnatchedFiles.CheckBoxes = True
        Me.lstSnatchedFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colLinks, Me.colDownload, Me.colSpeed, Me.colFileSize, Me.colLocalFilePath})
        Me.lstSnatchedFiles.ContextMenu = Me.conmnuMain
        Me.lstSnatchedFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSnatchedFiles.FullRowSelect = True
        Me.lstSnatchedFiles.GridLines = True
        Me.lstSnatchedFiles.HideSelection = False
        Me.lstSnatchedFiles.Location = New System.Drawing.Point(0, 24)
        Me.lstSnatchedFiles.Name = "lstSnatchedFiles"
        Me.lstSnatchedFiles.Size = New System.Drawing.Size(644, 41)
        Me.lstSnatchedFiles.SmallImageList = Me.imglstMain
        Me.lstSnatchedFiles.TabIndex = 27
        Me.lstSnatchedFiles.View = System.Windows.Forms.View.Details
        '
        'colLocalFilePath
        '
        Me.colLocalFilePath.Text = "Local file path"
        Me.colLocalFilePath.Width = 240
        '
        'panProgressBars
        '
        Me.panProgressBars.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panProgressBars.ContextMenu = Me.conmnuMain
        Me.panProgressBars.Controls.Add(Me.stbarDownloads)
        Me.panProgressBars.Controls.Add(Me.chkProgressBars)
        Me.panProgressBars.Controls.Add(Me.btnPrgressBarTitle)
        Me.panProgressBars.Dock = System.Windows.Forms.DockStyle.Right
        Me.panProgressBars.Location = New System.Drawing.Point(648, 0)
        Me.panProgressBars.Name = "panProgressBars"
        Me.panProgressBars.Size = New System.Drawing.Size(144, 65)
        Me.panProgressBars.TabIndex = 28
        '
        'stbarDownloads
        '
        Me.stbarDownloads.ContextMenu = Me.conmnuMain
        Me.stbarDownloads.Location = New System.Drawing.Point(0, 39)
        Me.stbarDownloads.Name = "stbarDownloads"
        Me.stbarDownloads.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpanDownloadsInfo})
        Me.stbarDownloads.ShowPanels = True
        Me.stbarDownloads.Size = New System.Drawing.Size(140, 22)
        Me.stbarDownloads.SizingGrip = False
        Me.stbarDownloads.TabIndex = 2
        Me.stbarDownloads.Text = "StatusBar1"
        '
        'stpanDownloadsInfo
        '
        Me.stpanDownloadsInfo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.stpanDownloadsInfo.Width = 140
        '
        'chkProgressBars
        '
        Me.chkProgressBars.Checked = True
        Me.chkProgressBars.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkProgressBars.Location = New System.Drawing.Point(4, 2)
        Me.chkProgressBars.Name = "chkProgressBars"
        Me.chkProgressBars.Size = New System.Drawing.Size(16, 14)
        Me.chkProgressBars.TabIndex = 1
        Me.chkProgressBars.Text = "CheckBox1"
        '
        'btnPrgressBarTitle
        '
        Me.btnPrgressBarTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnPrgressBarTitle.Location = New System.Drawing.Point(0, 0)
        Me.btnPrgressBarTitle.Name = "btnPrgressBarTitle"
        Me.btnPrgressBarTitle.Size = New System.Drawing.Size(140, 18)
        Me.btnPrgressBarTitle.TabIndex = 0
        Me.btnPrgressBarTitle.Text = "Downloads progress"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = -1
        Me.MenuItem2.Text = "-"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = -1
        Me.MenuItem3.Text = "-"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = -1
        Me.MenuItem4.Text = "-"
        '
        'panLogAndHTMLs
        '
        Me.panLogAndHTMLs.Controls.Add(Me.panLog)
        Me.panLogAndHTMLs.Controls.Add(Me.spltLogHTMLs)
        Me.panLogAndHTMLs.Controls.Add(Me.panHTMLs)
        Me.panLogAndHTMLs.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panLogAndHTMLs.Location = New System.Drawing.Point(64, 117)
        Me.panLogAndHTMLs.Name = "panLogAndHTMLs"
        Me.panLogAndHTMLs.Size = New System.Drawing.Size(792, 168)
        Me.panLogAndHTMLs.TabIndex = 30
        '
        'panLog
        '
        Me.panLog.Controls.Add(Me.lstLog)
        Me.panLog.Controls.Add(Me.btnShowHTMLs)
        Me.panLog.Controls.Add(Me.chkLog)
        Me.panLog.Controls.Add(Me.lblT8)
        Me.panLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panLog.Location = New System.Drawing.Point(0, 0)
        Me.panLog.Name = "panLog"
        Me.panLog.Size = New System.Drawing.Size(284, 168)
        Me.panLog.TabIndex = 17
        '
        'btnShowHTMLs
        '
        Me.btnShowHTMLs.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnShowHTMLs.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnShowHTMLs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnShowHTMLs.Location = New System.Drawing.Point(268, 24)
        Me.btnShowHTMLs.Name = "btnShowHTMLs"
        Me.btnShowHTMLs.Size = New System.Drawing.Size(16, 144)
        Me.btnShowHTMLs.TabIndex = 36
        Me.btnShowHTMLs.Text = "HTMLs"
        Me.btnShowHTMLs.Visible = False
        '
        'lblT8
        '
        Me.lblT8.ContextMenu = Me.conmnuMain
        Me.lblT8.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblT8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblT8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT8.Location = New System.Drawing.Point(0, 0)
        Me.lblT8.Name = "lblT8"
        Me.lblT8.Size = New System.Drawing.Size(284, 24)
        Me.lblT8.TabIndex = 35
        Me.lblT8.Text = "Log"
        '
        'spltLogHTMLs
        '
        Me.spltLogHTMLs.BackColor = System.Drawing.Color.Gainsboro
        Me.spltLogHTMLs.ContextMenu = Me.conmnuMain
        Me.spltLogHTMLs.Dock = System.Windows.Forms.DockStyle.Right
        Me.spltLogHTMLs.Location = New System.Drawing.Point(284, 0)
        Me.spltLogHTMLs.Name = "spltLogHTMLs"
        Me.spltLogHTMLs.Size = New System.Drawing.Size(4, 168)
        Me.spltLogHTMLs.TabIndex = 18
        Me.spltLogHTMLs.TabStop = False
        '
        'panHTMLs
        '
        Me.panHTMLs.Controls.Add(Me.lstHTMLs)
        Me.panHTMLs.Controls.Add(Me.btnShowLog)
        Me.panHTMLs.Controls.Add(Me.chkHTMLs)
        Me.panHTMLs.Controls.Add(Me.lblTHTMLs)
        Me.panHTMLs.Dock = System.Windows.Forms.DockStyle.Right
        Me.panHTMLs.Location = New System.Drawing.Point(288, 0)
        Me.panHTMLs.Name = "panHTMLs"
        Me.panHTMLs.Size = New System.Drawing.Size(504, 168)
        Me.panHTMLs.TabIndex = 19
        '
        'lstHTMLs
        '
        Me.lstHTMLs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colLink})
        Me.lstHTMLs.ContextMenu = Me.conmnuMain
        Me.lstHTMLs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstHTMLs.GridLines = True
        Me.lstHTMLs.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstHTMLs.Location = New System.Drawing.Point(16, 24)
        Me.lstHTMLs.Name = "lstHTMLs"
        Me.lstHTMLs.Size = New System.Drawing.Size(488, 144)
        Me.lstHTMLs.TabIndex = 23
        Me.lstHTMLs.View = System.Windows.Forms.View.Details
        '
        'colLink
        '
        Me.colLink.Text = "Link"
        Me.colLink.Width = 564
        '
        'btnShowLog
        '
        Me.btnShowLog.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnShowLog.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnShowLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnShowLog.Location = New System.Drawing.Point(0, 24)
        Me.btnShowLog.Name = "btnShowLog"
        Me.btnShowLog.Size = New System.Drawing.Size(16, 144)
        Me.btnShowLog.TabIndex = 35
        Me.btnShowLog.Text = "Log"
        Me.btnShowLog.Visible = False
        '
        'chkHTMLs
        '
        Me.chkHTMLs.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.chkHTMLs.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkHTMLs.Checked = True
        Me.chkHTMLs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHTMLs.Location = New System.Drawing.Point(8, 5)
        Me.chkHTMLs.Name = "chkHTMLs"
        Me.chkHTMLs.Size = New System.Drawing.Size(24, 16)
        Me.chkHTMLs.TabIndex = 15
        '
        'lblTHTMLs
        '
        Me.lblTHTMLs.ContextMenu = Me.conmnuMain
        Me.lblTHTMLs.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTHTMLs.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblTHTMLs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblTHTMLs.Location = New System.Drawing.Point(0, 0)
        Me.lblTHTMLs.Name = "lblTHTMLs"
        Me.lblTHTMLs.Size = New System.Drawing.Size(504, 24)
        Me.lblTHTMLs.TabIndex = 34
        Me.lblTHTMLs.Text = "HTMLs list"
        '
        'panSnatchedAndDownloads
        '
        Me.panSnatchedAndDownloads.Controls.Add(Me.lstSnatchedFiles)
        Me.panSnatchedAndDownloads.Controls.Add(Me.lblT2)
        Me.panSnatchedAndDownloads.Controls.Add(Me.spltSnatchedfilesDownloads)
        Me.panSnatchedAndDownloads.Controls.Add(Me.panProgressBars)
        Me.panSnatchedAndDownloads.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panSnatchedAndDownloads.Location = New System.Drawing.Point(64, 48)
        Me.panSnatchedAndDownloads.Name = "panSnatchedAndDownloads"
        Me.panSnatchedAndDownloads.Size = New System.Drawing.Size(792, 65)
        Me.panSnatchedAndDownloads.TabIndex = 24
        '
        'lblT2
        '
        Me.lblT2.ContextMenu = Me.conmnuMain
        Me.lblT2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblT2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblT2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT2.Location = New System.Drawing.Point(0, 0)
        Me.lblT2.Name = "lblT2"
        Me.lblT2.Size = New System.Drawing.Size(644, 24)
        Me.lblT2.TabIndex = 33
        Me.lblT2.Text = "Snatched files list"
        '
        'spltSnatchedfilesDownloads
        '
        Me.spltSnatchedfilesDownloads.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.spltSnatchedfilesDownloads.ContextMenu = Me.conmnuMain
        Me.spltSnatchedfilesDownloads.Dock = System.Windows.Forms.DockStyle.Right
        Me.spltSnatchedfilesDownloads.Location = New System.Drawing.Point(644, 0)
        Me.spltSnatchedfilesDownloads.Name = "spltSnatchedfilesDownloads"
        Me.spltSnatchedfilesDownloads.Size = New System.Drawing.Size(4, 65)
        Me.spltSnatchedfilesDownloads.TabIndex = 30
        Me.spltSnatchedfilesDownloads.TabStop = False
        '
        'spltLogSnatched
        '
        Me.spltLogSnatched.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.spltLogSnatched.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.spltLogSnatched.Location = New System.Drawing.Point(64, 113)
        Me.spltLogSnatched.Name = "spltLogSnatched"
        Me.spltLogSnatched.Size = New System.Drawing.Size(792, 4)
        Me.spltLogSnatched.TabIndex = 31
        Me.spltLogSnatched.TabStop = False
        '
        'cmbWebAdress
        '
        Me.cmbWebAdress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbWebAdress.Location = New System.Drawing.Point(0, 0)
        Me.cmbWebAdress.MaxDropDownItems = 20
        Me.cmbWebAdress.Name = "cmbWebAdress"
        Me.cmbWebAdress.Size = New System.Drawing.Size(768, 21)
        Me.cmbWebAdress.Sorted = True
        Me.cmbWebAdress.TabIndex = 24
        '
        'panAnimations
        '
        Me.panAnimations.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panAnimations.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panAnimations.Controls.Add(Me.picAnimation)
        Me.panAnimations.Controls.Add(Me.lblAnimationTitle)
        Me.panAnimations.Location = New System.Drawing.Point(704, 56)
        Me.panAnimations.Name = "panAnimations"
        Me.panAnimations.Size = New System.Drawing.Size(128, 88)
        Me.panAnimations.TabIndex = 31
        Me.panAnimations.Visible = False
        '
        'picAnimation
        '
        Me.picAnimation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picAnimation.Location = New System.Drawing.Point(0, 0)
        Me.picAnimation.Name = "picAnimation"
        Me.picAnimation.Size = New System.Drawing.Size(124, 61)
        Me.picAnimation.TabIndex = 1
        Me.picAnimation.TabStop = False
        '
        'lblAnimationTitle
        '
        Me.lblAnimationTitle.BackColor = System.Drawing.Color.FromArgb(199, 205, 252)
        Me.lblAnimationTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAnimationTitle.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblAnimationTitle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAnimationTitle.Location = New System.Drawing.Point(0, 61)
        Me.lblAnimationTitle.Name = "lblAnimationTitle"
        Me.lblAnimationTitle.Size = New System.Drawing.Size(124, 23)
        Me.lblAnimationTitle.TabIndex = 0
        Me.lblAnimationTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'conmnuTracker
        '
        Me.conmnuTracker.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conmnuitmTrackerSet, Me.MenuItem9, Me.conmnuitmTrackerReset})
        '
        'conmnuitmTrackerSet
        '
        Me.conmnuitmTrackerSet.Index = 0
        Me.conmnuitmTrackerSet.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conmnuitmTrackerUpper, Me.conmnuitmTrackerLower, Me.MenuItem18, Me.conmnuitmTrackerMax, Me.conmnuitmTrackerMin})
        Me.conmnuitmTrackerSet.Text = "Set"
        '
        'conmnuitmTrackerUpper
        '
        Me.conmnuitmTrackerUpper.Index = 0
        Me.conmnuitmTrackerUpper.Text = "Upper limit"
        '
        'conmnuitmTrackerLower
        '
        Me.conmnuitmTrackerLower.Index = 1
        Me.conmnuitmTrackerLower.Text = "Lower limit"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 2
        Me.MenuItem18.Text = "-"
        '
        'conmnuitmTrackerMax
        '
        Me.conmnuitmTrackerMax.Index = 3
        Me.conmnuitmTrackerMax.Text = "Maximum"
        '
        'conmnuitmTrackerMin
        '
        Me.conmnuitmTrackerMin.Index = 4
        Me.conmnuitmTrackerMin.Text = "Minimum"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 1
        Me.MenuItem9.Text = "-"
        '
        'conmnuitmTrackerReset
        '
        Me.conmnuitmTrackerReset.Index = 2
        Me.conmnuitmTrackerReset.Text = "Default"
        '
        'panWebAdress
        '
        Me.panWebAdress.Controls.Add(Me.cmbWebAdress)
        Me.panWebAdress.Controls.Add(Me.btnWebAdress)
        Me.panWebAdress.Dock = System.Windows.Forms.DockStyle.Top
        Me.panWebAdress.Location = New System.Drawing.Point(64, 24)
        Me.panWebAdress.Name = "panWebAdress"
        Me.panWebAdress.Size = New System.Drawing.Size(792, 24)
        Me.panWebAdress.TabIndex = 3
        '
        'btnWebAdress
        '
        Me.btnWebAdress.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnWebAdress.Image = CType(resources.GetObject("btnWebAdress.Image"), System.Drawing.Image)
        Me.btnWebAdress.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnWebAdress.Location = New System.Drawing.Point(768, 0)
        Me.btnWebAdress.Name = "btnWebAdress"
        Me.btnWebAdress.Size = New System.Drawing.Size(24, 24)
        Me.btnWebAdress.TabIndex = 25
        '
        'lblT1
        '
        Me.lblT1.ContextMenu = Me.conmnuMain
        Me.lblT1.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblT1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblT1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT1.Location = New System.Drawing.Point(64, 0)
        Me.lblT1.Name = "lblT1"
        Me.lblT1.Size = New System.Drawing.Size(792, 24)
        Me.lblT1.TabIndex = 32
        Me.lblT1.Text = "Web site address"
        '
        'lblT4
        '
        Me.lblT4.ContextMenu = Me.conmnuMain
        Me.lblT4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblT4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblT4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT4.Location = New System.Drawing.Point(64, 309)
        Me.lblT4.Name = "lblT4"
        Me.lblT4.Size = New System.Drawing.Size(792, 24)
        Me.lblT4.TabIndex = 35
        Me.lblT4.Text = "Settings"
        '
        'btnShowLogAndHTMLs
        '
        Me.btnShowLogAndHTMLs.ContextMenu = Me.conmnuMain
        Me.btnShowLogAndHTMLs.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnShowLogAndHTMLs.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnShowLogAndHTMLs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnShowLogAndHTMLs.Location = New System.Drawing.Point(64, 285)
        Me.btnShowLogAndHTMLs.Name = "btnShowLogAndHTMLs"
        Me.btnShowLogAndHTMLs.Size = New System.Drawing.Size(792, 24)
        Me.btnShowLogAndHTMLs.TabIndex = 36
        Me.btnShowLogAndHTMLs.Text = "Log and HTMLs list"
        '
        'panSaving
        '
        Me.panSaving.BackColor = System.Drawing.Color.DarkGray
        Me.panSaving.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panSaving.Controls.Add(Me.lblT17)
        Me.panSaving.Controls.Add(Me.picSaving)
        Me.panSaving.Location = New System.Drawing.Point(368, 96)
        Me.panSaving.Name = "panSaving"
        Me.panSaving.Size = New System.Drawing.Size(224, 136)
        Me.panSaving.TabIndex = 37
        Me.panSaving.Visible = False
        '
        'lblT17
        '
        Me.lblT17.BackColor = System.Drawing.Color.Transparent
        Me.lblT17.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT17.Location = New System.Drawing.Point(8, 88)
        Me.lblT17.Name = "lblT17"
        Me.lblT17.Size = New System.Drawing.Size(208, 40)
        Me.lblT17.TabIndex = 1
        Me.lblT17.Text = "Saving, Please wait..."
        Me.lblT17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picSaving
        '
        Me.picSaving.BackColor = System.Drawing.Color.Transparent
        Me.picSaving.Location = New System.Drawing.Point(64, 8)
        Me.picSaving.Name = "picSaving"
        Me.picSaving.Size = New System.Drawing.Size(100, 72)
        Me.picSaving.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picSaving.TabIndex = 0
        Me.picSaving.TabStop = False
        '
        'panStatistics
        '
        Me.panStatistics.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panStatistics.Controls.Add(Me.lblStatistics)
        Me.panStatistics.Location = New System.Drawing.Point(512, 150)
        Me.panStatistics.Name = "panStatistics"
        Me.panStatistics.Size = New System.Drawing.Size(200, 160)
        Me.panStatistics.TabIndex = 2
        Me.panStatistics.Visible = False
        '
        'lblStatistics
        '
        Me.lblStatistics.BackColor = System.Drawing.Color.DimGray
        Me.lblStatistics.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStatistics.ForeColor = System.Drawing.Color.Lime
        Me.lblStatistics.Location = New System.Drawing.Point(0, 0)
        Me.lblStatistics.Name = "lblStatistics"
        Me.lblStatistics.Size = New System.Drawing.Size(196, 156)
        Me.lblStatistics.TabIndex = 0
        '
        'conmnuSnatchedFilesList
        '
        Me.conmnuSnatchedFilesList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conmnuitmSLRemove, Me.conmnuitmSLRemoveByString, Me.conmnuitmSLClearList, Me.MenuItem21, Me.conmnuitmSLOpenFile, Me.conmnuitmSLVerifyLinks, Me.MenuItem24, Me.conmnuitmSLCheck, Me.conmnuitmSLUncheck, Me.MenuItem27, Me.conmnuitmSLSelectAll, Me.conmnuitmSLSelectNone})
        '
        'conmnuitmSLRemove
        '
        Me.conmnuitmSLRemove.Index = 0
        Me.conmnuitmSLRemove.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conmnuitmSLRemoveSelected, Me.conmnuitmSLRemoveFinished, Me.conmnuitmSLRemoveErrors})
        Me.conmnuitmSLRemove.Text = "Remove"
        '
        'conmnuitmSLRemoveSelected
        '
        Me.conmnuitmSLRemoveSelected.Index = 0
        Me.conmnuitmSLRemoveSelected.Text = "Selected"
        '
        'conmnuitmSLRemoveFinished
        '
        Me.conmnuitmSLRemoveFinished.Index = 1
        Me.conmnuitmSLRemoveFinished.Text = "Finished"
        '
        'conmnuitmSLRemoveErrors
        '
        Me.conmnuitmSLRemoveErrors.Index = 2
        Me.conmnuitmSLRemoveErrors.Text = "Errors"
        '
        'conmnuitmSLRemoveByString
        '
        Me.conmnuitmSLRemoveByString.Index = 1
        Me.conmnuitmSLRemoveByString.Text = "Remove by string"
        '
        'conmnuitmSLClearList
        '
        Me.conmnuitmSLClearList.Index = 2
        Me.conmnuitmSLClearList.Text = "Clear List"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 3
        Me.MenuItem21.Text = "-"
        '
        'conmnuitmSLOpenFile
        '
        Me.conmnuitmSLOpenFile.Index = 4
        Me.conmnuitmSLOpenFile.Text = "Open file"
        '
        'conmnuitmSLVerifyLinks
        '
        Me.conmnuitmSLVerifyLinks.Index = 5
        Me.conmnuitmSLVerifyLinks.Text = "Verify links"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 6
        Me.MenuItem24.Text = "-"
        '
        'conmnuitmSLCheck
        '
        Me.conmnuitmSLCheck.Index = 7
        Me.conmnuitmSLCheck.Text = "Check"
        '
        'conmnuitmSLUncheck
        '
        Me.conmnuitmSLUncheck.Index = 8
        Me.conmnuitmSLUncheck.Text = "Uncheck"
        '
        'MenuItem27
        '
        Me.MenuItem27.Index = 9
        Me.MenuItem27.Text = "-"
        '
        'conmnuitmSLSelectAll
        '
        Me.conmnuitmSLSelectAll.Index = 10
        Me.conmnuitmSLSelectAll.Text = "Select all"
        '
        'conmnuitmSLSelectNone
        '
        Me.conmnuitmSLSelectNone.Index = 11
        Me.conmnuitmSLSelectNone.Text = "Select none"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(856, 557)
        Me.Controls.Add(Me.panStatistics)
        Me.Controls.Add(Me.panSaving)
        Me.Controls.Add(Me.panAnimations)
        Me.Controls.Add(Me.panSnatchedAndDownloads)
        Me.Controls.Add(Me.spltLogSnatched)
        Me.Controls.Add(Me.chkWebSiteAddress)
        Me.Controls.Add(Me.chkSettings)
        Me.Controls.Add(Me.WebBrowser)
        Me.Controls.Add(Me.panLogAndHTMLs)
        Me.Controls.Add(Me.panWebAdress)
        Me.Controls.Add(Me.lblT1)
        Me.Controls.Add(Me.btnShowLogAndHTMLs)
        Me.Controls.Add(Me.lblT4)
        Me.Controls.Add(Me.panSettings)
        Me.Controls.Add(Me.panButtons)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(728, 584)
        Me.Name = "frmMain"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Snootch · Second Release · Kim · JALRENIA · Nov' 2006"
        Me.ToolTipMain.SetToolTip(Me, "Show drilling HTMLs")
        Me.panSettings.ResumeLayout(False)
        Me.tabctrlSettings.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabDownloads.ResumeLayout(False)
        CType(Me.txtDownloadingThreads, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numThreadsTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDrilling.ResumeLayout(False)
        CType(Me.txtDrillingLayers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabInterface.ResumeLayout(False)
        Me.panButtons.ResumeLayout(False)
        CType(Me.WebBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panProgressBars.ResumeLayout(False)
        CType(Me.stpanDownloadsInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panLogAndHTMLs.ResumeLayout(False)
        Me.panLog.ResumeLayout(False)
        Me.panHTMLs.ResumeLayout(False)
        Me.panSnatchedAndDownloads.ResumeLayout(False)
        Me.panAnimations.ResumeLayout(False)
        Me.panWebAdress.ResumeLayout(False)
        Me.panSaving.ResumeLayout(False)
        Me.panStatistics.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
