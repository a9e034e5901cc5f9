Namespace Global.modReportes
    ''' <summary>
    ''' The coupon book of a sale: one coupon per instalment charged to the customer's current
    ''' account (its number, due date and amount), to be paid at each due date.
    ''' </summary>
    Public Class rptChequeraFacturaVta
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Chequera"
        End Sub

        Public Sub CargarDatos(ByVal fac As factura)
            ' The header (number, customer, process, date) is read again from the database by id,
            ' not taken from the fac object.
            Dim cab = EntidadBase.LeerSQL(Conn, "SELECT f.nro_factura, f.entidad_id, f.proceso_id, f.fecha FROM factura f WHERE f.id = @p0", fac.id)
            ' An unknown id gives an empty table, and Subtitle and Footer are left unset.
            If cab.Count = 0 Then
                DataSource = New DataTable
                Return
            End If
            Dim c = cab(0)
            ' Only the debit lines of the sale's own process for that customer on the
            ' current-account accounts are coupons. Payments (haber) never appear. Ordering by
            ' instalment, then due date, keeps the coupons in paying order.
            Dim t = Tabla("SELECT ld.comprobante AS Comprobante, CONCAT(ld.cuota, '/', ld.cuotas) AS Cuota, ld.vencimiento AS Vencimiento, ld.debe AS Importe " &
                          "FROM libro_diario ld WHERE ld.proceso_id = @p0 AND ld.entidad_id = @p1 AND ld.debe > 0 " &
                          "AND ld.cuenta_id IN " & FuncReportes.SqlCuentasCorrientes("@p2") & " ORDER BY ld.cuota, ld.vencimiento",
                          c("proceso_id"), c("entidad_id"), FuncReportes.CuentaMadreCtasCtes)
            ' Appending "" turns a DBNull number into empty text. The date is shown only when
            ' present.
            Subtitle = Sesion.Empresa.razonsocial & vbCrLf &
                       "Cliente: " & DescripcionEntidad(CInt(c("entidad_id"))) & vbCrLf &
                       "Comprobante: " & CStr(c("nro_factura") & "") & If(IsDBNull(c("fecha")), "", "    Fecha: " & CDate(c("fecha")).ToString("dd/MM/yyyy"))
            DataSource = t
            Footer = FuncReportes.Totales(t, "Importe")
        End Sub
    End Class
End Namespace
