' The program's settings (My.Settings), read from the applicationSettings section of
' Principale.exe.config; generated from Settings.settings.
Namespace My
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public ReadOnly Property DominioFatture() As String
            Get
                Return CType(Me("DominioFatture"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public ReadOnly Property DataBaseFatture() As String
            Get
                Return CType(Me("DataBaseFatture"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public ReadOnly Property UserFatture() As String
            Get
                Return CType(Me("UserFatture"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public ReadOnly Property PassFatture() As String
            Get
                Return CType(Me("PassFatture"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public ReadOnly Property CircuitoFatture() As String
            Get
                Return CType(Me("CircuitoFatture"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public ReadOnly Property NMaxFatture() As String
            Get
                Return CType(Me("NMaxFatture"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public ReadOnly Property NegozioFatture() As String
            Get
                Return CType(Me("NegozioFatture"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.Principale.My.MySettings
            Get
                Return Global.Principale.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
