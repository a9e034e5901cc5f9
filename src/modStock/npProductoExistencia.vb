Namespace Global.modStock
    ''' <summary>A quantity of a product in a deposit, as asked to ClsProductoExistencia.SolicitarCantidades.</summary>
    Public Class npProductoExistencia
        Public Property producto_id As Integer
        Public Property deposito_id As Integer
        Public Property cantidad As Decimal
    End Class
End Namespace
