Public Class frmAddFileType
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' -1 means add mode. Any other value is the row in fMain.lstFileTypes that gets replaced.
    ''' </summary>
    Public iSelectedItemIndex As Integer = -1
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub
    Private Sub btnAddFileType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFileType.Click
        ' InStr gives 0 when "*." is absent, so the And yields 0 (False). Otherwise it yields the
        ' position, which counts as True.
        If (InStr(txtExtentions.Text, "*.")) And (Trim(txtFileTitle.Text) <> "") Then
            Dim itemFileType As New ListViewItem(txtExtentions.Text)
            itemFileType.SubItems.Add(txtFileTitle.Text)
            If lstFileTypeIcons.SelectedItems.Count > 0 Then
                ' The icon's list position doubles as its index in fMain.imglstMain, so both lists
                ' must stay in the same order.
                itemFileType.ImageIndex = lstFileTypeIcons.SelectedItems(0).Index 'icon index
            End If
            If iSelectedItemIndex <> -1 Then
                ' An edited type keeps its check; a newly added one starts checked.
                itemFileType.Checked = fMain.lstFileTypes.Items.Item(iSelectedItemIndex).Checked
                fMain.lstFileTypes.Items.Item(iSelectedItemIndex) = itemFileType 'edit mode
            Else
                itemFileType.Checked = True
                fMain.lstFileTypes.Items.Add(itemFileType) 'add mode
            End If
        Else
            ' The dialog is closed after invalid input too, so the entry has to be made again.
            MSGLOG("Extentions string is not valid!", True)
        End If
        'close form
        Close()
    End Sub
    Private Sub lstFileTypeIcons_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFileTypeIcons.SelectedIndexChanged
        If lstFileTypeIcons.SelectedItems.Count > 0 Then
            'update picture preview box
            picIconPreview.Image = fMain.imglstMain.Images(lstFileTypeIcons.SelectedItems.Item(0).Index)
        End If
    End Sub
End Class
