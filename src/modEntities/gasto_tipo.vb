Namespace Global.modEntities
    Public Class gasto_tipo
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
