' Replacement of Zenvitor.CommUtilities.Utils, the maker's helper module: only the members the
' program calls, doing the real work on this machine.
Imports System.Text.RegularExpressions
Imports System.Threading

Public Class Utils

    ''' <summary>
    ''' Opens a file, folder or address with the desktop's opener (xdg-open outside Windows).
    ''' </summary>
    Public Shared Sub OpenFile(file As String)
        Try
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                Process.Start(New ProcessStartInfo("xdg-open", """" & file & """") With {.UseShellExecute = False})
            Else
                Process.Start(file)
            End If
        Catch ex As Exception
            Logger.Log.e(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the folder that holds the file; Windows Explorer also selects it.
    ''' </summary>
    Public Shared Sub OpenFolderAndSelectFile(file As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            OpenFile(Path.GetDirectoryName(file))
        Else
            Process.Start("explorer.exe", "/select,""" & file & """")
        End If
    End Sub

    ''' <summary>
    ''' First match of the pattern in the text, or "" when there is none.
    ''' </summary>
    Public Shared Function RegexGet(text As String, pattern As String, ignoreCase As Boolean) As String
        Dim options = If(ignoreCase, RegexOptions.IgnoreCase, RegexOptions.None)
        Return Regex.Match(text, pattern, options).Value
    End Function

    Public Shared Sub WriteFile(file As String, content As String)
        CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, content, Text.Encoding.UTF8)
    End Sub

    Public Shared Sub CreateDirectory(dir As String)
        If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
    End Sub

    Public Shared Sub DeleteDirectory(dir As String)
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
    End Sub

    Public Shared Function InArray(value As Object, array As IEnumerable) As Boolean
        For Each item In array
            If Object.Equals(item, value) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Top-left corner that centres a window of the given size in the rectangle.
    ''' </summary>
    Public Shared Function GetCenterLocationInRectangle(size As Size, rect As Rectangle) As Point
        Return New Point(rect.Left + (rect.Width - size.Width) \ 2, rect.Top + (rect.Height - size.Height) \ 2)
    End Function

    ''' <summary>
    ''' Files below the folder, sub-folders included, whose names fit one of the patterns
    ''' ("*.heic;*.heif", case ignored). callback gets each folder before it is searched; the
    ''' search stops once the token is cancelled.
    ''' </summary>
    Public Shared Function GetAllFiles(folder As String, pattern As String, cancel As CancellationTokenSource, callback As Action(Of String)) As List(Of String)
        Dim result = New List(Of String)
        Dim patterns = pattern.ToLower().Split(";"c)
        Dim pending = New Stack(Of String)
        pending.Push(folder)
        While pending.Count > 0 AndAlso Not (cancel IsNot Nothing AndAlso cancel.IsCancellationRequested)
            Dim dir = pending.Pop()
            If callback IsNot Nothing Then callback(dir)
            Try
                For Each file In Directory.GetFiles(dir)
                    Dim name = Path.GetFileName(file).ToLower()
                    If patterns.Any(Function(p) name Like p.Trim()) Then result.Add(file)
                Next
                For Each subdir In Directory.GetDirectories(dir).Reverse()
                    pending.Push(subdir)
                Next
            Catch ex As UnauthorizedAccessException
                Logger.Log.e(ex)
            End Try
        End While
        Return result
    End Function
End Class
