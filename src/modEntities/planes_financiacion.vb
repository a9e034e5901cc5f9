Namespace Global.modEntities
    ''' <summary>A financing plan of a company: so many instalments at an interest rate (percent).</summary>
    Public Class planes_financiacion
        Inherits EntidadBase

        Public Property id As Integer
        Public Property empresa_id As Integer
        Public Property nombre As String = ""
        Public Property cuota As Integer
        Public Property interes As Decimal
    End Class
End Namespace
