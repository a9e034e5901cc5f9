Namespace Global.modEntities
    Public Class deposito_entidad
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
