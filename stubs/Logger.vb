' Replacement of Zenvitor.CommUtilities.Logger and Config, the maker's logging: plain text logs in
' the program's local data folder.

Public Class Config
    ''' <summary>
    ''' The library's own log, beside the program's.
    ''' </summary>
    Public Shared ReadOnly Property CommUtilitiesLogFile As String
        Get
            Return Path.Combine(Application.LocalUserAppDataPath, "CommUtilities.log")
        End Get
    End Property
End Class

Public Class Logger
    Private ReadOnly m_file As Func(Of String)

    Private Sub New(file As Func(Of String))
        m_file = file
    End Sub

    ''' <summary>
    ''' The program's log (log.txt in its local data folder).
    ''' </summary>
    Public Shared ReadOnly Log As New Logger(Function() Path.Combine(Application.LocalUserAppDataPath, "log.txt"))

    ''' <summary>
    ''' The library's own log, for the parts that stand in for the maker's servers.
    ''' </summary>
    Friend Shared ReadOnly CommLog As New Logger(Function() Config.CommUtilitiesLogFile)

    ''' <summary>
    ''' Appends the exception with the time.
    ''' </summary>
    Public Sub e(ex As Exception)
        Try
            File.AppendAllText(m_file(), String.Format("{0:yyyy-MM-dd HH:mm:ss} {1}{2}", Now, ex, Environment.NewLine))
        Catch
        End Try
    End Sub
End Class
