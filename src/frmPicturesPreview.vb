Public Class frmPicturesPreview

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmPicturesPreview_MinimumSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MinimumSizeChanged
        Me.Dispose(True)
    End Sub

    ''' <summary>
    ''' SizingGrip doubles as the mode flag: True means normal window, False means maximized. The
    ''' StatusBar default is True, so the first click maximizes.
    ''' </summary>
    Private Sub picPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picPreview.Click
        'Sizinggrip used as a toggle
        stbarMain.SizingGrip = Not stbarMain.SizingGrip
        'if sizinggip set true then form is in full screen mode.
        If stbarMain.SizingGrip = True Then
            'return control back to Form
            Me.WindowState = FormWindowState.Normal
            Me.picPreview.BackColor = System.Drawing.SystemColors.Control
            stpanFileInfo.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.Sunken
            stbarMain.BackColor = System.Drawing.SystemColors.Control
        Else
            'form in Fullscreen mode. 
            Me.picPreview.BackColor = Color.Black
            ' Without its sunken border the panel blends into the black status bar.
            stpanFileInfo.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.None
            stbarMain.BackColor = Color.Black
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub
End Class
