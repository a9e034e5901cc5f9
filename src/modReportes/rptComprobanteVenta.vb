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
            Dim t As DataTable
            If fac IsNot Nothing Then
                ' The title is the document kind, or "Remito" when values are hidden.
                Title = If(sinValores, "Remito", fac.tipo_factura)
                Subtitle = Encabezado(Me, fac.tipo_factura & " " & fac.tipo & "    Nro: " & fac.nro_factura, fac.fecha,
                                      fac.entidad_id, fac.usuario_id, fac.observacion) &
                           If(fac.v_CAE = "", "", vbCrLf & "CAE: " & fac.v_CAE)
                ' Not sinValores becomes the importes flag, so a remito gets only quantity, code
                ' and description columns.
                t = Lineas(fac, Not sinValores)
            ElseIf pre IsNot Nothing Then
                ' A pre-sale is used only when fac is Nothing, so fac wins when both are passed.
                Title = If(sinValores, "Remito", "Pre Venta")
                Subtitle = Encabezado(Me, "Pre Venta Nro: " & pre.nro_prefactura, pre.fecha, pre.entidad_id, pre.usuario_id, pre.observaciones)
                t = Lineas(pre, Not sinValores)
            Else
                ' With neither document the table has no columns, and Title keeps the value from
                ' the constructor.
                t = New DataTable
            End If
            DataSource = t
            ' A remito's footer sums only units; otherwise Neto, IVA and Total come from the line
            ' columns.
            Footer = If(sinValores, "Unidades: " & FuncReportes.Suma(t, "Cantidad").ToString("N2"), TextoTotales(t))
        End Sub

        ''' <summary>The company, the document's kind, number and date, the customer and the seller.</summary>
        Private Shared Function Encabezado(ByVal rpt As ReporteBase, ByVal documento As String, ByVal fecha As Date,
                                           ByVal entidadId As Integer, ByVal usuarioId As Integer, ByVal observaciones As String) As String
            Dim emp = rpt.SesionReporte.Empresa
            Dim l As New List(Of String)
            l.Add(emp.razonsocial & "    CUIT: " & emp.cuit & "    " & emp.condicion_iva)
            l.Add(documento & "    Fecha: " & fecha.ToString("dd/MM/yyyy"))
            ' A missing customer just leaves out the customer and address lines.
            Dim ent = EntidadBase.LeerSQL(rpt.Conn, "SELECT " & FuncReportes.SqlNombre("e") & " AS nombre, e.nro_documento, e.domicilio, e.iva FROM entidad e WHERE e.id = @p0", entidadId)
            If ent.Count > 0 Then
                ' Appending "" lets DBNull fields print as empty text.
                l.Add("Cliente: " & CStr(ent(0)("nombre") & "") & "    Documento: " & CStr(ent(0)("nro_documento") & "") & "    IVA: " & CStr(ent(0)("iva") & ""))
                l.Add("Domicilio: " & CStr(ent(0)("domicilio") & ""))
            End If
            Dim vendedor = EntidadBase.EscalarSQL(rpt.Conn, Nothing, "SELECT TRIM(CONCAT_WS(' ', apellido, nombre)) FROM usuario WHERE id = @p0", usuarioId)
            ' The seller line appears only when the lookup returns a value.
            If vendedor IsNot Nothing Then l.Add("Vendedor: " & CStr(vendedor))
            If Not String.IsNullOrEmpty(observaciones) Then l.Add("Observaciones: " & observaciones)
            Return String.Join(vbCrLf, l)
        End Function

        ''' <summary>The lines of a sale (those not marked for deletion).</summary>
        Friend Shared Function Lineas(ByVal fac As factura, ByVal importes As Boolean) As DataTable
            Dim t = TablaLineas(importes)
            ' Lines with EstadoFila "D" are skipped; every other line is kept in list order.
            For Each ln In fac.lst_FacturaLinea.Where(Function(l) l.EstadoFila <> "D")
                AgregarLinea(t, importes, ln.cantidad, ln.cod_bar, ln.descripcion, ln.precio, ln.iva, ln.bonificacion)
            Next
            Return t
        End Function

        ''' <summary>The lines of a pre-sale (those not marked for deletion).</summary>
        Friend Shared Function Lineas(ByVal pre As prefactura, ByVal importes As Boolean) As DataTable
            Dim t = TablaLineas(importes)
            ' Same filter and order as the sale overload, over the pre-sale's lines.
            For Each ln In pre.lst_PrefacturaLinea.Where(Function(l) l.EstadoFila <> "D")
                AgregarLinea(t, importes, ln.cantidad, ln.cod_bar, ln.descripcion, ln.precio, ln.iva, ln.bonificacion)
            Next
            Return t
        End Function

        ''' <summary>
        ''' Quantity, code and description, and with importes the unit price (VAT included), VAT
        ''' rate, discount, net and total.
        ''' </summary>
        Private Shared Function TablaLineas(ByVal importes As Boolean) As DataTable
            ' These names must match what AgregarLinea writes and what TextoTotales sums. Without
            ' importes there are no Neto or Total columns.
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
            Return t
        End Function

        Private Shared Sub AgregarLinea(ByVal t As DataTable, ByVal importes As Boolean, ByVal cantidad As Decimal, ByVal codigo As String,
                                        ByVal descripcion As String, ByVal precio As Decimal, ByVal iva As Decimal, ByVal bonificacion As Decimal)
            Dim f = t.NewRow
            f("Cantidad") = cantidad
            f("Codigo") = codigo
            f("Descripcion") = descripcion
            If importes Then
                ' Precio already includes VAT, and bonificacion is subtracted as an amount, not a
                ' percent. For example, 2 × 121 − 21 gives 221.
                Dim importe = cantidad * precio - bonificacion
                f("Precio") = precio
                f("IVA") = iva
                f("Bonificacion") = bonificacion
                ' Neto strips the VAT out of the line amount: 221 at 21% gives 221 × 100 / 121 =
                ' 182.64. Rounding is per line, so document totals are sums of rounded lines.
                f("Neto") = Math.Round(importe * 100 / (100 + iva), 2)
                f("Total") = Math.Round(importe, 2)
            End If
            t.Rows.Add(f)
        End Sub

        Friend Shared Function TextoTotales(ByVal t As DataTable) As String
            ' IVA is not summed separately; it is Total minus Neto, e.g. 221.00 − 182.64 = 38.36,
            ' so the three figures always add up.
            Dim neto = FuncReportes.Suma(t, "Neto")
            Dim total = FuncReportes.Suma(t, "Total")
            Return "Neto: " & neto.ToString("N2") & "    IVA: " & (total - neto).ToString("N2") & "    Total: " & total.ToString("N2")
        End Function
    End Class
End Namespace
