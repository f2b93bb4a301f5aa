Imports Zenvitor.CommUtilities.Native.Passport

''' <summary>
''' The pro type: account and message buttons, the limits window and the watermark.
''' </summary>
Public Class ProTypeTests
    Inherits MainWindowTest

    ''' <summary>
    ''' Each test instance gets its own output folder, so files converted by one test never
    ''' overwrite those of another.
    ''' </summary>
    Private ReadOnly m_output As String = Path.Combine(Path.GetTempPath(), "heic-tests", Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' "pro" is the program type passed on to Ui.ShowMain, so the main window opens as the pro
        ' edition.
        MyBase.New("pro")
        Config.ConvertOutputFolder = m_output
    End Sub

    Public Overrides Sub Dispose()
        ' Passport.Instance is shared across tests, so activation is turned off again here, or the
        ' next test would start activated.
        Passport.Instance.IsActive = False
        Ui.Run(Sub()
                   ' The matches are copied with ToList first, because disposing a form removes it
                   ' from Application.OpenForms while the loop runs.
                   For Each window In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Owner Is m_main OrElse f.Text = "Limits").ToList()
                       window.Dispose()
                   Next
               End Sub)
        MyBase.Dispose()
    End Sub

    <Fact>
    Public Sub AccountAndMessageButtons_ShowTheirImagesAndWindows()
        Ui.Run(Sub()
                   Assert.Equal("Zenvitor HEIC Converter Pro", m_main.Text)
                   Assert.True(m_main.btnAccount.Visible)
                   Assert.Equal(New Size(18, 18), m_main.btnAccount.ImageMouseHover.Size)
                   Assert.Equal(New Size(20, 20), m_main.btnMessage.ImageMouseDown.Size)
                   Assert.NotEqual(CType(m_main.btnAccount.ImageNormal, Bitmap).GetPixel(0, 0), CType(m_main.btnAccount.ImageMouseHover, Bitmap).GetPixel(0, 0))
                   ' OnMouseEnter is protected, so it is called through reflection to make the
                   ' button react as if the pointer had moved over it.
                   m_main.btnAccount.GetType().GetMethod("OnMouseEnter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m_main.btnAccount, {EventArgs.Empty})
                   Assert.Same(m_main.btnAccount.ImageMouseHover, m_main.btnAccount.Image)

                   m_main.btnAccount.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m_main.btnAccount, {EventArgs.Empty})
                   m_main.btnMessage.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m_main.btnMessage, {EventArgs.Empty})
                   ' Only windows owned by the main window are collected, so the Account and
                   ' Purchase titles must come from these two clicks.
                   Dim titles = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Owner Is m_main).Select(Function(f) f.Text).ToList()
                   Assert.Contains("Account", titles)
                   Assert.Contains("Purchase", titles)
               End Sub)
    End Sub

    <Fact>
    Public Sub Unactivated_SeesTheLimitsFirst_AndGetsAWatermark()
        Dim source = Ui.Sample("plain.heic")
        Ui.Drop(m_main.lvItems, source)
        Ui.WaitFor(Function() m_main.lvItems.Items.Count = 1)

        ' Post is used because the click opens a modal window, and Run would block the test thread
        ' until that window closed.
        Ui.Post(Sub() m_main.btnConvert.PerformClick())
        Dim limits = Ui.OpenForm("Form")
        Assert.Contains("Convert without a watermark", Ui.Run(Function() limits.Controls(0).Text))
        ' The output file is read only once the message box has appeared and been closed.
        Ui.AnswerMessageBox()
        Dim marked = File.ReadAllBytes(Path.Combine(m_output, "plain.jpg"))

        ' Activated: no limits window and no mark.
        Passport.Instance.IsActive = True
        Ui.Post(Sub() m_main.btnConvert.PerformClick())
        Ui.AnswerMessageBox()
        Dim clean = File.ReadAllBytes(Path.Combine(m_output, "plain.jpg"))
        Dim plain As String = Nothing
        ' This is a reference conversion that bypasses the main window. The converted file's path
        ' comes back through plain.
        Assert.True(HeicHelper.ConvertHeicToJpeg(source, Path.GetTempPath(), plain))
        ' The activated output must match the direct conversion byte for byte and differ from the
        ' watermarked file.
        Assert.Equal(File.ReadAllBytes(plain), clean)
        Assert.NotEqual(clean, marked)
    End Sub
End Class
