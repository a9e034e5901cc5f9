Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A line of the accounting ledger. Every part of the program posts here: an invoice debits the
    ''' customer's current account once per instalment (comprobante = invoice number, cuota i of
    ''' cuotas, vencimiento its due date), a collection credits the same instalment (same entidad,
    ''' cuenta, comprobante and cuota) and the other side goes to the cash, bank or income account.
    ''' The pending amount of an instalment is therefore the sum of debe minus haber of the lines
    ''' that share entidad_id, cuenta_id, comprobante and cuota.
    ''' The balance finders return one row per instalment: its id is the lowest id of the group, its
    ''' vencimiento and proceso_id are those of the debit line.
    ''' </summary>
    Public Class libro_diario
        Inherits EntidadBase

        Public Property id As Integer
        Public Property proceso_id As Integer
        Public Property cuenta_id As Integer
        Public Property entidad_id As Integer
        Public Property sucursal_id As Integer
        Public Property moneda_id As Integer
        Public Property debe As Decimal
        Public Property haber As Decimal
        Public Property vencimiento As Date
        Public Property comprobante As String = ""
        Public Property cuota As Integer
        Public Property cuotas As Integer
        Public Property conciliado As Boolean
        ''' <summary>Copied from the line a reversal undoes.</summary>
        Public Property reg_real As Integer
        ''' <summary>The invoice that refinances this instalment (set while it is on a blacklist).</summary>
        Public Property factura_origen_sub_id As Integer

        Public Sub New()
        End Sub

        ''' <summary>
        ''' A new line: account, debit, credit, conciliated, due date, process, customer entity,
        ''' currency. The branch is the session's; nuevo marks the row as new in memory.
        ''' </summary>
        Public Sub New(ByVal cuenta_id As Integer, ByVal debe As Decimal, ByVal haber As Decimal, ByVal conciliado As Boolean,
                       ByVal vencimiento As Date, ByVal proceso_id As Integer, ByVal entidad_id As Integer, ByVal moneda_id As Integer,
                       ByVal nuevo As Boolean)
            Me.cuenta_id = cuenta_id
            Me.debe = debe
            Me.haber = haber
            Me.conciliado = conciliado
            Me.vencimiento = vencimiento
            Me.proceso_id = proceso_id
            Me.entidad_id = entidad_id
            Me.moneda_id = moneda_id
            Me.cuota = 1
            Me.cuotas = 1
            If ClsVariablesSesion.Instancia IsNot Nothing AndAlso ClsVariablesSesion.Instancia.Sucursal IsNot Nothing Then
                Me.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            End If
            If nuevo Then EstadoFila = "N"
        End Sub

#Region "Relaciones"
        Private _Entidad As entidad
        Public Property Entidad As entidad
            Get
                Return FilaRelacionada(_Entidad, entidad_id)
            End Get
            Set(value As entidad)
                _Entidad = value
            End Set
        End Property

        Private _Proceso As proceso
        Public Property Proceso As proceso
            Get
                Return FilaRelacionada(_Proceso, proceso_id)
            End Get
            Set(value As proceso)
                _Proceso = value
            End Set
        End Property

        Private _Cuenta As cuenta
        Public Property Cuenta As cuenta
            Get
                Return FilaRelacionada(_Cuenta, cuenta_id)
            End Get
            Set(value As cuenta)
                _Cuenta = value
            End Set
        End Property
#End Region

#Region "Calculados"
        ''' <summary>The description of the line's account.</summary>
        Public ReadOnly Property Cuenta_Descripcion As String
            Get
                Return Cuenta.descripcion
            End Get
        End Property

        ''' <summary>Debit minus credit: the amount still owed on a balance row.</summary>
        Public ReadOnly Property v_Importe As Decimal
            Get
                Return debe - haber
            End Get
        End Property

        ''' <summary>The balance of a row read by FillSaldosClienteAlFechaCuentas.</summary>
        Public ReadOnly Property saldo As Decimal
            Get
                Return debe - haber
            End Get
        End Property

        ''' <summary>Credit minus debit: what the ledger owes the customer on this row.</summary>
        Public ReadOnly Property v_ImporteAcreedor As Decimal
            Get
                Return haber - debe
            End Get
        End Property

        Private _vUltCobro As Date = Date.MinValue
        ''' <summary>
        ''' The date of the last collection (a credit line) of this instalment's document on its
        ''' account, by the date of the process that posted it; 1900-01-01 when none.
        ''' </summary>
        Public ReadOnly Property vUltCobro As Date
            Get
                If _vUltCobro = Date.MinValue Then
                    Dim f = EscalarSQL(Nothing, Nothing, "SELECT MAX(p.fechahora) FROM libro_diario l JOIN proceso p ON p.id = l.proceso_id " &
                                       "WHERE l.entidad_id=@p0 AND l.cuenta_id=@p1 AND l.comprobante=@p2 AND l.haber > 0", entidad_id, cuenta_id, comprobante)
                    _vUltCobro = If(f Is Nothing, New Date(1900, 1, 1), CDate(f))
                End If
                Return _vUltCobro
            End Get
        End Property

        Public ReadOnly Property vEntidadAyN As String
            Get
                Return Entidad.AyN
            End Get
        End Property

        Public ReadOnly Property vClienteAyN As String
            Get
                Return Entidad.AyN
            End Get
        End Property

        ''' <summary>The entity's document number as a number, 0 when it has none.</summary>
        Public ReadOnly Property vDocumento As Long
            Get
                Dim doc As String = CStr(Entidad.nro_documento & "").Replace(".", "").Trim
                Dim n As Long
                If Long.TryParse(doc, n) Then Return n
                Return 0
            End Get
        End Property

        Public ReadOnly Property vCuilClienteLimpio As String
            Get
                Return CStr(Entidad.LimpiarCuitODni(Entidad.cuil))
            End Get
        End Property

        Public ReadOnly Property vTelefonos As String
            Get
                Return Entidad.v_telefonosLinea
            End Get
        End Property

        Public ReadOnly Property vLocalidad As String
            Get
                Return Entidad.vLocalidad
            End Get
        End Property

        ''' <summary>The CBU of the entity's first bank account as a number, 0 when it has none.</summary>
        Public ReadOnly Property vCbuEntidad As Decimal
            Get
                If Entidad.lstEntidadCuenta.Count = 0 Then Return 0
                Dim n As Decimal
                If Decimal.TryParse(CStr(Entidad.lstEntidadCuenta.First.cbu & "").Trim, n) Then Return n
                Return 0
            End Get
        End Property

        ''' <summary>The description of the customer's first category.</summary>
        Public ReadOnly Property v_PrimerCategoriaCliente As String
            Get
                If Entidad.Cliente Is Nothing OrElse Entidad.Cliente.lst_ClienteClienteCat.Count = 0 Then Return ""
                Return Entidad.Cliente.lst_ClienteClienteCat.First.Cliente_categoria.descripcion
            End Get
        End Property

        ''' <summary>
        ''' The voucher (card number) of the current-account payment of the first payment of the
        ''' invoice that this line's process posted; "" when there is none.
        ''' </summary>
        Public ReadOnly Property v_PrimerPagoCtaCteComprobante As String
            Get
                Dim f = Proceso.Factura
                If f Is Nothing OrElse f.lst_Pago.Count = 0 Then Return ""
                Dim pcc = f.lst_Pago.First.PagoCtaCte
                If pcc Is Nothing OrElse pcc.comprobante Is Nothing Then Return ""
                Return pcc.comprobante
            End Get
        End Property

        Public ReadOnly Property vEntidadObservacion As String
            Get
                Return Entidad.observacion
            End Get
        End Property
#End Region

#Region "Escritura"
        ''' <summary>
        ''' Posts the lines of one accounting entry in the given transaction. A line without a
        ''' branch takes the session's, one without a currency takes currency 1.
        ''' </summary>
        Public Shared Sub AsientoContable(ByVal lineas As List(Of libro_diario), ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction)
            For Each l In lineas
                If l.sucursal_id = 0 AndAlso ClsVariablesSesion.Instancia.Sucursal IsNot Nothing Then l.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                If l.moneda_id = 0 Then l.moneda_id = 1
                If l.comprobante Is Nothing Then l.comprobante = ""
                l.Insert(conn, trn)
            Next
        End Sub
#End Region

#Region "Busquedas"
        Public Function FillBylibro_diario(ByVal id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            Return FillBy(id, conn)
        End Function

        ''' <summary>The account ids of a comma separated list ("11410001,11410002").</summary>
        Friend Shared Function ListaCuentas(ByVal cuentas As String) As List(Of Integer)
            Dim l As New List(Of Integer)
            For Each c In CStr(cuentas & "").Split(","c)
                Dim n As Integer
                If Integer.TryParse(c.Trim, n) Then l.Add(n)
            Next
            Return l
        End Function

        ''' <summary>The columns of a balance row: one per instalment (or per document).</summary>
        Private Shared Function SelectSaldo(ByVal porCuota As Boolean) As String
            Return "SELECT MIN(l.id) AS id, l.entidad_id, l.cuenta_id, l.comprobante, " &
                   If(porCuota, "l.cuota", "MIN(l.cuota) AS cuota") & ", MAX(l.cuotas) AS cuotas, " &
                   "COALESCE(MIN(CASE WHEN l.debe > 0 THEN l.vencimiento END), MIN(l.vencimiento)) AS vencimiento, " &
                   "COALESCE(MIN(CASE WHEN l.debe > 0 THEN l.proceso_id END), MIN(l.proceso_id)) AS proceso_id, " &
                   "MIN(l.moneda_id) AS moneda_id, MIN(l.sucursal_id) AS sucursal_id, MAX(l.conciliado) AS conciliado, " &
                   "MAX(l.factura_origen_sub_id) AS factura_origen_sub_id, MAX(l.reg_real) AS reg_real "
        End Function

        Private Shared Function GroupSaldo(ByVal porCuota As Boolean) As String
            Return " GROUP BY l.entidad_id, l.cuenta_id, l.comprobante" & If(porCuota, ", l.cuota", "")
        End Function

        ''' <summary>
        ''' The balances at a date of the accounts listed (comma separated): one row per customer,
        ''' account, document and instalment (per document when porCuota is False), counting the
        ''' lines due up to the date (strictly before it with soloVencidas). The balance is in debe
        ''' (haber 0). With soloConSaldo only rows that still owe something are returned.
        ''' </summary>
        Public Shared Function FillSaldoEnFechaCuentas(ByVal fecha As Date, ByVal cuentas As String, Optional ByVal soloConSaldo As Boolean = True,
                                                       Optional ByVal porCuota As Boolean = True, Optional ByVal conn As MySqlConnection = Nothing,
                                                       Optional ByVal soloVencidas As Boolean = False) As List(Of libro_diario)
            Dim sql = SelectSaldo(porCuota) & ", SUM(l.debe) - SUM(l.haber) AS debe, 0 AS haber FROM libro_diario l " &
                      "WHERE l.cuenta_id IN (@p0) AND DATE(l.vencimiento) " & If(soloVencidas, "<", "<=") & " DATE(@p1)" &
                      GroupSaldo(porCuota) & If(soloConSaldo, " HAVING SUM(l.debe) - SUM(l.haber) > 0", "") &
                      " ORDER BY l.entidad_id, vencimiento"
            Return ListaSQL(Of libro_diario)(conn, sql, ListaCuentas(cuentas), fecha)
        End Function

        ''' <summary>
        ''' Like FillSaldoEnFechaCuentas, but a line counts only when the process that posted it is
        ''' dated up to the date too, and the bank liquidations dated in the date's month (the replies
        ''' to that month's debit files) are left out: the debts as the month's files sent them,
        ''' before the bank liquidation paid them.
        ''' </summary>
        Public Shared Function FillSaldoAFechaCuentaFechaProceso(ByVal fecha As Date, ByVal cuentas As String) As List(Of libro_diario)
            Dim sql = SelectSaldo(True) & ", SUM(l.debe) - SUM(l.haber) AS debe, 0 AS haber FROM libro_diario l JOIN proceso p ON p.id = l.proceso_id " &
                      "WHERE l.cuenta_id IN (@p0) AND DATE(l.vencimiento) <= DATE(@p1) AND DATE(p.fechahora) <= DATE(@p1)" &
                      " AND (p.nombre <> 'LIQUIDACION BANCARIA' OR DATE(p.fechahora) < DATE(@p2))" &
                      GroupSaldo(True) & " HAVING SUM(l.debe) - SUM(l.haber) > 0 ORDER BY l.entidad_id, vencimiento"
            Return ListaSQL(Of libro_diario)(Nothing, sql, ListaCuentas(cuentas), fecha, DateSerial(fecha.Year, fecha.Month, 1))
        End Function

        ''' <summary>
        ''' The pending instalments of a customer (the cliente's entity) due up to the date on the
        ''' accounts listed, in the order given: account ids in priority order, then further
        ''' columns (e.g. "11410004,11410002,l.vencimiento"). Rows carry debe and haber summed, so
        ''' saldo is what each still owes.
        ''' </summary>
        Public Shared Function FillSaldosClienteAlFechaCuentas(ByVal cliente As cliente, ByVal fecha As Date, ByVal cuentas As String,
                                                               Optional ByVal orden As String = "") As List(Of libro_diario)
            Dim prioridad As New List(Of Integer)
            Dim columnas As New List(Of String)
            For Each o In CStr(orden & "").Split(","c)
                Dim n As Integer
                If Integer.TryParse(o.Trim, n) Then
                    prioridad.Add(n)
                ElseIf Text.RegularExpressions.Regex.IsMatch(o.Trim, "^l\.[a-z_]+( (ASC|DESC))?$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                    columnas.Add(o.Trim)
                End If
            Next
            Dim ordenSql As New List(Of String)
            If prioridad.Count > 0 Then
                ordenSql.Add("FIELD(l.cuenta_id, @p3) = 0")
                ordenSql.Add("FIELD(l.cuenta_id, @p3)")
            End If
            ordenSql.AddRange(columnas.Select(Function(c) If(c.ToLower.StartsWith("l.vencimiento"), c.ToLower.Replace("l.vencimiento", "vencimiento"), c)))
            ordenSql.Add("l.comprobante")
            ordenSql.Add("l.cuota")
            Dim sql = SelectSaldo(True) & ", SUM(l.debe) AS debe, SUM(l.haber) AS haber FROM libro_diario l " &
                      "WHERE l.entidad_id = @p0 AND l.cuenta_id IN (@p1) AND DATE(l.vencimiento) <= DATE(@p2)" & GroupSaldo(True) &
                      " HAVING SUM(l.debe) - SUM(l.haber) > 0 ORDER BY " & String.Join(", ", ordenSql)
            Return ListaSQL(Of libro_diario)(Nothing, sql, cliente.entidad_id, ListaCuentas(cuentas), fecha, If(prioridad.Count > 0, prioridad, New List(Of Integer) From {0}))
        End Function

        ''' <summary>
        ''' The instalments of a customer, oldest first. Without porCuota the ledger lines
        ''' themselves (writable); with porCuota one row per instalment with debe and haber
        ''' summed. The optional filters: conciliated state, only instalments still owed,
        ''' document, branches, accounts, due dates, instalment number.
        ''' </summary>
        Public Shared Function FillListByCuotasCliente(ByVal conn As MySqlConnection, ByVal entidad_id As Integer,
                                                       Optional ByVal conciliado As Nullable(Of Boolean) = Nothing,
                                                       Optional ByVal soloPendientes As Boolean = False,
                                                       Optional ByVal comprobante As String = "",
                                                       Optional ByVal lstSucursales As List(Of sucursal) = Nothing,
                                                       Optional ByVal lstCuentas As List(Of Integer) = Nothing,
                                                       Optional ByVal vencimientoDesde As Date = Nothing,
                                                       Optional ByVal vencimientoHasta As Date = Nothing,
                                                       Optional ByVal cuota As Integer = 0,
                                                       Optional ByVal soloDebitos As Boolean = False,
                                                       Optional ByVal porCuota As Boolean = False) As List(Of libro_diario)
            Dim w As New List(Of String) From {"l.entidad_id = @p0"}
            If conciliado.HasValue Then w.Add("l.conciliado = @p1")
            If comprobante <> "" Then w.Add("l.comprobante = @p2")
            If lstSucursales IsNot Nothing Then w.Add("l.sucursal_id IN (@p3)")
            If lstCuentas IsNot Nothing Then w.Add("l.cuenta_id IN (@p4)")
            If vencimientoDesde <> Date.MinValue Then w.Add("DATE(l.vencimiento) >= DATE(@p5)")
            If vencimientoHasta <> Date.MinValue Then w.Add("DATE(l.vencimiento) <= DATE(@p6)")
            If cuota <> 0 Then w.Add("l.cuota = @p7")
            If Not porCuota Then
                If soloDebitos Then w.Add("l.debe > 0")
                If soloPendientes Then w.Add("EXISTS (SELECT 1 FROM libro_diario s WHERE s.entidad_id = l.entidad_id AND s.cuenta_id = l.cuenta_id AND " &
                                             "s.comprobante <=> l.comprobante AND s.cuota = l.cuota HAVING SUM(s.debe) - SUM(s.haber) > 0)")
            End If
            Dim sql As String
            If porCuota Then
                sql = SelectSaldo(True) & ", SUM(l.debe) AS debe, SUM(l.haber) AS haber FROM libro_diario l WHERE " & String.Join(" AND ", w) &
                      GroupSaldo(True) & If(soloPendientes, " HAVING SUM(l.debe) - SUM(l.haber) > 0", "") & " ORDER BY vencimiento, l.cuota, id"
            Else
                sql = "SELECT l.* FROM libro_diario l WHERE " & String.Join(" AND ", w) & " ORDER BY l.vencimiento, l.cuota, l.id"
            End If
            Return ListaSQL(Of libro_diario)(conn, sql, entidad_id, conciliado.GetValueOrDefault, comprobante,
                                             If(lstSucursales Is Nothing, New List(Of Integer), lstSucursales.Select(Function(s) s.id).ToList),
                                             lstCuentas, vencimientoDesde, vencimientoHasta, cuota)
        End Function

        ''' <summary>
        ''' The open instalments (per instalment, debe and haber summed) of a customer's current
        ''' accounts (those under MADRE_CTAS_CTES) due between the dates, leaving out those whose
        ''' row id is on the list (instalments already taken elsewhere).
        ''' </summary>
        Public Shared Function FillListDeudas(ByVal conn As MySqlConnection, ByVal desde As Date, ByVal hasta As Date, ByVal entidad_id As Integer,
                                              Optional ByVal excluirIds As List(Of Integer) = Nothing) As List(Of libro_diario)
            Dim sql = SelectSaldo(True) & ", SUM(l.debe) AS debe, SUM(l.haber) AS haber FROM libro_diario l " &
                      "WHERE l.entidad_id = @p0 AND l.cuenta_id IN (SELECT id FROM cuenta WHERE madre_id = @p4)" &
                      GroupSaldo(True) & " HAVING SUM(l.debe) - SUM(l.haber) <> 0 AND DATE(vencimiento) BETWEEN DATE(@p1) AND DATE(@p2)" &
                      If(excluirIds IsNot Nothing AndAlso excluirIds.Count > 0, " AND MIN(l.id) NOT IN (@p3)", "") & " ORDER BY vencimiento, l.cuota"
            Dim madre = CInt(parametro.GetValor("MADRE_CTAS_CTES", "11410000", "Cuenta madre de las cuentas corrientes"))
            Return ListaSQL(Of libro_diario)(conn, sql, entidad_id, desde, hasta, excluirIds, madre)
        End Function

        ''' <summary>The balance (debe and haber summed) of one instalment of a customer's document on an account.</summary>
        Public Shared Function FillSaldoCuotaByComprobanteCuota(ByVal entidad_id As Integer, ByVal comprobante As String, ByVal cuenta_id As Integer,
                                                                ByVal cuota As Integer) As List(Of libro_diario)
            Dim sql = SelectSaldo(True) & ", SUM(l.debe) AS debe, SUM(l.haber) AS haber FROM libro_diario l " &
                      "WHERE l.entidad_id = @p0 AND l.comprobante = @p1 AND l.cuenta_id = @p2 AND l.cuota = @p3" & GroupSaldo(True)
            Return ListaSQL(Of libro_diario)(Nothing, sql, entidad_id, comprobante, cuenta_id, cuota)
        End Function

        ''' <summary>
        ''' What the business owes an entity on the accounts listed (a supplier's unpaid
        ''' documents): one row per account and document due up to the date, with the amount still
        ''' owed in haber (debe 0).
        ''' </summary>
        Public Shared Function FillSaldosAcreedores(ByVal entidad_id As Integer, ByVal lstCuentas As List(Of Integer), ByVal hasta As Date,
                                                    Optional ByVal conn As MySqlConnection = Nothing) As List(Of libro_diario)
            Dim sql = SelectSaldo(False) & ", 0 AS debe, SUM(l.haber) - SUM(l.debe) AS haber FROM libro_diario l " &
                      "WHERE l.entidad_id = @p0 AND l.cuenta_id IN (@p1) AND DATE(l.vencimiento) <= DATE(@p2)" & GroupSaldo(False) &
                      " HAVING SUM(l.haber) - SUM(l.debe) > 0 ORDER BY vencimiento, id"
            Return ListaSQL(Of libro_diario)(conn, sql, entidad_id, lstCuentas, hasta)
        End Function

        ''' <summary>The ledger lines of the documents listed, of one entity when entidad_id is given.</summary>
        Public Shared Function FillListByComprobantes(ByVal comprobantes As List(Of String), ByVal conn As MySqlConnection,
                                                      Optional ByVal entidad_id As Integer = 0) As List(Of libro_diario)
            Return ListaSQL(Of libro_diario)(conn, "SELECT * FROM libro_diario WHERE comprobante IN (@p0)" & If(entidad_id <> 0, " AND entidad_id = @p1", "") &
                                             " ORDER BY id", comprobantes, entidad_id)
        End Function

        ''' <summary>The ledger lines on an account due on a date.</summary>
        Public Shared Function FillListByCuentaFecha(ByVal cuenta_id As Integer, ByVal fecha As Date) As List(Of libro_diario)
            Return ListaSQL(Of libro_diario)(Nothing, "SELECT * FROM libro_diario WHERE cuenta_id = @p0 AND DATE(vencimiento) = DATE(@p1) ORDER BY id", cuenta_id, fecha)
        End Function

        ''' <summary>
        ''' The collection lines (credits) of a customer's document on an account that a reversal
        ''' undoes: those posted by processes dated from diasAtras days before desde up to hasta.
        ''' </summary>
        Public Shared Function GetAsientoPagoParaProcesoRevercion(ByVal conn As MySqlConnection, ByVal entidad_id As Integer, ByVal diasAtras As Integer,
                                                                  ByVal cuenta_id As Integer, ByVal comprobante As String,
                                                                  ByVal desde As Date, ByVal hasta As Date) As List(Of libro_diario)
            Return ListaSQL(Of libro_diario)(conn, "SELECT l.* FROM libro_diario l JOIN proceso p ON p.id = l.proceso_id " &
                                             "WHERE l.entidad_id = @p0 AND l.cuenta_id = @p1 AND l.comprobante = @p2 AND l.haber > 0 " &
                                             "AND DATE(p.fechahora) BETWEEN DATE(@p3) AND DATE(@p4) ORDER BY l.vencimiento, l.cuota, l.id",
                                             entidad_id, cuenta_id, comprobante, desde.AddDays(-diasAtras), hasta)
        End Function

        ''' <summary>
        ''' Ledger lines filtered by any of: accounts, due dates, entity, process, branches,
        ''' conciliated state, currency, instalment, debit or credit lines only, entities, document.
        ''' </summary>
        Public Shared Function FillListGenerico(ByVal conn As MySqlConnection,
                                                Optional ByVal lstCuentas As List(Of Integer) = Nothing,
                                                Optional ByVal desde As Date = Nothing,
                                                Optional ByVal hasta As Date = Nothing,
                                                Optional ByVal entidad_id As Integer = 0,
                                                Optional ByVal proceso_id As Integer = 0,
                                                Optional ByVal lstSucursales As List(Of sucursal) = Nothing,
                                                Optional ByVal conciliado As Nullable(Of Boolean) = Nothing,
                                                Optional ByVal moneda_id As Integer = 0,
                                                Optional ByVal cuota As Integer = 0,
                                                Optional ByVal soloDebe As Boolean = False,
                                                Optional ByVal soloHaber As Boolean = False,
                                                Optional ByVal lstEntidades As List(Of Integer) = Nothing,
                                                Optional ByVal comprobante As String = "") As List(Of libro_diario)
            Dim w As New List(Of String) From {"1=1"}
            If lstCuentas IsNot Nothing Then w.Add("cuenta_id IN (@p0)")
            If desde <> Date.MinValue Then w.Add("DATE(vencimiento) >= DATE(@p1)")
            If hasta <> Date.MinValue Then w.Add("DATE(vencimiento) <= DATE(@p2)")
            If entidad_id <> 0 Then w.Add("entidad_id = @p3")
            If proceso_id <> 0 Then w.Add("proceso_id = @p4")
            If lstSucursales IsNot Nothing Then w.Add("sucursal_id IN (@p5)")
            If conciliado.HasValue Then w.Add("conciliado = @p6")
            If moneda_id <> 0 Then w.Add("moneda_id = @p7")
            If cuota <> 0 Then w.Add("cuota = @p8")
            If soloDebe Then w.Add("debe <> 0")
            If soloHaber Then w.Add("haber <> 0")
            If lstEntidades IsNot Nothing Then w.Add("entidad_id IN (@p9)")
            If comprobante <> "" Then w.Add("comprobante = @p10")
            Return ListaSQL(Of libro_diario)(conn, "SELECT * FROM libro_diario WHERE " & String.Join(" AND ", w) & " ORDER BY vencimiento, cuota, id",
                                             lstCuentas, desde, hasta, entidad_id, proceso_id,
                                             If(lstSucursales Is Nothing, New List(Of Integer), lstSucursales.Select(Function(s) s.id).ToList),
                                             conciliado.GetValueOrDefault, moneda_id, cuota, lstEntidades, comprobante)
        End Function
#End Region
    End Class
End Namespace
