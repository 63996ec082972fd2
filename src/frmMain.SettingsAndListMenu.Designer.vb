Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkLogToFile As System.Windows.Forms.CheckBox
    Friend WithEvents btnBrowseLogFile As System.Windows.Forms.Button
    Friend WithEvents txtLogFilePath As System.Windows.Forms.TextBox
    Friend WithEvents btnDefaultSettings As System.Windows.Forms.Button
    Friend WithEvents txtMoviePlayerPath As System.Windows.Forms.TextBox
    Friend WithEvents numThreadsTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkStatistics As System.Windows.Forms.CheckBox
    Friend WithEvents panSaving As System.Windows.Forms.Panel
    Friend WithEvents picSaving As System.Windows.Forms.PictureBox
    Friend WithEvents lblT17 As System.Windows.Forms.Label
    Friend WithEvents panStatistics As System.Windows.Forms.Panel
    Friend WithEvents lblStatistics As System.Windows.Forms.Label
    Friend WithEvents conmnuitmVerifyLinks As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuSnatchedFilesList As System.Windows.Forms.ContextMenu
    Friend WithEvents conmnuitmSLRemove As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmSLRemoveSelected As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmSLRemoveFinished As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmSLRemoveErrors As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmSLRemoveByString As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmSLClearList As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmSLOpenFile As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmSLVerifyLinks As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmSLCheck As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmSLUncheck As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmSLSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmSLSelectNone As System.Windows.Forms.MenuItem
End Class
