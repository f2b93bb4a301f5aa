''' <summary>
''' Start, the file list, the settings and the language menu, through frmMain.
''' </summary>
Public Class MainWindowTests
    Inherits MainWindowTest

    ''' <summary>
    ''' Reads column 1 of every row, the file name, in list order.
    ''' </summary>
    Private Function Rows() As String()
        Return Ui.Run(Function() m_main.lvItems.Items.Cast(Of lvItem).Select(Function(i) i.SubItems(1).Text).ToArray())
    End Function

    <Fact>
    Public Sub Start_ShowsEnglishTextsAndDragTips()
        ' At start the drag tips show in place of the list, there are no jobs, Convert is disabled
        ' and the account button is hidden.
        Ui.Run(Sub()
                   Assert.Equal("Zenvitor Free HEIC Converter", m_main.Text)
                   Assert.Equal("File", m_main.FileToolStripMenuItem.Text)
                   Assert.Equal("Add files...", m_main.OpenFilesToolStripMenuItem.Text)
                   Assert.True(m_main.m_drag_tips.Visible)
                   Assert.False(m_main.lvItems.Visible)
                   Assert.Equal("Jobs: 0", m_main.lblItemsCount.Text)
                   Assert.False(m_main.btnConvert.Enabled)
                   Assert.False(m_main.btnAccount.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub Drop_AddsOnlyHeicFiles()
        Dim heic = Ui.Sample("plain.heic")
        ' IMG.HEIF checks the second extension in upper case; notes.txt must be refused by its
        ' name.
        Dim upper = Ui.Sample("exif.heic", "IMG.HEIF")
        Dim text = Ui.Sample("plain.heic", "notes.txt")

        ' The files are dropped on the drag tips' title while the list is still hidden. The
        ' expected rows follow the drop order, with the refused file left out.
        Ui.Drop(m_main.m_drag_tips.lblTitle, heic, text, upper)
        Ui.WaitFor(Function() m_main.lvItems.Items.Count = 2)
        Assert.Equal({"plain.heic", "IMG.HEIF"}, Rows())
        Ui.Run(Sub()
                   Dim row = CType(m_main.lvItems.Items(0), lvItem)
                   Assert.Equal(heic, row.FileName)
                   ' The size column shows the plain byte count: 1234 bytes reads "1234 B",
                   ' without the grouping used in the Properties dialog.
                   Assert.Equal(New FileInfo(heic).Length & " B", row.SubItems(2).Text)
                   ' A fresh row has ImageIndex 2, where ConvertTests expects 1 after success and
                   ' 0 after failure.
                   Assert.Equal(2, row.ImageIndex)
                   Assert.Equal("Jobs: 2", m_main.lblItemsCount.Text)
                   Assert.True(m_main.lvItems.Visible)
               End Sub)

        ' A drop with nothing to add opens no window and leaves the list as it was.
        Ui.Drop(m_main.lvItems, text)
        ' Half a second gives any window the drop might open time to appear before the check that
        ' frmProcessing is not visible.
        Threading.Thread.Sleep(500)
        Assert.Equal(2, Rows().Length)
        Assert.Null(Ui.Run(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) TypeOf f Is frmProcessing AndAlso f.Visible)))
    End Sub

    <Fact>
    Public Sub RemoveSelected_And_ClearTask()
        Ui.Drop(m_main.lvItems, Ui.Sample("plain.heic", "a.heic"), Ui.Sample("plain.heic", "b.heic"), Ui.Sample("plain.heic", "c.heic"))
        Ui.WaitFor(Function() m_main.lvItems.Items.Count = 3)

        Ui.Run(Sub()
                   ' Rows a and b are selected together, so Remove must delete every selected row
                   ' and leave only c.
                   m_main.lvItems.Items(0).Selected = True
                   m_main.lvItems.Items(1).Selected = True
                   m_main.RemoveToolStripMenuItem.PerformClick()
               End Sub)
        Assert.Equal({"c.heic"}, Rows())
        Assert.Equal("Jobs: 1", Ui.Run(Function() m_main.lblItemsCount.Text))

        Ui.Run(Sub() m_main.ClearTaskToolStripMenuItem.PerformClick())
        ' An empty list must bring the drag tips back.
        Assert.Empty(Rows())
        Assert.True(Ui.Run(Function() m_main.m_drag_tips.Visible))
    End Sub

    <Fact>
    Public Sub LanguageMenu_RetextsAtOnce_AndKeepsTheChoice()
        ' Counts the OnLanguageChanged events, so that one menu click can be required to raise
        ' exactly one.
        Dim changes = 0
        Dim counter As Config.OnLanguageChangedEventHandler = Sub() changes += 1
        AddHandler Config.OnLanguageChanged, counter
        Try
            Ui.Run(Sub()
                       Dim entries = m_main.LanguageToolStripMenuItem.DropDownItems.Cast(Of ToolStripMenuItem).ToList()
                       Assert.Equal({"Chinese", "English"}, entries.Select(Function(e) CType(e.Tag, Zenvitor.CommUtilities.LangInfo).LanguageName))
                       ' The entries are listed Chinese then English. Clicking the first must
                       ' retext the open window at once and move the check mark.
                       entries(0).PerformClick()
                       Assert.Equal("文件", m_main.FileToolStripMenuItem.Text)
                       Assert.Equal("拖拽HEIC文件到这里", m_main.m_drag_tips.lblTitle.Text)
                       Assert.Equal({True, False}, entries.Select(Function(e) e.Checked))
                   End Sub)
            Assert.Equal(1, changes)
            ' Reload drops any unsaved values, so reading Chinese afterwards shows the choice was
            ' saved and not only held in memory.
            Global.HeicConverter.My.MySettings.Default.Reload()
            Assert.Equal("Chinese", Config.AppLanguage)

            ' The switched title is as high as in a window started in Chinese.
            Dim started = Ui.StartMain()
            ' Both heights are read in one call, and the second window is disposed there before
            ' the comparison.
            Dim heights = Ui.Run(Function()
                                     Dim both = {started.m_drag_tips.lblTitle.Height, m_main.m_drag_tips.lblTitle.Height}
                                     started.Dispose()
                                     Return both
                                 End Function)
            Assert.Equal(heights(0), heights(1))
        Finally
            RemoveHandler Config.OnLanguageChanged, counter
            ' Runs even when an assertion fails, so later tests start in English with no counter
            ' attached.
            Config.AppLanguage = "English"
        End Try
    End Sub

    <Fact>
    Public Sub Settings_AreBackAfterANewStart()
        ' A new user: the runner's settings file has never been written.
        Dim local = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        ' Deletes each per-user settings folder one level below a LocalApplicationData folder
        ' whose name starts with this process's name and an underscore.
        For Each settings In Directory.GetDirectories(local).SelectMany(Function(d) Directory.GetDirectories(d, AppDomain.CurrentDomain.FriendlyName & "_*"))
            Directory.Delete(settings, True)
        Next
        Global.HeicConverter.My.MySettings.Default.Reload()
        ' The defaults English, free and 90 must still read back after a change and a Reload.
        Ui.Run(Sub() m_main.checkboxKeepExif.Checked = False)
        Global.HeicConverter.My.MySettings.Default.Reload()
        Assert.Equal({"English", "free", "90"}, {Config.AppLanguage, Config.AppType, CStr(Config.ConvertQuality)})

        Dim folder = Path.Combine(Path.GetTempPath(), "heic-tests-output")
        ' Quality is changed through its control and the output folder through Config; both are
        ' expected to persist.
        Ui.Run(Sub() m_main.nudQuality.Value = 70)
        Config.ConvertOutputFolder = folder
        Global.HeicConverter.My.MySettings.Default.Reload()

        ' A second main window must come up with quality 70, Exif off, the new folder and English
        ' checked.
        Dim restarted = Ui.StartMain()
        Try
            Ui.Run(Sub()
                       Assert.Equal(70D, restarted.nudQuality.Value)
                       Assert.False(restarted.checkboxKeepExif.Checked)
                       Assert.Equal(folder, restarted.txtOutput.Text)
                       Assert.Equal({False, True}, restarted.LanguageToolStripMenuItem.DropDownItems.Cast(Of ToolStripMenuItem).Select(Function(e) e.Checked))
                   End Sub)
        Finally
            ' Puts quality and Keep Exif back through the window, then disposes it.
            Ui.Run(Sub()
                       restarted.nudQuality.Value = 90
                       restarted.checkboxKeepExif.Checked = True
                       restarted.Dispose()
                   End Sub)
        End Try
    End Sub
End Class
