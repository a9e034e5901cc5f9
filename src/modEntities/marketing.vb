Namespace Global.modEntities
    ''' <summary>A marketing action (campaign) on a date.</summary>
    Public Class marketing
        Inherits EntidadBase

        Public Property id As Integer
        Public Property fecha As Date
        Public Property descripcion As String = ""

        Public Overrides Function ToString() As String
            ' The text form is the description alone; the date is not included.
            Return descripcion
        End Function
    End Class
End Namespace
