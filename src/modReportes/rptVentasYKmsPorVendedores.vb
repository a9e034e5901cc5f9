Namespace Global.modReportes
    ''' <summary>
    ''' Sales and kilometres by seller: per seller (the sale's usuario) the sales of the period
    ''' (credit notes subtract), the customers, the amount sold, the kilometres its vehicles drove
    ''' (SIUT fleet summary) and the amount sold per kilometre.
    ''' </summary>
    Public Class rptVentasYKmsPorVendedores
        Inherits ReporteBase

        Public Sub New()
            MyBase.New()
            Title = "Ventas y Kilometrajes por Vendedores"
        End Sub

        ''' <summary>The sales between desde and hasta, reconciled as conciliado says ("SI", "NO", "AMBAS").</summary>
        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date, ByVal conciliado As String)
            Dim signo = FuncReportes.SqlSigno("f")
            Dim t = Tabla("SELECT f.usuario_id, " & FuncReportes.SqlNombre("u") & " AS Vendedor, " &
                          "CAST(SUM(f.tipo_factura = 'VENTA') AS SIGNED) AS Facturas, COUNT(DISTINCT f.entidad_id) AS Clientes, " &
                          "SUM(" & signo & " * (SELECT IFNULL(SUM(" & FuncReportes.SqlImporteLinea("fl") & "), 0) FROM factura_linea fl WHERE fl.factura_id = f.id)) AS Vendido " &
                          "FROM factura f LEFT JOIN usuario u ON u.id = f.usuario_id " &
                          "WHERE " & FuncReportes.SqlFacturasValidas("f") & " AND DATE(f.fecha) BETWEEN DATE(@p0) AND DATE(@p1)" &
                          FuncReportes.FiltroConciliado("f.conciliado", conciliado) &
                          " GROUP BY f.usuario_id, u.apellido, u.nombre ORDER BY Vendido DESC", desde, hasta)
            CompletarKms(Me, t, desde, hasta, "Vendido")
            Subtitle = FuncReportes.TextoPeriodo(desde, hasta) & "    " & FuncReportes.TextoConciliado(conciliado)
            DataSource = t
            Footer = FuncReportes.Totales(t, "Vendido", "Kms")
        End Sub

        ''' <summary>Adds Kms and, when the table has the amount column, the amount per kilometre; drops usuario_id.</summary>
        Friend Shared Sub CompletarKms(ByVal rpt As ReporteBase, ByVal t As DataTable, ByVal desde As Date, ByVal hasta As Date, ByVal columnaImporte As String)
            FlotaSiut.AgregarKms(rpt.Conn, t, desde, hasta)
            If t.Columns.Contains(columnaImporte) Then
                t.Columns.Add("PorKm", GetType(Decimal))
                For Each f As DataRow In t.Rows
                    Dim km = CDec(f("Kms"))
                    f("PorKm") = If(km = 0 OrElse f.IsNull(columnaImporte), 0D, Math.Round(CDec(f(columnaImporte)) / km, 2))
                Next
            End If
            t.Columns.Remove("usuario_id")
        End Sub
    End Class
End Namespace
