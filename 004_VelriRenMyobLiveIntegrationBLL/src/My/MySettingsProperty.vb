' My.Settings of this library: gives the settings class above (the ConnectStringXML template) its usual name.
Namespace My
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.VelriRen.MyobLiveIntegration.BLL.My.MySettings
            Get
                Return Global.VelriRen.MyobLiveIntegration.BLL.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
