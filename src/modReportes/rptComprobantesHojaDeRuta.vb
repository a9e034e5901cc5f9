Namespace Global.modReportes
    ''' <summary>
    ''' The remitos of a route sheet, one row each: number, the sale it delivers, customer,
    ''' address and amount (the sale's total), with the sheet's data on top and the total.
    ''' </summary>
    Public Class rptComprobantesHojaDeRuta
        Inherits ReporteBase

        Public Sub New()
            MyBase.New()
            Title = "Comprobantes de la Hoja de Ruta"
        End Sub

        Public Sub CargarDatos(ByVal hoja As hoja_ruta)
            Dim t = Tabla("SELECT r.num_remito AS Remito, f.nro_factura AS Factura, " & FuncReportes.SqlNombre("e") & " AS Cliente, " &
                          "e.domicilio AS Domicilio, " &
                          "(SELECT SUM(" & FuncReportes.SqlImporteLinea("fl") & ") FROM factura_linea fl WHERE fl.factura_id = f.id) AS Importe " &
                          "FROM remito r LEFT JOIN factura f ON f.id = r.factura_id " &
                          "LEFT JOIN entidad e ON e.id = IF(IFNULL(r.entidad_destino_id, 0) <> 0, r.entidad_destino_id, f.entidad_id) " &
                          "WHERE r.id IN (@p0) ORDER BY r.id", rptHojaDeRutaCargaDeProductos.Remitos(hoja))
            Subtitle = rptHojaDeRutaCargaDeProductos.Encabezado(hoja)
            DataSource = t
            Footer = "Remitos: " & t.Rows.Count & "    " & FuncReportes.Totales(t, "Importe")
        End Sub
    End Class
End Namespace
