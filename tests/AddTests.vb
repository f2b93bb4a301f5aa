''' <summary>
''' Add files and Add a folder, through the program's dialogs.
''' </summary>
Public Class AddTests
    Inherits MainWindowTest

    ''' <summary>
    ''' Answers the open dialog: optionally types a file name, then presses its accept button.
    ''' </summary>
    Private Shared Sub Accept(accept_text As String, Optional fileName As String = Nothing)
        ' The dialog is taken as the last visible open form that is neither frmMain nor
        ' frmProcessing, so neither of those two is ever answered by mistake.
        Dim dialog = Ui.WaitFor(Function() Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso Not TypeOf f Is frmMain AndAlso Not TypeOf f Is frmProcessing))
        Ui.Run(Sub()
                   ' Gathers every control of the dialog breadth-first, because the name box and
                   ' the buttons may sit nested inside containers at any depth.
                   Dim controls = New List(Of Control)
                   Dim pending = New Queue(Of Control)({dialog})
                   While pending.Count > 0
                       Dim c = pending.Dequeue()
                       controls.Add(c)
                       For Each child As Control In c.Controls
                           pending.Enqueue(child)
                       Next
                   End While
                   ' The name box is the first ComboBox whose style is DropDown, which is
                   ' editable; First throws and fails the test if there is none.
                   If fileName IsNot Nothing Then controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                   ' Ampersands are removed first, so a caption with a mnemonic such as "&Open"
                   ' still equals "Open"; First throws if no button matches.
                   controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = accept_text).PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub AddFiles_AddsTheChosenFile()
        Dim file = Ui.Sample("plain.heic")
        ' The menu click brings up the open dialog, and Accept answers it by typing the sample's
        ' full path.
        Ui.Post(Sub() m_main.OpenFilesToolStripMenuItem.PerformClick())
        Accept("Open", file)
        ' The checks run only once the list holds exactly one row: its FileName must be the typed
        ' path and the counter must read "Jobs: 1".
        Ui.WaitFor(Function() m_main.lvItems.Items.Count = 1)
        Assert.Equal(file, Ui.Run(Function() CType(m_main.lvItems.Items(0), lvItem).FileName))
        Assert.Equal("Jobs: 1", Ui.Run(Function() m_main.lblItemsCount.Text))
    End Sub

    <Fact>
    Public Sub OpenFolder_AddsTheHeicFilesBelowIt_OrSaysThereAreNone()
        ' top is the folder that holds top.heic; the next lines build a sub-folder beside it.
        Dim top = Path.GetDirectoryName(Ui.Sample("plain.heic", "top.heic"))
        Dim inner = Directory.CreateDirectory(Path.Combine(top, "inner")).FullName
        ' The upper-case DEEP.HEIC, one level down, checks two things: that sub-folders are
        ' searched and that the extension match ignores case. notes.txt must be left out.
        File.Copy(Path.Combine(top, "top.heic"), Path.Combine(inner, "DEEP.HEIC"))
        File.WriteAllText(Path.Combine(inner, "notes.txt"), "")

        ' The test relies on the folder dialog opening at Config.ConvertSelectedFolder, so that
        ' pressing OK picks top.
        Config.ConvertSelectedFolder = top
        Ui.Post(Sub() m_main.OpenDirectoryToolStripMenuItem.PerformClick())
        Accept("OK")
        Ui.WaitFor(Function() m_main.lvItems.Items.Count = 2)
        ' The names are sorted before comparing, because the order in which found files are added
        ' is not part of the check.
        Assert.Equal({"DEEP.HEIC", "top.heic"}, Ui.Run(Function() m_main.lvItems.Items.Cast(Of lvItem).Select(Function(i) i.SubItems(1).Text).OrderBy(Function(n) n).ToArray()))

        ' A new empty sub-folder holds no HEIC file, so the same steps must end in the message and
        ' add no rows.
        Config.ConvertSelectedFolder = Directory.CreateDirectory(Path.Combine(top, "empty")).FullName
        Ui.Post(Sub() m_main.OpenDirectoryToolStripMenuItem.PerformClick())
        Accept("OK")
        Assert.Equal("No HEIC files were found.", Ui.AnswerMessageBox())
    End Sub
End Class
