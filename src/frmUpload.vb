' Dialog that gathers a description, a public or private choice and a password for one image file,
' then hands them to the upload progress window and closes itself. The constructor stores the file
' name and either shows the supplied thumbnail or shows a loading image while a background worker
' builds a thumbnail and sends it back to the UI thread. OnLoad sets the localized texts, wires
' the placeholder and checkbox handlers, and lays out the controls from top to bottom before
' fixing the window size. StartUpload checks the password, builds an ImageInfo and opens
' frmUploadProcess.
Imports Zenvitor.CommUtilities
Imports Zenvitor.CommUtilities.Screenshot
Imports System.ComponentModel

Public Class frmUpload
    Inherits System.Windows.Forms.Form

#Region "Members"

    ''' <summary>
    ''' Path of the file to upload; set at the end of the constructor and read only by StartUpload.
    ''' </summary>
    Private m_filename As String = String.Empty

#End Region

#Region "Specific Code"

    Public Sub New(FileName As String, ThumbnailImage As Image)
        InitializeComponent()

        Me.Font = Fonts.Font12

        ' The base size is scaled for DPI, but OnLoad later recomputes both width and height from
        ' the control layout.
        Me.Size = DpiHelper.GetScaledSize(New Size(600, 220))
        Me.Icon = My.Resources.icon

        Me.ShowInTaskbar = False

        Me.btnUpload.Focus()
        Me.AcceptButton = Me.btnUpload

        ' A supplied thumbnail is zoomed to fit; otherwise a centered loading image stays until
        ' the worker replaces it.
        If ThumbnailImage IsNot Nothing Then
            Me.picThumb.Image = ThumbnailImage
            Me.picThumb.SizeMode = PictureBoxSizeMode.Zoom
            Me.picThumb.BorderStyle = BorderStyle.None
        Else
            Me.picThumb.SizeMode = PictureBoxSizeMode.CenterImage

            Me.picThumb.Image = My.Resources.loading
            Dim bw As New BackgroundWorker
            AddHandler bw.DoWork,
                Sub()
                    Dim image As Image = HeicHelper.GetHeicThumbnail(FileName)

                    ' This runs on the worker thread, so the PictureBox is only updated through
                    ' Invoke on the UI thread.
                    Me.Invoke(New Action(Sub()
                                             Me.picThumb.Image = image
                                         End Sub))
                End Sub
            ' Started once the window has a handle, since the worker's Invoke needs one.
            AddHandler Me.HandleCreated, Sub() bw.RunWorkerAsync()
        End If


        m_filename = FileName
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        Me.Text = Lang.Get("UploadToScreenshot", False, False)

        Me.checkboxPublic.Text = Lang.Get("Public", False, False)
        Me.btnUpload.Text = Lang.Get("ButtonUpload", False, False)
        Me.lblPassword.Text = Lang.Get("UploadOptionalPassword", False, False) & ":"
        ' Gray text acts as a placeholder: GotFocus clears it, LostFocus restores it when the box
        ' is left empty, and StartUpload treats it as no title.
        Me.txtDesc.Text = Lang.Get("SaySth", False, False)
        Me.txtDesc.ForeColor = Color.LightGray

        ' Public uploads need no password, so the password label and box are disabled while the
        ' checkbox is checked.
        AddHandler Me.checkboxPublic.CheckedChanged, Sub()
                                                         Me.lblPassword.Enabled = Not Me.checkboxPublic.Checked
                                                         Me.txtPassword.Enabled = Not Me.checkboxPublic.Checked
                                                     End Sub

        AddHandler Me.txtDesc.GotFocus, Sub()
                                            If Me.txtDesc.Text.Trim = Lang.Get("SaySth", False, False) Then
                                                Me.txtDesc.Text = ""
                                                Me.txtDesc.ForeColor = Color.Black
                                            End If
                                        End Sub

        AddHandler Me.txtDesc.LostFocus, Sub()
                                             If String.IsNullOrEmpty(Me.txtDesc.Text) Then
                                                 Me.txtDesc.Text = Lang.Get("SaySth", False, False)
                                                 Me.txtDesc.ForeColor = Color.LightGray
                                             End If
                                         End Sub

        AddHandler Me.btnUpload.Click, Sub() StartUpload()

        Me.picThumb.Left = Config.MarginWindow * 2
        ' The thumbnail is centered vertically within the designer's client height, before the
        ' window height is recomputed below.
        Me.picThumb.Top = (Me.ClientSize.Height - Me.picThumb.Height) / 2

        Me.txtDesc.Top = Config.MarginWindow
        Me.txtDesc.Left = Me.picThumb.Right + Config.MarginControl * 4

        Me.checkboxPublic.Top = Me.txtDesc.Bottom + Config.MarginControl
        Me.checkboxPublic.Left = Me.txtDesc.Left

        Me.lblPassword.Left = Me.txtDesc.Left

        Me.txtPassword.Top = Me.checkboxPublic.Bottom + Config.MarginControl
        Me.txtPassword.Left = Me.lblPassword.Right + Config.MarginControl
        ' The label is centered vertically against the password box beside it.
        Me.lblPassword.Top = Me.txtPassword.Top + (Me.txtPassword.Height - Me.lblPassword.Height) / 2

        Me.btnUpload.Top = Me.txtPassword.Bottom + Config.MarginControl * 4
        Me.btnUpload.Left = Me.txtDesc.Right - Me.btnUpload.Width

        ' The window size is the control bounds plus the border and title overhead (outer size
        ' minus client size), and the minimum and maximum sizes are pinned to it so the dialog
        ' cannot be resized.
        Me.Height = Me.btnUpload.Bottom + Config.MarginWindow + (Me.Height - Me.ClientSize.Height)
        Me.Width = (Me.txtDesc.Right + Me.picThumb.Left) + (Me.Width - Me.ClientSize.Width)

        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size
    End Sub

    Private Sub StartUpload()

        Dim password As String = String.Empty

        ' A private upload needs a non-blank password; if it is missing, the error provider marks
        ' the box and the dialog stays open.
        If Me.checkboxPublic.Checked = False Then
            password = Me.txtPassword.Text.Trim
            If String.IsNullOrEmpty(password) Then
                Me.ErrorProvider1.SetError(Me.txtPassword, Lang.Get("EnterPassword", False, False))
                Exit Sub
            End If
        End If

        Dim Title As String = String.Empty
        ' Placeholder text counts as an empty title; any other text is sent untrimmed.
        If Not Me.txtDesc.Text.Trim = Lang.Get("SaySth", False, False) Then
            Title = Me.txtDesc.Text
        End If

        Dim ii As New ImageInfo
        ii.FileName = m_filename
        ii.Language = Config.AppLanguage
        ii.Password = password
        ii.Title = Title

        ' The progress window is shown modelessly before this dialog closes, so the upload
        ' continues in its own window.
        Dim ufm As New frmUploadProcess(ii)
        ufm.Show()

        Me.Close()
    End Sub

#End Region

End Class
