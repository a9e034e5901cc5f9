Namespace Global.modEntities
    ''' <summary>A commission rate (porcentaje) for a period (SEMANAL, MENSUAL, ANUAL).</summary>
    Public Class comision
        Inherits EntidadBase

        Public Property id As Integer
        Public Property descripcion As String = ""
        Public Property periodo As String = ""
        Public Property porcentaje As Decimal
    End Class
End Namespace
