' A full-size drop prompt that centres a title label with an add-files button below it, and
' re-raises their click and drag events as its own so a host subscribes in one place.
' UpdateLanguageText applies fonts and localized text, then re-centres. ReCenter and resizing both
' run the layout in OnResize. The handlers are only attached in OnLoad, so no events are forwarded
' before the control has loaded.
Imports Zenvitor.CommUtilities

Public Class ucDragFileTips
    Public Sub New()
        InitializeComponent()
        Dock = DockStyle.Fill
        AllowDrop = True
    End Sub

    Public Sub UpdateLanguageText()
        Font = Fonts.Font12
        lblTitle.MaximumSize = Size.Empty
        lblTitle.Font = Fonts.Font22Bold
        lblTitle.Text = Lang.Get("DragFiles", False, False)

        ' The label is first given unlimited size so the new text can size it, and is then capped
        ' at the control's current width and its own current height.
        lblTitle.MaximumSize = New Size(Width, lblTitle.Height)

        btnAddFiles.Font = Fonts.Font16
        btnAddFiles.Text = Lang.Get("AddFiles", False, False)

        ReCenter()
    End Sub

    Public Sub ReCenter()
        OnResize(Nothing)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        OnResize(e)

        AddHandler btnAddFiles.Click, Sub(ss, ee)
                                          RaiseEvent OnEventAddFiles(ss, ee)
                                      End Sub

        ' The control and both children forward drags, so a drop that lands over the label or the
        ' button still reaches the host.
        For Each c As Control In {Me, lblTitle, btnAddFiles}
            AddHandler c.DragDrop, Sub(ss, ee)
                                       RaiseEvent OnEventDragDrop(ss, ee)
                                   End Sub

            AddHandler c.DragEnter, Sub(ss, ee)
                                        RaiseEvent OnEventDragEnter(ss, ee)
                                    End Sub
        Next
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)

        ' The label sits half its height above true centre, leaving room for the button. For
        ' example, with Height 400 and a 40-high label, Top is 360 / 2 - 20 = 160 rather than 180.
        lblTitle.Top = (Height - lblTitle.Height) / 2 - lblTitle.Height / 2
        lblTitle.Left = (Width - lblTitle.Width) / 2

        btnAddFiles.Top = lblTitle.Bottom + 20
        btnAddFiles.Left = (Width - btnAddFiles.Width) / 2
    End Sub

    Public Shadows Event OnEventDragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs)
    Public Shadows Event OnEventDragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs)
    Public Event OnEventAddFiles(sender As Object, e As EventArgs)
End Class
