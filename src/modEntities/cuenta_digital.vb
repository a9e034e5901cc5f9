Namespace Global.modEntities
    Public Class cuenta_digital
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
