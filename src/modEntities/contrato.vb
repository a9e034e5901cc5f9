Namespace Global.modEntities
    Public Class contrato
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
