Namespace Global.modEntities
    ''' <summary>A margin (%) of a material.</summary>
    Public Class material_utilidad
        Inherits EntidadBase

        Public Property id As Integer
        Public Property material_id As Integer
    End Class
End Namespace
