Namespace Global.modEntities
    Public Class comision
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
