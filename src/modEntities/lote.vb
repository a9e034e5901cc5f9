Namespace Global.modEntities
    Public Class lote
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
