Namespace Global.modReportes
    ''' <summary>
    ''' The stock movements of a product (or of the products of a deposit) in a period grouped: what
    ''' moved together (same minute, product, reason, effect, deposit and document) in one row with
    ''' the quantity moved.
    ''' </summary>
    Public Class rptMovimientosProductosAgr
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Movimientos de un Producto (agrupados)"
        End Sub

        ''' <summary>The movements between desde and hasta of the product (any when Nothing) in the deposit (any when Nothing or id 0).</summary>
        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date, ByVal prod As producto, ByVal dep As deposito)
            Dim minuto = "DATE_FORMAT(x.fechahora, '%Y-%m-%d %H:%i')"
            Dim t = Tabla("SELECT " & minuto & " AS Fecha, p.descripcion AS Producto, me.nombre AS Motivo, x.efecto AS Efecto, " &
                          "d.nombre AS Deposito, r.num_remito AS Remito, f.nro_factura AS Factura, SUM(x.cantidad) AS Cantidad " &
                          rptMovimientosProductos.SqlDesde(prod, dep) &
                          " GROUP BY " & minuto & ", p.id, p.descripcion, me.nombre, x.efecto, d.nombre, r.num_remito, f.nro_factura" &
                          " ORDER BY Fecha, Producto, Efecto DESC",
                          desde, hasta, If(prod Is Nothing, 0, prod.id), If(dep Is Nothing, 0, dep.id))
            Subtitle = rptMovimientosProductos.Filtros(desde, hasta, prod, dep)
            DataSource = t
            Footer = rptMovimientosProductos.Saldo(t, "Cantidad")
        End Sub
    End Class
End Namespace
