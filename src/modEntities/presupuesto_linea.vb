Namespace Global.modEntities
    ''' <summary>A line of a quote: a product, quantity, unit price and discount (percent).</summary>
    Public Class presupuesto_linea
        Inherits EntidadBase

        Public Property id As Integer
        Public Property presupuesto_id As Integer
        Public Property producto_id As Integer
        Public Property cantidad As Decimal
        Public Property precio As Decimal
        ''' <summary>
        ''' Stored as a percent. No subtotal is computed from it here.
        ''' </summary>
        Public Property descuento As Decimal
        Public Property descripcion As String = ""

        Private _Producto As producto
        Public Property Producto As producto
            Get
                Return FilaRelacionada(_Producto, producto_id)
            End Get
            Set(value As producto)
                _Producto = value
                ' Setting Nothing keeps producto_id.
                If value IsNot Nothing Then producto_id = value.IdFila
            End Set
        End Property

        ''' <summary>The product's code.</summary>
        Public ReadOnly Property v_Codigo As String
            Get
                ' Loads the product row on first use and returns its cod_bar, not the line's own
                ' descripcion.
                Return Producto.cod_bar
            End Get
        End Property

    End Class
End Namespace
