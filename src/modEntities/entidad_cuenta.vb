Namespace Global.modEntities
    Public Class entidad_cuenta
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
