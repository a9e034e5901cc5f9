Namespace Global.modEntities
    Public Class rendicion_proceso
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
