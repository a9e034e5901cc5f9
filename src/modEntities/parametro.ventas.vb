Namespace Global.modEntities
    Partial Public Class parametro
        ''' <summary>
        ''' The initial search range of a screen's tab: from the months back that the parametro
        ''' "BUSQUEDA INICIAL MESES <tab>" says (1 when it is new) to today.
        ''' </summary>
        Public Shared Sub GetBusquedaInicialDesdeHasta(ByRef desde As Date, ByRef hasta As Date, ByVal pestania As String)
            Dim meses = CInt(Val(GetValor("BUSQUEDA INICIAL MESES " & pestania.Trim.ToUpper, "1", "Meses hacia atrás de la búsqueda inicial de la pestaña " & pestania,
                                          ClsEnumerados.Acceso.Usuario, "BUSQUEDA")))
            hasta = ClsMain.FechaHoy
            desde = hasta.AddMonths(-meses)
        End Sub
    End Class
End Namespace
