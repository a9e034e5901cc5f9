Namespace Global.modEntities
    ''' <summary>
    ''' A setting of the program, per branch where sucursal_id is set. GetValor reads it; a setting
    ''' that isn't there yet is written with the default, description, access and category that
    ''' the caller gives, and the default is returned.
    ''' </summary>
    Public Class parametro
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property valor As String = ""
        Public Property descripcion As String = ""
        Public Property sucursal_id As Integer
        Public Property acceso As Integer
        Public Property categoria As String = ""

        Public Shared Function GetValor(ByVal nombre As String, Optional ByVal valorDefecto As Object = "", Optional ByVal descripcion As String = "",
                                        Optional ByVal sucursal_id As Integer = 0, Optional ByVal acceso As ClsEnumerados.Acceso = ClsEnumerados.Acceso.Sistema,
                                        Optional ByVal categoria As String = "") As String
            Dim fila = ListaSQL(Of parametro)(Nothing, "SELECT * FROM parametro WHERE nombre=@p0 AND sucursal_id IN (0,@p1) ORDER BY sucursal_id DESC", nombre, sucursal_id)
            If fila.Count > 0 Then Return fila(0).valor
            Dim p As New parametro With {.nombre = nombre, .valor = CStr(valorDefecto), .descripcion = descripcion,
                                         .sucursal_id = sucursal_id, .acceso = acceso, .categoria = categoria}
            p.Insert(Nothing, Nothing)
            Return p.valor
        End Function

        Public Shared Function GetValor(ByVal nombre As String, ByVal valorDefecto As Object, ByVal descripcion As String,
                                        ByVal acceso As ClsEnumerados.Acceso, Optional ByVal categoria As String = "") As String
            Return GetValor(nombre, valorDefecto, descripcion, 0, acceso, categoria)
        End Function

        ''' <summary>
        ''' The initial search range of a screen's tab: from the stored number of days back to today.
        ''' </summary>
        Public Shared Sub GetBusquedaInicialDesdeHasta(ByRef desde As Date, ByRef hasta As Date, ByVal pestania As String)
            Dim dias = CInt(GetValor("BUSQUEDA INICIAL DIAS " & pestania.ToUpper, "30", "Días hacia atrás que la pestaña " & pestania & " busca al abrirse", ClsEnumerados.Acceso.Usuario))
            hasta = ClsMain.FechaHoy
            desde = hasta.AddDays(-dias)
        End Sub
    End Class
End Namespace
