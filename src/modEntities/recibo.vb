Namespace Global.modEntities
    Public Class recibo
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
