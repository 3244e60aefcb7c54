Namespace My

    ''' <summary>
    ''' The user's settings, kept in the user's configuration file.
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

    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.Semphron.My.MySettings
            Get
                Return Global.Semphron.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
