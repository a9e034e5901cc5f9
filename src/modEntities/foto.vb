Namespace Global.modEntities
    Public Class foto
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
