Namespace Global.modEntities
    Public Class producto_calculo
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
