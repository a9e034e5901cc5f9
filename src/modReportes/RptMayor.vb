Namespace Global.modReportes
    ''' <summary>
    ''' Ledger: per account, its journal lines of the period in date order with the running
    ''' balance, opened (when asked) by the balance carried from before the period.
    ''' </summary>
    Public Class RptMayor
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Libro Mayor"
        End Sub

        ''' <summary>
        ''' Loads the accounts given (all when Nothing or empty) between desde and hasta; with
        ''' conSaldoArrastre each account opens with its balance before desde. conciliado is "SI",
        ''' "NO" or "AMBAS"; sucursal (Nothing for all) limits the lines to a branch's; with
        ''' soloConMovimientos an account with a carried balance but no line in the period is left
        ''' out.
        ''' </summary>
        Public Sub CargarDatos(ByVal desde As Date, ByVal hasta As Date, ByVal cuentas As List(Of cuenta), ByVal conSaldoArrastre As Boolean,
                               ByVal conciliado As String, ByVal sucursal As sucursal, ByVal soloConMovimientos As Boolean)
            Dim ids = FuncReportes.Ids(cuentas)
            Dim filtro = If(ids Is Nothing, "", " AND ld.cuenta_id IN (@p2)") &
                         If(sucursal Is Nothing, "", " AND ld.sucursal_id = @p3") &
                         FuncReportes.FiltroConciliado("ld.conciliado", conciliado)
            Dim sucId = If(sucursal Is Nothing, 0, sucursal.id)

            Dim t As New DataTable
            t.Columns.Add("Cuenta", GetType(Integer))
            t.Columns.Add("Descripcion", GetType(String))
            t.Columns.Add("Fecha", GetType(Date))
            t.Columns.Add("Proceso", GetType(String))
            t.Columns.Add("Comprobante", GetType(String))
            t.Columns.Add("Cuota", GetType(Integer))
            t.Columns.Add("Entidad", GetType(String))
            t.Columns.Add("Debe", GetType(Decimal))
            t.Columns.Add("Haber", GetType(Decimal))
            t.Columns.Add("Saldo", GetType(Decimal))

            ' The balance each account carries into the period.
            Dim anteriores As New Dictionary(Of Integer, DataRow)
            If conSaldoArrastre Then
                For Each f As DataRow In Tabla("SELECT c.id, c.descripcion, SUM(ld.debe - ld.haber) AS saldo " &
                                               "FROM libro_diario ld JOIN proceso p ON p.id = ld.proceso_id JOIN cuenta c ON c.id = ld.cuenta_id " &
                                               "WHERE DATE(p.fecha_operacion) < DATE(@p0)" & filtro & " GROUP BY c.id, c.descripcion",
                                               desde, hasta, ids, sucId).Rows
                    anteriores(CInt(f("id"))) = f
                Next
            End If

            Dim lineas = Tabla("SELECT c.id AS cuenta, c.descripcion, p.fecha_operacion AS fecha, p.nombre AS proceso, ld.comprobante, ld.cuota, " &
                               "TRIM(CONCAT_WS(' ', e.apellido, e.nombre)) AS entidad, ld.debe, ld.haber " &
                               "FROM libro_diario ld JOIN proceso p ON p.id = ld.proceso_id JOIN cuenta c ON c.id = ld.cuenta_id " &
                               "LEFT JOIN entidad e ON e.id = ld.entidad_id " &
                               "WHERE DATE(p.fecha_operacion) BETWEEN DATE(@p0) AND DATE(@p1)" & filtro &
                               " ORDER BY c.id, p.fecha_operacion, ld.proceso_id, ld.id", desde, hasta, ids, sucId)

            Dim cuentasConLineas = lineas.Rows.Cast(Of DataRow).Select(Function(f) CInt(f("cuenta"))).Distinct.ToList
            Dim todas = cuentasConLineas.ToList
            If Not soloConMovimientos Then todas.AddRange(anteriores.Keys.Where(Function(k) Not cuentasConLineas.Contains(k)))
            todas.Sort()

            For Each cta In todas
                Dim saldo As Decimal = 0
                If anteriores.ContainsKey(cta) Then
                    Dim a = anteriores(cta)
                    saldo = CDec(a("saldo"))
                    t.Rows.Add(cta, a("descripcion"), desde.Date, "SALDO ANTERIOR", "", DBNull.Value, "", 0D, 0D, saldo)
                End If
                For Each f In lineas.Rows.Cast(Of DataRow).Where(Function(l) CInt(l("cuenta")) = cta)
                    saldo += CDec(f("debe")) - CDec(f("haber"))
                    t.Rows.Add(cta, f("descripcion"), f("fecha"), f("proceso"), f("comprobante"), f("cuota"), f("entidad"), f("debe"), f("haber"), saldo)
                Next
            Next

            Subtitle = FuncReportes.TextoPeriodo(desde, hasta) & "    " & FuncReportes.TextoConciliado(conciliado) &
                       If(conSaldoArrastre, "    Con saldo de arrastre", "") &
                       If(sucursal Is Nothing, "", "    Sucursal: " & sucursal.id)
            DataSource = t
            Footer = FuncReportes.Totales(t, "Debe", "Haber")
        End Sub
    End Class
End Namespace
