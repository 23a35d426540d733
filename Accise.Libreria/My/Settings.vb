' The settings of Accise.Libreria (no settings file is in the repo): Attivazione, the user's
' activation code, which cProtezione reads, writes and saves.
Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Synchronized wraps the single shared instance so that concurrent reads and writes of
        ''' settings are serialized. Default and My.Settings both hand out this one object.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default] As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' UserScoped means the value is stored per user once Save is called. Until then, reads
        ''' return the default given in the next attribute.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Attivazione As String
            Get
                ' The indexer looks the value up by this string, so the key must stay identical to
                ' the property name in both the getter and the setter.
                Return CType(Me("Attivazione"), String)
            End Get
            Set(ByVal value As String)
                Me("Attivazione") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsProperty
        ''' <summary>
        ''' My.Settings.Attivazione reaches the property through here.
        ''' </summary>
        Friend ReadOnly Property Settings As Global.Accise.Libreria.My.MySettings
            Get
                Return Global.Accise.Libreria.My.MySettings.Default
            End Get
        End Property
    End Module

End Namespace
