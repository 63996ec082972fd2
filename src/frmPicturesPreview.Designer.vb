Partial Class frmPicturesPreview
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents stbarMain As System.Windows.Forms.StatusBar
    Friend WithEvents stpanFileInfo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents picPreview As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPicturesPreview))
        Me.stbarMain = New System.Windows.Forms.StatusBar()
        Me.stpanFileInfo = New System.Windows.Forms.StatusBarPanel()
        Me.picPreview = New System.Windows.Forms.PictureBox()
        CType(Me.stpanFileInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'stbarMain
        '
        Me.stbarMain.Location = New System.Drawing.Point(0, 425)
        Me.stbarMain.Name = "stbarMain"
        Me.stbarMain.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpanFileInfo})
        Me.stbarMain.ShowPanels = True
        Me.stbarMain.Size = New System.Drawing.Size(738, 22)
        Me.stbarMain.TabIndex = 0
        Me.stbarMain.Text = "StatusBar1"
        '
        'stpanFileInfo
        '
        Me.stpanFileInfo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.stpanFileInfo.Width = 722
        '
        'picPreview
        '
        Me.picPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picPreview.Location = New System.Drawing.Point(0, 0)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New System.Drawing.Size(738, 425)
        Me.picPreview.TabIndex = 1
        Me.picPreview.TabStop = False
        '
        'frmPicturesPreview
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(738, 447)
        Me.Controls.Add(Me.picPreview)
        Me.Controls.Add(Me.stbarMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPicturesPreview"
        Me.Text = "Pictures preview"
        CType(Me.stpanFileInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
