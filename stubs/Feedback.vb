' Replacement of Zenvitor.CommUtilities.Feedback, which sent feedback to the maker's server: here the
' message and the attached logs are stored in a local Feedback folder.

Public Class Feedback
    Private Shared m_logs As New List(Of String)

    ''' <summary>
    ''' Attaches a log file to the next feedback; removeAfterSubmit deletes it once stored.
    ''' </summary>
    Public Shared Sub AddLogFile(file As String, removeAfterSubmit As Boolean)
        m_logs.Add(If(removeAfterSubmit, "*", "") & file)
    End Sub

    ''' <summary>
    ''' Asks for the message in a small window; Send stores it with the attached logs, and an
    ''' empty message stores nothing.
    ''' </summary>
    Public Shared Sub SubmitFeedback()
        Dim logs = m_logs
        m_logs = New List(Of String)
        Dim window = New Form() With {.Text = Lang.GetComm("Feedback"), .Size = New Size(420, 300), .StartPosition = FormStartPosition.CenterScreen}
        Dim message = New TextBox() With {.Multiline = True, .Dock = DockStyle.Fill}
        Dim send = New Button() With {.Text = Lang.GetComm("Send"), .Dock = DockStyle.Bottom}
        AddHandler send.Click, Sub()
                                   If message.Text.Trim() <> "" Then Store(message.Text, logs)
                                   window.Close()
                               End Sub
        window.Controls.Add(message)
        window.Controls.Add(send)
        window.Show()
    End Sub

    Private Shared Sub Store(message As String, logs As List(Of String))
        Try
            Dim folder = Path.Combine(Application.LocalUserAppDataPath, "Feedback", Now.ToString("yyyyMMdd-HHmmss-fff"))
            Utils.WriteFile(Path.Combine(folder, "message.txt"), message)
            For Each log In logs
                Dim file = log.TrimStart("*"c)
                If Not IO.File.Exists(file) Then Continue For
                IO.File.Copy(file, Path.Combine(folder, Path.GetFileName(file)))
                If log.StartsWith("*") Then IO.File.Delete(file)
            Next
        Catch ex As Exception
            Logger.CommLog.e(ex)
        End Try
    End Sub
End Class
