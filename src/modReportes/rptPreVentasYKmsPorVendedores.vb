Namespace Global.modReportes
    ''' <summary>
    ''' Pre-sales and kilometres by seller: per seller the pre-sales of the period (not voided), the
    ''' customers, the amount (when asked), the kilometres its vehicles drove (SIUT fleet summary)
    ''' and the amount per kilometre.
    ''' </summary>
    Public Class rptPreVentasYKmsPorVendedores
        Inherits ReporteBase

        Public Sub New()
            MyBase.New()
            Title = "Pre Ventas y Kilometrajes por Vendedores"
        End Sub

        ''' <summary>
        ''' The pre-sales between desde and hasta of the branch (all when 0), reconciled as
        ''' conciliado says ("SI", "NO", "AMBAS"); the amounts only when importes.
        ''' </summary>
        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date, ByVal conciliado As String, ByVal sucursalId As Integer, ByVal importes As Boolean)
            Dim t = Tabla("SELECT pf.usuario_id, " & FuncReportes.SqlNombre("u") & " AS Vendedor, " &
                          "COUNT(*) AS PreVentas, COUNT(DISTINCT pf.entidad_id) AS Clientes, " &
                          "SUM((SELECT IFNULL(SUM(" & FuncReportes.SqlImporteLinea("pl") & "), 0) FROM prefactura_linea pl WHERE pl.prefactura_id = pf.id)) AS Importe " &
                          "FROM prefactura pf LEFT JOIN usuario u ON u.id = pf.usuario_id " &
                          "WHERE IFNULL(pf.anulada, 0) = 0 AND DATE(pf.fecha) BETWEEN DATE(@p0) AND DATE(@p1)" &
                          If(sucursalId = 0, "", " AND pf.sucursal_id = @p2") &
                          FuncReportes.FiltroConciliado("pf.conciliado", conciliado) &
                          " GROUP BY pf.usuario_id, u.apellido, u.nombre ORDER BY PreVentas DESC", desde, hasta, sucursalId)
            If Not importes Then t.Columns.Remove("Importe")
            rptVentasYKmsPorVendedores.CompletarKms(Me, t, desde, hasta, "Importe")
            Subtitle = FuncReportes.TextoPeriodo(desde, hasta) & "    " & FuncReportes.TextoConciliado(conciliado) & TextoSucursal(sucursalId)
            DataSource = t
            Footer = FuncReportes.Totales(t, If(importes, {"PreVentas", "Importe", "Kms"}, {"PreVentas", "Kms"}))
        End Sub
    End Class
End Namespace
