Namespace Global.modEntities
    Public Class planes_financiacion
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
