Namespace Global.modEntities
    Public Class dato_crediticio
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
