''' <summary>
''' A picture box that swaps its displayed image with the mouse: the hover image on enter, the
''' pressed image on button down, and the normal image on leave or button up, even if the pointer is
''' still over it. The three properties only store images, so nothing shows until the first mouse
''' event unless Image is set separately, and an unassigned state image blanks the control.
''' </summary>
Public Class ucImageButton
    Inherits PictureBox

    Private _ImageNormal As Image

    Public Property ImageNormal() As Image
        Get
            Return _ImageNormal
        End Get
        Set(ByVal value As Image)
            _ImageNormal = value
        End Set
    End Property

    Private _ImageMouseHover As Image

    Public Property ImageMouseHover() As Image
        Get
            Return _ImageMouseHover
        End Get
        Set(ByVal value As Image)
            _ImageMouseHover = value
        End Set
    End Property

    Private _ImageMouseDown As Image

    Public Property ImageMouseDown() As Image
        Get
            Return _ImageMouseDown
        End Get
        Set(ByVal value As Image)
            _ImageMouseDown = value
        End Set
    End Property

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        MyBase.OnMouseEnter(e)

        Image = ImageMouseHover
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        MyBase.OnMouseLeave(e)

        Image = ImageNormal
    End Sub

    Protected Overrides Sub OnMouseDown(e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)

        Image = ImageMouseDown
    End Sub

    Protected Overrides Sub OnMouseUp(e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)

        Image = ImageNormal
    End Sub
End Class
