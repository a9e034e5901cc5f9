Namespace Global.modFunciones
    ''' <summary>
    ''' One cell of a CSV file that CrearArchivoCsv writes: its column (name and position), its
    ''' row (position) and its value.
    ''' </summary>
    Public Class ObjetoFilaCsv
        Public Property columnaNombre As String = ""
        Public Property columnaOrden As Integer
        Public Property filaOrden As Integer
        Public Property valor As Object = ""

        Public Function Clone() As ObjetoFilaCsv
            Return DirectCast(Me.MemberwiseClone, ObjetoFilaCsv)
        End Function
    End Class
End Namespace
