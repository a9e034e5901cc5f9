Namespace Global.modEntities
    Public Class pto_vta
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
