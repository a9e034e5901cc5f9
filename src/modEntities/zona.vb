Namespace Global.modEntities
    ''' <summary>A delivery zone of a branch.</summary>
    Public Class zona
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property sucursal_id As Integer
    End Class
End Namespace
