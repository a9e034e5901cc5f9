Namespace Global.modEntities
    ''' <summary>
    ''' A service (repair) order of a customer; recibo_id is the receipt of what was paid on it
    ''' and facturada turns True once it is invoiced.
    ''' </summary>
    Public Class orden
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nro_orden As String = ""
        Public Property fecha As Date
        Public Property entidad_id As Integer
        Public Property sucursal_id As Integer
        Public Property recibo_id As Integer
        Public Property facturada As Boolean
        Public Property estado As String = ""

        Private _Cliente As cliente
        Public Property Cliente As cliente
            Get
                ' Unlike the other relations, the customer is not looked up by its own id. The
                ' first read gets it from factura.ClienteDeEntidad(entidad_id) and keeps it in
                ' _Cliente, so a later change of entidad_id is not reflected until Cliente is
                ' assigned again.
                If _Cliente Is Nothing Then _Cliente = factura.ClienteDeEntidad(entidad_id)
                Return _Cliente
            End Get
            Set(value As cliente)
                ' Assigning replaces only the held customer. entidad_id stays as it was.
                _Cliente = value
            End Set
        End Property

        Private _Recibo As recibo
        Public ReadOnly Property Recibo As recibo
            Get
                Return FilaRelacionada(_Recibo, recibo_id)
            End Get
        End Property

        Private _lst_OrdenLinea As List(Of orden_linea)
        Public Property lst_OrdenLinea As List(Of orden_linea)
            Get
                ' Loads the lines by orden_id in id order. The @p0<>0 test makes an unsaved order
                ' (id 0) match no rows.
                Return FilasRelacionadas(_lst_OrdenLinea, "SELECT * FROM orden_linea WHERE orden_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(value As List(Of orden_linea))
                _lst_OrdenLinea = value
            End Set
        End Property

        ''' <summary>The descriptions of its lines, one after the other.</summary>
        Public ReadOnly Property v_Productos As String
            Get
                ' Example: lines "pantalla" and "batería" give "pantalla, batería". An order with
                ' no lines gives an empty string.
                Return String.Join(", ", lst_OrdenLinea.Select(Function(l) l.descripcion))
            End Get
        End Property

        Public ReadOnly Property v_precioTotal As Decimal
            Get
                ' Sums quantity times price over every line, with no rounding. For example, 2 ×
                ' 150.50 plus 1 × 30 gives 331.00. An order without lines totals 0.
                Return lst_OrdenLinea.Sum(Function(l) l.cantidad * l.precio)
            End Get
        End Property
    End Class

    ''' <summary>A line (an article to repair, a task) of a service order and the conversation it came from.</summary>
    Public Class orden_linea
        Inherits EntidadBase

        Public Property id As Integer
        Public Property orden_id As Integer
        Public Property producto_id As Integer
        Public Property comunicacion_linea_id As Integer
        Public Property descripcion As String = ""
        Public Property cantidad As Decimal
        Public Property precio As Decimal

        Private _Comunicacion_Linea As comunicacion_linea
        Public Property Comunicacion_Linea As comunicacion_linea
            Get
                Return FilaRelacionada(_Comunicacion_Linea, comunicacion_linea_id)
            End Get
            Set(value As comunicacion_linea)
                _Comunicacion_Linea = value
                ' Keeps comunicacion_linea_id in step with the assigned object. Assigning Nothing
                ' clears only the held object and leaves the id as it was.
                If value IsNot Nothing Then comunicacion_linea_id = value.IdFila
            End Set
        End Property
    End Class
End Namespace
