Namespace Global.modReportes
    ''' <summary>
    ''' Bank charges: the ledger lines of the period on the accounts of the expense kinds that
    ''' belong to GASTOS BANCARIOS, one row each (date, account, process, document, amount), with
    ''' the total per account under them.
    ''' </summary>
    Public Class rptGastosBancarios
        Inherits ReporteBase

        Private ReadOnly _desde As Date
        Private ReadOnly _hasta As Date

        Public Sub New(ByVal desde As Date, ByVal hasta As Date, ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            _desde = desde
            _hasta = hasta
            Title = "Gastos Bancarios"
        End Sub

        Public Sub CargarDatos()
            Dim t = Tabla("SELECT p.fecha_operacion AS Fecha, c.id AS Cuenta, c.descripcion AS Descripcion, " &
                          "p.nombre AS Proceso, ld.comprobante AS Comprobante, ld.debe - ld.haber AS Importe " &
                          "FROM libro_diario ld JOIN proceso p ON p.id = ld.proceso_id JOIN cuenta c ON c.id = ld.cuenta_id " &
                          "WHERE ld.cuenta_id IN (SELECT gt.cuenta_id FROM gasto_tipo gt WHERE gt.pertenece = @p0) " &
                          "AND DATE(p.fecha_operacion) BETWEEN DATE(@p1) AND DATE(@p2) " &
                          "ORDER BY p.fecha_operacion, c.id, ld.id", "GASTOS BANCARIOS", _desde, _hasta)
            Subtitle = FuncReportes.TextoPeriodo(_desde, _hasta)
            DataSource = t
            Dim porCuenta = t.Rows.Cast(Of DataRow).GroupBy(Function(f) CStr(f("Descripcion") & "")).
                            Select(Function(g) g.Key & ": " & g.Sum(Function(f) CDec(f("Importe"))).ToString("N2"))
            Footer = String.Join(vbCrLf, porCuenta) & If(porCuenta.Any, vbCrLf, "") & FuncReportes.Totales(t, "Importe")
        End Sub
    End Class
End Namespace
