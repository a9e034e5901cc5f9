' Converts between a List(Of T) and a DataTable by reflection over T's public properties. Each
' property becomes a column with the same name and type. The reverse method fills each property
' from the column of that name. The private constructor leaves only the shared methods usable.
Imports System.Reflection

Public NotInheritable Class Convertidor(Of T As New)
    Private Sub New()
    End Sub

    Public Shared Function ListaToDatatable(ByVal items As List(Of T)) As DataTable
        Dim dataTable As New DataTable
        Dim type As Type = GetType(T)
        Dim colCont As Integer

        For Each propInfo As PropertyInfo In type.GetProperties()
            Dim col As New DataColumn(propInfo.Name)
            col.DataType = propInfo.PropertyType
            dataTable.Columns.Add(col)
        Next

        For Each item As T In items
            colCont = 0
            ' Each row's values are placed by position, in the same order in which the columns
            ' were added.
            Dim values(dataTable.Columns.Count - 1) As Object
            For Each propInfo As PropertyInfo In type.GetProperties()
                values(colCont) = propInfo.GetValue(item, Nothing)
                colCont += 1
            Next
            dataTable.Rows.Add(values)
        Next
        Return dataTable
    End Function

    Public Shared Function DataTableToLista(ByVal tabla As DataTable) As List(Of T)
        Dim lista = New List(Of T)

        For i As Integer = 0 To tabla.Rows.Count - 1
            Dim type As Type = GetType(T)
            Dim obj As T = Activator.CreateInstance(Of T)()

            For Each propInfo As PropertyInfo In type.GetProperties()
                ' Every property of T needs a column with a matching name, or the row indexer
                ' throws. A DBNull cell is passed through ValorDefault first.
                propInfo.SetValue(obj, ValorDefault(tabla.Rows(i)(propInfo.Name)), Nothing)
            Next
            lista.Add(obj)
        Next

        Return lista
    End Function

    ''' <summary>
    ''' Replaces DBNull with an empty string and returns every other value unchanged.
    ''' </summary>
    Private Shared Function ValorDefault(ByVal objeto As Object) As Object
        If objeto Is DBNull.Value Then
            Return ""
        Else
            Return objeto
        End If
    End Function
End Class
