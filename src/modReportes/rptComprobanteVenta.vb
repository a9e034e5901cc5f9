Namespace Global.modReportes
    ''' <summary>
    ''' A sale (or a pre-sale) as a document: the company, the customer and the document's data on
    ''' top, its lines (with or without prices: a remito shows only quantities) and its totals.
    ''' The lines are the document's own as the caller holds them.
    ''' </summary>
    Public Class rptComprobanteVenta
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Comprobante"
        End Sub

        ''' <summary>The sale fac, or the pre-sale pre when fac is Nothing; without prices when sinValores.</summary>
        Public Sub CargarDatos(ByVal fac As factura, ByVal sinValores As Boolean, ByVal pre As prefactura)
            Dim doc As Object = If(fac IsNot Nothing, CObj(fac), CObj(pre))
            If doc Is Nothing Then
                DataSource = New DataTable
                Return
            End If
            Dim esFactura = fac IsNot Nothing
            Title = If(sinValores, "Remito", If(esFactura, CStr(doc.tipo_factura & ""), "Pre Venta"))
            Subtitle = Encabezado(Me, doc, esFactura)
            Dim t = Lineas(doc, esFactura, Not sinValores)
            DataSource = t
            Footer = If(sinValores, "Unidades: " & FuncReportes.Suma(t, "Cantidad").ToString("N2"), TextoTotales(t))
        End Sub

        ''' <summary>The company, the document's type, number and date, the customer and the seller.</summary>
        Friend Shared Function Encabezado(ByVal rpt As ReporteBase, ByVal doc As Object, ByVal esFactura As Boolean) As String
            Dim emp = rpt.SesionReporte.Empresa
            Dim l As New List(Of String)
            l.Add(emp.razonsocial & "    CUIT: " & emp.cuit & "    " & emp.condicion_iva)
            If esFactura Then
                l.Add(CStr(doc.tipo_factura & "") & " " & CStr(doc.tipo & "") & "    Nro: " & CStr(doc.nro_factura & "") &
                      "    Fecha: " & CDate(doc.fecha).ToString("dd/MM/yyyy"))
            Else
                l.Add("Pre Venta Nro: " & CStr(doc.nro_prefactura & "") & "    Fecha: " & CDate(doc.fecha).ToString("dd/MM/yyyy"))
            End If
            Dim ent = EntidadBase.LeerSQL(rpt.Conn, "SELECT " & FuncReportes.SqlNombre("e") & " AS nombre, e.nro_documento, e.domicilio, e.iva FROM entidad e WHERE e.id = @p0", CInt(doc.entidad_id))
            If ent.Count > 0 Then
                l.Add("Cliente: " & CStr(ent(0)("nombre") & "") & "    Documento: " & CStr(ent(0)("nro_documento") & "") & "    IVA: " & CStr(ent(0)("iva") & ""))
                l.Add("Domicilio: " & CStr(ent(0)("domicilio") & ""))
            End If
            Dim vendedor = EntidadBase.EscalarSQL(rpt.Conn, Nothing, "SELECT TRIM(CONCAT_WS(' ', apellido, nombre)) FROM usuario WHERE id = @p0", CInt(doc.usuario_id))
            If vendedor IsNot Nothing Then l.Add("Vendedor: " & CStr(vendedor))
            Dim obs = CStr(If(esFactura, doc.observacion, doc.observaciones) & "")
            If obs <> "" Then l.Add("Observaciones: " & obs)
            Return String.Join(vbCrLf, l)
        End Function

        ''' <summary>
        ''' The lines of the document (those not marked for deletion): quantity, code and
        ''' description, and with importes the unit price (VAT included), VAT rate, discount, net and total.
        ''' </summary>
        Friend Shared Function Lineas(ByVal doc As Object, ByVal esFactura As Boolean, ByVal importes As Boolean) As DataTable
            Dim t As New DataTable
            t.Columns.Add("Cantidad", GetType(Decimal))
            t.Columns.Add("Codigo", GetType(String))
            t.Columns.Add("Descripcion", GetType(String))
            If importes Then
                t.Columns.Add("Precio", GetType(Decimal))
                t.Columns.Add("IVA", GetType(Decimal))
                t.Columns.Add("Bonificacion", GetType(Decimal))
                t.Columns.Add("Neto", GetType(Decimal))
                t.Columns.Add("Total", GetType(Decimal))
            End If
            Dim lista As IEnumerable = If(esFactura, doc.lst_FacturaLinea, doc.lst_PrefacturaLinea)
            For Each ln As Object In lista
                If CStr(ln.EstadoFila & "") = "D" Then Continue For
                Dim f = t.NewRow
                f("Cantidad") = CDec(ln.cantidad)
                f("Codigo") = CStr(ln.cod_bar & "")
                f("Descripcion") = CStr(ln.descripcion & "")
                If importes Then
                    Dim importe = CDec(ln.cantidad) * CDec(ln.precio) - CDec(ln.bonificacion)
                    f("Precio") = CDec(ln.precio)
                    f("IVA") = CDec(ln.iva)
                    f("Bonificacion") = CDec(ln.bonificacion)
                    f("Neto") = Math.Round(importe * 100 / (100 + CDec(ln.iva)), 2)
                    f("Total") = Math.Round(importe, 2)
                End If
                t.Rows.Add(f)
            Next
            Return t
        End Function

        Friend Shared Function TextoTotales(ByVal t As DataTable) As String
            Dim neto = FuncReportes.Suma(t, "Neto")
            Dim total = FuncReportes.Suma(t, "Total")
            Return "Neto: " & neto.ToString("N2") & "    IVA: " & (total - neto).ToString("N2") & "    Total: " & total.ToString("N2")
        End Function
    End Class
End Namespace
