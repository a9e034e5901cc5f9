Namespace Global.modEntities
    Public Class presupuesto_linea
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
