' Replacement of Zenvitor.CommUtilities.Updater, which asked the maker's update server: here the
' latest version is read as plain text from the address "UpdateUrl" in the program's .exe.config,
' which points at this machine.
Imports System.Configuration
Imports System.Net
Imports System.Threading

Public Class Updater

    ''' <summary>
    ''' Checks on request and always answers: newer version, up to date, or can't check.
    ''' </summary>
    Public Shared Sub Check()
        Dim latest = GetLatestVersion()
        If latest Is Nothing Then
            MsgBox(Lang.GetComm("UpdateCheckFailed"), MsgBoxStyle.Exclamation)
        ElseIf latest > New Version(CommInfo.AppInfo.Version) Then
            MsgBox(String.Format(Lang.GetComm("UpdateNewVersion"), latest), MsgBoxStyle.Information)
        Else
            MsgBox(Lang.GetComm("UpdateLatest"), MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Checks in the background and speaks only of a newer version, on the calling thread.
    ''' </summary>
    Public Shared Sub CheckSilent()
        Dim context = If(SynchronizationContext.Current, New SynchronizationContext())
        Dim current = New Version(CommInfo.AppInfo.Version)
        Dim worker = New Thread(Sub()
                                    Dim latest = GetLatestVersion()
                                    If latest IsNot Nothing AndAlso latest > current Then
                                        context.Post(Sub() MsgBox(String.Format(Lang.GetComm("UpdateNewVersion"), latest), MsgBoxStyle.Information), Nothing)
                                    End If
                                End Sub) With {.IsBackground = True}
        worker.Start()
    End Sub

    Private Shared Function GetLatestVersion() As Version
        Try
            Dim request = WebRequest.Create(ConfigurationManager.AppSettings("UpdateUrl"))
            request.Timeout = 5000
            Using response = request.GetResponse(), reader = New StreamReader(response.GetResponseStream())
                Return New Version(reader.ReadToEnd().Trim())
            End Using
        Catch ex As Exception
            Logger.CommLog.e(ex)
            Return Nothing
        End Try
    End Function
End Class
