Namespace Global.modEntities
    ''' <summary>The value of a property for one stock unit, written when the unit comes in.</summary>
    Public Class propiedad_producto_stk
        Inherits EntidadBase

        Public Property id As Integer
        Public Property producto_stk_id As Integer
        Public Property propiedad_id As Integer
        Public Property valor As String = ""
        Public Property fecha_hora As Date

    End Class
End Namespace
