Namespace Global.modReportes
    ''' <summary>
    ''' Account statement (instalments): each instalment of the customer's documents on the current
    ''' accounts due in the period, with its amount, what was paid, what is owed and its state.
    ''' </summary>
    Public Class rptEstCtaGarsania
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Estado de Cuenta"
        End Sub

        ''' <summary>
        ''' Loads the instalments due between desde and hasta; with an empresa only those of its
        ''' branches; with a list of documents only theirs.
        ''' </summary>
        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date, ByVal cli As cliente, Optional ByVal emp As empresa = Nothing,
                               Optional ByVal comprobantes As List(Of String) = Nothing)
            Dim entidadId = EntidadDeCliente(cli)
            ' Today's date decides whether an unpaid instalment counts as overdue.
            Dim hoy = ClsMain.FechaHoy
            ' Grouping by account, document and instalment nets each instalment's debits against
            ' its payments. Vencimiento is the earliest due date on a debit line, or of any line
            ' when there are no debits. HAVING filters on that computed date, so the period
            ' selects by due date, not by posting date.
            Dim sql = "SELECT ld.comprobante AS Comprobante, ld.cuota AS Cuota, MAX(ld.cuotas) AS Cuotas, " &
                      "COALESCE(MIN(CASE WHEN ld.debe > 0 THEN ld.vencimiento END), MIN(ld.vencimiento)) AS Vencimiento, " &
                      "SUM(ld.debe) AS Importe, SUM(ld.haber) AS Pagado, SUM(ld.debe) - SUM(ld.haber) AS Saldo " &
                      "FROM libro_diario ld WHERE ld.entidad_id = @p0 AND ld.cuenta_id IN " & FuncReportes.SqlCuentasCorrientes("@p3") &
                      If(emp Is Nothing, "", " AND ld.sucursal_id IN (SELECT s.id FROM sucursal s WHERE s.empresa_id = @p4)") &
                      If(comprobantes Is Nothing OrElse comprobantes.Count = 0, "", " AND ld.comprobante IN (@p5)") &
                      " GROUP BY ld.cuenta_id, ld.comprobante, ld.cuota" &
                      " HAVING DATE(Vencimiento) BETWEEN DATE(@p1) AND DATE(@p2) ORDER BY Vencimiento, ld.comprobante, ld.cuota"
            ' Every parameter is passed even when its filter is off (empresa as 0, documents as
            ' Nothing), so the @p numbering in the SQL stays fixed.
            Dim t = Tabla(sql, entidadId, desde, hasta, FuncReportes.CuentaMadreCtasCtes, If(emp Is Nothing, 0, emp.id),
                          If(comprobantes Is Nothing OrElse comprobantes.Count = 0, Nothing, comprobantes))
            t.Columns.Add("Estado", GetType(String))
            For Each f As DataRow In t.Rows
                ' A balance of zero or less, overpaid included, is PAGADA. An unpaid instalment
                ' due before today is VENCIDA. One with no due date, or due today or later, is A
                ' VENCER.
                If CDec(f("Saldo")) <= 0 Then
                    f("Estado") = "PAGADA"
                ElseIf Not f.IsNull("Vencimiento") AndAlso CDate(f("Vencimiento")).Date < hoy Then
                    f("Estado") = "VENCIDA"
                Else
                    f("Estado") = "A VENCER"
                End If
            Next
            Subtitle = "Cliente: " & DescripcionEntidad(entidadId) & vbCrLf & "Vencimientos " & FuncReportes.TextoPeriodo(desde, hasta).ToLower &
                       If(emp Is Nothing, "", "    Empresa: " & emp.id)
            DataSource = t
            ' Vencido adds only the balances of VENCIDA rows; instalments still to fall due are
            ' left out.
            Dim vencido = t.Rows.Cast(Of DataRow).Where(Function(f) CStr(f("Estado")) = "VENCIDA").Sum(Function(f) CDec(f("Saldo")))
            Footer = FuncReportes.Totales(t, "Importe", "Pagado", "Saldo") & "    Vencido: " & vencido.ToString("N2")
        End Sub
    End Class
End Namespace
