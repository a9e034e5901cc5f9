Namespace Global.modEntities
    ''' <summary>
    ''' A payment order to a supplier: the supplier documents it covers were moved from the
    ''' payable accounts onto the order (process proceso_id); liquidating it pays it with the
    ''' payment forms chosen (process proceso_liquidacion_id).
    ''' </summary>
    Public Class orden_pago
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nro_orden As String = ""
        Public Property proveedor_id As Integer
        Public Property fechahora As Date
        Public Property sucursal_id As Integer
        Public Property usuario_id As Integer
        Public Property proceso_id As Integer
        Public Property importe As Decimal
        Public Property liquidada As Boolean
        Public Property proceso_liquidacion_id As Integer

        Private _Proveedor As proveedor
        Public Property Proveedor As proveedor
            Get
                Return FilaRelacionada(_Proveedor, proveedor_id)
            End Get
            Set(value As proveedor)
                _Proveedor = value
            End Set
        End Property

        ''' <summary>The ledger lines of the order's process.</summary>
        Public ReadOnly Property lst_LibroDiario As List(Of libro_diario)
            Get
                Return ListaSQL(Of libro_diario)(Nothing, "SELECT * FROM libro_diario WHERE proceso_id=@p0 ORDER BY id", proceso_id)
            End Get
        End Property

        ''' <summary>The next order number.</summary>
        Public Function ReturnLastNro() As Integer
            Dim n = EscalarSQL(Nothing, Nothing, "SELECT MAX(CAST(nro_orden AS UNSIGNED)) FROM orden_pago")
            Return If(n Is Nothing, 0, CInt(n)) + 1
        End Function

        ''' <summary>The supplier's orders dated between the two dates, newest first.</summary>
        Public Shared Function FillListByProveedor(ByVal proveedor_id As Integer, ByVal desde As Date, ByVal hasta As Date) As List(Of orden_pago)
            Return ListaSQL(Of orden_pago)(Nothing, "SELECT * FROM orden_pago WHERE proveedor_id=@p0 AND DATE(fechahora) BETWEEN DATE(@p1) AND DATE(@p2) ORDER BY fechahora DESC, id DESC",
                                           proveedor_id, desde, hasta)
        End Function
    End Class
End Namespace
