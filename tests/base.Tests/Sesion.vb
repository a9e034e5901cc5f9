<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Opens the session the way the program's start does, against the seeded database.</summary>
Public Module Sesion
    Public Function Abrir() As ClsVariablesSesion
        ' The culture the program's start sets.
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("es-AR")
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.DefaultThreadCurrentCulture
        Dim s = base.My.MySettings.Default
        ' tests/run.sh may point the tests at another database (DB_NAME) through GESTION_CONEXION.
        Dim cadena = If(Environment.GetEnvironmentVariable("GESTION_CONEXION"), s.CadenaConexion)
        ClsVariablesSesion.Instancia = New ClsVariablesSesion(cadena, s.UsuarioId, s.SucursalId)
        Return ClsVariablesSesion.Instancia
    End Function
End Module
