Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("scanning")>
        Public Property Client() As String
            Get
                Return CType(Me("Client"), String)
            End Get
            Set(ByVal value As String)
                Me("Client") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("yes")>
        Public Property CBCSecurity() As String
            Get
                Return CType(Me("CBCSecurity"), String)
            End Get
            Set(ByVal value As String)
                Me("CBCSecurity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property BackupFolder() As String
            Get
                Return CType(Me("BackupFolder"), String)
            End Get
            Set(ByVal value As String)
                Me("BackupFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("5")>
        Public Property SnoozeDuration() As Integer
            Get
                Return CType(Me("SnoozeDuration"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("SnoozeDuration") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property LaserPrint() As Boolean
            Get
                Return CType(Me("LaserPrint"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LaserPrint") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0|0|595|100")>
        Public Property HeaderImage() As String
            Get
                Return CType(Me("HeaderImage"), String)
            End Get
            Set(ByVal value As String)
                Me("HeaderImage") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("742|0|595|100")>
        Public Property FooterImage() As String
            Get
                Return CType(Me("FooterImage"), String)
            End Get
            Set(ByVal value As String)
                Me("FooterImage") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.jalmeTo.My.MySettings
            Get
                Return Global.jalmeTo.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
