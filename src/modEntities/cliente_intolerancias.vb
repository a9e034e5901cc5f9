Namespace Global.modEntities
    Public Class cliente_intolerancias
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
