Namespace My
    ' The fields of Form1 that are kept between runs, each saved per user.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property QrContent() As String
            Get
                Return CType(Me("QrContent"), String)
            End Get
            Set(value As String)
                Me("QrContent") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property FileName() As String
            Get
                Return CType(Me("FileName"), String)
            End Get
            Set(value As String)
                Me("FileName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property SavePath() As String
            Get
                Return CType(Me("SavePath"), String)
            End Get
            Set(value As String)
                Me("SavePath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property LogoPath() As String
            Get
                Return CType(Me("LogoPath"), String)
            End Get
            Set(value As String)
                Me("LogoPath") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.二维码生成器.My.MySettings
            Get
                Return Global.二维码生成器.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
