Namespace Global.modEntities
    Public Class rubro
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
