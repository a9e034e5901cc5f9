Namespace Global.modReportes
    ''' <summary>
    ''' The stock transfers of a period (the lines of remitos not voided that go from one deposit
    ''' to another): per remito, origin and destination deposits and product, the units moved.
    ''' </summary>
    Public Class rptResumenReposiciones
        Inherits ReporteBase

        Public Sub New()
            MyBase.New()
            Title = "Movimientos de Productos por Período"
        End Sub

        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date)
            ' Lines with a NULL or 0 deposit on either side are excluded, keeping only
            ' deposit-to-deposit moves; grouping includes r.id, so two remitos sharing a number
            ' stay apart, and a line without a product falls back to its own description.
            Dim t = Tabla("SELECT DATE(r.fechahora) AS Fecha, r.num_remito AS Remito, dorig.nombre AS Origen, ddest.nombre AS Destino, " &
                          "IFNULL(p.descripcion, rl.descripcion) AS Producto, SUM(IFNULL(rl.cantidad, 0)) AS Unidades " &
                          "FROM remito r JOIN remito_linea rl ON rl.remito_id = r.id LEFT JOIN producto p ON p.id = rl.producto_id " &
                          "LEFT JOIN deposito dorig ON dorig.id = rl.deposito_origen_id LEFT JOIN deposito ddest ON ddest.id = rl.deposito_destino_id " &
                          "WHERE r.fechahora BETWEEN @p0 AND @p1 AND IFNULL(r.anulado, 0) = 0 " &
                          "AND IFNULL(rl.deposito_origen_id, 0) <> 0 AND IFNULL(rl.deposito_destino_id, 0) <> 0 " &
                          "GROUP BY DATE(r.fechahora), r.id, r.num_remito, dorig.nombre, ddest.nombre, IFNULL(p.descripcion, rl.descripcion) " &
                          "ORDER BY Fecha, Remito, Producto", desde, hasta)
            Subtitle = FuncReportes.TextoPeriodo(desde, hasta)
            DataSource = t
            ' Counts distinct Remito numbers, so a remito spanning several product rows counts
            ' once.
            Footer = "Remitos: " & t.Rows.Cast(Of DataRow).Select(Function(f) f("Remito")).Distinct.Count & "    " & FuncReportes.Totales(t, "Unidades")
        End Sub
    End Class
End Namespace
