Namespace Global.modReportes
    ''' <summary>
    ''' The movements of a product's stock units in a period, one row each: when, the reason and
    ''' its effect, the deposit, the unit, the document behind it and the user.
    ''' </summary>
    Public Class rptMovimientosProductos
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Movimientos de un Producto"
        End Sub

        ''' <summary>The movements between desde and hasta of the product (any when Nothing) in the deposit (any when Nothing or id 0).</summary>
        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date, ByVal prod As producto, ByVal dep As deposito)
            Dim t = Tabla("SELECT m.fechahora AS Fecha, me.nombre AS Motivo, COALESCE(NULLIF(me.efecto, ''), m.estado) AS Efecto, d.nombre AS Deposito, " &
                          "ps.id AS Unidad, IFNULL(ps.descripcion, p.descripcion) AS Producto, r.num_remito AS Remito, f.nro_factura AS Factura, " &
                          "u.usuario AS Usuario " & SqlDesde(prod, dep) & " ORDER BY m.fechahora, m.id",
                          desde, hasta, If(prod Is Nothing, 0, prod.id), If(dep Is Nothing, 0, dep.id))
            Subtitle = Filtros(desde, hasta, prod, dep)
            DataSource = t
            Footer = "Ingresos: " & t.Select("Efecto = 'INGRESO'").Length & "    Egresos: " & t.Select("Efecto = 'EGRESO'").Length
        End Sub

        ''' <summary>FROM and WHERE of the movements between @p0 and @p1 of the product @p2 and the deposit @p3 (when given).</summary>
        Friend Shared Function SqlDesde(ByVal prod As producto, ByVal dep As deposito) As String
            Return "FROM movimiento m JOIN producto_stk ps ON ps.id = m.producto_stk_id LEFT JOIN producto p ON p.id = ps.producto_id " &
                   "LEFT JOIN movimiento_estado me ON me.id = m.movimiento_estado_id LEFT JOIN deposito d ON d.id = m.deposito_id " &
                   "LEFT JOIN remito r ON r.id = m.remito_id LEFT JOIN factura f ON f.id = m.factura_id LEFT JOIN usuario u ON u.id = m.usuario_id " &
                   "WHERE m.fechahora BETWEEN @p0 AND @p1" &
                   If(prod Is Nothing, "", " AND ps.producto_id = @p2") &
                   If(dep Is Nothing OrElse dep.id = 0, "", " AND m.deposito_id = @p3")
        End Function

        Friend Shared Function Filtros(ByVal desde As Date, ByVal hasta As Date, ByVal prod As producto, ByVal dep As deposito) As String
            Return FuncReportes.TextoPeriodo(desde, hasta) &
                   If(prod Is Nothing, "", vbCrLf & "Producto: " & prod.id & " - " & prod.descripcion) &
                   If(dep Is Nothing OrElse dep.id = 0, "", vbCrLf & "Depósito: " & dep.nombre)
        End Function
    End Class
End Namespace
