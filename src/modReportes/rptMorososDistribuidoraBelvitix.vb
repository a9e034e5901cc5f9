Namespace Global.modReportes
    ''' <summary>
    ''' Debtors: the customers with instalments on the current accounts that are due (before today)
    ''' and still owed, with their seller, the overdue instalments and amount, the whole debt and
    ''' the days since the oldest unpaid due date, oldest first.
    ''' </summary>
    Public Class rptMorososDistribuidoraBelvitix
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Clientes Morosos"
        End Sub

        ''' <summary>The wholesale customers when mayorista, the others otherwise.</summary>
        Public Sub CargarDatos(ByVal mayorista As Boolean)
            Dim hoy = ClsMain.FechaHoy
            Dim sql = "SELECT " & FuncReportes.SqlNombre("e") & " AS Cliente, e.nro_documento AS Documento, " &
                      FuncReportes.SqlNombre("u") & " AS Vendedor, " &
                      "CAST(SUM(CASE WHEN DATE(s.vencimiento) < DATE(@p1) THEN 1 ELSE 0 END) AS SIGNED) AS CuotasVencidas, " &
                      "SUM(CASE WHEN DATE(s.vencimiento) < DATE(@p1) THEN s.saldo ELSE 0 END) AS DeudaVencida, " &
                      "SUM(s.saldo) AS DeudaTotal, " &
                      "MIN(CASE WHEN DATE(s.vencimiento) < DATE(@p1) THEN s.vencimiento END) AS PrimerVencimiento, " &
                      "DATEDIFF(DATE(@p1), MIN(CASE WHEN DATE(s.vencimiento) < DATE(@p1) THEN s.vencimiento END)) AS DiasAtraso " &
                      "FROM (" & SqlCuotasPendientes() & ") s " &
                      "JOIN entidad e ON e.id = s.entidad_id LEFT JOIN cliente c ON c.entidad_id = e.id LEFT JOIN usuario u ON u.id = c.usuario_id " &
                      "WHERE 1=1" & FuncReportes.FiltroMayorista("s.entidad_id", mayorista, "@p2") &
                      " GROUP BY s.entidad_id, e.apellido, e.nombre, e.nro_documento, u.apellido, u.nombre" &
                      " HAVING CuotasVencidas > 0 ORDER BY DiasAtraso DESC, DeudaVencida DESC"
            Dim t = Tabla(sql, FuncReportes.CuentaMadreCtasCtes, hoy, FuncReportes.IdCategoriaMayorista)
            If mayorista Then Title = "Clientes Morosos Mayoristas"
            Subtitle = "Al " & hoy.ToString("dd/MM/yyyy") & "    " & If(mayorista, "Clientes mayoristas", "Clientes minoristas")
            DataSource = t
            Footer = "Clientes: " & t.Rows.Count & "    " & FuncReportes.Totales(t, "DeudaVencida", "DeudaTotal")
        End Sub

        ''' <summary>
        ''' The instalments still owed on the current accounts (children of the account @p0): one
        ''' row per customer, account, document and instalment with its due date, the process that
        ''' charged it and its balance.
        ''' </summary>
        Friend Shared Function SqlCuotasPendientes() As String
            Return "SELECT l.entidad_id, l.cuenta_id, l.comprobante, l.cuota, " &
                   "COALESCE(MIN(CASE WHEN l.debe > 0 THEN l.vencimiento END), MIN(l.vencimiento)) AS vencimiento, " &
                   "MIN(CASE WHEN l.debe > 0 THEN l.proceso_id END) AS proceso_id, SUM(l.debe) - SUM(l.haber) AS saldo " &
                   "FROM libro_diario l WHERE l.cuenta_id IN " & FuncReportes.SqlCuentasCorrientes("@p0") &
                   " GROUP BY l.entidad_id, l.cuenta_id, l.comprobante, l.cuota HAVING SUM(l.debe) - SUM(l.haber) > 0"
        End Function
    End Class
End Namespace
