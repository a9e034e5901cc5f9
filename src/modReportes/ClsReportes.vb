Imports System.Windows.Forms

Namespace Global.modReportes
    ''' <summary>
    ''' Helpers of the report windows: filter controls built on a panel, finding them again, and
    ''' the accounting entry of an operation shown as a report.
    ''' </summary>
    Public Class ClsReportes
        Inherits ClsMain

        ''' <summary>
        ''' Adds, at X, Y of the panel, the label titulo and the CheckedListBox clbClienteCat&lt;nro&gt;
        ''' holding the customer categories (only the top ones when soloPrincipales), all ticked
        ''' when marcarTodas; Y moves below them.
        ''' </summary>
        Public Sub ListaCategoriasCliente(ByRef X As Integer, ByRef Y As Integer, ByVal panel As Control, ByVal nro As Integer,
                                          ByVal titulo As String, ByVal marcarTodas As Boolean, ByVal soloPrincipales As Boolean)
            Dim lbl As New Label With {.Text = titulo, .AutoSize = True, .Location = New System.Drawing.Point(X, Y)}
            panel.Controls.Add(lbl)
            Y += 17
            Dim clb As New CheckedListBox With {.Name = "clbClienteCat" & nro, .CheckOnClick = True,
                                                .Location = New System.Drawing.Point(X, Y), .Size = New System.Drawing.Size(200, 120),
                                                .DisplayMember = "categoria"}
            Dim sql = "SELECT * FROM cliente_categoria" & If(soloPrincipales, " WHERE IFNULL(padre_id,0)=0", "") & " ORDER BY categoria"
            For Each c In EntidadBase.ListaSQL(Of cliente_categoria)(Nothing, sql)
                clb.Items.Add(c, marcarTodas)
            Next
            panel.Controls.Add(clb)
            Y += 125
        End Sub

        ''' <summary>The control of the given name and type inside the container (at any depth), or Nothing.</summary>
        Public Function getControl(ByVal contenedor As Control, ByVal nombre As String, ByVal tipo As Type) As Control
            For Each c As Control In contenedor.Controls
                If String.Equals(c.Name, nombre, StringComparison.OrdinalIgnoreCase) AndAlso tipo.IsInstanceOfType(c) Then Return c
                Dim hijo = getControl(c, nombre, tipo)
                If hijo IsNot Nothing Then Return hijo
            Next
            Return Nothing
        End Function

        ''' <summary>Shows the accounting entry (the journal lines of its proceso) of a sale.</summary>
        Public Shared Sub reporteOperacionInterna(ByVal fac As factura, ByVal sesion As ClsVariablesSesion)
            Dim procesoId = EntidadBase.EscalarSQL(sesion.getConn, Nothing, "SELECT proceso_id FROM factura WHERE id=@p0", fac.id)
            MostrarAsiento(If(procesoId Is Nothing, 0, CInt(procesoId)), "Asiento contable de la factura " & fac.id, sesion)
        End Sub

        ''' <summary>Shows the accounting entry (the journal lines of its proceso) of a receipt.</summary>
        Public Shared Sub reporteOperacionInterna(ByVal rec As recibo, ByVal sesion As ClsVariablesSesion)
            Dim procesoId = EntidadBase.EscalarSQL(sesion.getConn, Nothing, "SELECT proceso_id FROM recibo WHERE id=@p0", rec.id)
            MostrarAsiento(If(procesoId Is Nothing, 0, CInt(procesoId)), "Asiento contable del recibo " & rec.id, sesion)
        End Sub

        Private Shared Sub MostrarAsiento(ByVal procesoId As Integer, ByVal titulo As String, ByVal sesion As ClsVariablesSesion)
            Dim rpt As New Telerik.Reporting.Report
            rpt.Title = titulo
            Dim tabla = FuncReportes.Tabla(sesion.getConn,
                "SELECT ld.id AS Linea, c.id AS Cuenta, c.descripcion AS Descripcion, ld.comprobante AS Comprobante, " &
                "ld.cuota AS Cuota, ld.vencimiento AS Vencimiento, ld.entidad_id AS Entidad, ld.debe AS Debe, ld.haber AS Haber " &
                "FROM libro_diario ld LEFT JOIN cuenta c ON c.id = ld.cuenta_id WHERE ld.proceso_id=@p0 ORDER BY ld.id", procesoId)
            rpt.Subtitle = "Proceso " & procesoId
            rpt.DataSource = tabla
            rpt.Footer = FuncReportes.Totales(tabla, "Debe", "Haber")
            Dim frm As New FrmConsultaReports
            frm.ReportViewer1.Report = rpt
            frm.ReportViewer1.RefreshReport()
            frm.Show()
        End Sub
    End Class
End Namespace
