Namespace Global.modEntities
    Public Class costo_material
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
