Namespace Global.modReportes
    ''' <summary>
    ''' Trial balance: per account, the balance carried from before the period (when asked), the
    ''' debits and credits of the period and the closing balance. A journal line's date is the
    ''' operation date of the process that posted it.
    ''' </summary>
    Public Class RptSumasYSaldos
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Balance de Sumas y Saldos"
        End Sub

        ''' <summary>
        ''' Loads the accounts given (all when Nothing or empty) between desde and hasta; with
        ''' conSaldoArrastre the lines before desde make the opening balance. conciliado is "SI",
        ''' "NO" or "AMBAS"; sucursal (Nothing for all) limits the lines to a branch's; with
        ''' soloConMovimientos the accounts without lines in the period are left out.
        ''' </summary>
        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date, ByVal cuentas As List(Of cuenta), ByVal conSaldoArrastre As Boolean,
                               ByVal conciliado As String, ByVal sucursal As sucursal, ByVal soloConMovimientos As Boolean)
            Dim ids = FuncReportes.Ids(cuentas)
            Dim sql = "SELECT c.id AS Cuenta, c.descripcion AS Descripcion, " &
                      "SUM(CASE WHEN DATE(p.fecha_operacion) < DATE(@p0) THEN ld.debe - ld.haber ELSE 0 END) AS SaldoAnterior, " &
                      "SUM(CASE WHEN DATE(p.fecha_operacion) >= DATE(@p0) THEN ld.debe ELSE 0 END) AS Debe, " &
                      "SUM(CASE WHEN DATE(p.fecha_operacion) >= DATE(@p0) THEN ld.haber ELSE 0 END) AS Haber, " &
                      "SUM(CASE WHEN DATE(p.fecha_operacion) >= DATE(@p0) THEN 1 ELSE 0 END) AS Lineas " &
                      "FROM libro_diario ld JOIN proceso p ON p.id = ld.proceso_id JOIN cuenta c ON c.id = ld.cuenta_id " &
                      "WHERE DATE(p.fecha_operacion) <= DATE(@p1)" &
                      If(conSaldoArrastre, "", " AND DATE(p.fecha_operacion) >= DATE(@p0)") &
                      If(ids Is Nothing, "", " AND ld.cuenta_id IN (@p2)") &
                      If(sucursal Is Nothing, "", " AND ld.sucursal_id = @p3") &
                      FuncReportes.FiltroConciliado("ld.conciliado", conciliado) &
                      " GROUP BY c.id, c.descripcion ORDER BY c.id"
            Dim t = Tabla(sql, desde, hasta, ids, If(sucursal Is Nothing, 0, sucursal.id))
            t.Columns.Add("Saldo", GetType(Decimal))
            For Each f As DataRow In t.Rows
                f("Saldo") = CDec(f("SaldoAnterior")) + CDec(f("Debe")) - CDec(f("Haber"))
            Next
            If soloConMovimientos Then
                For Each f In t.Select("Lineas = 0")
                    t.Rows.Remove(f)
                Next
            End If
            t.Columns.Remove("Lineas")
            t.AcceptChanges()
            Subtitle = FuncReportes.TextoPeriodo(desde, hasta) & "    " & FuncReportes.TextoConciliado(conciliado) &
                       If(conSaldoArrastre, "    Con saldo de arrastre", "") &
                       If(sucursal Is Nothing, "", "    Sucursal: " & sucursal.id)
            DataSource = t
            Footer = FuncReportes.Totales(t, "SaldoAnterior", "Debe", "Haber", "Saldo")
        End Sub
    End Class
End Namespace
