Namespace Global.modEntities
    ''' <summary>A source through which a customer came to know the business (advert, friend, …).</summary>
    Public Class fuente
        Inherits EntidadBase

        Public Property id As Integer
        Public Property tipo As String = ""
        Public Property nombre As String = ""

        Public Overrides Function ToString() As String
            Return nombre
        End Function
    End Class
End Namespace
