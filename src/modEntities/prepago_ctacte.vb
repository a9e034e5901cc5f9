Namespace Global.modEntities
    Public Class prepago_ctacte
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
