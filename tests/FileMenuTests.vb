''' <summary>
''' The list's popup menu: Share, Edit, Send to phone, Open folder and Properties.
''' </summary>
Public Class FileMenuTests
    Inherits MainWindowTest

    ''' <summary>
    ''' This sample is the one row that the constructor adds and selects before each test.
    ''' </summary>
    Private ReadOnly m_file As String = Ui.Sample("plain.heic")

    Public Sub New()
        Ui.Drop(m_main.lvItems, m_file)
        Ui.WaitFor(Function() m_main.lvItems.Items.Count = 1)
        Ui.Run(Sub() m_main.lvItems.Items(0).Selected = True)
        Ui.Opened()
    End Sub

    <Fact>
    Public Sub Share_UploadsTheFile_AndOpensItsAddress()
        Ui.Post(Sub() m_main.ShareToolStripMenuItem.PerformClick())
        Dim upload = CType(Ui.OpenForm("frmUpload"), frmUpload)
        ' The thumbnail counts only once it is centred and 64 pixels wide, the sample's width. Its
        ' height must then be 48, so it was not scaled.
        Dim thumb = Ui.WaitFor(Function() If(upload.picThumb.SizeMode = PictureBoxSizeMode.CenterImage AndAlso upload.picThumb.Image.Width = 64, upload.picThumb.Image, Nothing))
        Assert.Equal(48, thumb.Height)

        ' Private with a blank password: an error, and nothing uploads.
        Ui.Run(Sub()
                   Assert.Equal("Say something about this photo", upload.txtDesc.Text)
                   ' Unticking Public makes a password required, so a blank one gives the error
                   ' and no upload. Ticking Public again lets the same click go through.
                   upload.checkboxPublic.Checked = False
                   upload.btnUpload.PerformClick()
                   Assert.Equal("Please enter a password", upload.ErrorProvider1.GetError(upload.txtPassword))
                   upload.checkboxPublic.Checked = True
                   upload.btnUpload.PerformClick()
               End Sub)
        Dim address = Ui.WaitFor(Function() Ui.Opened())
        ' The address must be a file URL whose local path holds exactly the sample's bytes.
        Assert.Equal(File.ReadAllBytes(m_file), File.ReadAllBytes(New Uri(address).LocalPath))

        ' A file gone before the upload shows the failure.
        File.Delete(m_file)
        ' Only FileName is set in the ImageInfo, and it names the file deleted just above.
        Ui.Run(Sub() Call New frmUploadProcess(New Zenvitor.CommUtilities.Screenshot.ImageInfo With {.FileName = m_file}).Show())
        Assert.StartsWith("Upload failed", Ui.AnswerMessageBox())
    End Sub

    <Fact>
    Public Sub Edit_SendToPhone_AndOpenFolder_OpenTheirAddresses()
        Ui.Run(Sub() m_main.EditToolStripMenuItem.PerformClick())
        ' Edit and Send to phone open fixed addresses. Open folder opens the selected row's
        ' folder, not the file itself.
        Assert.Equal("https://www.zenvitor.example/mobile-photo-editor/", Ui.Opened())
        Ui.Run(Sub() m_main.SendToPhoneToolStripMenuItem.PerformClick())
        Assert.Equal("https://phonetransfer.example", Ui.Opened())
        Ui.Run(Sub() m_main.OpenFolderToolStripMenuItem.PerformClick())
        Assert.Equal(Path.GetDirectoryName(m_file), Ui.Opened())

        ' After the switch to Chinese, Send to phone must open a different address, so the address
        ' is picked by the language at each click.
        Config.AppLanguage = "Chinese"
        Ui.Run(Sub() m_main.SendToPhoneToolStripMenuItem.PerformClick())
        Assert.Equal("https://phonetransfer-cn.example", Ui.Opened())
    End Sub

    <Fact>
    Public Sub Properties_ShowsTheSelectedFile()
        Ui.Post(Sub() m_main.PropertiesToolStripMenuItem.PerformClick())
        Dim dialog = CType(Ui.OpenForm("frmFileInfo"), frmFileInfo)
        ' Only the first three rows are compared: name, folder and a grouped size, for example
        ' 1234 bytes as "1,234 B" under an English culture.
        Dim values = Ui.Run(Function() dialog.lvProperties.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToList())
        Assert.Equal({"plain.heic", Path.GetDirectoryName(m_file), String.Format("{0:N0} B", New FileInfo(m_file).Length)}, values.Take(3))
        Ui.Run(Sub() dialog.btnClose.PerformClick())
        Ui.WaitFor(Function() Not dialog.Visible)
        ' After Close, the row must still point at the same file, so the dialog did not change the
        ' selected item.
        Assert.Equal(m_file, Ui.Run(Function() CType(m_main.lvItems.Items(0), lvItem).FileInfo.FullName))
    End Sub
End Class
