Namespace Global.modEntities
    Public Class presupuesto
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
