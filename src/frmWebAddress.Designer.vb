<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebAddress
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lstWebAddress As System.Windows.Forms.ListView
    Friend WithEvents colWebAddress As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLastAccessed As System.Windows.Forms.ColumnHeader

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstWebAddress = New System.Windows.Forms.ListView
        Me.colWebAddress = New System.Windows.Forms.ColumnHeader
        Me.colLastAccessed = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'lstWebAddress
        '
        Me.lstWebAddress.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colWebAddress, Me.colLastAccessed})
        Me.lstWebAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstWebAddress.FullRowSelect = True
        Me.lstWebAddress.Location = New System.Drawing.Point(0, 0)
        Me.lstWebAddress.Name = "lstWebAddress"
        Me.lstWebAddress.Size = New System.Drawing.Size(512, 246)
        Me.lstWebAddress.TabIndex = 0
        Me.lstWebAddress.View = System.Windows.Forms.View.Details
        '
        'colWebAddress
        '
        Me.colWebAddress.Text = "Web address"
        Me.colWebAddress.Width = 280
        '
        'colLastAccessed
        '
        Me.colLastAccessed.Text = "Last accessed"
        Me.colLastAccessed.Width = 220
        '
        'frmWebAddress
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(512, 246)
        Me.Controls.Add(Me.lstWebAddress)
        Me.Name = "frmWebAddress"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Web addresses"
        Me.ResumeLayout(False)

    End Sub
End Class
