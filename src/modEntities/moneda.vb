Namespace Global.modEntities
    Public Class moneda
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
