''' <summary>
''' Convert (through frmMain) and the HEIC rules it rests on.
''' </summary>
Public Class ConvertTests
    Inherits MainWindowTest

    ''' <summary>
    ''' A new GUID for each test instance keeps each test's converted files apart from every other
    ''' test's.
    ''' </summary>
    Private ReadOnly m_output As String = Path.Combine(Path.GetTempPath(), "heic-tests", Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' xUnit builds the class anew for every test, so each test starts with Exif kept and quality
    ''' 90.
    ''' </summary>
    Public Sub New()
        Config.ConvertOutputFolder = m_output
        Config.ConvertKeepExif = True
        Config.ConvertQuality = 90
    End Sub

    ''' <summary>
    ''' The JPEG's bytes are read as ASCII text. The Exif marker with its trailing NUL, together
    ''' with the camera name TestCam, shows that the sample's metadata came through.
    ''' </summary>
    Private Shared Function HasExif(jpeg As String) As Boolean
        Dim content = System.Text.Encoding.ASCII.GetString(File.ReadAllBytes(jpeg))
        Return content.Contains("Exif" & vbNullChar) AndAlso content.Contains("TestCam")
    End Function

    <Fact>
    Public Sub Convert_WritesJpegs_AndAnUnreadableFileFailsAlone()
        Dim bad = Ui.Sample("plain.heic", "bad.heic")
        File.WriteAllText(bad, "not a photo")
        ' The unreadable file is placed in the middle, so its failure can be checked at index 1
        ' while both of its neighbours convert.
        Ui.Drop(m_main.lvItems, Ui.Sample("exif.heic"), bad, Ui.Sample("plain.heic"))
        Ui.WaitFor(Function() m_main.lvItems.Items.Count = 3)

        Ui.Post(Sub() m_main.btnConvert.PerformClick())
        Assert.Equal("2 file(s) converted.", Ui.AnswerMessageBox())
        Assert.Equal(m_output, Ui.Opened())
        ' In drop order, ImageIndex 1 must mark the converted rows and 0 the failed one.
        Assert.Equal({1, 0, 1}, Ui.Run(Function() m_main.lvItems.Items.Cast(Of lvItem).Select(Function(i) i.ImageIndex).ToArray()))
        Assert.Contains("bad.heic", File.ReadAllText(Config.LogFile))

        ' Pixel rows 2 and 45 lie near the two edges, and the loose bounds leave room for JPEG
        ' loss.
        Using photo = New Bitmap(Path.Combine(m_output, "plain.jpg"))
            ' The sample runs from red at the top to blue at the foot.
            Assert.Equal(New Size(64, 48), photo.Size)
            Assert.True(photo.GetPixel(32, 2).R > 200 AndAlso photo.GetPixel(32, 2).B < 60)
            Assert.True(photo.GetPixel(32, 45).B > 200 AndAlso photo.GetPixel(32, 45).R < 60)
        End Using
        Assert.True(HasExif(Path.Combine(m_output, "exif.jpg")))
        Assert.False(File.Exists(Path.Combine(m_output, "bad.jpg")))
    End Sub

    <Fact>
    Public Sub KeepExif_AndQuality_ShapeTheJpeg()
        Dim source = Ui.Sample("exif.heic")
        Dim jpeg As String = Nothing
        Directory.CreateDirectory(m_output)

        ' The written path comes back through the third argument: the source name with .jpg,
        ' inside m_output.
        Assert.True(HeicHelper.ConvertHeicToJpeg(source, m_output, jpeg))
        Assert.Equal(Path.Combine(m_output, "exif.jpg"), jpeg)
        Assert.True(HasExif(jpeg))

        ' The Config changes between calls must shape the next conversion.
        Config.ConvertKeepExif = False
        Assert.True(HeicHelper.ConvertHeicToJpeg(source, m_output, jpeg))
        Assert.False(HasExif(jpeg))
        Dim size90 = New FileInfo(jpeg).Length
        Config.ConvertQuality = 10
        Assert.True(HeicHelper.ConvertHeicToJpeg(source, m_output, jpeg))
        ' Quality 10 must give a strictly smaller file than quality 90. Exif is already off for
        ' both, so the metadata cannot hide the difference.
        Assert.InRange(New FileInfo(jpeg).Length, 0, size90 - 1)
    End Sub

    <Fact>
    Public Sub OpenFolderButton_OpensTheOutputFolder()
        ' This test converts nothing; it checks only which path the button opens.
        Ui.Run(Sub() m_main.btnOpenFolder.PerformClick())
        Assert.Equal(m_output, Ui.Opened())
    End Sub
End Class
