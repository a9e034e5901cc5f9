Namespace Global.modEntities
    ''' <summary>
    ''' Holds only its id; it has no relations or queries of its own.
    ''' </summary>
    Public Class orden_produccion
        Inherits EntidadBase

        Public Property id As Integer
    End Class
End Namespace
