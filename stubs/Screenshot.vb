' Replacement of Zenvitor.CommUtilities.Screenshot, which uploaded to the maker's sharing site: here
' the file is copied in chunks into a local Upload folder and its address is that copy's file URL.
Imports System.Threading

Namespace Screenshot

    Public Class ImageInfo
        Public Property FileName As String
        Public Property Language As String
        Public Property Password As String
        Public Property Title As String
    End Class

    Public Class ScreenshotUploadProgressChangedEventArgs
        Inherits EventArgs
        Public Property ProgressPercentage As Integer
    End Class

    Public Class ScreenshotUploadCompletedEventArgs
        Inherits EventArgs
        Public Property [Error] As Exception
        Public Property Url As String
    End Class

    Public Class ScreenshotUploader
        Private Const ChunkSize As Integer = 64 * 1024
        Private ReadOnly m_info As ImageInfo
        Private m_cancelled As Boolean = False

        Public Event OnUploadProgressChanged(sender As ScreenshotUploader, e As ScreenshotUploadProgressChangedEventArgs)
        Public Event OnUploadFileCompleted(sender As ScreenshotUploader, e As ScreenshotUploadCompletedEventArgs)

        Public Sub New(info As ImageInfo)
            m_info = info
        End Sub

        ''' <summary>
        ''' Starts the upload in the background; its events arrive on the thread that called this.
        ''' </summary>
        Public Sub StartUpload()
            Dim context = If(SynchronizationContext.Current, New SynchronizationContext())
            Dim worker = New Thread(Sub() Upload(context)) With {.IsBackground = True}
            worker.Start()
        End Sub

        ''' <summary>
        ''' Stops the upload; no event follows.
        ''' </summary>
        Public Sub CancelUpload()
            m_cancelled = True
        End Sub

        Private Sub Upload(context As SynchronizationContext)
            Dim result = New ScreenshotUploadCompletedEventArgs()
            Try
                Dim folder = Path.Combine(Application.LocalUserAppDataPath, "Upload", System.Guid.NewGuid().ToString("N"))
                Utils.CreateDirectory(folder)
                Dim target = Path.Combine(folder, Path.GetFileName(m_info.FileName))
                File.WriteAllLines(Path.Combine(folder, "info.txt"), {"Title=" & m_info.Title, "Language=" & m_info.Language, "Private=" & (m_info.Password <> "")})
                Using source = File.OpenRead(m_info.FileName), copy = File.Create(target)
                    Dim buffer(ChunkSize - 1) As Byte
                    Dim read = source.Read(buffer, 0, ChunkSize)
                    While read > 0
                        If m_cancelled Then Exit While
                        copy.Write(buffer, 0, read)
                        Dim percent = CInt(copy.Length * 100 \ Math.Max(source.Length, 1))
                        context.Post(Sub() RaiseEvent OnUploadProgressChanged(Me, New ScreenshotUploadProgressChangedEventArgs With {.ProgressPercentage = percent}), Nothing)
                        read = source.Read(buffer, 0, ChunkSize)
                    End While
                End Using
                If m_cancelled Then
                    Utils.DeleteDirectory(folder)
                    Return
                End If
                result.Url = New Uri(target).AbsoluteUri
            Catch ex As Exception
                Logger.CommLog.e(ex)
                result.Error = ex
            End Try
            context.Post(Sub() RaiseEvent OnUploadFileCompleted(Me, result), Nothing)
        End Sub
    End Class

End Namespace
