Namespace Global.modEntities
    Public Class sf_guard_user
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
