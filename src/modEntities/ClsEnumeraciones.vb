Namespace Global.modEntities
    ''' <summary>Named values used by the screens.</summary>
    Public Class ClsEnumeraciones
        ''' <summary>The in-memory states of a row (EntidadBase.EstadoFila).</summary>
        Public NotInheritable Class EstadoFila
            Public Const Nuevo As String = "N"
            Public Const Modificado As String = "U"
            Public Const Eliminado As String = "D"
        End Class
    End Class
End Namespace
