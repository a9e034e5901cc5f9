Namespace Global.modEntities
    Public Class deposito
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
