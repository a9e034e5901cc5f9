Namespace Global.modReportes
    ''' <summary>
    ''' Products under their minimum stock: the products of the rubros with a minimum (stockminimo
    ''' above 0) whose stock in the branch's deposits (units in stock, or the quantity of a product
    ''' kept by quantity) is less, with what is missing.
    ''' </summary>
    Public Class rptStockMinimo
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Stock Mínimo"
        End Sub

        Public Sub CargarDatos(ByVal rubros As List(Of rubro), ByVal suc As sucursal)
            Dim ids = FuncReportes.Ids(rubros)
            ' Stock counts one per stock_actual unit for unit-tracked products (a NULL
            ' es_producto_stk counts as tracked), otherwise sums producto_cantidad; both count
            ' only deposits whose sector belongs to branch @p1, and HAVING filters on the computed
            ' aliases.
            Dim sql = "SELECT IFNULL(r.descripcion, 'SIN RUBRO') AS Rubro, p.id AS Codigo, p.descripcion AS Producto, p.stockminimo AS Minimo, " &
                      "IF(IFNULL(p.es_producto_stk, 1) = 1, " &
                      " (SELECT COUNT(*) FROM stock_actual sa JOIN producto_stk ps ON ps.id = sa.producto_stk_id " &
                      "  JOIN deposito d ON d.id = sa.deposito_id JOIN sector s ON s.id = d.sector_id " &
                      "  WHERE ps.producto_id = p.id AND s.sucursal_id = @p1), " &
                      " (SELECT IFNULL(SUM(pq.cantidad), 0) FROM producto_cantidad pq " &
                      "  JOIN deposito d ON d.id = pq.deposito_id JOIN sector s ON s.id = d.sector_id " &
                      "  WHERE pq.producto_id = p.id AND s.sucursal_id = @p1)) AS Stock " &
                      "FROM producto p LEFT JOIN rubro r ON r.id = p.rubro_id " &
                      "WHERE IFNULL(p.stockminimo, 0) > 0 AND (p.baja IS NULL OR p.baja <= '1900-01-01')" &
                      If(ids Is Nothing, "", " AND p.rubro_id IN (@p0)") &
                      " HAVING Stock < Minimo ORDER BY Rubro, Producto"
            Dim t = Tabla(sql, ids, suc.id)
            t.Columns.Add("Faltante", GetType(Decimal))
            For Each f As DataRow In t.Rows
                ' Because of the HAVING, Faltante is always positive; for example, Minimo 10 and
                ' Stock 3 give 7.
                f("Faltante") = CDec(f("Minimo")) - CDec(f("Stock"))
            Next
            Subtitle = "Sucursal: " & suc.nombre & "    Al " & ClsMain.FechaHora.ToString("dd/MM/yyyy HH:mm") &
                       rptStockValorizadoGarsania.TextoRubros(rubros)
            DataSource = t
            Footer = "Productos: " & t.Rows.Count & "    " & FuncReportes.Totales(t, "Faltante")
        End Sub
    End Class
End Namespace
