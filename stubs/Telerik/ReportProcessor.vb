' Stand-in for Telerik Reporting's report processing (Telerik.Reporting.Processing): here it only
' turns a report's data source into a table the viewer can show.
Imports System.ComponentModel
Imports System.Data

Namespace Telerik.Reporting.Processing

    Public Class ReportProcessor

        ''' <summary>
        ''' The report's rows as a table: a DataTable or DataView as it is; a list of objects gives
        ''' one column per public readable property of simple type (or the object itself when it has
        ''' none); Nothing gives an empty table.
        ''' </summary>
        Public Shared Function ProcessReport(ByVal report As Report) As DataTable
            Dim ds = report.DataSource
            If TypeOf ds Is DataTable Then Return DirectCast(ds, DataTable)
            If TypeOf ds Is DataView Then Return DirectCast(ds, DataView).ToTable
            Dim dt As New DataTable
            If ds Is Nothing Then Return dt
            If TypeOf ds Is String OrElse Not TypeOf ds Is IEnumerable Then ds = New Object() {ds}
            Dim props As List(Of PropertyDescriptor) = Nothing
            For Each item In DirectCast(ds, IEnumerable)
                If item Is Nothing Then Continue For
                If props Is Nothing Then
                    props = TypeDescriptor.GetProperties(item).Cast(Of PropertyDescriptor).Where(Function(p) EsSimple(p.PropertyType)).ToList
                    If props.Count = 0 Then
                        dt.Columns.Add("Valor", GetType(String))
                    Else
                        For Each p In props
                            dt.Columns.Add(p.Name, If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType))
                        Next
                    End If
                End If
                If props.Count = 0 Then
                    dt.Rows.Add(item.ToString)
                Else
                    dt.Rows.Add(props.Select(Function(p) If(p.GetValue(item), DBNull.Value)).ToArray)
                End If
            Next
            Return dt
        End Function

        Private Shared Function EsSimple(ByVal t As Type) As Boolean
            t = If(Nullable.GetUnderlyingType(t), t)
            Return t.IsPrimitive OrElse t.IsEnum OrElse t Is GetType(String) OrElse t Is GetType(Decimal) OrElse t Is GetType(Date)
        End Function
    End Class

End Namespace
