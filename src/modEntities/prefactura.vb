Namespace Global.modEntities
    Public Class prefactura
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
