Namespace Global.modReportes
    ''' <summary>
    ''' A sale to print on the pre-printed invoice form: the customer and document data, its lines
    ''' with prices and its totals (the observations only when the invoice allows them).
    ''' </summary>
    Public Class rptFacturaPreImpresoOyDBelvitix
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Factura"
        End Sub

        Public Sub CargarDatos(ByVal fac As factura)
            Title = fac.tipo_factura & " " & fac.tipo
            Subtitle = rptFacturaPreImpresoBradeBex.EncabezadoPreImpreso(Me, fac)
            Dim t = rptComprobanteVenta.Lineas(fac, True)
            DataSource = t
            Footer = rptComprobanteVenta.TextoTotales(t)
        End Sub
    End Class
End Namespace
