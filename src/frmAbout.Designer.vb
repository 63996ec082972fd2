<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblText1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picLogoAnimation As System.Windows.Forms.PictureBox
    Friend WithEvents panLogo As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lnklblJalreniaHomepage As System.Windows.Forms.LinkLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAbout))
        Me.lblText1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.picLogoAnimation = New System.Windows.Forms.PictureBox
        Me.panLogo = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.lnklblJalreniaHomepage = New System.Windows.Forms.LinkLabel
        Me.panLogo.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblText1
        '
        Me.lblText1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblText1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblText1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblText1.Location = New System.Drawing.Point(16, 376)
        Me.lblText1.Name = "lblText1"
        Me.lblText1.Size = New System.Drawing.Size(256, 24)
        Me.lblText1.TabIndex = 1
        Me.lblText1.Text = "This software is free of charge!"
        Me.lblText1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(16, 312)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(256, 56)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Dan from Pebblesoft is not resposible for any file that is being downloaded using t" & _
            "his software. Use it on your own risk..."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 280)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(256, 24)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Made by Dan from Pebblesoft (Nov' 2006)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picLogoAnimation
        '
        Me.picLogoAnimation.BackColor = System.Drawing.Color.Transparent
        Me.picLogoAnimation.Location = New System.Drawing.Point(0, 112)
        Me.picLogoAnimation.Name = "picLogoAnimation"
        Me.picLogoAnimation.Size = New System.Drawing.Size(240, 112)
        Me.picLogoAnimation.TabIndex = 2
        Me.picLogoAnimation.TabStop = False
        '
        'panLogo
        '
        Me.panLogo.BackgroundImage = CType(resources.GetObject("panLogo.BackgroundImage"), System.Drawing.Image)
        Me.panLogo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panLogo.Controls.Add(Me.picLogoAnimation)
        Me.panLogo.Location = New System.Drawing.Point(16, 16)
        Me.panLogo.Name = "panLogo"
        Me.panLogo.Size = New System.Drawing.Size(256, 256)
        Me.panLogo.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(16, 408)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(256, 56)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Thanks to: Bobby Q., Reallusion corp. (Effect3D), Adobe, www.planetsourcecode.c" & _
            "om, Axialis Software"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lnklblJalreniaHomepage
        '
        Me.lnklblJalreniaHomepage.Location = New System.Drawing.Point(16, 464)
        Me.lnklblJalreniaHomepage.Name = "lnklblJalreniaHomepage"
        Me.lnklblJalreniaHomepage.Size = New System.Drawing.Size(256, 23)
        Me.lnklblJalreniaHomepage.TabIndex = 4
        Me.lnklblJalreniaHomepage.TabStop = True
        Me.lnklblJalreniaHomepage.Text = "Visit Pebblesoft Homepage"
        Me.lnklblJalreniaHomepage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmAbout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(290, 487)
        Me.Controls.Add(Me.panLogo)
        Me.Controls.Add(Me.lblText1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lnklblJalreniaHomepage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.panLogo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
