Namespace Global.modEntities
    ''' <summary>
    ''' A line of a delivery order: the units of an invoice line to deliver, from which deposit
    ''' and how (tipo_entrega). Its pickups are orden_entrega_retiro_linea rows.
    ''' </summary>
    Public Class orden_entrega_linea
        Inherits EntidadBase

        Public Property id As Integer
        Public Property orden_entrega_id As Integer
        Public Property factura_linea_id As Integer
        Public Property producto_id As Integer
        Public Property deposito_id As Integer
        ''' <summary>
        ''' The units this line promises. v_CantidadPendienteEntrega subtracts the active pickups
        ''' from this amount.
        ''' </summary>
        Public Property cantidad As Decimal
        Public Property cod_bar As String = ""
        Public Property descripcion As String = ""
        Public Property tipo_entrega As String = ""
        Public Property fecha_entrega As Date
        ''' <summary>
        ''' Doubles as the void flag. Date.MinValue means the line is active, and any other date is
        ''' when it was voided (see vEstaAnulada).
        ''' </summary>
        Public Property anulada As Date

        Private _Orden_entrega As orden_entrega
        Public Property Orden_entrega As orden_entrega
            Get
                Return FilaRelacionada(_Orden_entrega, orden_entrega_id)
            End Get
            Set(value As orden_entrega)
                _Orden_entrega = value
                ' Each setter here stores the object and copies its IdFila into the matching id
                ' column, so the id saved with the row follows the assigned object. Assigning
                ' Nothing leaves the id unchanged.
                If value IsNot Nothing Then orden_entrega_id = value.IdFila
            End Set
        End Property

        Private _Factura_linea As factura_linea
        Public Property Factura_linea As factura_linea
            Get
                Return FilaRelacionada(_Factura_linea, factura_linea_id)
            End Get
            Set(value As factura_linea)
                _Factura_linea = value
                If value IsNot Nothing Then factura_linea_id = value.IdFila
            End Set
        End Property

        Private _Producto As producto
        Public Property Producto As producto
            Get
                Return FilaRelacionada(_Producto, producto_id)
            End Get
            Set(value As producto)
                _Producto = value
                If value IsNot Nothing Then producto_id = value.IdFila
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

        Private _lstOrdenEntregaRetiroLineaActivas As List(Of orden_entrega_retiro_linea)
        ''' <summary>Its pickups that are not voided.</summary>
        Public Property lstOrdenEntregaRetiroLineaActivas As List(Of orden_entrega_retiro_linea)
            Get
                ' Only pickups with anulada NULL are loaded, in id order. The @p0<>0 test keeps an
                ' unsaved line (id 0) from matching any row.
                Return FilasRelacionadas(_lstOrdenEntregaRetiroLineaActivas, "SELECT * FROM orden_entrega_retiro_linea WHERE orden_entrega_linea_id=@p0 AND @p0<>0 AND anulada IS NULL ORDER BY id", id)
            End Get
            Set(value As List(Of orden_entrega_retiro_linea))
                _lstOrdenEntregaRetiroLineaActivas = value
            End Set
        End Property

        Public ReadOnly Property vEstaAnulada As Boolean
            Get
                Return anulada <> Date.MinValue
            End Get
        End Property

        ''' <summary>The units still to be picked up.</summary>
        Public ReadOnly Property v_CantidadPendienteEntrega As Decimal
            Get
                ' A voided line owes nothing, whatever its cantidad or pickups are.
                If vEstaAnulada Then Return 0
                ' Example: cantidad 10 with active pickups of 3 and 4 leaves 3. Voided pickups are
                ' already excluded by the query above. The result is not clamped at zero, so
                ' pickups totalling 12 give -2.
                Return cantidad - lstOrdenEntregaRetiroLineaActivas.Sum(Function(r) r.cantidad)
            End Get
        End Property
    End Class
End Namespace
