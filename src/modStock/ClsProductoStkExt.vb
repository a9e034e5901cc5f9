Imports modEntities

Namespace Global.modStock
    ''' <summary>
    ''' The stock unit searches of the sales and transfer screens: a unit by its id (Producto_Stk)
    ''' and the units of a product in stock in a deposit.
    ''' </summary>
    Public Class ClsProductoStkExt
        Inherits ClsMain

        Private _Producto_Stk As producto_stk
        ''' <summary>The unit found by BuscarProductoStk (id 0 when none was found).</summary>
        Public Property Producto_Stk As producto_stk
            Get
                If _Producto_Stk Is Nothing Then _Producto_Stk = New producto_stk
                Return _Producto_Stk
            End Get
            Set(value As producto_stk)
                _Producto_Stk = value
            End Set
        End Property

        Private _ProductosStk_Buscados As List(Of producto_stk)
        ''' <summary>The units of the last search, handed to the search dialog.</summary>
        Public Property ProductosStk_Buscados As List(Of producto_stk)
            Get
                If _ProductosStk_Buscados Is Nothing Then _ProductosStk_Buscados = New List(Of producto_stk)
                Return _ProductosStk_Buscados
            End Get
            Set(value As List(Of producto_stk))
                _ProductosStk_Buscados = value
            End Set
        End Property

        ''' <summary>
        ''' Looks for the unit with that id, leaving it in Producto_Stk (a blank unit when it isn't
        ''' found). The unit must not be in the blacklist and must be in stock in the deposit given
        ''' (in any deposit when none); permitirSinStock takes it even out of stock (a unit coming
        ''' back), and then, when vendidoA is given, only if it was last sold to that entity.
        ''' </summary>
        Public Sub BuscarProductoStk(ByVal producto_stk_id As Integer, ByVal blacklist As List(Of producto_stk), ByVal deposito As deposito,
                                     ByVal permitirSinStock As Boolean, ByVal vendidoA As entidad)
            Producto_Stk = Nothing
            If producto_stk_id <= 0 Then Exit Sub
            If blacklist IsNot Nothing AndAlso blacklist.Exists(Function(x) x.id = producto_stk_id) Then Exit Sub
            Dim ps = producto_stk.FillListByIds(New List(Of Integer) From {producto_stk_id}, getConn).FirstOrDefault
            If ps Is Nothing Then Exit Sub
            Dim enStock = If(deposito Is Nothing OrElse deposito.id = 0, ps.v_deposito_id > 0, ps.v_deposito_id = deposito.id)
            If Not enStock Then
                If Not permitirSinStock Then Exit Sub
                If vendidoA IsNot Nothing AndAlso vendidoA.id > 0 Then
                    Dim comprador = EntidadBase.EscalarSQL(getConn, Nothing, "SELECT f.entidad_id FROM factura f JOIN factura_linea fl ON fl.factura_id=f.id " &
                                                           "WHERE fl.producto_stk_id=@p0 ORDER BY fl.id DESC LIMIT 1", producto_stk_id)
                    If comprador Is Nothing OrElse CInt(comprador) <> vendidoA.id Then Exit Sub
                End If
            End If
            Producto_Stk = ps
            ProductosStk_Buscados = New List(Of producto_stk) From {ps}
        End Sub

        ''' <summary>The units of the product in stock in the deposit now.</summary>
        Public Function getStockActualProducto(ByVal producto_id As Integer, ByVal deposito_id As Integer) As List(Of producto_stk)
            If producto_id = 0 OrElse deposito_id = 0 Then Return New List(Of producto_stk)
            Return producto_stk.FillListByParameters(agrupado:=False, deposito_id:=deposito_id, propio:=True, producto_id:=producto_id, conn:=getConn)
        End Function
    End Class
End Namespace
