''' <summary>
''' Starts the program once more in a process of its own, for what a test can only see across
''' starts: "exit" sets the settings a test names and leaves through Exit, answering Yes; "show"
''' prints the settings the program read when it started.
''' </summary>
Public Module SecondStart
    Public Sub Main(ByVal args As String())
        Program.Start()
        If args(0) = "exit" Then
            UI(Sub()
                   fMain.txtDownloadPath.Text = "/tmp/snootch-saved"
                   fMain.txtDrillingLayers.Text = "3"
                   fMain.Width = 900
                   fMain.chkMethod3.Checked = False
                   fMain.lstFileTypes.Items.Clear()
                   Dim types As New ListViewItem("*.mp3")
                   types.SubItems.Add("Music")
                   types.ImageIndex = 7
                   types.Checked = True
                   fMain.lstFileTypes.Items.Add(types)
                   fMain.cmbWebAdress.Items.Add("http://a.example/ [Last accessed: 1/1/2026]")
                   fMain.cmbWebAdress.Items.Add("http://b.example/ [Last accessed: 2/1/2026]")
                   AddItem("http://a.example/song.mp3", "http://a.example/")
               End Sub)
            Later(AddressOf ExitMain)
            Answer(DialogResult.Yes)
            Thread.Sleep(Timeout.Infinite)
        End If
        Console.WriteLine(UI(Function() String.Join(vbLf, {
            "path=" & fMain.txtDownloadPath.Text,
            "layers=" & fMain.txtDrillingLayers.Text,
            "width=" & fMain.Width,
            "methods=" & fMain.chkMethod1.Checked & fMain.chkMethod2.Checked & fMain.chkMethod3.Checked & fMain.chkMethod4.Checked & fMain.chkMethod5.Checked,
            "types=" & String.Join(";", fMain.lstFileTypes.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text & "|" & i.ImageIndex & "|" & i.Checked)),
            "addresses=" & String.Join(";", fMain.cmbWebAdress.Items.Cast(Of String)),
            "snatched=" & String.Join(";", fMain.lstSnatchedFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text))})))
        Environment.Exit(0)
    End Sub
End Module
