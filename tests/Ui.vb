Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's windows on one message-loop thread, as the program does, and answers its
''' modal windows from the test thread. Desktop openings go to a recording xdg-open.
''' </summary>
Public NotInheritable Class Ui
    Private Shared ReadOnly m_opened As String = Path.Combine(Path.GetTempPath(), "heic-tests-opened.txt")
    Private Shared ReadOnly m_anchor As Control = Start()

    Private Shared Function Start() As Control
        ' xdg-open found first on PATH writes what it is asked to open.
        Dim bin = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "heic-tests-bin")).FullName
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> " & m_opened & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(bin, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))

        Dim anchor As Control = Nothing
        Dim ready = New ManualResetEventSlim()
        Dim loop_thread = New Thread(Sub()
                                         AddHandler Application.ThreadException, Sub(sender, e) Console.Error.WriteLine(e.Exception)
                                         anchor = New Control()
                                         anchor.CreateControl()
                                         ready.Set()
                                         Application.Run()
                                     End Sub) With {.IsBackground = True}
        loop_thread.SetApartmentState(ApartmentState.STA)
        loop_thread.Start()
        ready.Wait()
        Return anchor
    End Function

    Public Shared Function Run(Of T)(work As Func(Of T)) As T
        Return CType(m_anchor.Invoke(work), T)
    End Function

    Public Shared Sub Run(work As Action)
        m_anchor.Invoke(work)
    End Sub

    ''' <summary>
    ''' Starts work that opens a modal window and returns at once.
    ''' </summary>
    Public Shared Sub Post(work As Action)
        m_anchor.BeginInvoke(work)
    End Sub

    Public Shared Function WaitFor(Of T)(probe As Func(Of T), Optional seconds As Integer = 30) As T
        Dim deadline = Now.AddSeconds(seconds)
        Do
            Dim result = Run(probe)
            If result IsNot Nothing AndAlso Not result.Equals(False) AndAlso Not result.Equals("") Then Return result
            If Now > deadline Then Throw New TimeoutException()
            Thread.Sleep(50)
        Loop
    End Function

    ''' <summary>
    ''' The visible window of that class, once it is open.
    ''' </summary>
    Public Shared Function OpenForm(typeName As String) As Form
        Return WaitFor(Function() Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.GetType().Name = typeName AndAlso f.Visible))
    End Function

    ''' <summary>
    ''' Closes the next message box and gives its text.
    ''' </summary>
    Public Shared Function AnswerMessageBox() As String
        Dim box = OpenForm("MessageBoxForm")
        Return Run(Function()
                       Dim text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                       box.Close()
                       Return CStr(text)
                   End Function)
    End Function

    ''' <summary>
    ''' Opens a new main window, as the program starts it, in English and of the given type.
    ''' </summary>
    Public Shared Function ShowMain(Optional type As String = "free") As frmMain
        Config.AppLanguage = "English"
        Config.AppType = type
        Return StartMain()
    End Function

    ''' <summary>
    ''' Opens a new main window, as the program starts it, with the settings as they are stored.
    ''' </summary>
    Public Shared Function StartMain() As frmMain
        Return Run(Function()
                       Dim main = New frmMain()
                       main.Show()
                       Return main
                   End Function)
    End Function

    ''' <summary>
    ''' What the desktop was asked to open since the last call.
    ''' </summary>
    Public Shared Function Opened() As String
        Thread.Sleep(300)
        If Not File.Exists(m_opened) Then Return ""
        Dim text = File.ReadAllText(m_opened).Trim()
        File.Delete(m_opened)
        Return text
    End Function

    ''' <summary>
    ''' A copy of a sample file in a new folder, under the given name.
    ''' </summary>
    Public Shared Function Sample(name As String, Optional target As String = Nothing) As String
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "heic-tests", Guid.NewGuid().ToString("N"))).FullName
        Dim file = Path.Combine(folder, If(target, name))
        IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", name), file)
        Return file
    End Function

    ''' <summary>
    ''' Drops the files on the control as the desktop would.
    ''' </summary>
    Public Shared Sub Drop(target As Control, ParamArray files As String())
        Dim args = New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        Post(Sub() GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {args}))
    End Sub
End Class

''' <summary>
''' A main window opened, as the program starts it, for each test and disposed after it (closing it
''' would end the process).
''' </summary>
Public MustInherit Class MainWindowTest
    Implements IDisposable

    Protected ReadOnly m_main As frmMain

    Protected Sub New(Optional type As String = "free")
        m_main = Ui.ShowMain(type)
        Ui.Opened()
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub() m_main.Dispose())
    End Sub
End Class
