Namespace Global.modReportes
    ''' <summary>
    ''' What a bank debit file holds: one row per instalment sent to the bank (customer, document,
    ''' instalment, due date, amount), under the agreement, the generation and bank due dates and
    ''' the number of records the file got.
    ''' </summary>
    Public Class rptArchivoConvenioConBancos
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Archivo de Débito Bancario"
        End Sub

        ''' <summary>
        ''' The rows are left in the order of lineas, unsorted. The footer counts every row, one per
        ''' journal line.
        ''' </summary>
        Public Sub CargarDatos(ByVal lineas As List(Of libro_diario), ByVal convenio As String, ByVal fechaGeneracion As Date,
                               ByVal fechaVencimiento As Date, ByVal cantidadLineas As Integer)
            DataSource = ArmarTabla(Me, lineas)
            Subtitle = "Convenio: " & convenio & vbCrLf &
                       "Fecha de generación: " & fechaGeneracion.ToString("dd/MM/yyyy") & "    Vencimiento en el banco: " & fechaVencimiento.ToString("dd/MM/yyyy") & vbCrLf &
                       "Registros en el archivo: " & cantidadLineas
            Footer = "Cantidad: " & Datos.Rows.Count & "    " & FuncReportes.Totales(Datos, "Importe")
        End Sub

        ''' <summary>The rows of the instalments, with the customers' names and documents.</summary>
        Friend Shared Function ArmarTabla(ByVal rpt As ReporteBase, ByVal lineas As List(Of libro_diario)) As DataTable
            ' The column order is positional: the Rows.Add below passes its values in exactly this
            ' order, so adding or moving a column means changing that call too.
            Dim t As New DataTable
            t.Columns.Add("Cliente", GetType(String))
            t.Columns.Add("Documento", GetType(String))
            t.Columns.Add("Cuenta", GetType(Integer))
            t.Columns.Add("Comprobante", GetType(String))
            t.Columns.Add("Cuota", GetType(String))
            t.Columns.Add("Vencimiento", GetType(Date))
            t.Columns.Add("Importe", GetType(Decimal))
            ' With no lines the table still has all its columns. The entity lookup is never run
            ' with an empty id list.
            If lineas Is Nothing OrElse lineas.Count = 0 Then Return t
            ' One query loads every customer involved, keyed by entity id, instead of one lookup
            ' per line.
            Dim entidades As New Dictionary(Of Integer, Dictionary(Of String, Object))
            ' Distinct sends each entity id once, however many of its instalments are in the file.
            For Each e In EntidadBase.LeerSQL(rpt.Conn, "SELECT e.id, " & FuncReportes.SqlNombre("e") & " AS nombre, e.nro_documento FROM entidad e WHERE e.id IN (@p0)",
                                              lineas.Select(Function(l) l.entidad_id).Distinct.ToList)
                entidades(CInt(e("id"))) = e
            Next
            For Each l In lineas
                Dim e As Dictionary(Of String, Object) = Nothing
                ' A line whose entity is not found is still listed, with blank name and document.
                entidades.TryGetValue(l.entidad_id, e)
                ' Cuota is written as "cuota/cuotas", e.g. 2 and 6 give "2/6". A Date.MinValue due
                ' date becomes DBNull. Importe is debe minus haber, so a line with debe 1500 and
                ' haber 0 gives 1500.
                t.Rows.Add(If(e Is Nothing, "", e("nombre")), If(e Is Nothing, "", e("nro_documento")), l.cuenta_id, l.comprobante,
                           l.cuota & "/" & l.cuotas, If(l.vencimiento = Date.MinValue, CObj(DBNull.Value), l.vencimiento), l.debe - l.haber)
            Next
            Return t
        End Function
    End Class
End Namespace
