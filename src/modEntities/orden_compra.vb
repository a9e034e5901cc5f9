Namespace Global.modEntities
    ''' <summary>
    ''' A purchase order to a supplier: PENDIENTE until a user authorizes it (AUTORIZADA, with who
    ''' and when).
    ''' </summary>
    Public Class orden_compra
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nro_orden As String = ""
        Public Property proveedor_id As Integer
        Public Property sucursal_id As Integer
        Public Property usuario_id As Integer
        Public Property fecha As Date
        Public Property importe As Decimal
        ''' <summary>
        ''' A new purchase order starts as PENDIENTE. usuario_autoriza_id and fecha_autorizacion
        ''' keep 0 and Date.MinValue until they are set.
        ''' </summary>
        Public Property estado As String = "PENDIENTE"
        Public Property usuario_autoriza_id As Integer
        Public Property fecha_autorizacion As Date
        Public Property observacion As String = ""

        Private _Proveedor As proveedor
        Public ReadOnly Property Proveedor As proveedor
            Get
                ' A read-only relation, driven by proveedor_id.
                Return FilaRelacionada(_Proveedor, proveedor_id)
            End Get
        End Property

        Public ReadOnly Property vProveedor As String
            Get
                ' Display text taken from the related supplier, so reading it triggers the
                ' Proveedor lookup by proveedor_id.
                Return Proveedor.v_ProveedorAyN
            End Get
        End Property
    End Class
End Namespace
