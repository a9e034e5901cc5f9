Namespace Global.modEntities
    ''' <summary>A point on the map.</summary>
    Public Class punto
        Inherits EntidadBase

        Public Property id As Integer
        ''' <summary>
        ''' Both coordinates default to 0 until assigned.
        ''' </summary>
        Public Property latitud As Double
        Public Property longitud As Double
        ''' <summary>
        ''' On a new point this starts as an empty string rather than Nothing.
        ''' </summary>
        Public Property descripcion As String = ""
    End Class
End Namespace
