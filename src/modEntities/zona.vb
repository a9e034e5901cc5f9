Namespace Global.modEntities
    Public Class zona
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
