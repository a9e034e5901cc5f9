Namespace Global.modReportes
    ''' <summary>
    ''' Bad-debt ranking by seller: for the sales of each seller (the invoice's usuario), the
    ''' instalments still owed more than DIAS INCOBRABLE days after their due date, against what the
    ''' seller's sales charged to the current accounts; the seller with most bad debt first.
    ''' </summary>
    Public Class rptRankingIncobrablesPorVendedor
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Ranking de Incobrables por Vendedor"
        End Sub

        ''' <summary>The sales to wholesale customers when mayorista, to the others otherwise.</summary>
        Public Sub CargarDatos(ByVal mayorista As Boolean)
            Dim hoy = ClsMain.FechaHoy
            ' The setting is read with "90" as its default and converted with CInt.
            Dim dias = CInt(parametro.GetValor("DIAS INCOBRABLE", "90", "Días de atraso desde el vencimiento a partir de los cuales una cuota se considera incobrable"))
            ' Only instalments due before today minus dias count. With the default, that means due
            ' more than 90 days ago.
            Dim limite = hoy.AddDays(-dias)
            ' Incobrable sums the pending balances joined to the invoice through the process that
            ' charged them. Financiado is a correlated subquery over the debits to the current
            ' accounts of all of that seller's invoices, with the wholesale filter applied to f2
            ' as well.
            Dim sql = "SELECT f.usuario_id, " & FuncReportes.SqlNombre("u") & " AS Vendedor, " &
                      "COUNT(DISTINCT f.entidad_id) AS Clientes, COUNT(DISTINCT f.id) AS Comprobantes, " &
                      "SUM(s.saldo) AS Incobrable, " &
                      "(SELECT SUM(l2.debe) FROM libro_diario l2 JOIN factura f2 ON f2.proceso_id = l2.proceso_id " &
                      " WHERE f2.usuario_id = f.usuario_id AND l2.debe > 0 AND l2.cuenta_id IN " & FuncReportes.SqlCuentasCorrientes("@p0") &
                      FuncReportes.FiltroMayorista("f2.entidad_id", mayorista, "@p2", "2") & ") AS Financiado " &
                      "FROM (" & rptMorososDistribuidoraBelvitix.SqlCuotasPendientes() & ") s " &
                      "JOIN factura f ON f.proceso_id = s.proceso_id LEFT JOIN usuario u ON u.id = f.usuario_id " &
                      "WHERE DATE(s.vencimiento) < DATE(@p1)" & FuncReportes.FiltroMayorista("s.entidad_id", mayorista, "@p2") &
                      " GROUP BY f.usuario_id, u.apellido, u.nombre ORDER BY Incobrable DESC"
            ' The arguments fill @p0 with the parent account, @p1 with limite (not hoy) and @p2
            ' with the wholesale category.
            Dim t = Tabla(sql, FuncReportes.CuentaMadreCtasCtes, limite, FuncReportes.IdCategoriaMayorista)
            t.Columns.Add("Porcentaje", GetType(Decimal))
            ' Puesto becomes the first column. Since the rows already come ordered by Incobrable
            ' descending, the counter gives the rank, and equal amounts still get consecutive
            ' places.
            t.Columns.Add("Puesto", GetType(Integer)).SetOrdinal(0)
            Dim puesto = 0
            For Each f As DataRow In t.Rows
                puesto += 1
                f("Puesto") = puesto
                ' A null Financiado counts as 0, and then Porcentaje is 0 rather than a division
                ' by zero. For example, Incobrable 1500 against Financiado 20000 gives 7.5.
                Dim fin = If(f.IsNull("Financiado"), 0D, CDec(f("Financiado")))
                f("Porcentaje") = If(fin = 0, 0D, Math.Round(CDec(f("Incobrable")) * 100 / fin, 2))
            Next
            ' usuario_id is only needed for grouping and is not shown.
            t.Columns.Remove("usuario_id")
            If mayorista Then Title = "Ranking de Incobrables por Vendedor - Mayoristas"
            ' The subtitle shows today's date, while the cut-off actually applied is limite.
            Subtitle = "Al " & hoy.ToString("dd/MM/yyyy") & "    Cuotas vencidas hace más de " & dias & " días" &
                       "    " & If(mayorista, "Clientes mayoristas", "Clientes minoristas")
            DataSource = t
            Footer = FuncReportes.Totales(t, "Incobrable", "Financiado")
        End Sub
    End Class
End Namespace
