Namespace Global.modEntities
    Public Class cheque_movimiento
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
