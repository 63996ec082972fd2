Partial Class frmAddFileType
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtExtentions As System.Windows.Forms.TextBox
    Friend WithEvents lblT1 As System.Windows.Forms.Label
    Friend WithEvents lblT2 As System.Windows.Forms.Label
    Friend WithEvents txtFileTitle As System.Windows.Forms.TextBox
    Friend WithEvents lstFileTypeIcons As System.Windows.Forms.ListView
    Friend WithEvents btnAddFileType As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents picIconPreview As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblT5 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAddFileType))
        Me.txtExtentions = New System.Windows.Forms.TextBox
        Me.lblT1 = New System.Windows.Forms.Label
        Me.lblT2 = New System.Windows.Forms.Label
        Me.txtFileTitle = New System.Windows.Forms.TextBox
        Me.lstFileTypeIcons = New System.Windows.Forms.ListView
        Me.btnAddFileType = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.picIconPreview = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblT5 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtExtentions
        '
        Me.txtExtentions.Location = New System.Drawing.Point(72, 8)
        Me.txtExtentions.Name = "txtExtentions"
        Me.txtExtentions.Size = New System.Drawing.Size(200, 20)
        Me.txtExtentions.TabIndex = 0
        Me.txtExtentions.Text = ""
        '
        'lblT1
        '
        Me.lblT1.ForeColor = System.Drawing.Color.Navy
        Me.lblT1.Location = New System.Drawing.Point(8, 8)
        Me.lblT1.Name = "lblT1"
        Me.lblT1.Size = New System.Drawing.Size(64, 24)
        Me.lblT1.TabIndex = 1
        Me.lblT1.Text = "Extentions"
        '
        'lblT2
        '
        Me.lblT2.ForeColor = System.Drawing.Color.Navy
        Me.lblT2.Location = New System.Drawing.Point(8, 40)
        Me.lblT2.Name = "lblT2"
        Me.lblT2.Size = New System.Drawing.Size(64, 24)
        Me.lblT2.TabIndex = 1
        Me.lblT2.Text = "Title"
        '
        'txtFileTitle
        '
        Me.txtFileTitle.Location = New System.Drawing.Point(72, 40)
        Me.txtFileTitle.Name = "txtFileTitle"
        Me.txtFileTitle.Size = New System.Drawing.Size(200, 20)
        Me.txtFileTitle.TabIndex = 0
        Me.txtFileTitle.Text = ""
        '
        'lstFileTypeIcons
        '
        Me.lstFileTypeIcons.FullRowSelect = True
        Me.lstFileTypeIcons.HideSelection = False
        Me.lstFileTypeIcons.Location = New System.Drawing.Point(8, 88)
        Me.lstFileTypeIcons.MultiSelect = False
        Me.lstFileTypeIcons.Name = "lstFileTypeIcons"
        Me.lstFileTypeIcons.Size = New System.Drawing.Size(208, 97)
        Me.lstFileTypeIcons.TabIndex = 2
        Me.lstFileTypeIcons.View = System.Windows.Forms.View.SmallIcon
        '
        'btnAddFileType
        '
        Me.btnAddFileType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnAddFileType.Location = New System.Drawing.Point(8, 200)
        Me.btnAddFileType.Name = "btnAddFileType"
        Me.btnAddFileType.Size = New System.Drawing.Size(128, 32)
        Me.btnAddFileType.TabIndex = 3
        Me.btnAddFileType.Text = "Add"
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(144, 200)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(128, 32)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'picIconPreview
        '
        Me.picIconPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picIconPreview.Location = New System.Drawing.Point(232, 88)
        Me.picIconPreview.Name = "picIconPreview"
        Me.picIconPreview.Size = New System.Drawing.Size(24, 24)
        Me.picIconPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picIconPreview.TabIndex = 4
        Me.picIconPreview.TabStop = False
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(8, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Icons"
        '
        'lblT5
        '
        Me.lblT5.ForeColor = System.Drawing.Color.Navy
        Me.lblT5.Location = New System.Drawing.Point(216, 72)
        Me.lblT5.Name = "lblT5"
        Me.lblT5.Size = New System.Drawing.Size(56, 16)
        Me.lblT5.TabIndex = 1
        Me.lblT5.Text = "Selected"
        Me.lblT5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmAddFileType
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(282, 239)
        Me.Controls.Add(Me.picIconPreview)
        Me.Controls.Add(Me.btnAddFileType)
        Me.Controls.Add(Me.lstFileTypeIcons)
        Me.Controls.Add(Me.lblT1)
        Me.Controls.Add(Me.txtExtentions)
        Me.Controls.Add(Me.lblT2)
        Me.Controls.Add(Me.txtFileTitle)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblT5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddFileType"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Add file type"
        Me.ResumeLayout(False)

    End Sub

End Class
