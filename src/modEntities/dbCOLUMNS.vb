Namespace Global.modEntities
    ''' <summary>
    ''' The definition of a column of the program's database, as information_schema.COLUMNS gives
    ''' it (read only).
    ''' </summary>
    Public Class dbCOLUMNS
        Inherits EntidadBase

        Public Property id As Integer
        Public Property character_maximum_length As Long
        Public Property numeric_precision As Long

        ''' <summary>The column of the table in the session's database; Nothing when there is none.</summary>
        Public Shared Function FillByTablaColumna(ByVal tabla As String, ByVal columna As String) As dbCOLUMNS
            Return ListaSQL(Of dbCOLUMNS)(Nothing, "SELECT * FROM information_schema.COLUMNS WHERE table_schema = DATABASE() AND table_name=@p0 AND column_name=@p1", tabla, columna).FirstOrDefault
        End Function

        ''' <summary>
        ''' The value a field of the type holds when nothing was stored in it (what an empty column
        ''' loads as): the type's default, Nothing for a reference type.
        ''' </summary>
        Public Shared Function getDefaultValue(ByVal tipo As Type) As Object
            If tipo.IsValueType Then Return Activator.CreateInstance(tipo)
            Return Nothing
        End Function
    End Class
End Namespace
