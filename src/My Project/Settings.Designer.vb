Option Strict On
Option Explicit On

Namespace My

    'The program's settings (LorvaTo.exe.config, section applicationSettings): the SQL server, its sa
    'access code and the licence server, and the access codes the program asks for.
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1,1433")> _
        Public ReadOnly Property ServidorSql() As String
            Get
                Return CType(Me("ServidorSql"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("LorvaTo.Sa1")> _
        Public ReadOnly Property ClaveAccesoSql() As String
            Get
                Return CType(Me("ClaveAccesoSql"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1,1433")> _
        Public ReadOnly Property ServidorLicencias() As String
            Get
                Return CType(Me("ServidorLicencias"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8085/timbrado")> _
        Public ReadOnly Property UrlBuzonFiscal() As String
            Get
                Return CType(Me("UrlBuzonFiscal"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("<SQL_PASSWORD>")> _
        Public ReadOnly Property ClaveAccesoSqlNueva() As String
            Get
                Return CType(Me("ClaveAccesoSqlNueva"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1347")> _
        Public ReadOnly Property ClaveAccesoPrecios() As String
            Get
                Return CType(Me("ClaveAccesoPrecios"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("SS2013")> _
        Public ReadOnly Property ClaveAccesoPdfCancelado() As String
            Get
                Return CType(Me("ClaveAccesoPdfCancelado"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("CLAVE_DE_ACCESO")> _
        Public ReadOnly Property ClaveAccesoCostos() As String
            Get
                Return CType(Me("ClaveAccesoCostos"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("CLAVE_DE_SOPORTE")> _
        Public ReadOnly Property ClaveAccesoSoporte() As String
            Get
                Return CType(Me("ClaveAccesoSoporte"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("<CLAVE_ACCESO>")> _
        Public ReadOnly Property ClaveAccesoFormasPago() As String
            Get
                Return CType(Me("ClaveAccesoFormasPago"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("<CLAVE_ACCESO>")> _
        Public ReadOnly Property ClaveAccesoPreciosParametros() As String
            Get
                Return CType(Me("ClaveAccesoPreciosParametros"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.LorvaTo.My.MySettings
            Get
                Return Global.LorvaTo.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
