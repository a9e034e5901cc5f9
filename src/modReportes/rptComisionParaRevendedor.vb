Namespace Global.modReportes
    ''' <summary>
    ''' Commissions for the sellers: per seller (the sale's usuario) and payment form, what the
    ''' sales of the period took in that form, the part of it that refinances earlier debts (not
    ''' commissioned), the rate of the payment form's commission (SEMANAL, comision_forma_pago)
    ''' and the commission.
    ''' </summary>
    Public Class rptComisionParaRevendedor
        Inherits ReporteBase

        Public Sub New()
            MyBase.New()
            Title = "Comisiones para Revendedores"
        End Sub

        ''' <summary>The sales between desde and hasta of the seller given (all when Nothing).</summary>
        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date, ByVal vendedor As usuario)
            ' The line-amount expression is built once and used twice in the subquery, so the
            ' total and the refinanced part are measured the same way.
            Dim importe = FuncReportes.SqlImporteLinea("fl")
            ' Each payment is prorated by the refinancing share of its invoice. An invoice of 1000
            ' with 200 in REFINANCIACION lines and a payment of 500 gives 100 refinanced. A total
            ' of 0 gives 0 rather than a division by zero. The rate is the first SEMANAL
            ' commission by id for the payment form, or 0 when none. Annulled payments and
            ' invoices are excluded, and the inner join on tot drops invoices with no lines.
            Dim t = Tabla("SELECT " & FuncReportes.SqlNombre("u") & " AS Vendedor, IFNULL(fp.nombre, '') AS FormaPago, " &
                          "SUM(p.importe) AS Facturado, SUM(p.importe * IF(tot.total = 0, 0, tot.refinanciado / tot.total)) AS Refinanciado, " &
                          "IFNULL((SELECT c.porcentaje FROM comision_forma_pago cfp JOIN comision c ON c.id = cfp.comision_id " &
                          " WHERE cfp.forma_pago_id = p.forma_pago_id AND c.periodo = 'SEMANAL' ORDER BY c.id LIMIT 1), 0) AS Porcentaje " &
                          "FROM factura f JOIN pago p ON p.factura_id = f.id AND IFNULL(p.anulado, 0) = 0 " &
                          "LEFT JOIN forma_pago fp ON fp.id = p.forma_pago_id LEFT JOIN usuario u ON u.id = f.usuario_id " &
                          "JOIN (SELECT fl.factura_id, SUM(" & importe & ") AS total, " &
                          "      SUM(CASE WHEN sv.tipo = 'REFINANCIACION' THEN " & importe & " ELSE 0 END) AS refinanciado " &
                          "      FROM factura_linea fl LEFT JOIN servicio sv ON sv.id = fl.servicio_id GROUP BY fl.factura_id) tot ON tot.factura_id = f.id " &
                          "WHERE f.tipo_factura = 'VENTA' AND IFNULL(f.anulado, 0) = 0 AND DATE(f.fecha) BETWEEN DATE(@p0) AND DATE(@p1)" &
                          If(vendedor Is Nothing, "", " AND f.usuario_id = @p2") &
                          " GROUP BY f.usuario_id, u.apellido, u.nombre, p.forma_pago_id, fp.nombre ORDER BY Vendedor, FormaPago",
                          desde, hasta, If(vendedor Is Nothing, 0, vendedor.id))
            ' Inserting at Porcentaje's ordinal puts AComisionar just before it, so the columns
            ' read Facturado, Refinanciado, AComisionar, Porcentaje, Comision.
            t.Columns.Add("AComisionar", GetType(Decimal)).SetOrdinal(t.Columns("Porcentaje").Ordinal)
            t.Columns.Add("Comision", GetType(Decimal))
            For Each f As DataRow In t.Rows
                ' The base is taken from the unrounded Refinanciado before that column is rounded,
                ' so this order of steps matters. With Facturado 500 and Refinanciado 100 the base
                ' is 400, and a 5% rate gives 20.00.
                Dim base = Math.Round(CDec(f("Facturado")) - CDec(f("Refinanciado")), 2)
                f("Refinanciado") = Math.Round(CDec(f("Refinanciado")), 2)
                f("AComisionar") = base
                f("Comision") = Math.Round(base * CDec(f("Porcentaje")) / 100, 2)
            Next
            Subtitle = FuncReportes.TextoPeriodo(desde, hasta) & If(vendedor Is Nothing, "", "    Vendedor: " & vendedor.usuario)
            DataSource = t
            ' Per-seller commission subtotals are grouped by the displayed name text, with DBNull
            ' read as "".
            Dim porVendedor = t.Rows.Cast(Of DataRow).GroupBy(Function(f) CStr(f("Vendedor") & "")).
                              Select(Function(g) g.Key & ": " & g.Sum(Function(f) CDec(f("Comision"))).ToString("N2"))
            ' A line break separates the subtotals from the totals only when there is at least one
            ' row.
            Footer = String.Join(vbCrLf, porVendedor) & If(porVendedor.Any, vbCrLf, "") & FuncReportes.Totales(t, "Facturado", "AComisionar", "Comision")
        End Sub
    End Class
End Namespace
