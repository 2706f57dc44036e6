Option Strict On
Option Explicit On

Namespace Properties
    ''' <summary>
    ''' The project's settings (Settings.settings): the address of the IxreTra web service.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Partial Friend NotInheritable Class Settings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As Settings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New Settings()), Settings)

        Public Shared ReadOnly Property [Default]() As Settings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.ixretra.example/WS/salmon-server.php")>  _
        Public ReadOnly Property TelleVel_com_ixretra_www_salmon_server() As String
            Get
                Return CType(Me("TelleVel_com_ixretra_www_salmon_server"), String)
            End Get
        End Property
    End Class
End Namespace
