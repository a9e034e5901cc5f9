Namespace Global.modReportes
    ''' <summary>
    ''' Pre-sales and their products: one row per line of the pre-sales (not voided) of the period:
    ''' date, number, customer, seller, product, quantity and amount (with VAT).
    ''' </summary>
    Public Class rptPreVentasYProductos
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Pre Ventas y Productos"
        End Sub

        ''' <summary>The pre-sales between desde and hasta of the branch (all branches when 0).</summary>
        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date, ByVal sucursalId As Integer)
            Dim t = Tabla(SqlLineas(False, sucursalId, "", False, Nothing, False), desde, hasta, sucursalId)
            Subtitle = FuncReportes.TextoPeriodo(desde, hasta) & TextoSucursal(sucursalId)
            DataSource = t
            Footer = "Comprobantes: " & t.Rows.Cast(Of DataRow).Select(Function(f) f("Comprobante")).Distinct.Count & "    " & FuncReportes.Totales(t, "Cantidad", "Importe")
        End Sub

        ''' <summary>
        ''' The lines of the sales (esFactura) or pre-sales between @p0 and @p1: of the branch @p2
        ''' when sucursalId, reconciled as conciliado says, without refinancing lines
        ''' when sinRefinanciacion, of wholesale customers (category @p3) or of the others as
        ''' mayorista says when it is given, of the categories @p4 when given.
        ''' </summary>
        Friend Shared Function SqlLineas(ByVal esFactura As Boolean, ByVal sucursalId As Integer, ByVal conciliado As String,
                                         ByVal sinRefinanciacion As Boolean, ByVal mayorista As Nullable(Of Boolean), ByVal conCategorias As Boolean) As String
            Dim cab = If(esFactura, "f", "pf")
            Dim signo = If(esFactura, FuncReportes.SqlSigno("f"), "1")
            Return "SELECT " & cab & ".fecha AS Fecha, " & If(esFactura, "f.nro_factura", "pf.nro_prefactura") & " AS Comprobante, " &
                   FuncReportes.SqlNombre("e") & " AS Cliente, " & FuncReportes.SqlNombre("u") & " AS Vendedor, " &
                   "IFNULL(p.descripcion, l.descripcion) AS Producto, " & signo & " * IFNULL(l.cantidad, 0) AS Cantidad, " &
                   signo & " * " & FuncReportes.SqlImporteLinea("l") & " AS Importe " &
                   "FROM " & If(esFactura, "factura_linea l JOIN factura f ON f.id = l.factura_id ", "prefactura_linea l JOIN prefactura pf ON pf.id = l.prefactura_id ") &
                   "LEFT JOIN producto_stk ps ON ps.id = l.producto_stk_id " &
                   "LEFT JOIN producto p ON p.id = IF(IFNULL(l.producto_id, 0) <> 0, l.producto_id, ps.producto_id) " &
                   "LEFT JOIN entidad e ON e.id = " & cab & ".entidad_id LEFT JOIN usuario u ON u.id = " & cab & ".usuario_id " &
                   "WHERE DATE(" & cab & ".fecha) BETWEEN DATE(@p0) AND DATE(@p1) AND " &
                   If(esFactura, FuncReportes.SqlFacturasValidas("f") & FuncReportes.FiltroConciliado("f.conciliado", conciliado), "IFNULL(pf.anulada, 0) = 0" & FuncReportes.FiltroConciliado("pf.conciliado", conciliado)) &
                   If(sucursalId = 0, "", " AND " & cab & ".sucursal_id = @p2") &
                   If(sinRefinanciacion, FuncReportes.SqlSinRefinanciacion("l"), "") &
                   If(mayorista.HasValue, FuncReportes.FiltroMayorista(cab & ".entidad_id", mayorista.Value, "@p3"), "") &
                   If(conCategorias, FuncReportes.FiltroCategorias(cab & ".entidad_id", "@p4"), "") &
                   " ORDER BY " & cab & ".fecha, Comprobante, l.id"
        End Function

        ''' <summary>Drops the amount column when the amounts are not to be shown.</summary>
        Friend Shared Sub QuitarImportes(ByVal t As DataTable)
            If t.Columns.Contains("Importe") Then t.Columns.Remove("Importe")
        End Sub
    End Class
End Namespace
