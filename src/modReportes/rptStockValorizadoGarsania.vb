Namespace Global.modReportes
    ''' <summary>
    ''' Stock valued: the units in stock now (view stock_actual) per product, or per product and
    ''' deposit when porDeposito, with their cost and price summed.
    ''' </summary>
    Public Class rptStockValorizadoGarsania
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Stock Valorizado"
        End Sub

        ''' <summary>The products of the rubros given (all when Nothing).</summary>
        Public Sub CargarDatos(ByVal rubros As List(Of rubro), ByVal porDeposito As Boolean)
            Dim ids = FuncReportes.Ids(rubros)
            Dim sql = "SELECT IFNULL(r.descripcion, 'SIN RUBRO') AS Rubro, p.id AS Codigo, p.descripcion AS Producto, " &
                      If(porDeposito, "d.nombre AS Deposito, ", "") &
                      "COUNT(*) AS Unidades, SUM(IFNULL(ps.costo, 0)) AS Costo, SUM(IFNULL(ps.precio, 0)) AS Precio " &
                      "FROM stock_actual sa JOIN producto_stk ps ON ps.id = sa.producto_stk_id JOIN producto p ON p.id = ps.producto_id " &
                      "LEFT JOIN rubro r ON r.id = p.rubro_id LEFT JOIN deposito d ON d.id = sa.deposito_id " &
                      "WHERE 1=1" & If(ids Is Nothing, "", " AND p.rubro_id IN (@p0)") &
                      " GROUP BY r.descripcion, p.id, p.descripcion" & If(porDeposito, ", d.id, d.nombre", "") &
                      " ORDER BY Rubro, Producto" & If(porDeposito, ", Deposito", "")
            Dim t = Tabla(sql, ids)
            Subtitle = "Al " & ClsMain.FechaHora.ToString("dd/MM/yyyy HH:mm") & TextoRubros(rubros)
            DataSource = t
            Footer = FuncReportes.Totales(t, "Unidades", "Costo", "Precio")
        End Sub

        Friend Shared Function TextoRubros(ByVal rubros As List(Of rubro)) As String
            If rubros Is Nothing OrElse rubros.Count = 0 Then Return "    Todos los rubros"
            Return vbCrLf & "Rubros: " & String.Join(", ", rubros.Select(Function(r) r.descripcion))
        End Function
    End Class
End Namespace
