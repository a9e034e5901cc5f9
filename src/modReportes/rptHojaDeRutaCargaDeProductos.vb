Namespace Global.modReportes
    ''' <summary>
    ''' What to load on the vehicle for a route sheet: the lines of the sheet's remitos summed per
    ''' product.
    ''' </summary>
    Public Class rptHojaDeRutaCargaDeProductos
        Inherits ReporteBase

        Public Sub New()
            MyBase.New()
            Title = "Hoja de Ruta - Carga de Productos"
        End Sub

        Public Sub CargarDatos(ByVal sesion As ClsVariablesSesion, ByVal hoja As hoja_ruta)
            ' The constructor takes no session, so it is set here, before the query runs and
            ' before the header is built.
            Me.Sesion = sesion
            Dim ids = Remitos(hoja)
            ' Lines without a product, or whose product has no description, group under their own
            ' description, and a null quantity counts as 0. The whole id list goes in as @p0. For
            ' example, two remitos each carrying 3 of one product give one row for that product
            ' with 6.
            Dim t = Tabla("SELECT IFNULL(p.descripcion, rl.descripcion) AS Producto, SUM(IFNULL(rl.cantidad, 0)) AS Cantidad " &
                          "FROM remito_linea rl LEFT JOIN producto p ON p.id = rl.producto_id " &
                          "WHERE rl.remito_id IN (@p0) GROUP BY IFNULL(p.descripcion, rl.descripcion) ORDER BY Producto", ids)
            ' The count is of distinct non-zero remito ids, not of the sheet's comprobantes.
            Subtitle = Encabezado(hoja) & vbCrLf & "Remitos: " & ids.Count
            DataSource = t
            Footer = FuncReportes.Totales(t, "Cantidad")
        End Sub

        ''' <summary>The ids of the sheet's remitos.</summary>
        Friend Shared Function Remitos(ByVal hoja As hoja_ruta) As List(Of Integer)
            ' Comprobantes with no remito (id 0) are dropped and repeats are removed, so a remito
            ' listed twice on the sheet counts once.
            Return hoja.lstHojaRutaComprobante.Select(Function(c) c.remito_id).Where(Function(id) id <> 0).Distinct.ToList
        End Function

        Friend Shared Function Encabezado(ByVal hoja As hoja_ruta) As String
            ' A delivery date of Date.MinValue is taken as not set, and the Entrega part is left
            ' out.
            Return "Hoja de Ruta Nro: " & hoja.nro & "    Fecha: " & hoja.fechahora.ToString("dd/MM/yyyy") &
                   If(hoja.fecha_entrega = Date.MinValue, "", "    Entrega: " & hoja.fecha_entrega.ToString("dd/MM/yyyy")) & vbCrLf &
                   "Vehículo: " & hoja.vehiculo & "    Chofer: " & hoja.chofer
        End Function
    End Class
End Namespace
