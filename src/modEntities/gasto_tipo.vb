Namespace Global.modEntities
    ''' <summary>
    ''' A kind of expense. pertenece groups them (the "GASTOS VENTA" ones are a salesperson's
    ''' expenses); cuenta_id is the account a purchase invoice line of this kind debits.
    ''' </summary>
    Public Class gasto_tipo
        Inherits EntidadBase

        Public Property id As Integer
        Public Property descripcion As String = ""
        Public Property pertenece As String = ""
        Public Property cuenta_id As Integer

        Public Overrides Function ToString() As String
            Return descripcion
        End Function
    End Class
End Namespace
