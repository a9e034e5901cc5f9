Namespace Global.modReportes
    ''' <summary>
    ''' The distribution remito of a sale or pre-sale: sender, recipient and carrier on top and one
    ''' line with the packages, their description and the declared value.
    ''' </summary>
    Public Class rptRemitoDistrBelvitix
        Inherits ReporteBase

        Public Sub New()
            MyBase.New()
            Title = "Remito"
        End Sub

        Public Sub CargarDatos(ByVal fac As factura, ByVal observacion As String, ByVal descripcion As String, ByVal cantidad As Integer,
                               ByVal valorDeclarado As Decimal, ByVal transporte As String)
            ' Both overloads reduce the voucher to its entity id, a label and (quantity,
            ' description) pairs, so a single Cargar serves sales and pre-sales.
            Cargar(fac.entidad_id, "Comprobante: " & fac.tipo & " " & fac.nro_factura, observacion, descripcion, cantidad, valorDeclarado, transporte,
                   fac.lst_FacturaLinea.Select(Function(x) Tuple.Create(x.cantidad, x.descripcion)))
        End Sub

        Public Sub CargarDatos(ByVal pre As prefactura, ByVal observacion As String, ByVal descripcion As String, ByVal cantidad As Integer,
                               ByVal valorDeclarado As Decimal, ByVal transporte As String)
            Cargar(pre.entidad_id, "Pre Venta: " & pre.nro_prefactura, observacion, descripcion, cantidad, valorDeclarado, transporte,
                   pre.lst_PrefacturaLinea.Select(Function(x) Tuple.Create(x.cantidad, x.descripcion)))
        End Sub

        Private Sub Cargar(ByVal entidadId As Integer, ByVal comprobante As String, ByVal observacion As String, ByVal descripcion As String,
                           ByVal cantidad As Integer, ByVal valorDeclarado As Decimal, ByVal transporte As String,
                           ByVal lineas As IEnumerable(Of Tuple(Of Decimal, String)))
            Dim l As New List(Of String)
            l.Add("Remitente: " & Sesion.Empresa.razonsocial & "    CUIT: " & Sesion.Empresa.cuit)
            ' The recipient is read by id. If no row comes back, the Destinatario and Domicilio
            ' lines are omitted.
            Dim ent = EntidadBase.LeerSQL(Conn, "SELECT " & FuncReportes.SqlNombre("e") & " AS nombre, e.nro_documento, e.domicilio FROM entidad e WHERE e.id = @p0", entidadId)
            If ent.Count > 0 Then
                l.Add("Destinatario: " & CStr(ent(0)("nombre") & "") & "    Documento: " & CStr(ent(0)("nro_documento") & ""))
                l.Add("Domicilio: " & CStr(ent(0)("domicilio") & ""))
            End If
            ' The date printed is today's, not the voucher's.
            l.Add(comprobante & "    Fecha: " & ClsMain.FechaHoy.ToString("dd/MM/yyyy"))
            ' A Nothing carrier prints as an empty value.
            l.Add("Transporte: " & If(transporte, ""))
            If Not String.IsNullOrEmpty(observacion) Then l.Add("Observaciones: " & observacion)
            Subtitle = String.Join(vbCrLf, l)
            Dim t As New DataTable
            t.Columns.Add("Bultos", GetType(String))
            t.Columns.Add("Descripcion", GetType(String))
            t.Columns.Add("ValorDeclarado", GetType(Decimal))
            If String.IsNullOrEmpty(descripcion) Then
                ' Detailed (no description given): one row per line of the voucher, the declared value in the footer.
                For Each x In lineas
                    ' The "0.##" format drops needless decimals: 2 prints as "2" and 1.5 as "1.5".
                    ' Rows in this mode leave the declared value empty.
                    t.Rows.Add(x.Item1.ToString("0.##"), x.Item2, DBNull.Value)
                Next
            Else
                ' No count (0) prints none.
                t.Rows.Add(If(cantidad > 0, CStr(cantidad), ""), descripcion, valorDeclarado)
            End If
            DataSource = t
            ' The footer shows valorDeclarado in both modes. In the single-row mode the same value
            ' also appears in that row.
            Footer = "Valor declarado: " & valorDeclarado.ToString("N2")
        End Sub
    End Class
End Namespace
