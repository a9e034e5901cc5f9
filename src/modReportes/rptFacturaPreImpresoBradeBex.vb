Namespace Global.modReportes
    ''' <summary>
    ''' Several sales to print on pre-printed invoice forms, in the order given: each line of each
    ''' invoice with the invoice's number, date and customer, and the totals of each invoice.
    ''' The lines are those the invoices hold (a caller may have merged them into one).
    ''' </summary>
    Public Class rptFacturaPreImpresoBradeBex
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Facturas"
        End Sub

        Public Sub CargarDatos(ByVal facturas As List(Of factura))
            Dim t As New DataTable
            t.Columns.Add("Factura", GetType(String))
            t.Columns.Add("Fecha", GetType(Date))
            t.Columns.Add("Cliente", GetType(String))
            Dim totales As New List(Of String)
            For Each fac In facturas
                Dim lineas = rptComprobanteVenta.Lineas(fac, True)
                If t.Columns.Count = 3 Then
                    For Each c As DataColumn In lineas.Columns
                        t.Columns.Add(c.ColumnName, c.DataType)
                    Next
                End If
                Dim nro = fac.tipo & " " & fac.nro_factura
                Dim cliente = DescripcionEntidad(fac.entidad_id)
                For Each l As DataRow In lineas.Rows
                    Dim f = t.NewRow
                    f("Factura") = nro
                    f("Fecha") = fac.fecha
                    f("Cliente") = cliente
                    For Each c As DataColumn In lineas.Columns
                        f(c.ColumnName) = l(c)
                    Next
                    t.Rows.Add(f)
                Next
                totales.Add(nro & ":  " & rptComprobanteVenta.TextoTotales(lineas) & ObservacionesImprimibles(fac))
            Next
            Subtitle = Sesion.Empresa.razonsocial & "    CUIT: " & Sesion.Empresa.cuit & vbCrLf & "Facturas: " & facturas.Count
            DataSource = t
            Footer = String.Join(vbCrLf, totales)
        End Sub

        ''' <summary>The invoice's observations when it may print them (adicional imprimir_observaciones = 1).</summary>
        Friend Shared Function ObservacionesImprimibles(ByVal fac As factura) As String
            If fac.getAdicional("imprimir_observaciones") <> "1" OrElse fac.observacion = "" Then Return ""
            Return "    Obs.: " & fac.observacion
        End Function

        ''' <summary>What the pre-printed form's header takes: number, date, customer, address and VAT condition.</summary>
        Friend Shared Function EncabezadoPreImpreso(ByVal rpt As ReporteBase, ByVal fac As factura) As String
            Dim l As New List(Of String)
            l.Add("Nro: " & fac.nro_factura & "    Fecha: " & fac.fecha.ToString("dd/MM/yyyy"))
            Dim ent = EntidadBase.LeerSQL(rpt.Conn, "SELECT " & FuncReportes.SqlNombre("e") & " AS nombre, e.nro_documento, e.domicilio, e.iva FROM entidad e WHERE e.id = @p0", fac.entidad_id)
            If ent.Count > 0 Then
                l.Add("Señor/es: " & CStr(ent(0)("nombre") & "") & "    CUIT/DNI: " & CStr(ent(0)("nro_documento") & ""))
                l.Add("Domicilio: " & CStr(ent(0)("domicilio") & "") & "    IVA: " & CStr(ent(0)("iva") & ""))
            End If
            Dim obs = ObservacionesImprimibles(fac)
            If obs <> "" Then l.Add(obs.Trim)
            Return String.Join(vbCrLf, l)
        End Function
    End Class
End Namespace
