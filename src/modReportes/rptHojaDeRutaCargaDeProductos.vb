Namespace Global.modReportes
    ''' <summary>
    ''' What to load on the vehicle for a route sheet: the products of the sheet's documents (the
    ''' sales' lines and the remitos' lines) summed per product.
    ''' </summary>
    Public Class rptHojaDeRutaCargaDeProductos
        Inherits ReporteBase

        Public Sub New()
            MyBase.New()
            Title = "Hoja de Ruta - Carga de Productos"
        End Sub

        Public Sub CargarDatos(ByVal sesion As ClsVariablesSesion, ByVal hoja As hoja_ruta)
            Me.Sesion = sesion
            Dim lista = Comprobantes(hoja)
            Dim facturas = lista.Where(Function(c) c.Key = "FACTURA").Select(Function(c) c.Value).ToList
            Dim remitos = lista.Where(Function(c) c.Key = "REMITO").Select(Function(c) c.Value).ToList
            Dim t = Tabla("SELECT Producto, SUM(Cantidad) AS Cantidad FROM (" &
                          "SELECT IFNULL(p.descripcion, fl.descripcion) AS Producto, fl.cantidad AS Cantidad FROM factura_linea fl " &
                          "LEFT JOIN producto_stk ps ON ps.id = fl.producto_stk_id " &
                          "LEFT JOIN producto p ON p.id = IF(IFNULL(fl.producto_id, 0) <> 0, fl.producto_id, ps.producto_id) " &
                          "WHERE fl.factura_id IN (@p0) AND IFNULL(fl.servicio_id, 0) = 0 " &
                          "UNION ALL SELECT IFNULL(p.descripcion, rl.descripcion), rl.cantidad FROM remito_linea rl LEFT JOIN producto p ON p.id = rl.producto_id " &
                          "WHERE rl.remito_id IN (@p1)) x GROUP BY Producto ORDER BY Producto",
                          If(facturas.Count = 0, New List(Of Integer) From {0}, facturas), If(remitos.Count = 0, New List(Of Integer) From {0}, remitos))
            Subtitle = Encabezado(hoja) & vbCrLf & "Comprobantes: " & lista.Count
            DataSource = t
            Footer = FuncReportes.Totales(t, "Cantidad")
        End Sub

        ''' <summary>The sheet's documents as (FACTURA or REMITO, id), from its hoja_ruta_comprobante rows.</summary>
        Friend Shared Function Comprobantes(ByVal hoja As hoja_ruta) As List(Of KeyValuePair(Of String, Integer))
            Dim l As New List(Of KeyValuePair(Of String, Integer))
            Dim h As Object = hoja
            For Each c As Object In CType(h.lstHojaRutaComprobante, IEnumerable)
                If CInt(c.factura_id) <> 0 Then l.Add(New KeyValuePair(Of String, Integer)("FACTURA", CInt(c.factura_id)))
                If CInt(c.remito_id) <> 0 Then l.Add(New KeyValuePair(Of String, Integer)("REMITO", CInt(c.remito_id)))
            Next
            Return l
        End Function

        Friend Shared Function Encabezado(ByVal hoja As hoja_ruta) As String
            Dim h As Object = hoja
            Return "Hoja de Ruta Nro: " & CStr(h.nro & "") & "    Fecha: " & CDate(h.fecha).ToString("dd/MM/yyyy") & "    Vehículo: " & CStr(h.vehiculo & "")
        End Function
    End Class
End Namespace
