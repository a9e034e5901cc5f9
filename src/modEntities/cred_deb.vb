Namespace Global.modEntities
    Public Class cred_deb
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
