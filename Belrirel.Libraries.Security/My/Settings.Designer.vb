Option Strict On
Option Explicit On


Namespace My

    ''' <summary>
    ''' The library's settings. A program overrides a default in its own .config file, in the
    ''' applicationSettings section "Belrirel.Libraries.Security.My.MySettings".
    ''' </summary>
    Public NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Where the licence service listens (basic HTTP binding). The same address is asked
        ''' whether the network answers before an online activation.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8732/ProductControlService")>
        Public ReadOnly Property ProductControlServiceAddress() As String
            Get
                Return CType(Me("ProductControlServiceAddress"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.Belrirel.Libraries.Security.My.MySettings
            Get
                Return Global.Belrirel.Libraries.Security.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
