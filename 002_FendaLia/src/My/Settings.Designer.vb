Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The program's application settings (app.config, section FendaLia.My.MySettings).
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:18088/MyAPI.asmx")>
        Public ReadOnly Property FendaLia_MyAPI_API() As String
            Get
                Return CType(Me("FendaLia_MyAPI_API"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.FendaLia.My.MySettings
            Get
                Return Global.FendaLia.My.MySettings.Default
            End Get
        End Property
    End Module

End Namespace
