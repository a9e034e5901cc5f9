Namespace Global.modEntities
    ''' <summary>A line of a pre-invoice (as factura_linea); orden_id holds the journal entry of a refinanced instalment.</summary>
    Public Class prefactura_linea
        Inherits EntidadBase

        Public Property id As Integer
        Public Property prefactura_id As Integer
        Public Property producto_id As Integer
        ''' <summary>
        ''' A stock unit of a product. When producto_id is 0, Producto takes its product from this
        ''' unit.
        ''' </summary>
        Public Property producto_stk_id As Integer
        Public Property servicio_id As Integer
        Public Property orden_id As Integer
        Public Property promocion_linea_id As Integer
        Public Property deposito_id As Integer
        Public Property orden_entrega_linea_id As Integer
        ''' <summary>
        ''' cantidad, precio and bonificacion feed v_Subtotal. iva and suntuario are stored but not
        ''' used in it.
        ''' </summary>
        Public Property cantidad As Decimal
        Public Property precio As Decimal
        Public Property bonificacion As Decimal
        Public Property iva As Decimal
        Public Property suntuario As Decimal
        Public Property cod_bar As String = ""
        Public Property descripcion As String = ""

        Private _Producto As producto
        Public Property Producto As producto
            Get
                ' With producto_id 0 and producto_stk_id 7, for example, where unit 7 has
                ' producto_id 42, the product read is 42. That also loads Producto_stk. In every
                ' other case producto_id is used directly.
                Dim pid = If(producto_id = 0 AndAlso producto_stk_id > 0, Producto_stk.producto_id, producto_id)
                Return FilaRelacionada(_Producto, pid)
            End Get
            Set(value As producto)
                _Producto = value
                ' After a product is set, producto_id is no longer 0, so the stock-unit fallback
                ' above stops applying.
                If value IsNot Nothing Then producto_id = value.IdFila
            End Set
        End Property

        Private _Producto_stk As producto_stk
        Public Property Producto_stk As producto_stk
            Get
                Return FilaRelacionada(_Producto_stk, producto_stk_id)
            End Get
            Set(value As producto_stk)
                _Producto_stk = value
                If value IsNot Nothing Then producto_stk_id = value.IdFila
            End Set
        End Property

        Private _Deposito As deposito
        Public Property Deposito As deposito
            Get
                Return FilaRelacionada(_Deposito, deposito_id)
            End Get
            Set(value As deposito)
                _Deposito = value
                If value IsNot Nothing Then deposito_id = value.IdFila
            End Set
        End Property

        Private _Promocion_linea As promocion_linea
        Public Property Promocion_linea As promocion_linea
            Get
                Return FilaRelacionada(_Promocion_linea, promocion_linea_id)
            End Get
            Set(value As promocion_linea)
                _Promocion_linea = value
                If value IsNot Nothing Then promocion_linea_id = value.IdFila
            End Set
        End Property

        Private _lst_PreOrdenEntregaLinea As List(Of preorden_entrega_linea)
        ''' <summary>How its units are to be delivered.</summary>
        Public Property lst_PreOrdenEntregaLinea As List(Of preorden_entrega_linea)
            Get
                ' Rows of preorden_entrega_linea for this line. A line not yet saved (id 0) gets
                ' none.
                Return FilasRelacionadas(_lst_PreOrdenEntregaLinea, "SELECT * FROM preorden_entrega_linea WHERE prefactura_linea_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(value As List(Of preorden_entrega_linea))
                _lst_PreOrdenEntregaLinea = value
            End Set
        End Property

        Public ReadOnly Property v_Subtotal As Decimal
            Get
                ' bonificacion is an amount taken from the whole line, not per unit and not a
                ' percent. For example, 3 × 120 − 30 = 330.
                Return cantidad * precio - bonificacion
            End Get
        End Property
    End Class
End Namespace
