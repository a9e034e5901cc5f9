Namespace Global.modReportes
    ''' <summary>
    ''' The stock movements of a product (or of the products of a deposit) in a period, one row
    ''' each: when, the reason and its effect, the deposit, the unit moved (products kept by unit)
    ''' or the quantity (products kept by quantity), the document behind it and the user.
    ''' </summary>
    Public Class rptMovimientosProductos
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Movimientos de un Producto"
        End Sub

        ''' <summary>The movements between desde and hasta of the product (any when Nothing) in the deposit (any when Nothing or id 0).</summary>
        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date, ByVal prod As producto, ByVal dep As deposito)
            Dim t = Tabla("SELECT x.fechahora AS Fecha, me.nombre AS Motivo, x.efecto AS Efecto, d.nombre AS Deposito, " &
                          "x.unidad AS Unidad, p.descripcion AS Producto, x.cantidad AS Cantidad, r.num_remito AS Remito, f.nro_factura AS Factura, " &
                          "u.usuario AS Usuario " & SqlDesde(prod, dep) & " ORDER BY x.fechahora, x.orden, x.id",
                          desde, hasta, If(prod Is Nothing, 0, prod.id), If(dep Is Nothing, 0, dep.id))
            Subtitle = Filtros(desde, hasta, prod, dep)
            DataSource = t
            Footer = Saldo(t, "Cantidad")
        End Sub

        ''' <summary>
        ''' FROM and WHERE of the movements between @p0 and @p1 of the product @p2 and the deposit @p3
        ''' (when given): those of the units (movimiento, one unit each) and those of the products
        ''' kept by quantity (movimiento_cantidad), as x with their effect (of their reason).
        ''' </summary>
        Friend Shared Function SqlDesde(ByVal prod As producto, ByVal dep As deposito) As String
            Dim movimientos = "SELECT 0 AS orden, m.id, m.fechahora, m.movimiento_estado_id, COALESCE(NULLIF(e.efecto, ''), m.estado) AS efecto, m.deposito_id, " &
                              "ps.producto_id, m.producto_stk_id AS unidad, 1 AS cantidad, m.remito_id, m.factura_id, m.usuario_id " &
                              "FROM movimiento m JOIN producto_stk ps ON ps.id = m.producto_stk_id LEFT JOIN movimiento_estado e ON e.id = m.movimiento_estado_id " &
                              "UNION ALL SELECT 1, mc.id, mc.fechahora, mc.movimiento_estado_id, e.efecto, mc.deposito_id, " &
                              "mc.producto_id, NULL, mc.cantidad, 0, 0, mc.usuario_id " &
                              "FROM movimiento_cantidad mc LEFT JOIN movimiento_estado e ON e.id = mc.movimiento_estado_id"
            Return "FROM (" & movimientos & ") x LEFT JOIN producto p ON p.id = x.producto_id " &
                   "LEFT JOIN movimiento_estado me ON me.id = x.movimiento_estado_id LEFT JOIN deposito d ON d.id = x.deposito_id " &
                   "LEFT JOIN remito r ON r.id = x.remito_id LEFT JOIN factura f ON f.id = x.factura_id LEFT JOIN usuario u ON u.id = x.usuario_id " &
                   "WHERE x.fechahora BETWEEN @p0 AND @p1" &
                   If(prod Is Nothing, "", " AND x.producto_id = @p2") &
                   If(dep Is Nothing OrElse dep.id = 0, "", " AND x.deposito_id = @p3")
        End Function

        Friend Shared Function Filtros(ByVal desde As Date, ByVal hasta As Date, ByVal prod As producto, ByVal dep As deposito) As String
            Return FuncReportes.TextoPeriodo(desde, hasta) &
                   If(prod Is Nothing, "", vbCrLf & "Producto: " & prod.id & " - " & prod.descripcion) &
                   If(dep Is Nothing OrElse dep.id = 0, "", vbCrLf & "Depósito: " & dep.nombre)
        End Function

        ''' <summary>What went in, what went out and the difference, by the quantity column.</summary>
        Friend Shared Function Saldo(ByVal t As DataTable, ByVal columna As String) As String
            Dim suma = Function(efecto As String) t.Rows.Cast(Of DataRow).Where(Function(f) CStr(f("Efecto") & "") = efecto).Sum(Function(f) CDec(f(columna)))
            Dim ingresos = suma("INGRESO"), egresos = suma("EGRESO")
            Return "Ingresos: " & ingresos.ToString("N0") & "    Egresos: " & egresos.ToString("N0") & "    Diferencia: " & (ingresos - egresos).ToString("N0")
        End Function
    End Class
End Namespace
