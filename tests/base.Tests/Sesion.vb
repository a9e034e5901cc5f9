<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Opens the session the way the program's start does, against the seeded database.</summary>
Public Module Sesion
    Public Function Abrir() As ClsVariablesSesion
        Dim s = base.My.MySettings.Default
        ClsVariablesSesion.Instancia = New ClsVariablesSesion(s.CadenaConexion, s.UsuarioId, s.SucursalId)
        Return ClsVariablesSesion.Instancia
    End Function
End Module
