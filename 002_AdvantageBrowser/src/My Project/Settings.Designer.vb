Namespace My

    ''' <summary>
    ''' The user's settings, kept in the user's configuration file; the Settings form saves them.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("about:blank")> _
        Public Property HomePage() As String
            Get
                Return CType(Me("HomePage"), String)
            End Get
            Set(value As String)
                Me("HomePage") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("about:blank")> _
        Public Property NewTabPage() As String
            Get
                Return CType(Me("NewTabPage"), String)
            End Get
            Set(value As String)
                Me("NewTabPage") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property PopUps() As Boolean
            Get
                Return CType(Me("PopUps"), Boolean)
            End Get
            Set(value As Boolean)
                Me("PopUps") = value
            End Set
        End Property

    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.Advantage_Browser.My.MySettings
            Get
                Return Global.Advantage_Browser.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
