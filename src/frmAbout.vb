''' <summary>
''' Opens a web homepage through explorer.exe when the about box's link label is clicked.
''' </summary>
Public Class frmAbout

    Private Sub lnklblJalreniaHomepage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblJalreniaHomepage.LinkClicked
        Shell("explorer.exe http://pebblesoft.example/", AppWinStyle.NormalFocus)
    End Sub
End Class
