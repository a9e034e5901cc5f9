Namespace Global.modReportes
    ''' <summary>
    ''' Stock valued: what is in stock now per product (or per product and deposit when
    ''' porDeposito): the units in stock (view stock_actual) at their cost and at their price with
    ''' the product's IVA, and the products kept by quantity (producto_cantidad) at the COSTO BRUTO
    ''' and PRECIO VENTA of the session's company.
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
            Dim existencias = "SELECT ps.producto_id, sa.deposito_id, 1 AS cantidad, IFNULL(ps.costo, 0) AS costo, " &
                              "ROUND(IFNULL(ps.precio, 0) * (100 + " & FuncReportes.SqlComponente("ps.producto_id", "IVA", "@p1") & ") / 100, 2) AS precio " &
                              "FROM stock_actual sa JOIN producto_stk ps ON ps.id = sa.producto_stk_id " &
                              "UNION ALL SELECT pq.producto_id, pq.deposito_id, pq.cantidad, pq.cantidad * " & FuncReportes.SqlComponente("pq.producto_id", "COSTO BRUTO", "@p1") & ", " &
                              "pq.cantidad * " & FuncReportes.SqlComponente("pq.producto_id", "PRECIO VENTA", "@p1") & " " &
                              "FROM producto_cantidad pq WHERE pq.cantidad <> 0"
            Dim sql = "SELECT IFNULL(r.descripcion, 'SIN RUBRO') AS Rubro, p.id AS Codigo, p.descripcion AS Producto, " &
                      If(porDeposito, "d.nombre AS Deposito, ", "") &
                      "SUM(x.cantidad) AS Cantidad, SUM(x.costo) AS Costo, SUM(x.precio) AS Precio " &
                      "FROM (" & existencias & ") x JOIN producto p ON p.id = x.producto_id " &
                      "LEFT JOIN rubro r ON r.id = p.rubro_id LEFT JOIN deposito d ON d.id = x.deposito_id " &
                      "WHERE 1=1" & If(ids Is Nothing, "", " AND p.rubro_id IN (@p0)") &
                      " GROUP BY r.descripcion, p.id, p.descripcion" & If(porDeposito, ", d.id, d.nombre", "") &
                      " ORDER BY Rubro, Producto" & If(porDeposito, ", Deposito", "")
            Dim t = Tabla(sql, ids, Sesion.Empresa.id)
            Subtitle = "Al " & ClsMain.FechaHora.ToString("dd/MM/yyyy HH:mm") & TextoRubros(rubros)
            DataSource = t
            Footer = FuncReportes.Totales(t, "Cantidad", "Costo", "Precio")
        End Sub

        Friend Shared Function TextoRubros(ByVal rubros As List(Of rubro)) As String
            If rubros Is Nothing OrElse rubros.Count = 0 Then Return "    Todos los rubros"
            Return vbCrLf & "Rubros: " & String.Join(", ", rubros.Select(Function(r) r.descripcion))
        End Function
    End Class
End Namespace
