Namespace Global.modEntities
    Public Class error_stock
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
