Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("English")>
        Public Property AppLanguage() As String
            Get
                Return CType(Me("AppLanguage"), String)
            End Get
            Set(value As String)
                Me("AppLanguage") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("free")>
        Public Property AppType() As String
            Get
                Return CType(Me("AppType"), String)
            End Get
            Set(value As String)
                Me("AppType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property ConvertKeepExif() As Boolean
            Get
                Return CType(Me("ConvertKeepExif"), Boolean)
            End Get
            Set(value As Boolean)
                Me("ConvertKeepExif") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("90")>
        Public Property ConvertQuality() As Integer
            Get
                Return CType(Me("ConvertQuality"), Integer)
            End Get
            Set(value As Integer)
                Me("ConvertQuality") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ConvertOutputFolder() As String
            Get
                Return CType(Me("ConvertOutputFolder"), String)
            End Get
            Set(value As String)
                Me("ConvertOutputFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ConvertSelectedFolder() As String
            Get
                Return CType(Me("ConvertSelectedFolder"), String)
            End Get
            Set(value As String)
                Me("ConvertSelectedFolder") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.HeicConverter.My.MySettings
            Get
                Return Global.HeicConverter.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
