''' <summary>
''' Runs a copy of the program as its own process: Exit, and the /langmerge start.
''' </summary>
Public Class ProcessTests
    ''' <summary>
    ''' This is a fresh folder that stands in as the program's home and temp directory for each test
    ''' instance.
    ''' </summary>
    Private ReadOnly m_home As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "heic-tests", Guid.NewGuid().ToString("N"))).FullName
    Private ReadOnly m_app As String = Path.Combine(m_home, "app")

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(m_app, "Lang", "keys"))
        ' Contains("HeicConverter.exe") also matches HeicConverter.exe.config, so the config copy
        ' that the langmerge test edits comes along with the binaries.
        For Each file In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory).Where(Function(f) f.EndsWith(".dll") OrElse f.Contains("HeicConverter.exe"))
            IO.File.Copy(file, Path.Combine(m_app, Path.GetFileName(file)))
        Next
    End Sub

    Private Function Start(program As String, arguments As String) As Process
        Dim info = New ProcessStartInfo(program, arguments) With {.UseShellExecute = False}
        ' HOME and TMPDIR both point at the test folder. On Mono, TMPDIR decides the temp path, so
        ' the program's HeicConverter temp folder lands under m_home.
        info.EnvironmentVariables("HOME") = m_home
        info.EnvironmentVariables("TMPDIR") = m_home
        Return Process.Start(info)
    End Function

    <Fact>
    Public Sub Exit_EndsTheProcess_AndDeletesTheTempFolder()
        ' This creates the temp folder in advance, so the test can check that Exit removes it.
        Directory.CreateDirectory(Path.Combine(m_home, "HeicConverter"))
        Dim program = Start("mono", Path.Combine(m_app, "HeicConverter.exe"))
        ' With --sync, xdotool waits until a window with this title exists. The 30-second wait
        ' therefore holds the test until the program's window is on screen.
        Dim window = Start("xdotool", "search --sync --name ""Zenvitor Free HEIC Converter"" getwindowgeometry --shell")
        window.WaitForExit(30000)

        ' File menu, then its last item.
        Threading.Thread.Sleep(1000)
        ' The eval sets X and Y to the window's top-left corner. The click at an offset of 20 by
        ' 12 lands on the File menu, and Up then moves to its bottom item.
        Start("sh", "-c ""eval $(xdotool search --name 'Zenvitor Free' getwindowgeometry --shell); xdotool mousemove $((X+20)) $((Y+12)) click 1 sleep 1 key Up sleep 0.5 key Return""").WaitForExit()
        Assert.True(program.WaitForExit(20000))
        Assert.False(Directory.Exists(Path.Combine(m_home, "HeicConverter")))
    End Sub

    <Fact>
    Public Sub LangMerge_MergesTheThreeFoldersByKeys_AndEnds()
        Dim sources = {"mirror", "converter", "capture"}.Select(Function(name) Directory.CreateDirectory(Path.Combine(m_home, name)).FullName).ToArray()
        For i = 0 To 2
            File.WriteAllText(Path.Combine(sources(i), "English.xml"), "<?xml version=""1.0""?>" & vbLf & "<Zenvitor language=""English"">" & vbLf &
                              String.Format("<Item name=""ok"">OK {0}...</Item>{1}<Item name=""video_format"">Format {0}</Item><!-- note -->{1}<Item name=""old"">Renamed {0}</Item>{1}", i, vbLf) & "</Zenvitor>")
            File.WriteAllText(Path.Combine(sources(i), "Slovenian.xml"), "")
        Next
        Dim keys = Path.Combine(m_app, "Lang", "keys")
        File.WriteAllLines(Path.Combine(keys, "mirror.txt"), {"ok"})
        File.WriteAllLines(Path.Combine(keys, "converter.txt"), {"video_format"})
        ' The "old=NewName" form makes the merge rename the key. Capture's "Renamed 2" is expected
        ' under NewName.
        File.WriteAllLines(Path.Combine(keys, "capture.txt"), {"old=NewName"})
        File.WriteAllText(Path.Combine(keys, "translate.xml"), "<Item name=""Extra"">Extra</Item>")
        Dim config = Path.Combine(m_app, "HeicConverter.exe.config")
        Dim settings = File.ReadAllText(config)
        For i = 0 To 2
            Dim key = String.Format("key=""LangMerge{0}Dir"" value=""", {"Mirror", "Converter", "Capture"}(i))
            ' This fills only the empty value="" entries. If the config lacks them, Replace leaves
            ' the settings unchanged.
            settings = settings.Replace(key & """", key & sources(i) & """")
        Next
        File.WriteAllText(config, settings)

        Dim program = Start("mono", Path.Combine(m_app, "HeicConverter.exe") & " /langmerge")
        Assert.True(program.WaitForExit(30000))
        Dim merged = File.ReadAllText(Path.Combine(m_app, "Lang", "English.xml"))
        ' The source files use LF line endings, but the merged file is expected to use
        ' Environment.NewLine.
        Assert.StartsWith("<?xml version=""1.0""?>" & Environment.NewLine & "<Zenvitor language=""English"">", merged)
        For Each line In {"<Item name=""Ok"">OK 0</Item>", "<Item name=""VideoFormat"">Format 1</Item>", "<Item name=""NewName"">Renamed 2</Item>", "<Item name=""Extra"">Extra</Item>"}
            ' Each merged item is expected on its own line, indented by one tab.
            Assert.Contains(vbTab & line & Environment.NewLine, merged)
        Next
        Assert.EndsWith("</Zenvitor>" & Environment.NewLine, merged)
        ' The Slovenian.xml sources are empty, so no Slovenian file may appear in the output.
        Assert.False(File.Exists(Path.Combine(m_app, "Lang", "Slovenian.xml")))
    End Sub
End Class
