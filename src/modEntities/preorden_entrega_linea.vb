Namespace Global.modEntities
    ''' <summary>How the units of a pre-invoice line are to be delivered (as orden_entrega_linea).</summary>
    Public Class preorden_entrega_linea
        Inherits EntidadBase

        Public Property id As Integer
        ''' <summary>
        ''' The prefactura_linea this delivery belongs to. prefactura_linea.lst_PreOrdenEntregaLinea
        ''' reads rows by it.
        ''' </summary>
        Public Property prefactura_linea_id As Integer
        Public Property producto_id As Integer
        Public Property deposito_id As Integer
        Public Property cantidad As Decimal
        Public Property cod_bar As String = ""
        Public Property descripcion As String = ""
        Public Property tipo_entrega As String = ""

        Private _Producto As producto
        Public Property Producto As producto
            Get
                ' Resolved from producto_id alone, with no stock-unit fallback as in
                ' prefactura_linea.
                Return FilaRelacionada(_Producto, producto_id)
            End Get
            Set(value As producto)
                _Producto = value
                ' Setting Nothing keeps producto_id, and the same holds for Deposito and
                ' deposito_id below.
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
    End Class
End Namespace
