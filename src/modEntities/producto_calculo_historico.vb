Namespace Global.modEntities
    Public Class producto_calculo_historico
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
