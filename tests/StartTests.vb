''' <summary>
''' Checks that the main window and its dialogs open with their images and icons in place.
''' Program.Start runs before each test. Every dialog is opened through Click or Later, fetched with
''' Dialog, read inside UI calls, and closed before Finish waits for the call that opened it.
''' </summary>
Public Class StartTests
    Public Sub New()
        Program.Start()
    End Sub

    <Fact>
    Public Sub MainWindowOpensAndEachDialogOpensWithItsResources()
        Assert.True(UI(Function() fMain.Visible AndAlso fMain.lstSnatchedFiles.Columns.Count = 5))
        ' The main image list holds 16 images, the same number the add-type dialog lists as icons.
        Assert.Equal(16, UI(Function() fMain.imglstMain.Images.Count))

        Dim handler As IAsyncResult = Click(fMain.btnAbout)
        Dim about As frmAbout = Dialog(Of frmAbout)()
        Assert.True(UI(Function() about.Icon IsNot Nothing AndAlso about.panLogo.BackgroundImage IsNot Nothing))
        ' GetAnimation reads the program's own executable, which here is the test runner, so the
        ' embedded animations are read from the program's assembly.
        For Each sName As String In {"Saving", "Search", "Downloading", "SnootchLogo"}
            ' Each animation is looked up as "Snootch.<name>.gif" and must decode as an image.
            Assert.NotNull(Image.FromStream(GetType(frmMain).Assembly.GetManifestResourceStream("Snootch." & sName & ".gif")))
        Next
        UI(Sub() about.Close())
        Finish(handler)

        handler = Later(Sub() fMain.conmnutimFileTypesAdd.PerformClick())
        Dim addType As frmAddFileType = Dialog(Of frmAddFileType)()
        Assert.Equal(16, UI(Function() addType.lstFileTypeIcons.Items.Count))
        ' A new type dialog starts with the first icon selected.
        Assert.Equal(0, UI(Function() addType.lstFileTypeIcons.SelectedItems(0).Index))
        UI(Sub() addType.btnCancel.PerformClick())
        Finish(handler)

        Dim sPicture As String = Path.Combine(Path.GetTempPath(), "snootch-preview.png")
        ' A 30x20 PNG gives known dimensions for the preview's status text.
        Using b As New Bitmap(30, 20)
            b.Save(sPicture, Imaging.ImageFormat.Png)
        End Using
        handler = Later(Sub() PreviewPicture(sPicture))
        Dim preview As frmPicturesPreview = Dialog(Of frmPicturesPreview)()
        Assert.Contains("Dimention: 30x20", UI(Function() preview.stpanFileInfo.Text))
        UI(Sub() preview.Close())
        Finish(handler)

        UI(Sub()
               fMain.cmbWebAdress.Items.Clear()
               fMain.cmbWebAdress.Items.Add("http://a.example/ [Last accessed: 1/1/2026]")
           End Sub)
        handler = Click(fMain.btnWebAdress)
        Dim addresses As frmWebAddress = Dialog(Of frmWebAddress)()
        ' A stored entry's bracketed suffix shows in the second column.
        Assert.Equal("[Last accessed: 1/1/2026]", UI(Function() addresses.lstWebAddress.Items(0).SubItems(1).Text))
        UI(Sub() addresses.Close())
        Finish(handler)
    End Sub
End Class
