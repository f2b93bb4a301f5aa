Imports System.Net

''' <summary>
''' The Help menu: support page, feedback, update check and About.
''' </summary>
Public Class HelpMenuTests
    Inherits MainWindowTest

    <Fact>
    Public Sub Support_And_About_ShowTheProductPages()
        Ui.Run(Sub() m_main.TechnicialSupportToolStripMenuItem.PerformClick())
        Assert.Equal("https://www.zenvitor.example/support/", Ui.Opened())

        Ui.Post(Sub() m_main.AboutToolStripMenuItem.PerformClick())
        Dim about = CType(Ui.OpenForm("frmAbout"), frmAbout)
        Ui.Run(Sub()
                   Assert.Equal("Zenvitor Free HEIC Converter", about.lblName.Text)
                   Assert.Equal("Version: " & Config.AppVersion, about.lblVersion.Text)
                   ' LinkLabel offers no public way to raise a click, so its protected
                   ' OnLinkClicked is invoked by reflection with a link of Nothing.
                   about.lnkProduct.GetType().GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(about.lnkProduct, {New LinkLabelLinkClickedEventArgs(Nothing)})
                   about.btnClose.PerformClick()
               End Sub)
        ' The product page is the address that the link click opened.
        Assert.Equal("https://www.zenvitor.example/heic-converter/", Ui.Opened())
    End Sub

    <Fact>
    Public Sub Feedback_StoresTheMessageWithBothLogs()
        Dim root = Path.Combine(Application.LocalUserAppDataPath, "Feedback")
        ' Feedback folders are counted before and after, so the check still holds when earlier
        ' runs have left entries there.
        Dim before = If(Directory.Exists(root), Directory.GetDirectories(root).Length, 0)
        ' Appending nothing creates either log file if it is missing and changes neither, so both
        ' can be expected among the stored copies.
        File.AppendAllText(Config.LogFile, "")
        File.AppendAllText(Zenvitor.CommUtilities.Config.CommUtilitiesLogFile, "")

        ' An empty message sends nothing.
        Ui.Run(Sub() m_main.FeedbackToolStripMenuItem.PerformClick())
        ' The feedback window is a plain Form; Single fails the test unless it holds exactly one
        ' Button, and later exactly one TextBox.
        Dim window = Ui.OpenForm("Form")
        Ui.Run(Sub() window.Controls.OfType(Of Button).Single().PerformClick())
        ' Sending an empty box must add no new folder.
        Assert.Equal(before, If(Directory.Exists(root), Directory.GetDirectories(root).Length, 0))

        Ui.Run(Sub() m_main.FeedbackToolStripMenuItem.PerformClick())
        window = Ui.OpenForm("Form")
        Ui.Run(Sub()
                   window.Controls.OfType(Of TextBox).Single().Text = "The colours look right."
                   window.Controls.OfType(Of Button).Single().PerformClick()
               End Sub)
        ' The entry checked is the folder whose name sorts last.
        Dim stored = Directory.GetDirectories(root).OrderBy(Function(d) d).Last()
        Assert.Equal("The colours look right.", File.ReadAllText(Path.Combine(stored, "message.txt")))
        Assert.True(File.Exists(Path.Combine(stored, "log.txt")))
        Assert.True(File.Exists(Path.Combine(stored, "CommUtilities.log")))
    End Sub

    <Fact>
    Public Sub CheckForUpdates_AnswersFromTheConfiguredAddress()
        ' Lets the silent check of the window's start fail first, with no server yet.
        Ui.Run(Sub() Application.DoEvents())
        ' One second is the margin given for that failed check to finish before anything answers
        ' on port 8461.
        Threading.Thread.Sleep(1000)
        Using server = New HttpListener()
            ' The test relies on the configured update address pointing at this localhost port.
            server.Prefixes.Add("http://localhost:8461/")
            server.Start()
            ' Only one request is accepted, and it is answered with 9.9.9.
            server.BeginGetContext(Sub(result)
                                       Dim context = server.EndGetContext(result)
                                       Dim body = System.Text.Encoding.ASCII.GetBytes("9.9.9")
                                       context.Response.OutputStream.Write(body, 0, body.Length)
                                       context.Response.Close()
                                   End Sub, Nothing)
            Ui.Post(Sub() m_main.CheckForUpdatesToolStripMenuItem.PerformClick())
            ' 9.9.9 must be above the program's version, so the answer is the newer-version
            ' message.
            Assert.Equal("Version 9.9.9 is available.", Ui.AnswerMessageBox())
        End Using

        ' Once Using has closed the listener, nothing answers, so the same menu item must report
        ' that it can't check.
        Ui.Post(Sub() m_main.CheckForUpdatesToolStripMenuItem.PerformClick())
        Assert.Equal("Can't check for updates now.", Ui.AnswerMessageBox())
    End Sub
End Class
