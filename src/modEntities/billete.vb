Namespace Global.modEntities
    ''' <summary>One banknote of a foreign-currency cash payment.</summary>
    Public Class billete
        Inherits EntidadBase

        Public Property id As Integer
        Public Property pago_id As Integer
        Public Property denominacion As Decimal
        Public Property numero As String = ""
    End Class
End Namespace
