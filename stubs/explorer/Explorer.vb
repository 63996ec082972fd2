' Stand-in for Windows Explorer (explorer.exe), a host program that this machine lacks. The
' program hands it a folder, a file or a web address to open; this window shows the folder's
' listing, or the file or address it was given, and writes the same to its standard output.
Module Explorer
    Sub Main(ByVal args As String())
        Dim sTarget As String = String.Join(" ", args).Trim(""""c)
        Dim lstShown As New ListBox
        lstShown.Dock = DockStyle.Fill
        If Directory.Exists(sTarget) Then
            For Each sEntry As String In Directory.GetFileSystemEntries(sTarget)
                lstShown.Items.Add(Path.GetFileName(sEntry))
            Next
        Else
            lstShown.Items.Add(sTarget)
        End If
        Console.WriteLine("explorer.exe " & sTarget)
        For Each sLine As String In lstShown.Items
            Console.WriteLine("  " & sLine)
        Next
        Dim window As New Form
        window.Text = sTarget
        window.Controls.Add(lstShown)
        Application.Run(window)
    End Sub
End Module
