Namespace Global.modEntities
    Public Class remito
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
