Namespace Global.modEntities
    Public Class precheque
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
