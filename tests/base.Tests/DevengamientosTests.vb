Imports System.Drawing
Imports base

''' <summary>
''' Accruals (FrmDevengamientos), the Ecom deductions file (FrmProcesoEcom) and the digital
''' account (ClsCuentaDigital).
''' </summary>
Public Class DevengamientosTests

    ''' <summary>A new member (entity and customer) with that document; its entity id.</summary>
    Friend Shared Function NuevoSocio(ByVal documento As Long) As Integer
        ' The name is built from the document, so each test's member is told apart by its number.
        Dim e As New entidad With {.apellido = "Prueba", .nombre = "Socio " & documento, .nro_documento = documento, .tipo_documento = "D.N.I."}
        e.Insert(Nothing, Nothing)
        ' The customer row takes the entity's id as both its id and entidad_id, as SaveCliente
        ' does, on branch 1.
        EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO cliente (id, entidad_id, sucursal_id) VALUES (@p0, @p0, 1)", e.id)
        Return e.id
    End Function

    ''' <summary>A debt of the entity on the account, due on that date, under its own voucher.</summary>
    Friend Shared Sub Deuda(ByVal entidad_id As Integer, ByVal cuenta_id As Integer, ByVal importe As Decimal, ByVal vencimiento As Date, ByVal comprobante As String)
        ' The voucher is set on the line so that Haber and the later queries can find what was
        ' charged against this debt.
        Dim l As New libro_diario(cuenta_id, importe, 0, True, vencimiento, 0, entidad_id, 1, True) With {.comprobante = comprobante}
        l.Insert(Nothing, Nothing)
    End Sub

    Private Shared Function Haber(ByVal proceso_id As Integer, ByVal comprobante As String) As Decimal
        ' SUM over no rows is NULL, so If turns it into 0 for a debt nothing was charged to.
        Return CDec(If(Escalar("SELECT SUM(haber) FROM libro_diario WHERE proceso_id=@p0 AND comprobante=@p1", proceso_id, comprobante), 0D))
    End Function

    Private Shared Function UltimoProceso(ByVal nombre As String) As Integer
        ' MAX over no rows is NULL and becomes 0, so a process never written gives 0.
        Return CInt(If(Escalar("SELECT MAX(id) FROM proceso WHERE nombre=@p0", nombre), 0))
    End Function

    <Fact>
    Public Sub LaCuotaSocialSePrevisualizaPorSocioYSeAsientaContraSuCuentaDeIngreso()
        Sesion.Abrir()
        ' The member count is taken before the run, since the preview should hold one row per
        ' customer.
        Dim socios = CInt(Escalar("SELECT COUNT(*) FROM cliente"))
        Using f As New FrmDevengamientos
            f.Show()
            Application.DoEvents()
            Campo(Of ComboBox)(f, "cbxProceso").Text = "CUOTA SOCIAL"
            Campo(Of Button)(f, "btnBuscarProceso").PerformClick()
            Dim grilla = Campo(Of DataGridView)(f, "dgvProceso")
            Assert.Equal(socios, grilla.Rows.Count)
            ' Every preview row carries a debit of 1500.
            Assert.All(grilla.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.Equal(1500D, CDec(r.DataBoundItem.debe)))

            ' A due date three days ahead lets the stored due date be told apart from today's
            ' date.
            Dim fecha = ClsMain.FechaHoy.AddDays(3)
            Campo(Of DateTimePicker)(f, "dtpFechaImputacion").Value = fecha
            ' Yes confirms the run and OK closes the message that follows it.
            Respondiendo(Sub() Campo(Of Button)(f, "btnConfirmar").PerformClick(), Pulsar("Yes"), Pulsar("OK"))

            Dim p = UltimoProceso("CUOTA SOCIAL")
            Dim lineas = EntidadBase.ListaSQL(Of libro_diario)(Nothing, "SELECT * FROM libro_diario WHERE proceso_id=@p0", p)
            Dim debitos = lineas.Where(Function(l) l.debe > 0).ToList
            Assert.Equal(socios, debitos.Count)
            Assert.All(debitos, Sub(l)
                                    Assert.Equal(11420001, l.cuenta_id)
                                    Assert.Equal(1500D, l.debe)
                                    ' The voucher is the current year and month as yyyyMM,
                                    ' whatever due date was picked.
                                    Assert.Equal(ClsMain.FechaHoy.ToString("yyyyMM"), l.comprobante)
                                    Assert.Equal(fecha, l.vencimiento.Date)
                                End Sub)
            ' A single credit line balances all the debits: with 3 members it holds 3 × 1500 =
            ' 4500.
            Dim credito = lineas.Single(Function(l) l.haber > 0)
            Assert.Equal(41100001, credito.cuenta_id)
            Assert.Equal(1500D * socios, credito.haber)
        End Using
    End Sub

    <Fact>
    Public Sub LosPunitoriosCobranInteresEIvaSobreElSaldoVencidoEnUnaFilaPorCuota()
        Sesion.Abrir()
        ' A fresh member keeps other data out of the filter on entidad_id.
        Dim socio = NuevoSocio(41000001)
        Dim mesPasado = ClsMain.FechaHoy.AddMonths(-1)
        ' The debt fell due on the 10th of last month, the period the picker is set to, so it is
        ' overdue for this run.
        Deuda(socio, 11410004, 10000D, New Date(mesPasado.Year, mesPasado.Month, 10), "T-PUN-1")
        ' A balance on an account that is not capital draws no interest.
        Deuda(socio, 11410005, 5000D, New Date(mesPasado.Year, mesPasado.Month, 10), "T-PUN-2")
        Using f As New FrmDevengamientos
            f.Show()
            Application.DoEvents()
            Campo(Of ComboBox)(f, "cbxProceso").Text = "INTERESES PUNITORIOS"
            Campo(Of DateTimePicker)(f, "dtpPeriodo").Value = mesPasado
            Campo(Of Button)(f, "btnBuscarProceso").PerformClick()
            ' 3% of 10000 and VAT at 21% on it, on one row of the grouped grid.
            Dim filas = Campo(Of DataGridView)(f, "dgvProceso").Rows.Cast(Of DataGridViewRow).Where(Function(r) CInt(r.DataBoundItem.entidad_id) = socio).ToList
            ' Interest and VAT form one grid row under the debt's voucher: 3% of 10000 is 300, 21%
            ' of 300 is 63, and 300 + 63 = 363.
            Assert.Single(filas)
            Assert.Equal("T-PUN-1", CStr(filas(0).DataBoundItem.comprobante))
            Assert.Equal(363D, CDec(filas(0).DataBoundItem.debe))
            ' The form's ClsDevengamientos keeps the separate journal lines; for this member they
            ' are 300 and 63, on two accounts, in that order.
            Dim cls = Campo(Of ClsDevengamientos)(f, "Cls")
            Dim lineas = cls.lstLibroDiario.Where(Function(l) l.entidad_id = socio).ToList
            Assert.Equal({300D, 63D}, lineas.Select(Function(l) l.debe).ToArray)
            Assert.Equal({11420002, 11420003}, lineas.Select(Function(l) l.cuenta_id).ToArray)
        End Using
    End Sub

    ''' <summary>A line of the Bco Corrientes deductions file: document at 82, name at 234, amount in cents at 346.</summary>
    Private Shared Function LineaBcoCtes(ByVal documento As Long, ByVal nombre As String, ByVal importe As Decimal) As String
        ' The line is 361 spaces long; the amount field starts at 346 and is 15 characters long,
        ' so it ends exactly at 361.
        Dim s = New String(" "c, 361).ToCharArray
        Dim poner = Sub(pos As Integer, txt As String) txt.ToCharArray.CopyTo(s, pos)
        ' The document is padded with zeros to 11 digits, so 41000002 becomes 00041000002.
        poner(82, documento.ToString.PadLeft(11, "0"c))
        ' The name is padded and then cut to exactly 30 characters, so it never spills past its
        ' field.
        poner(234, nombre.PadRight(30).Substring(0, 30))
        poner(298, "18")
        ' The amount goes in cents: 1500 becomes 150000, padded to 15 digits.
        poner(346, CLng(importe * 100).ToString.PadLeft(15, "0"c))
        Return New String(s)
    End Function

    ''' <summary>FrmProcesoEcom with the file read through its own button and dialog.</summary>
    Private Shared Function Importar(ByVal ParamArray lineas As String()) As FrmProcesoEcom
        ' A new Guid in the name keeps each run's file apart.
        Dim archivo = IO.Path.Combine(IO.Path.GetTempPath, "descuentos_ecom_" & Guid.NewGuid.ToString("N") & ".txt")
        IO.File.WriteAllLines(archivo, lineas)
        Dim f As New FrmProcesoEcom
        f.Show()
        Application.DoEvents()
        ' The file is chosen through the form's own button, with the Open dialog answered with
        ' this path.
        Respondiendo(Sub() Campo(Of Button)(f, "btnSeleArchivo").PerformClick(), ElegirArchivo(archivo, "Open"))
        Return f
    End Function

    <Fact>
    Public Sub ElArchivoDeDescuentosMarcaAlDesconocidoYCobraCadaDeudaEnElOrdenDePrioridad()
        Sesion.Abrir()
        Dim socio = NuevoSocio(41000002)
        ' The older debt is on 11410005, after 11410004 in ORDEN_PRIORIDAD_COBRO; the newer on 11410004, first.
        ' (Not on a bank agreement's account: those debts come from sales, which the debit files read.)
        Deuda(socio, 11410005, 1000D, ClsMain.FechaHoy.AddDays(-20), "T-ECOM-1")
        Deuda(socio, 11410004, 1000D, ClsMain.FechaHoy.AddDays(-5), "T-ECOM-4")
        ' The second member's document has 11 digits, which the padded field still holds.
        Dim otro = NuevoSocio(20410000049)
        Deuda(otro, 11410004, 1000D, ClsMain.FechaHoy.AddDays(-5), "T-ECOM-O")
        ' There are three lines: 1500 for the member, 100 for the other and 50 for a document no
        ' customer has. The total shown is 1500 + 100 + 50 = 1650.
        Using f = Importar(LineaBcoCtes(41000002, "PRUEBA SOCIO", 1500D), LineaBcoCtes(20410000049, "PRUEBA OTRO", 100D),
                           LineaBcoCtes(99999991, "DESCONOCIDO", 50D))
            Dim grilla = Campo(Of DataGridView)(f, "dgvDescEcom")
            Assert.Equal(3, grilla.Rows.Count)
            ' The unknown document's row is painted red and counted in lblError.
            Assert.Equal(Color.Red, grilla.Rows(2).DefaultCellStyle.BackColor)
            Assert.NotEqual(Color.Red, grilla.Rows(0).DefaultCellStyle.BackColor)
            Assert.Equal("No se encontraron 1 Asociados", Campo(Of Label)(f, "lblError").Text)
            Assert.Contains("1.650,00", Campo(Of Label)(f, "lblTotalServicios").Text)

            Respondiendo(Sub() Campo(Of Button)(f, "btnAceptar").PerformClick(), Pulsar("Yes"))
        End Using
        Dim p = UltimoProceso("DESCUENTO ECOM")
        ' The 1500 pays the newer debt on the first-priority account in full (1000), and the
        ' remaining 500 goes to the older one.
        Assert.Equal(1000D, Haber(p, "T-ECOM-4"))
        Assert.Equal(500D, Haber(p, "T-ECOM-1"))
        ' The other member's 100 goes against its 1000 debt; the unknown line's 50 is charged to
        ' no one.
        Assert.Equal(100D, CDec(Escalar("SELECT SUM(haber) FROM libro_diario WHERE proceso_id=@p0 AND entidad_id=@p1", p, otro)))
        ' One debit on CUENTA_DESCUENTO_ECOM balances the credits.
        Assert.Equal(1600D, CDec(Escalar("SELECT SUM(debe) FROM libro_diario WHERE proceso_id=@p0 AND cuenta_id=11430201", p)))
        ' The credits total 1000 + 500 + 100 = 1600, equal to the single debit.
        Assert.Equal(1600D, CDec(Escalar("SELECT SUM(haber) FROM libro_diario WHERE proceso_id=@p0", p)))
    End Sub

    <Fact>
    Public Sub SiElAsientoFallaNoQuedaNadaDelProceso()
        Sesion.Abrir()
        Dim socio = NuevoSocio(41000003)
        Deuda(socio, 11410004, 800D, ClsMain.FechaHoy.AddDays(-5), "T-ECOM-R")
        Dim procesos = CLng(Escalar("SELECT COUNT(*) FROM proceso WHERE nombre='DESCUENTO ECOM'"))
        ' A value that is not an account number makes the entry fail partway through the run.
        EntidadBase.EjecutarSQL(Nothing, Nothing, "UPDATE parametro SET valor='SIN CUENTA' WHERE nombre='CUENTA_DESCUENTO_ECOM'")
        Try
            Using f = Importar(LineaBcoCtes(41000003, "PRUEBA SOCIO", 500D))
                ' The credits are built and the process inserted before the debit account fails to read.
                Respondiendo(Sub() Campo(Of Button)(f, "btnAceptar").PerformClick(), Pulsar("Yes"), Pulsar("OK"))
            End Using
        Finally
            ' Finally restores the account even when the run throws, so later tests read 11430201
            ' again.
            EntidadBase.EjecutarSQL(Nothing, Nothing, "UPDATE parametro SET valor='11430201' WHERE nombre='CUENTA_DESCUENTO_ECOM'")
        End Try
        ' No new process and no credit on this voucher remain, so the whole run was undone.
        Assert.Equal(procesos, CLng(Escalar("SELECT COUNT(*) FROM proceso WHERE nombre='DESCUENTO ECOM'")))
        Assert.Equal(0L, CLng(Escalar("SELECT COUNT(*) FROM libro_diario WHERE comprobante='T-ECOM-R' AND haber > 0")))
    End Sub

    <Fact>
    Public Sub LaCuentaDigitalSeGuardaYSusPagosSeAsientanEnTresLineas()
        Sesion.Abrir()
        Dim cls As New ClsCuentaDigital
        ' N makes persistirCuentaDigital insert the digital account.
        cls.cuentaDigital = New cuenta_digital With {.entidad_id = 1003, .cuenta_id = 11110001, .EstadoFila = "N"}
        cls.persistirCuentaDigital()
        Dim id = cls.cuentaDigital.id
        Assert.Equal(ClsMain.FechaHoy, CDate(Escalar("SELECT fecha_alta FROM cuenta_digital WHERE id=@p0", id)).Date)
        Assert.Contains(cls.cuentaDigital, cls.lstCuentaDigital)
        ' U updates the same row with a new account.
        cls.cuentaDigital.cuenta_id = 11120001
        cls.cuentaDigital.EstadoFila = "U"
        cls.persistirCuentaDigital()
        Assert.Equal(11120001, CInt(Escalar("SELECT cuenta_id FROM cuenta_digital WHERE id=@p0", id)))

        ' The seeded sale's cash payment, collected through the platform: gross 1000, fee 50.
        Dim pago = CInt(Escalar("SELECT MIN(p.id) FROM pago p JOIN factura f ON f.id=p.factura_id WHERE f.tipo_factura='VENTA' AND p.forma_pago_id=1"))
        cls.lstPagosDigitales.Add(New pago_digital With {.pago_id = pago, .cuenta_digital_id = id, .nro_cupon = "CUPON-77", .importe_bruto = 1000D,
                                                           .importe_comision = 50D, .fecha_pago = ClsMain.FechaHoy})
        ' The payment is written inside the transaction the class opens; the test commits it
        ' itself through gettrn.
        cls.IniciarTrn()
        cls.PresistirPagoDigital()
        cls.gettrn.Commit()
        ' The digital payment is marked registrado once its entry is written.
        Assert.True(CBool(Escalar("SELECT registrado FROM pago_digital WHERE cuenta_digital_id=@p0 AND nro_cupon='CUPON-77'", id)))
        Dim p = UltimoProceso("PAGO DIGITAL")
        Dim lineas = EntidadBase.ListaSQL(Of libro_diario)(Nothing, "SELECT * FROM libro_diario WHERE proceso_id=@p0 ORDER BY id", p)
        ' There are three lines under one voucher: 1000 credited on the first, and debits of 950
        ' (the gross less the 50 fee) and 50 that balance it.
        Assert.Equal({11110001, 11430301, 11120001}, lineas.Select(Function(l) l.cuenta_id).ToArray)
        Assert.Equal({0D, 950D, 50D}, lineas.Select(Function(l) l.debe).ToArray)
        Assert.Equal(1000D, lineas(0).haber)
        Assert.All(lineas, Sub(l) Assert.Equal("CUPON-77", l.comprobante))

        ' D deletes the row and also drops it from lstCuentaDigital.
        cls.cuentaDigital.EstadoFila = "D"
        cls.persistirCuentaDigital()
        Assert.Equal(0L, CLng(Escalar("SELECT COUNT(*) FROM cuenta_digital WHERE id=@p0", id)))
        Assert.Empty(cls.lstCuentaDigital)
    End Sub
End Class
