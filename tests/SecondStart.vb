''' <summary>
''' Starts the program once more in a process of its own, for what a test can only see across
''' starts: "exit" sets the settings a test names and leaves through Exit, answering Yes; "show"
''' prints the settings the program read when it started. The program's own main runs on the
''' process's first thread, as when the program starts itself.
''' </summary>
Public Module SecondStart
    <STAThread()>
    Public Sub Main(ByVal args As String())
        Dim driver As New Thread(Sub() Drive(args(0)))
        driver.IsBackground = True
        driver.Start()
        mBrain.main()
    End Sub

    Private Sub Drive(ByVal sCommand As String)
        WaitForStart()
        If sCommand = "exit" Then
            UI(Sub()
                   fMain.txtDownloadPath.Text = "/tmp/snootch-saved"
                   fMain.txtDrillingLayers.Text = "3"
                   ' Both sides apart from the default, as a user resizes the window.
                   fMain.Width = 900
                   fMain.Height = 640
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
            "size=" & fMain.Width & "x" & fMain.Height,
            "methods=" & fMain.chkMethod1.Checked & fMain.chkMethod2.Checked & fMain.chkMethod3.Checked & fMain.chkMethod4.Checked & fMain.chkMethod5.Checked,
            "types=" & String.Join(";", fMain.lstFileTypes.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text & "|" & i.ImageIndex & "|" & i.Checked)),
            "addresses=" & String.Join(";", fMain.cmbWebAdress.Items.Cast(Of String)),
            "snatched=" & String.Join(";", fMain.lstSnatchedFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text))})))
        Environment.Exit(0)
    End Sub
End Module
