Namespace Global.modReportes
    ''' <summary>
    ''' A receipt: the customer and the receipt's data on top, the instalments it paid and the
    ''' payments it took (by payment form), and its total; a copy is marked DUPLICADO.
    ''' </summary>
    Public Class rptReciboDetallado
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Recibo"
        End Sub

        ''' <summary>The receipt rec; original False prints it as a copy.</summary>
        Public Sub CargarDatos(ByVal rec As recibo, ByVal original As Boolean)
            ' Cliente is a LEFT JOIN, so a receipt with no customer still returns its row, with a
            ' null entidad_id.
            Dim cab = EntidadBase.LeerSQL(Conn, "SELECT r.nro_recibo, r.fechahora, r.observaciones, r.anulado, c.entidad_id FROM recibo r " &
                                          "LEFT JOIN cliente c ON c.id = r.cliente_id WHERE r.id = @p0", rec.id)
            Dim l As New List(Of String)
            l.Add(Sesion.Empresa.razonsocial & "    CUIT: " & Sesion.Empresa.cuit)
            ' If the receipt is not found, the header carries only the company line and, for a
            ' copy, DUPLICADO.
            If cab.Count > 0 Then
                Dim c = cab(0)
                ' Appending "" turns DBNull into an empty string before CStr. ANULADO shows only
                ' when the flag is present and true.
                l.Add("Recibo Nro: " & CStr(c("nro_recibo") & "") & If(IsDBNull(c("fechahora")), "", "    Fecha: " & CDate(c("fechahora")).ToString("dd/MM/yyyy")) &
                      If(Not IsDBNull(c("anulado")) AndAlso CBool(c("anulado")), "    ANULADO", ""))
                If Not IsDBNull(c("entidad_id")) Then l.Add("Cliente: " & DescripcionEntidad(CInt(c("entidad_id"))))
                If CStr(c("observaciones") & "") <> "" Then l.Add("Observaciones: " & CStr(c("observaciones")))
            End If
            If Not original Then l.Add("DUPLICADO")
            Subtitle = String.Join(vbCrLf, l)

            ' The table is built by hand so that instalments and payments share its columns, and
            ' Concepto tells them apart.
            Dim t As New DataTable
            t.Columns.Add("Concepto", GetType(String))
            t.Columns.Add("Detalle", GetType(String))
            t.Columns.Add("Vencimiento", GetType(Date))
            t.Columns.Add("Importe", GetType(Decimal))
            For Each f As DataRow In Tabla("SELECT rl.comprobante, rl.cuota, rl.vencimiento, rl.importe, c.descripcion FROM recibo_linea rl " &
                                           "LEFT JOIN cuenta c ON c.id = rl.cuenta_id WHERE rl.recibo_id = @p0 ORDER BY rl.id", rec.id).Rows
                ' The detail joins document, instalment and account description, for example
                ' "Comprobante 123 cuota 2 (account name)".
                t.Rows.Add("CUOTA", "Comprobante " & CStr(f("comprobante") & "") & " cuota " & CStr(f("cuota") & "") & " (" & CStr(f("descripcion") & "") & ")",
                           f("vencimiento"), f("importe"))
            Next
            Dim pagado As Decimal = 0
            ' Voided payments are left out of both the rows and the total.
            For Each f As DataRow In Tabla("SELECT fp.nombre, p.importe FROM pago p LEFT JOIN forma_pago fp ON fp.id = p.forma_pago_id " &
                                           "WHERE p.recibo_id = @p0 AND IFNULL(p.anulado, 0) = 0 ORDER BY p.id", rec.id).Rows
                ' Payments have no due date, so Vencimiento stays empty.
                t.Rows.Add("PAGO", CStr(f("nombre") & ""), DBNull.Value, f("importe"))
                ' A null amount adds 0 to pagado but stays null in its row.
                pagado += If(IsDBNull(f("importe")), 0D, CDec(f("importe")))
            Next
            DataSource = t
            ' Total cuotas is summed from the CUOTA rows of the table, while Total pagado comes
            ' from the running sum. Instalments of 1000 paid with 600 and 400 show 1000 in both.
            Footer = "Total cuotas: " & t.Rows.Cast(Of DataRow).Where(Function(f) CStr(f("Concepto")) = "CUOTA").Sum(Function(f) CDec(f("Importe"))).ToString("N2") &
                     "    Total pagado: " & pagado.ToString("N2")
        End Sub
    End Class
End Namespace
