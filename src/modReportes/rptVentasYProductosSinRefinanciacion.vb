Namespace Global.modReportes
    ''' <summary>
    ''' Sales and their products without the refinancing lines (credit notes subtract), of the
    ''' wholesale customers or of the others, optionally of some customer categories, with or
    ''' without amounts.
    ''' </summary>
    Public Class rptVentasYProductosSinRefinanciacion
        Inherits ReporteBase

        Public Sub New()
            MyBase.New()
            Title = "Ventas y Productos sin Refinanciación"
        End Sub

        ''' <summary>
        ''' The sales between desde and hasta, reconciled as conciliado says ("SI", "NO", "AMBAS"),
        ''' of the branch (all when 0), of wholesale customers when mayorista and of the others
        ''' otherwise, of the categories given (any when the list is empty); the amounts only when
        ''' cargarImportes.
        ''' </summary>
        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date, ByVal conciliado As String, ByVal sucursalId As Integer,
                               ByVal mayorista As Boolean, ByVal cargarImportes As Boolean, ByVal categorias As List(Of cliente_categoria))
            Dim ids = FuncReportes.Ids(categorias)
            Dim t = Tabla(rptPreVentasYProductos.SqlLineas(True, sucursalId, conciliado, True, mayorista, ids IsNot Nothing),
                          desde, hasta, sucursalId, FuncReportes.IdCategoriaMayorista, ids)
            If Not cargarImportes Then rptPreVentasYProductos.QuitarImportes(t)
            If mayorista Then Title &= " - Mayoristas"
            Subtitle = FuncReportes.TextoPeriodo(desde, hasta) & "    " & FuncReportes.TextoConciliado(conciliado) &
                       TextoSucursal(sucursalId) &
                       rptPreVentasYProductosSinRefinanciacion.TextoCategorias(categorias)
            DataSource = t
            Footer = "Comprobantes: " & t.Rows.Cast(Of DataRow).Select(Function(f) f("Comprobante")).Distinct.Count & "    " &
                     FuncReportes.Totales(t, If(cargarImportes, {"Cantidad", "Importe"}, {"Cantidad"}))
        End Sub
    End Class
End Namespace
