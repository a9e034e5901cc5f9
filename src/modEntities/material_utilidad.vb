Namespace Global.modEntities
    ''' <summary>A margin (%) of a material, for the weights from desde to hasta.</summary>
    Public Class material_utilidad
        Inherits EntidadBase

        Public Property id As Integer
        Public Property material_id As Integer
        Public Property desde As Decimal
        Public Property hasta As Decimal
        Public Property utilidad As Decimal
    End Class
End Namespace
