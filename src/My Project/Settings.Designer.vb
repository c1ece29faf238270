Namespace My

    ''' <summary>
    ''' The program's settings, read from the applicationSettings of its .exe.config (App.config).
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' The version file that "Check for updates" reads: its first line is the newest version.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://updates.example/mvg/mvg_ver.txt")> _
        Public ReadOnly Property UpdateUrl() As String
            Get
                Return CType(Me("UpdateUrl"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.RPG_Maker_MV_Extended_Generator.My.MySettings
            Get
                Return Global.RPG_Maker_MV_Extended_Generator.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
