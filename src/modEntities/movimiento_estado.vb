Namespace Global.modEntities
    ''' <summary>
    ''' The reason of a stock movement (VENTA, REPOSICION EGRESO, …) and its effect on the stock of
    ''' the deposit: INGRESO, EGRESO or NEUTRO.
    ''' </summary>
    Public Class movimiento_estado
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property efecto As String = ""

        ''' <summary>The id of the state with that name; a state that is missing is created with the effect given.</summary>
        Public Shared Function getIdEstado(ByVal nombre As String, Optional ByVal efecto As String = "NEUTRO") As Integer
            Dim id = EscalarSQL(Nothing, Nothing, "SELECT id FROM movimiento_estado WHERE nombre=@p0", nombre)
            If id IsNot Nothing Then Return CInt(id)
            Return New movimiento_estado With {.nombre = nombre, .efecto = efecto}.Insert(Nothing, Nothing)
        End Function
    End Class
End Namespace
