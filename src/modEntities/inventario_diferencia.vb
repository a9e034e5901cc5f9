Namespace Global.modEntities
    ''' <summary>
    ''' A difference found for a product in the count of a deposit: the kind of error, who caused
    ''' it (usuario_diferencia_id) and who corrected it (usuario_correccion_id, when fechahora), what
    ''' was seen (situacion) and done (solucion).
    ''' </summary>
    Public Class inventario_diferencia
        Inherits EntidadBase

        Public Property id As Integer
        Public Property inventario_id As Integer
        Public Property deposito_id As Integer
        Public Property producto_id As Integer
        Public Property error_stock_id As Integer
        Public Property usuario_diferencia_id As Integer
        Public Property usuario_correccion_id As Integer
        Public Property fechahora As Date
        Public Property situacion As String = ""
        Public Property solucion As String = ""

        Private _ErrorStock As error_stock
        Public Property ErrorStock As error_stock
            Get
                Return FilaRelacionada(_ErrorStock, error_stock_id)
            End Get
            Set(value As error_stock)
                _ErrorStock = value
                error_stock_id = If(value Is Nothing, 0, value.id)
            End Set
        End Property

        Private _InventarioDepositoProducto As inventario_deposito_producto
        ''' <summary>The counted product the difference belongs to.</summary>
        Public Property InventarioDepositoProducto As inventario_deposito_producto
            Get
                If _InventarioDepositoProducto Is Nothing Then
                    _InventarioDepositoProducto = ListaSQL(Of inventario_deposito_producto)(Nothing, "SELECT * FROM inventario_deposito_producto WHERE inventario_id=@p0 AND deposito_id=@p1 AND producto_id=@p2",
                                                                                            inventario_id, deposito_id, producto_id).FirstOrDefault
                    If _InventarioDepositoProducto Is Nothing Then _InventarioDepositoProducto = New inventario_deposito_producto With {.producto_id = producto_id}
                End If
                Return _InventarioDepositoProducto
            End Get
            Set(value As inventario_deposito_producto)
                _InventarioDepositoProducto = value
                If value IsNot Nothing Then
                    inventario_id = value.inventario_id
                    deposito_id = value.deposito_id
                    producto_id = value.producto_id
                End If
            End Set
        End Property

        Public ReadOnly Property v_Producto As String
            Get
                Return InventarioDepositoProducto.v_Producto
            End Get
        End Property

        ''' <summary>The stock the system had and the units found for the product (read-only, from its count line).</summary>
        Public ReadOnly Property sistema As Integer
            Get
                Return InventarioDepositoProducto.sistema
            End Get
        End Property

        Public ReadOnly Property fisico As Integer
            Get
                Return InventarioDepositoProducto.fisico
            End Get
        End Property

        Public ReadOnly Property v_ErrorStock As String
            Get
                Return ErrorStock.descripcion
            End Get
        End Property

        ''' <summary>The user responsible for the difference (an entity id, like the other user ids of the count).</summary>
        Public ReadOnly Property v_UsuarioDiferencia As String
            Get
                If usuario_diferencia_id = 0 Then Return ""
                Dim u = ListaSQL(Of usuario)(Nothing, "SELECT * FROM usuario WHERE entidad_id=@p0", usuario_diferencia_id).FirstOrDefault
                Return If(u Is Nothing, "", u.usuario)
            End Get
        End Property
    End Class
End Namespace
