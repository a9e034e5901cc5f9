Namespace Global.modEntities
    Public Class hoja_ruta_comprobante
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
