Namespace Global.modReportes
    ''' <summary>
    ''' Sales VAT book by point of sale: one row per reconciled invoice or credit note of the
    ''' points of sale chosen, with its net and VAT crossed by rate (a pair of columns per rate
    ''' found in the period), the exempt amount and the total; credit notes subtract.
    ''' </summary>
    Public Class RptLibroIVAVentaCross
        Inherits ReporteBase

        ''' <summary>
        ''' The session is handed to ReporteBase, which falls back to the current session when it is
        ''' Nothing.
        ''' </summary>
        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Libro IVA Ventas"
        End Sub

        ''' <summary>The invoices between desde and hasta of the points of sale given, of the empresa's branches (all when Nothing).</summary>
        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date, ByVal emp As empresa, ByVal ptosVenta As List(Of pto_vta))
            ' Nothing when ptosVenta is Nothing or empty, which leaves out the point-of-sale
            ' condition so every point of sale enters; ids is still passed as @p2.
            Dim ids = FuncReportes.Ids(ptosVenta)
            ' One row per invoice and VAT rate, summing that invoice's lines of the rate and
            ' signing them so credit notes come out negative; only reconciled, non-voided invoices
            ' and credit notes dated on the two days or between them, whatever the time, enter.
            ' @p3 is 0 when emp is Nothing, and then its condition is left out.
            Dim lineas = Tabla("SELECT f.id, f.fecha, f.tipo_factura, f.tipo, pv.nro AS pto_vta, f.nro_factura, " & FuncReportes.SqlNombre("e") & " AS cliente, " &
                               "e.nro_documento, e.iva AS condicion, IFNULL(fl.iva, 0) AS alicuota, " &
                               "SUM(" & FuncReportes.SqlSigno("f") & " * " & FuncReportes.SqlImporteLinea("fl") & ") AS importe " &
                               "FROM factura f JOIN factura_linea fl ON fl.factura_id = f.id LEFT JOIN pto_vta pv ON pv.id = f.pto_vta_id " &
                               "LEFT JOIN entidad e ON e.id = f.entidad_id " &
                               "WHERE " & FuncReportes.SqlFacturasValidas("f") & " AND IFNULL(f.conciliado, 0) = 1 " &
                               "AND DATE(f.fecha) BETWEEN DATE(@p0) AND DATE(@p1)" &
                               If(ids Is Nothing, "", " AND f.pto_vta_id IN (@p2)") &
                               If(emp Is Nothing, "", " AND f.sucursal_id IN (SELECT s.id FROM sucursal s WHERE s.empresa_id = @p3)") &
                               " GROUP BY f.id, f.fecha, f.tipo_factura, f.tipo, pv.nro, f.nro_factura, e.apellido, e.nombre, e.nro_documento, e.iva, IFNULL(fl.iva, 0)" &
                               " ORDER BY f.fecha, pv.nro, f.nro_factura, f.id",
                               desde, hasta, ids, If(emp Is Nothing, 0, emp.id))

            ' The rates other than 0 found in the period, ascending, each gets a Neto and an IVA
            ' column; rate 0 goes to Exento. Rates 21, 10.5 and 0 give Neto 10.5%, IVA 10.5%, Neto
            ' 21%, IVA 21%.
            Dim alicuotas = lineas.Rows.Cast(Of DataRow).Select(Function(f) CDec(f("alicuota"))).Where(Function(a) a <> 0).Distinct.OrderBy(Function(a) a).ToList
            Dim t As New DataTable
            t.Columns.Add("Fecha", GetType(Date))
            t.Columns.Add("Comprobante", GetType(String))
            t.Columns.Add("Tipo", GetType(String))
            t.Columns.Add("PtoVta", GetType(String))
            t.Columns.Add("Numero", GetType(String))
            t.Columns.Add("Cliente", GetType(String))
            t.Columns.Add("Documento", GetType(String))
            t.Columns.Add("Condicion", GetType(String))
            For Each a In alicuotas
                ' The format "0.##" makes 21.00 read "21%" and 10.50 read "10.5%"; the sums below
                ' build the names the same way to find these columns.
                t.Columns.Add("Neto " & a.ToString("0.##") & "%", GetType(Decimal))
                t.Columns.Add("IVA " & a.ToString("0.##") & "%", GetType(Decimal))
            Next
            t.Columns.Add("Exento", GetType(Decimal))
            t.Columns.Add("Total", GetType(Decimal))

            ' Keyed by invoice id, so the several rate rows of one invoice fold into a single
            ' report row.
            Dim filas As New Dictionary(Of Integer, DataRow)
            For Each l As DataRow In lineas.Rows
                Dim id = CInt(l("id"))
                If Not filas.ContainsKey(id) Then
                    Dim n = t.NewRow
                    n("Fecha") = l("fecha") : n("Comprobante") = l("tipo_factura") : n("Tipo") = l("tipo")
                    n("PtoVta") = l("pto_vta") : n("Numero") = l("nro_factura") : n("Cliente") = l("cliente")
                    n("Documento") = l("nro_documento") : n("Condicion") = l("condicion")
                    ' Every Decimal cell starts at 0 so the sums below can read it without a
                    ' DBNull check.
                    For Each c As DataColumn In t.Columns
                        If c.DataType Is GetType(Decimal) Then n(c) = 0D
                    Next
                    t.Rows.Add(n)
                    filas(id) = n
                End If
                Dim fila = filas(id)
                Dim alicuota = CDec(l("alicuota"))
                Dim importe = Math.Round(CDec(l("importe")), 2)
                ' An importe of 121 at 21% gives neto 121*100/121 = 100 and iva 21. Taking the IVA
                ' as the rest keeps neto plus iva equal to the rounded importe.
                Dim neto = Math.Round(importe * 100 / (100 + alicuota), 2)
                Dim iva = importe - neto
                ' At rate 0 the neto equals the importe, so Exento takes the whole amount.
                If alicuota = 0 Then
                    fila("Exento") = CDec(fila("Exento")) + neto
                Else
                    fila("Neto " & alicuota.ToString("0.##") & "%") = CDec(fila("Neto " & alicuota.ToString("0.##") & "%")) + neto
                    fila("IVA " & alicuota.ToString("0.##") & "%") = CDec(fila("IVA " & alicuota.ToString("0.##") & "%")) + iva
                End If
                ' Each rounded importe is split exactly into Exento or a Neto and IVA pair, so
                ' Total equals the sum of those cells.
                fila("Total") = CDec(fila("Total")) + importe
            Next

            ' The names appear only when points of sale were passed; an empty list adds no line to
            ' the subtitle.
            Dim nombres = If(ptosVenta Is Nothing, "", String.Join(", ", ptosVenta.Select(Function(p) p.nombre)))
            Subtitle = FuncReportes.TextoPeriodo(desde, hasta) & If(nombres = "", "", vbCrLf & "Puntos de venta: " & nombres) &
                       If(emp Is Nothing, "", vbCrLf & "Empresa: " & emp.razonsocial)
            DataSource = t
            ' The footer totals every Decimal column: each rate's Neto and IVA, then Exento and
            ' Total.
            Footer = FuncReportes.Totales(t, t.Columns.Cast(Of DataColumn).Where(Function(c) c.DataType Is GetType(Decimal)).Select(Function(c) c.ColumnName).ToArray)
        End Sub
    End Class
End Namespace
