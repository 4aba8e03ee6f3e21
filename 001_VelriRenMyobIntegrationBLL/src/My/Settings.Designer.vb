' Settings of this library (My.Settings): the template the configuration file under ApplicationData\Cyvorix is made from.
Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf & "<configuration>" & vbCrLf & "  <appSettings>" & vbCrLf & "  </appSettings>" & vbCrLf & "</configuration>")>
        Public ReadOnly Property ConnectStringXML() As String
            Get
                Return CType(Me("ConnectStringXML"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.VelriRen.MyobIntegration.BLL.My.MySettings
            Get
                Return Global.VelriRen.MyobIntegration.BLL.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
