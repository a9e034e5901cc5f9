Namespace Global.modReportes
    ''' <summary>
    ''' Account statement (movements): the customer's lines on the current accounts in date order,
    ''' opened by the balance carried from before the period, with the running balance.
    ''' </summary>
    Public Class rptEstadoCuentaBelvitix
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Estado de Cuenta"
        End Sub

        ''' <summary>
        ''' Loads the lines posted between desde and hasta (operation date of their process); with a
        ''' nroFactura only that document's lines (and no carried balance); with an empresa only
        ''' the lines of its branches (the "(TODAS)" item, id 0, filters none).
        ''' </summary>
        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date, ByVal cli As cliente, Optional ByVal nroFactura As String = "",
                               Optional ByVal emp As empresa = Nothing)
            If emp IsNot Nothing AndAlso emp.id = 0 Then emp = Nothing
            Dim entidadId = EntidadDeCliente(cli)
            Dim filtro = " AND ld.cuenta_id IN " & FuncReportes.SqlCuentasCorrientes("@p3") &
                         If(String.IsNullOrEmpty(nroFactura), "", " AND ld.comprobante = @p4") &
                         If(emp Is Nothing, "", " AND ld.sucursal_id IN (SELECT s.id FROM sucursal s WHERE s.empresa_id = @p5)")
            Dim args As Object() = {entidadId, desde, hasta, FuncReportes.CuentaMadreCtasCtes, nroFactura, If(emp Is Nothing, 0, emp.id)}

            Dim t As New DataTable
            t.Columns.Add("Fecha", GetType(Date))
            t.Columns.Add("Operacion", GetType(String))
            t.Columns.Add("Comprobante", GetType(String))
            t.Columns.Add("Cuota", GetType(String))
            t.Columns.Add("Vencimiento", GetType(Date))
            t.Columns.Add("Debe", GetType(Decimal))
            t.Columns.Add("Haber", GetType(Decimal))
            t.Columns.Add("Saldo", GetType(Decimal))

            Dim saldo As Decimal = 0
            If String.IsNullOrEmpty(nroFactura) Then
                Dim v = EntidadBase.EscalarSQL(Conn, Nothing, "SELECT SUM(ld.debe - ld.haber) FROM libro_diario ld JOIN proceso p ON p.id = ld.proceso_id " &
                                               "WHERE ld.entidad_id = @p0 AND DATE(p.fecha_operacion) < DATE(@p1)" & filtro, args)
                saldo = If(v Is Nothing, 0D, CDec(v))
                t.Rows.Add(desde.Date, "SALDO ANTERIOR", "", "", DBNull.Value, 0D, 0D, saldo)
            End If
            For Each f As DataRow In Tabla("SELECT p.fecha_operacion, p.nombre, ld.comprobante, ld.cuota, ld.cuotas, ld.vencimiento, ld.debe, ld.haber " &
                                           "FROM libro_diario ld JOIN proceso p ON p.id = ld.proceso_id " &
                                           "WHERE ld.entidad_id = @p0 AND DATE(p.fecha_operacion) BETWEEN DATE(@p1) AND DATE(@p2)" & filtro &
                                           " ORDER BY p.fecha_operacion, ld.proceso_id, ld.comprobante, ld.cuota, ld.id", args).Rows
                saldo += CDec(f("debe")) - CDec(f("haber"))
                t.Rows.Add(f("fecha_operacion"), f("nombre"), f("comprobante"), f("cuota") & "/" & f("cuotas"), f("vencimiento"), f("debe"), f("haber"), saldo)
            Next

            Subtitle = "Cliente: " & DescripcionEntidad(entidadId) & vbCrLf & FuncReportes.TextoPeriodo(desde, hasta) &
                       If(String.IsNullOrEmpty(nroFactura), "", "    Comprobante: " & nroFactura) &
                       If(emp Is Nothing, "", "    Empresa: " & emp.id)
            DataSource = t
            Footer = "Saldo: " & saldo.ToString("N2")
        End Sub
    End Class
End Namespace
