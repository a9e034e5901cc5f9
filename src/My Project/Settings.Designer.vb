Namespace My
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("server=127.0.0.1;port=3306;database=gestion;uid=gestion;pwd=gestion;SslMode=None;Allow User Variables=True")>
        Public ReadOnly Property CadenaConexion() As String
            Get
                Return CType(Me("CadenaConexion"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public ReadOnly Property UsuarioId() As Integer
            Get
                Return CType(Me("UsuarioId"), Integer)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public ReadOnly Property SucursalId() As Integer
            Get
                Return CType(Me("SucursalId"), Integer)
            End Get
        End Property
        ''' <summary>The label printer's name, chosen once and kept for the user.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ImpresoraEtiqueta() As String
            Get
                Return CType(Me("ImpresoraEtiqueta"), String)
            End Get
            Set(ByVal value As String)
                Me("ImpresoraEtiqueta") = value
            End Set
        End Property

        ''' <summary>Whether the label printer has been sent its default settings.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property ImpresoraDefaults() As Boolean
            Get
                Return CType(Me("ImpresoraDefaults"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ImpresoraDefaults") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.base.My.MySettings
            Get
                Return Global.base.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
