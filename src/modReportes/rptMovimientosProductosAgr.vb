Namespace Global.modReportes
    ''' <summary>
    ''' The movements of a product (or of the products of a deposit) in a period grouped: the units
    ''' moved together (same minute, reason, effect, deposit and document) in one row with their
    ''' count.
    ''' </summary>
    Public Class rptMovimientosProductosAgr
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Movimientos de un Producto (agrupados)"
        End Sub

        ''' <summary>The movements between desde and hasta of the product (any when Nothing) in the deposit (any when Nothing or id 0).</summary>
        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date, ByVal prod As producto, ByVal dep As deposito)
            Dim t = Tabla("SELECT DATE_FORMAT(m.fechahora, '%Y-%m-%d %H:%i') AS Fecha, p.descripcion AS Producto, me.nombre AS Motivo, COALESCE(NULLIF(me.efecto, ''), m.estado) AS Efecto, " &
                          "d.nombre AS Deposito, r.num_remito AS Remito, f.nro_factura AS Factura, COUNT(*) AS Unidades " &
                          rptMovimientosProductos.SqlDesde(prod, dep) &
                          " GROUP BY DATE_FORMAT(m.fechahora, '%Y-%m-%d %H:%i'), p.id, p.descripcion, me.nombre, COALESCE(NULLIF(me.efecto, ''), m.estado), d.nombre, r.num_remito, f.nro_factura" &
                          " ORDER BY Fecha, Producto, Efecto DESC",
                          desde, hasta, If(prod Is Nothing, 0, prod.id), If(dep Is Nothing, 0, dep.id))
            Subtitle = rptMovimientosProductos.Filtros(desde, hasta, prod, dep)
            DataSource = t
            Dim ingresos = t.Rows.Cast(Of DataRow).Where(Function(f) CStr(f("Efecto") & "") = "INGRESO").Sum(Function(f) CInt(f("Unidades")))
            Dim egresos = t.Rows.Cast(Of DataRow).Where(Function(f) CStr(f("Efecto") & "") = "EGRESO").Sum(Function(f) CInt(f("Unidades")))
            Footer = "Unidades ingresadas: " & ingresos & "    Unidades egresadas: " & egresos & "    Diferencia: " & (ingresos - egresos)
        End Sub
    End Class
End Namespace
