Namespace Global.modEntities
    Public Class mail
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
