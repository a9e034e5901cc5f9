Namespace Global.modEntities
    ''' <summary>A product a customer (its entity) doesn't tolerate.</summary>
    Public Class cliente_intolerancias
        Inherits EntidadBase

        Public Property id As Integer
        Public Property entidad_id As Integer
        Public Property producto_id As Integer

        ''' <summary>The product's id, as the record form's grid names it.</summary>
        Public ReadOnly Property cliente_intolerancia_producto_id As Integer
            Get
                ' Mirrors producto_id under the name the grid uses; it has no setter, so the grid
                ' can't change the product through it.
                Return producto_id
            End Get
        End Property

        Private _Producto As producto
        Public Property Producto As producto
            Get
                Return FilaRelacionada(_Producto, producto_id)
            End Get
            Set(ByVal value As producto)
                _Producto = value
                ' The product's id is read from IdFila; assigning Nothing keeps the old
                ' producto_id.
                If value IsNot Nothing Then producto_id = value.IdFila
            End Set
        End Property

        Public ReadOnly Property vProducto As String
            Get
                ' An unset product (0) gives an empty text without running the query.
                If producto_id = 0 Then Return ""
                ' A Nothing result from the scalar query becomes an empty string.
                Return CStr(If(EscalarSQL(Nothing, Nothing, "SELECT descripcion FROM producto WHERE id=@p0", producto_id), ""))
            End Get
        End Property

        Public Shared Function FillListByEntidad(ByVal entidad_id As Integer) As List(Of cliente_intolerancias)
            ' The @p0<>0 test makes an entity id of 0 match no rows, even rows stored with
            ' entidad_id 0.
            Return ListaSQL(Of cliente_intolerancias)(Nothing, "SELECT * FROM cliente_intolerancias WHERE entidad_id=@p0 AND @p0<>0 ORDER BY id", entidad_id)
        End Function
    End Class
End Namespace
