Namespace Global.modEntities
    ''' <summary>A permission granted to a role.</summary>
    Public Class rol_permiso
        Inherits EntidadBase

        Public Property id As Integer
        Public Property rol_id As Integer
        Public Property permiso_id As Integer
    End Class
End Namespace
