Namespace Global.modReportes
    ''' <summary>
    ''' Remitos to customers: for each remito given, its number, date and customer, and its lines
    ''' (product and quantity), with the units per remito.
    ''' </summary>
    Public Class rptRemitoCantidadACliente
        Inherits ReporteBase

        Public Sub New()
            MyBase.New()
            Title = "Remitos a Clientes"
        End Sub

        Public Sub CargarDatos(ByVal sesion As ClsVariablesSesion, ByVal remitos As List(Of remito))
            ' The constructor takes no session, so it is set here; the subtitle reads its Empresa.
            Me.Sesion = sesion
            Dim t As New DataTable
            t.Columns.Add("Remito", GetType(String))
            t.Columns.Add("Fecha", GetType(Date))
            t.Columns.Add("Cliente", GetType(String))
            t.Columns.Add("Producto", GetType(String))
            t.Columns.Add("Cantidad", GetType(Decimal))
            Dim totales As New List(Of String)
            For Each r In remitos
                ' The customer is looked up once per remito and repeated on each of its rows.
                Dim cliente = DescripcionEntidad(r.entidad_destino_id)
                For Each l In r.lst_RemitoLinea
                    ' Each line gives one row, so a remito with no lines adds no rows but still
                    ' gets a total of 0.
                    t.Rows.Add(r.num_remito, r.fechahora, cliente, l.descripcion, l.cantidad)
                Next
                ' Units are summed from the remito's lines, so lines of 3 and 2 give "5 unidades".
                ' N0 rounds any fraction.
                totales.Add(r.num_remito & ": " & r.lst_RemitoLinea.Sum(Function(l) l.cantidad).ToString("N0") & " unidades")
            Next
            Subtitle = Sesion.Empresa.razonsocial & vbCrLf & "Remitos: " & remitos.Count
            DataSource = t
            Footer = String.Join(vbCrLf, totales)
        End Sub
    End Class
End Namespace
