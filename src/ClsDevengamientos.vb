' Accrues member fees and penalty interest into the general journal, working in two stages.
' DevengarCuotaSocial or DevengarPunitorios first fills the shared lstLibroDiario with pending
' debit lines. Devengar then consolidates those lines, adds matching income credits, and posts
' everything as one accounting entry tied to a new process record. Each builder clears the list
' before filling it, so only the lines from the builder called last before Devengar are posted.
' Devengar empties the list after posting.
Imports modEntities
Imports modFunciones.FuncUtiles

Public Class ClsDevengamientos
    Inherits ClsMain
    Dim _lstLibroDiario As List(Of libro_diario)
    ''' <summary>
    ''' Lazily created, so setting it to Nothing clears the pending lines and the next Get returns a
    ''' fresh empty list.
    ''' </summary>
    Public Property lstLibroDiario As List(Of libro_diario)
        Set(value As List(Of libro_diario))
            _lstLibroDiario = value
        End Set
        Get
            If _lstLibroDiario Is Nothing Then _lstLibroDiario = New List(Of libro_diario)
            Return _lstLibroDiario
        End Get
    End Property

    ''' <summary>
    ''' Adds one debit line per client found by cliente.FillList, each for the full CUOTA SOCIAL
    ''' amount on the configured account. Balancing credits are added later by Devengar.
    ''' </summary>
    Sub DevengarCuotaSocial()
        lstLibroDiario = Nothing
        Dim ImporteCuota As Decimal = parametro.GetValor("CUOTA SOCIAL")
        Dim CuentaCuotaSocial As Integer = parametro.GetValor("CUENTA CUOTA SOCIAL")

        If Not IsNumeric(CuentaCuotaSocial) Then Throw New Exception("No se encontro el parametro CUENTA CUOTA SOCIAL")
        If Not IsNumeric(ImporteCuota) Then Throw New Exception("El parametro CUOTA SOCIAL no es valido")

        ' The voucher is the current year followed by the month padded by CerosAIzq to two
        ' characters with "0". Every line in the run shares this voucher, so Devengar groups each
        ' client's lines together.
        Dim Comprobante As String = ClsMain.FechaHoy.Year & CerosAIzq(ClsMain.FechaHoy.Month, 2, "0", True)
        For Each socio In cliente.FillList(getConn)
            Dim diario As New libro_diario
            With diario
                .cuota = 1
                .cuenta_id = CuentaCuotaSocial
                .comprobante = Comprobante
                .cuotas = 1
                .entidad_id = socio.entidad_id
                .Entidad = socio
                .debe = ImporteCuota
                .haber = 0
                .moneda_id = 1
                .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            End With
            lstLibroDiario.Add(CType(diario, libro_diario))
        Next
    End Sub

    ''' <summary>
    ''' Periodo only fixes the month whose last day is used as the balance cutoff.
    ''' </summary>
    Sub DevengarPunitorios(ByVal Periodo As Date)
        lstLibroDiario = Nothing

        Dim InteresPunitorio As Decimal
        ' A non-numeric value leaves the rate at 0, but the check below rejects that case before
        ' any line is built.
        If IsNumeric(parametro.GetValor("INTERES PUNITORIO")) Then
            InteresPunitorio = parametro.GetValor("INTERES PUNITORIO")
        End If

        Dim CuentaPunitorios As Integer
        If IsNumeric(parametro.GetValor("CUENTA INTERES PUNITORIO")) Then
            CuentaPunitorios = parametro.GetValor("CUENTA INTERES PUNITORIO")
        End If

        Dim CuentasCapital As String = parametro.GetValor("CUENTAS CAPITAL CALCULO PUNITORIO")
        If CuentasCapital.Length = 0 Then Throw New Exception("No se encontro el parametro CUENTAS CAPITAL CALCULO PUNITORIO")

        If Not IsNumeric(parametro.GetValor("CUENTA INTERES PUNITORIO")) Then Throw New Exception("No se encontro el parametro CUENTA INTERES PUNITORIO")
        If Not IsNumeric(parametro.GetValor("INTERES PUNITORIO")) Then Throw New Exception("El parametro INTERES PUNITORIO no es valido")
        ' An IVA tax of type DEBITO must exist; when there are several, the first match supplies
        ' the rate and receivable account.
        If ClsEnumerados.Instancia.lst_impuesto.Where(Function(i) i.nombre = "IVA" And i.tipo = "DEBITO").Count = 0 Then Throw New Exception("El Impuesto IVA DEBITO no se encontro")
        Dim ImpIva = ClsEnumerados.Instancia.lst_impuesto.Where(Function(i) i.nombre = "IVA" And i.tipo = "DEBITO").First

        Dim PeriodoDesde As Date = DateSerial(Periodo.Year, Periodo.Month, 1)
        ' Day 0 of the following month is the last day of Periodo's month; for month 12 DateSerial
        ' rolls into the next year.
        Dim PeriodoHasta As Date = DateSerial(Periodo.Year, Periodo.Month + 1, 0)
        Dim Comprobante As String = ClsMain.FechaHoy.Year & CerosAIzq(ClsMain.FechaHoy.Month, 2, "0", True)
        ' CuentasCapital is passed through as given, and each returned balance produces two lines.
        For Each saldo In libro_diario.FillSaldoEnFechaCuentas(PeriodoHasta, CuentasCapital, True, True, Nothing, True)
            Dim diario As New libro_diario
            ' Penalty is the balance times the rate percent, and VAT is the penalty times the IVA
            ' percent. For example, a balance of 1000 at 3% gives 30, and 30 at 21% gives 6.3.
            Dim vImportePunitorio As Decimal = (saldo.v_Importe * InteresPunitorio) / 100
            Dim vImpuestoPunitorio As Decimal = (vImportePunitorio * ImpIva.valor) / 100
            With diario
                .cuota = saldo.cuota
                .cuenta_id = CuentaPunitorios
                .comprobante = saldo.comprobante
                .cuotas = saldo.cuotas
                .entidad_id = saldo.entidad_id
                .debe = vImportePunitorio
                .haber = 0
                .moneda_id = saldo.moneda_id
                .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            End With
            lstLibroDiario.Add(CType(diario, libro_diario))

            diario = New libro_diario
            With diario
                .cuota = saldo.cuota
                ' The VAT line debits the tax's acobrar account with the same voucher and
                ' installment as the penalty line.
                .cuenta_id = ImpIva.Cuenta.acobrar
                .comprobante = saldo.comprobante
                .cuotas = saldo.cuotas
                .entidad_id = saldo.entidad_id
                .debe = vImpuestoPunitorio
                .haber = 0
                .moneda_id = saldo.moneda_id
                .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            End With
            lstLibroDiario.Add(CType(diario, libro_diario))
        Next
    End Sub

    ''' <summary>
    ''' Must run after a builder has filled lstLibroDiario and inside the transaction returned by
    ''' gettrn, since every insert uses it.
    ''' </summary>
    Sub Devengar(ByVal Operacion As String, ByVal Fecha As Date)
        'Inserto PROCESO
        Dim proc As New proceso(Operacion, "", DateTime.MinValue, "")
        proc.Insert(getConn, gettrn)

        'Solo Cargo para las lineas del lstLibroDiario
        Dim newlstLb As New List(Of libro_diario)
        Dim asiento As libro_diario
        ' Lines are merged by entity, account and voucher, with debe minus haber summed and the
        ' highest installment kept. The remaining fields come from the group's first line. For
        ' example, debits of 30 and 20 with the same key become one debit of 50.
        For Each i In (From diario In lstLibroDiario
                   Group diario By diario.entidad_id, diario.cuenta_id, diario.comprobante Into _
                   Group, vTotal = Sum(diario.debe - diario.haber), vCuota = Max(diario.cuota)) _
                   .Select(Function(g) New With {Key .vTotal = g.vTotal, Key .vCuota = g.vCuota, g.cuenta_id, g.comprobante, g.entidad_id, .Cuenta = g.Group.First.Cuenta, .cuotas = g.Group.First.cuotas, .moneda_id = g.Group.First.moneda_id, .sucursal_id = g.Group.First.sucursal_id}).ToList

            asiento = New libro_diario
            With asiento
                .cuota = i.vCuota
                .cuenta_id = i.cuenta_id
                .cuotas = i.cuotas
                .comprobante = i.comprobante
                .entidad_id = i.entidad_id
                .debe = i.vTotal
                .haber = 0
                .moneda_id = i.moneda_id
                .sucursal_id = i.sucursal_id
                .vencimiento = Fecha
                .proceso_id = proc.id
            End With
            newlstLb.Add(asiento)
        Next

        'Cargo lo devengado en la cuenta Ingreso
        For Each i In (From diario In lstLibroDiario
                   Group By diario.cuenta_id Into _
                   Group, vTotal = Sum(diario.v_Importe)) _
                   .Select(Function(g) New With {Key .vTotal = g.vTotal, .Cuenta = g.Group.First.Cuenta}).ToList

            ' One credit per source account goes to that account's ingreso counterpart, booked to
            ' the branch's own entity. It totals v_Importe, so it offsets the debits posted above.
            asiento = New libro_diario
            With asiento
                .cuota = 1
                .cuenta_id = i.Cuenta.ingreso
                .cuotas = 1
                .entidad_id = ClsVariablesSesion.Instancia.Sucursal.entidad_id
                .debe = 0
                .haber = i.vTotal
                .moneda_id = 1
                .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                .vencimiento = Fecha
                .proceso_id = proc.id
            End With
            newlstLb.Add(asiento)
        Next

        ' All debit and credit lines go into a single accounting entry within the open
        ' transaction.
        libro_diario.AsientoContable(newlstLb, getConn, gettrn)

        ' Cleared so a repeated call cannot post the same lines twice.
        lstLibroDiario = Nothing
    End Sub


End Class
