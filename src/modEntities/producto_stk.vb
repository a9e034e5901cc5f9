Namespace Global.modEntities
    Public Class producto_stk
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
