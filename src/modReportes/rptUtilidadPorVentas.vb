Namespace Global.modReportes
    ''' <summary>
    ''' Profit on sales: per product (or per rubro when porRubro) the quantity sold, the net sale
    ''' (without VAT), the cost (the stock unit's cost, or the product's COSTO BRUTO for the
    ''' products sold by quantity), the profit and its share of the sale; credit notes subtract.
    ''' </summary>
    Public Class rptUtilidadPorVentas
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Utilidades por Ventas"
        End Sub

        ''' <summary>
        ''' The sales between desde and hasta of the rubros given (all when Nothing), of the branch
        ''' (all when Nothing), reconciled or not as conciliado says ("SI", "NO", "AMBAS").
        ''' </summary>
        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date, ByVal rubros As List(Of rubro), ByVal suc As sucursal,
                               ByVal conciliado As String, ByVal porRubro As Boolean)
            Dim ids = FuncReportes.Ids(rubros)
            Dim signo = FuncReportes.SqlSigno("f")
            Dim sql = "SELECT IFNULL(r.descripcion, 'SIN RUBRO') AS Rubro, " &
                      If(porRubro, "", "IFNULL(p.descripcion, fl.descripcion) AS Producto, ") &
                      "SUM(" & signo & " * IFNULL(fl.cantidad, 0)) AS Cantidad, " &
                      "SUM(" & signo & " * " & FuncReportes.SqlNetoLinea("fl") & ") AS Venta, " &
                      "SUM(" & signo & " * IFNULL(fl.cantidad, 0) * IF(ps.id IS NULL, " & FuncReportes.SqlComponente("p.id", "COSTO BRUTO", "@p4") & ", IFNULL(ps.costo, 0))) AS Costo " &
                      rptVentasPorRubros.SqlDesdeVentas(ids, suc, conciliado) &
                      " GROUP BY r.id, r.descripcion" & If(porRubro, "", ", IFNULL(p.descripcion, fl.descripcion)") &
                      " ORDER BY Rubro" & If(porRubro, "", ", Producto")
            Dim t = Tabla(sql, desde, hasta, ids, If(suc Is Nothing, 0, suc.id), Sesion.Empresa.id)
            t.Columns.Add("Utilidad", GetType(Decimal))
            t.Columns.Add("Porcentaje", GetType(Decimal))
            For Each f As DataRow In t.Rows
                Dim venta = If(f.IsNull("Venta"), 0D, CDec(f("Venta")))
                Dim costo = If(f.IsNull("Costo"), 0D, CDec(f("Costo")))
                f("Utilidad") = venta - costo
                f("Porcentaje") = If(venta = 0, 0D, Math.Round((venta - costo) * 100 / venta, 2))
            Next
            Subtitle = rptVentasPorRubros.TextoFiltros(desde, hasta, rubros, suc, conciliado)
            DataSource = t
            Dim totVenta = FuncReportes.Suma(t, "Venta")
            Footer = FuncReportes.Totales(t, "Venta", "Costo", "Utilidad") &
                     "    Margen: " & If(totVenta = 0, 0D, Math.Round(FuncReportes.Suma(t, "Utilidad") * 100 / totVenta, 2)).ToString("N2") & "%"
        End Sub
    End Class
End Namespace
