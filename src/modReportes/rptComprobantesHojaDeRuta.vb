Namespace Global.modReportes
    ''' <summary>
    ''' The documents of a route sheet, one row each: kind and number, customer, address and
    ''' amount (the sale's total; a remito has none), with the sheet's data on top and the total.
    ''' </summary>
    Public Class rptComprobantesHojaDeRuta
        Inherits ReporteBase

        Public Sub New()
            MyBase.New()
            Title = "Comprobantes de la Hoja de Ruta"
        End Sub

        Public Sub CargarDatos(ByVal hoja As hoja_ruta)
            Dim t As New DataTable
            t.Columns.Add("Comprobante", GetType(String))
            t.Columns.Add("Numero", GetType(String))
            t.Columns.Add("Cliente", GetType(String))
            t.Columns.Add("Domicilio", GetType(String))
            t.Columns.Add("Importe", GetType(Decimal))
            For Each c In rptHojaDeRutaCargaDeProductos.Comprobantes(hoja)
                Dim f As List(Of Dictionary(Of String, Object))
                If c.Key = "FACTURA" Then
                    f = EntidadBase.LeerSQL(Conn, "SELECT CONCAT(f.tipo_factura, ' ', f.tipo) AS comprobante, f.nro_factura AS numero, f.entidad_id, " &
                                            "(SELECT IFNULL(SUM(" & FuncReportes.SqlImporteLinea("fl") & "), 0) FROM factura_linea fl WHERE fl.factura_id = f.id) AS importe " &
                                            "FROM factura f WHERE f.id = @p0", c.Value)
                Else
                    f = EntidadBase.LeerSQL(Conn, "SELECT 'REMITO' AS comprobante, r.num_remito AS numero, r.entidad_destino_id AS entidad_id, NULL AS importe " &
                                            "FROM remito r WHERE r.id = @p0", c.Value)
                End If
                If f.Count = 0 Then Continue For
                Dim ent = EntidadBase.LeerSQL(Conn, "SELECT " & FuncReportes.SqlNombre("e") & " AS nombre, e.domicilio FROM entidad e WHERE e.id = @p0",
                                              If(IsDBNull(f(0)("entidad_id")), 0, f(0)("entidad_id")))
                t.Rows.Add(f(0)("comprobante"), f(0)("numero"), If(ent.Count = 0, "", ent(0)("nombre")), If(ent.Count = 0, "", ent(0)("domicilio")), f(0)("importe"))
            Next
            Subtitle = rptHojaDeRutaCargaDeProductos.Encabezado(hoja)
            DataSource = t
            Footer = "Comprobantes: " & t.Rows.Count & "    " & FuncReportes.Totales(t, "Importe")
        End Sub
    End Class
End Namespace
