' Small always-on-top window that runs one upload of the given ImageInfo and shows its progress
' near the lower right of the primary screen. OnLoad lays out the cancel button and progress bar,
' then creates a ScreenshotUploader, subscribes to its progress and completion events, and starts
' it. On completion, an error is shown in a message box, otherwise the returned URL is opened; in
' both cases the window closes.
Imports Zenvitor.CommUtilities
Imports Zenvitor.CommUtilities.Screenshot

Public Class frmUploadProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Upload details passed to the constructor; used to create the uploader and in the failure
    ''' message.
    ''' </summary>
    Private m_info As ImageInfo = Nothing

    Public Sub New(ImageInfo As ImageInfo)
        InitializeComponent()

        Me.m_info = ImageInfo
        Me.Font = Zenvitor.CommUtilities.Fonts.Font12

        TopMost = True
    End Sub

    Protected Overrides Sub OnLoad(e As System.EventArgs)
        MyBase.OnLoad(e)

        Me.Icon = My.Resources.icon

        Me.Text = Zenvitor.CommUtilities.Lang.Get("UploadToScreenshot", False, False)

        Me.btnCancel.Text = Zenvitor.CommUtilities.Lang.Get("Cancel", False, False)

        Me.btnCancel.Left = Me.ClientSize.Width - Me.btnCancel.Width - Config.MarginWindow
        Me.btnCancel.Top = Config.MarginWindow

        Me.progressBar.Left = Config.MarginWindow
        Me.progressBar.Height = Zenvitor.CommUtilities.DpiHelper.GetScaledValue(20)
        ' The progress bar is centered vertically against the cancel button and fills the width to
        ' its left, less one control margin.
        Me.progressBar.Top = Me.btnCancel.Top + (Me.btnCancel.Height - Me.progressBar.Height) / 2

        Me.progressBar.Width = Me.btnCancel.Left - Me.progressBar.Left - Config.MarginControl

        Me.progressBar.Style = ProgressBarStyle.Continuous

        ' The height is the border overhead plus the button height plus a window margin above and
        ' below.
        Me.Height = (Me.Height - Me.ClientSize.Height) + Me.btnCancel.Height + Config.MarginWindow * 2
        ' The window is aligned to the right and bottom using the working area's width and height.
        Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
        Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height

        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size

        Dim ssu As New Zenvitor.CommUtilities.Screenshot.ScreenshotUploader(m_info)

        AddHandler ssu.OnUploadProgressChanged, Sub(ss As ScreenshotUploader, ee As ScreenshotUploadProgressChangedEventArgs)
                                                    ' The reported percentage is assigned directly to
                                                    ' the bar's Value.
                                                    Me.progressBar.Value = ee.ProgressPercentage
                                                End Sub

        AddHandler ssu.OnUploadFileCompleted, Sub(ss As ScreenshotUploader, ee As ScreenshotUploadCompletedEventArgs)
                                                  If ee.Error IsNot Nothing Then
                                                      ' The message has three lines: the localized failure
                                                      ' text, the file name and the error details.
                                                      MsgBox(String.Format("{1}{0}{2}{0}{3}", vbCrLf, Lang.Get("UploadUploadFailed", False, False), Me.m_info.FileName, ee.Error.ToString), MsgBoxStyle.Critical, Config.AppInfo.Name)
                                                  Else
                                                      Utils.OpenFile(ee.Url)
                                                  End If
                                                  Me.Close()

                                              End Sub
        ssu.StartUpload()
        ' Cancel asks the uploader to stop and closes the window without waiting for the
        ' completion event.
        AddHandler Me.btnCancel.Click, Sub()
                                           ssu.CancelUpload()
                                           Me.Close()
                                       End Sub
    End Sub

End Class
