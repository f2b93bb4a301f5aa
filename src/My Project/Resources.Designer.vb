Namespace My.Resources

    ''' <summary>
    ''' Images of the program, from Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("HeicConverter.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property icon() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("icon", resourceCulture), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property loading() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("loading", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property account_normal() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("account_normal", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property account_normal_2x() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("account_normal_2x", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property account_hover() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("account_hover", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property account_hover_2x() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("account_hover_2x", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property account_down() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("account_down", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property account_down_2x() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("account_down_2x", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property message() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("message", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property message_2x() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("message_2x", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property message_hover() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("message_hover", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property message_hover_2x() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("message_hover_2x", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property message_down() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("message_down", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property message_down_2x() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("message_down_2x", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
