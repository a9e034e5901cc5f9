Namespace Global.modEntities
    ''' <summary>A kind of stock error found in a count (missing unit, wrong deposit, load error…).</summary>
    Public Class error_stock
        Inherits EntidadBase

        Public Property id As Integer
        Public Property descripcion As String = ""

        Public Overrides Function ToString() As String
            Return descripcion
        End Function
    End Class
End Namespace
