Namespace Global.modReportes
    ''' <summary>
    ''' Sales by rubro: the quantity and net amount sold (credit notes subtract) per rubro of the
    ''' products, or per product within its rubro when detallado.
    ''' </summary>
    Public Class rptVentasPorRubros
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Ventas por Rubro"
        End Sub

        ''' <summary>
        ''' The sales between desde and hasta of the rubros given (all when Nothing), of the branch
        ''' (all when Nothing), reconciled or not as conciliado says ("SI", "NO", "AMBAS").
        ''' </summary>
        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date, ByVal rubros As List(Of rubro), ByVal suc As sucursal,
                               ByVal conciliado As String, ByVal detallado As Boolean)
            Dim ids = FuncReportes.Ids(rubros)
            Dim signo = FuncReportes.SqlSigno("f")
            Dim sql = "SELECT IFNULL(r.descripcion, 'SIN RUBRO') AS Rubro, " &
                      If(detallado, "IFNULL(p.descripcion, fl.descripcion) AS Producto, ", "") &
                      "SUM(" & signo & " * IFNULL(fl.cantidad, 0)) AS Cantidad, " &
                      "SUM(" & signo & " * " & FuncReportes.SqlNetoLinea("fl") & ") AS Neto, " &
                      "SUM(" & signo & " * " & FuncReportes.SqlImporteLinea("fl") & ") AS Total " &
                      SqlDesdeVentas(ids, suc, conciliado) &
                      " GROUP BY r.id, r.descripcion" & If(detallado, ", IFNULL(p.descripcion, fl.descripcion)", "") &
                      " ORDER BY Rubro" & If(detallado, ", Producto", "")
            Dim t = Tabla(sql, desde, hasta, ids, If(suc Is Nothing, 0, suc.id))
            Subtitle = TextoFiltros(desde, hasta, rubros, suc, conciliado)
            DataSource = t
            Footer = FuncReportes.Totales(t, "Cantidad", "Neto", "Total")
        End Sub

        ''' <summary>
        ''' FROM and WHERE of the sale lines between @p0 and @p1, of the rubros @p2 (when ids),
        ''' of the branch @p3 (when suc), with the product (p) and its rubro (r).
        ''' </summary>
        Friend Shared Function SqlDesdeVentas(ByVal ids As List(Of Integer), ByVal suc As sucursal, ByVal conciliado As String) As String
            Return "FROM factura_linea fl JOIN factura f ON f.id = fl.factura_id " &
                   "LEFT JOIN producto_stk ps ON ps.id = fl.producto_stk_id " &
                   "LEFT JOIN producto p ON p.id = IF(IFNULL(fl.producto_id, 0) <> 0, fl.producto_id, ps.producto_id) " &
                   "LEFT JOIN rubro r ON r.id = p.rubro_id " &
                   "WHERE " & FuncReportes.SqlFacturasValidas("f") & " AND DATE(f.fecha) BETWEEN DATE(@p0) AND DATE(@p1)" &
                   If(ids Is Nothing, "", " AND p.rubro_id IN (@p2)") &
                   If(suc Is Nothing, "", " AND f.sucursal_id = @p3") &
                   FuncReportes.FiltroConciliado("f.conciliado", conciliado)
        End Function

        Friend Shared Function TextoFiltros(ByVal desde As Date, ByVal hasta As Date, ByVal rubros As List(Of rubro), ByVal suc As sucursal, ByVal conciliado As String) As String
            Return FuncReportes.TextoPeriodo(desde, hasta) & "    " & FuncReportes.TextoConciliado(conciliado) &
                   If(suc Is Nothing, "", "    Sucursal: " & suc.nombre) &
                   If(rubros Is Nothing OrElse rubros.Count = 0, "", vbCrLf & "Rubros: " & String.Join(", ", rubros.Select(Function(r) r.descripcion)))
        End Function
    End Class
End Namespace
