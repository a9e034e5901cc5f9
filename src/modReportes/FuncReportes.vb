Namespace Global.modReportes
    ''' <summary>What the report classes share: the conciliado filter, the period text and totals.</summary>
    Friend Module FuncReportes

        ''' <summary>
        ''' The SQL condition for the conciliado filter on a column: "SI" only reconciled rows, "NO"
        ''' only unreconciled ones, anything else (AMBAS, empty) no condition.
        ''' </summary>
        Public Function FiltroConciliado(ByVal columna As String, ByVal conciliado As String) As String
            Select Case If(conciliado, "").ToUpper
                Case "SI" : Return " AND IFNULL(" & columna & ",0)=1"
                Case "NO" : Return " AND IFNULL(" & columna & ",0)=0"
                Case Else : Return ""
            End Select
        End Function

        Public Function TextoConciliado(ByVal conciliado As String) As String
            Return "Conciliados: " & If(String.IsNullOrEmpty(conciliado), "AMBAS", conciliado.ToUpper)
        End Function

        Public Function TextoPeriodo(ByVal desde As Date, ByVal hasta As Date) As String
            Return "Desde " & desde.ToString("dd/MM/yyyy") & " hasta " & hasta.ToString("dd/MM/yyyy")
        End Function

        ''' <summary>"Total &lt;col&gt;: n" for each of the columns, summed over the table's rows.</summary>
        Public Function Totales(ByVal tabla As DataTable, ByVal ParamArray columnas() As String) As String
            Dim partes As New List(Of String)
            For Each c In columnas
                partes.Add("Total " & c & ": " & Suma(tabla, c).ToString("N2"))
            Next
            Return String.Join("    ", partes)
        End Function

        Public Function Suma(ByVal tabla As DataTable, ByVal columna As String) As Decimal
            Dim s As Decimal = 0
            For Each f As DataRow In tabla.Rows
                If Not f.IsNull(columna) Then s += Convert.ToDecimal(f(columna))
            Next
            Return s
        End Function

        ''' <summary>The ids of the entities of a list (Nothing when the list is Nothing or empty).</summary>
        Public Function Ids(Of T As EntidadBase)(ByVal lista As IEnumerable(Of T)) As List(Of Integer)
            If lista Is Nothing OrElse Not lista.Any Then Return Nothing
            Return lista.Select(Function(e) e.IdFila).ToList
        End Function
    End Module
End Namespace
