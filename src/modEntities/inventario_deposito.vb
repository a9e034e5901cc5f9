Namespace Global.modEntities
    ''' <summary>
    ''' The count of one deposit within an inventario: usuario_id (an entity id) is who must check
    ''' it; controlado is when the check was confirmed (1900-01-01 while it is open) and
    ''' registrado the units the user wrote down.
    ''' </summary>
    Public Class inventario_deposito
        Inherits EntidadBase

        Public Property id As Integer
        Public Property inventario_id As Integer
        Public Property deposito_id As Integer
        Public Property usuario_id As Integer
        Public Property controlado As Date = New Date(1900, 1, 1)
        Public Property registrado As Integer

        Private _Inventario As inventario
        Public Property Inventario As inventario
            Get
                Return FilaRelacionada(_Inventario, inventario_id)
            End Get
            Set(value As inventario)
                _Inventario = value
            End Set
        End Property

        Private _Deposito As deposito
        Public ReadOnly Property Deposito As deposito
            Get
                Return FilaRelacionada(_Deposito, deposito_id)
            End Get
        End Property

        Private _lst_InventarioDepositoProducto As List(Of inventario_deposito_producto)
        ''' <summary>The counted products of the deposit, each linked back to this count.</summary>
        Public Property lst_InventarioDepositoProducto As List(Of inventario_deposito_producto)
            Get
                If _lst_InventarioDepositoProducto Is Nothing Then
                    _lst_InventarioDepositoProducto = ListaSQL(Of inventario_deposito_producto)(Nothing,
                        "SELECT idp.* FROM inventario_deposito_producto idp LEFT JOIN producto p ON p.id=idp.producto_id " &
                        "WHERE idp.inventario_id=@p0 AND idp.deposito_id=@p1 ORDER BY p.descripcion, idp.id", inventario_id, deposito_id)
                    For Each p In _lst_InventarioDepositoProducto
                        p.InventarioDeposito = Me
                    Next
                End If
                Return _lst_InventarioDepositoProducto
            End Get
            Set(value As List(Of inventario_deposito_producto))
                _lst_InventarioDepositoProducto = value
            End Set
        End Property

        Public ReadOnly Property v_FechaHora As Date
            Get
                Return Inventario.fechahora
            End Get
        End Property

        Public ReadOnly Property v_Deposito As String
            Get
                Return Deposito.nombre
            End Get
        End Property

        Public ReadOnly Property v_DepositoDescripcion As String
            Get
                Return Deposito.descripcion
            End Get
        End Property

        ''' <summary>The user responsible for the check (usuario_id holds the user's entity id).</summary>
        Public ReadOnly Property v_Usuario As String
            Get
                Dim u = ListaSQL(Of usuario)(Nothing, "SELECT * FROM usuario WHERE entidad_id=@p0", usuario_id).FirstOrDefault
                Return If(u Is Nothing, "", u.usuario)
            End Get
        End Property
    End Class
End Namespace
