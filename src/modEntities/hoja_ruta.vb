Namespace Global.modEntities
    Public Class hoja_ruta
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
