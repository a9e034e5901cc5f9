Namespace Global.modReportes
    ''' <summary>
    ''' Pre-sales and their products without the refinancing lines, of the wholesale customers or
    ''' of the others, optionally of some customer categories, with or without amounts.
    ''' </summary>
    Public Class rptPreVentasYProductosSinRefinanciacion
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Pre Ventas y Productos sin Refinanciación"
        End Sub

        ''' <summary>
        ''' The pre-sales between desde and hasta of the branch (all when 0), of wholesale
        ''' customers when mayorista and of the others otherwise, of the categories given (any
        ''' when the list is empty); the amounts only when visualizarImportes.
        ''' </summary>
        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date, ByVal sucursalId As Integer, ByVal mayorista As Boolean,
                               ByVal visualizarImportes As Boolean, ByVal categorias As List(Of cliente_categoria))
            Dim ids = FuncReportes.Ids(categorias)
            Dim t = Tabla(rptPreVentasYProductos.SqlLineas(False, sucursalId, "", True, mayorista, ids IsNot Nothing),
                          desde, hasta, sucursalId, FuncReportes.IdCategoriaMayorista, ids)
            If Not visualizarImportes Then rptPreVentasYProductos.QuitarImportes(t)
            If mayorista Then Title &= " - Mayoristas"
            Subtitle = FuncReportes.TextoPeriodo(desde, hasta) & TextoSucursal(sucursalId) &
                       TextoCategorias(categorias)
            DataSource = t
            Footer = "Comprobantes: " & t.Rows.Cast(Of DataRow).Select(Function(f) f("Comprobante")).Distinct.Count & "    " &
                     FuncReportes.Totales(t, If(visualizarImportes, {"Cantidad", "Importe"}, {"Cantidad"}))
        End Sub

        Friend Shared Function TextoCategorias(ByVal categorias As List(Of cliente_categoria)) As String
            If categorias Is Nothing OrElse categorias.Count = 0 Then Return ""
            Return vbCrLf & "Categorías: " & String.Join(", ", categorias.Select(Function(c) c.categoria))
        End Function
    End Class
End Namespace
