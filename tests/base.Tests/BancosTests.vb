Imports System.IO
Imports System.Reflection
Imports base
Imports modFunciones

''' <summary>
''' Bank and card debit agreements: the files FrmConvenio generates from the customers' debts, the
''' replies FrmRendiciones imports and posts, and FrmEnvioRecepcionBco's comparison. The seed has
''' customers owing instalments (the first due on the 10th of this month) on the agreements: on Bco
''' Corrientes automatic debit Romero 30000, Gómez 18500, Aguirre 12250 (who has a credit balance)
''' and Zalazar 18000 (no bank account); on N.B.CH. Sosa 39250 and Acosta 24000; on Nación direct
''' debit Ojeda 33000 and Vallejos 15750; on Macro Duarte 21000 and Insaurralde 36750.
''' </summary>
Public Class BancosTests
    Private Const BcoCtesDA = 11410001, NBCH = 11410003, NacionDirecto = 11410015, Macro = 11410028

    Private Shared ReadOnly Property FinDeMes As Date
        Get
            Return DateSerial(Date.Today.Year, Date.Today.Month + 1, 0)
        End Get
    End Property

    ''' <summary>The next weekday at least a week away, as the bank due date.</summary>
    Private Shared Function DiaHabil() As Date
        Dim d = Date.Today.AddDays(7)
        While d.DayOfWeek = DayOfWeek.Saturday OrElse d.DayOfWeek = DayOfWeek.Sunday
            d = d.AddDays(1)
        End While
        Return d
    End Function

    Private Shared Function Carpeta() As String
        Dim d = Path.Combine(Path.GetTempPath(), "bancos-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>The debts of an agreement account up to the end of this month, as the search loads them.</summary>
    Private Shared Function Deudas(cuenta As Integer) As ClsConvenios
        Sesion.Abrir()
        Dim c As New ClsConvenios
        c.CuentaCorriente(FinDeMes, cuenta.ToString)
        Return c
    End Function

    Private Shared Function Deuda(c As ClsConvenios, apellido As String) As libro_diario
        Return c.lstLibroDiario.Single(Function(l) l.Entidad.apellido = apellido)
    End Function

    ''' <summary>Runs a generator, answering its save dialog with a new folder; the lines of the one file it wrote.</summary>
    Private Shared Function Generar(generador As Action, Optional nombre As String = "archivo") As String()
        Dim dir = Carpeta()
        Using b As New Dialogos(Path.Combine(dir, nombre))
            generador()
        End Using
        Dim archivos = Directory.GetFiles(dir)
        Assert.Single(archivos)
        Return File.ReadAllLines(archivos(0), Text.Encoding.ASCII)
    End Function

    Private Shared Function Centavos(importe As Decimal, ancho As Integer) As String
        Return Math.Round(importe * 100, 0).ToString("0").PadLeft(ancho, "0"c)
    End Function

    Private Shared Function CerrarVentanas(ParamArray conservar As Form()) As Integer
        Dim n = 0
        For Each f In Application.OpenForms.Cast(Of Form).ToList
            If Not conservar.Contains(f) Then f.Dispose() : n += 1
        Next
        Return n
    End Function

#Region "FrmConvenio"
    ''' <summary>
    ''' From the screen: the Bco Corrientes agreement's debts of this month are searched and the
    ''' automatic-debit file generated. Aguirre has a credit balance and is left out (and exported),
    ''' Zalazar has no bank account and is counted as an error; the file holds Romero and Gómez,
    ''' each record 250 wide, and the trailer counts them and adds their amounts.
    ''' </summary>
    <Fact>
    Public Sub ConvenioBcoCorrientesGeneraElArchivoDeLasDeudasDelMes()
        Sesion.Abrir()
        Dim frm As New FrmConvenio
        frm.Show()
        Application.DoEvents()
        Control(Of ComboBox)(frm, "cbxPtoVenta").SelectedValue = 20
        Assert.Equal("BCO CTES DA", Control(Of ComboBox)(frm, "cbxFormaPago").Text)
        Assert.Equal("0020 - CONVENIO BCO CTES DA", Control(Of ComboBox)(frm, "cbxPtoVenta").Text)
        Control(Of DateTimePicker)(frm, "dtpGeneracion").Value = Date.Today
        Dim vto = DiaHabil()
        Dim dir = Carpeta()
        Using b As New Dialogos(Path.Combine(dir, "EO054"), Path.Combine(dir, "saldos.xlsx"))
            Control(Of DateTimePicker)(frm, "dtpVencBanco").Value = vto
            Control(Of Button)(frm, "btnBuscarProceso").PerformClick()
            Application.DoEvents()
            Dim grilla = Control(Of DataGridView)(frm, "dgvProceso")
            Assert.Equal(4, grilla.RowCount)
            Assert.Equal(String.Format("Total Convenio: {0:c}", 78750D), Control(Of Label)(frm, "lblTotal").Text)
            Assert.Equal("Clientes sin CBU: 1", Control(Of Label)(frm, "LblError2").Text)
            Assert.Equal(Drawing.Color.Red, grilla.Rows.Cast(Of DataGridViewRow).Single(Function(r) CType(r.DataBoundItem, libro_diario).entidad_id = 1211).DefaultCellStyle.BackColor)
            Assert.True(Control(Of Button)(frm, "btnConfirmar").Enabled)

            Control(Of Button)(frm, "btnConfirmar").PerformClick()
            Assert.Contains("Son 2 registros", b.Textos.First(Function(m) m.StartsWith("Son")))
        End Using
        Dim lineas = File.ReadAllLines(Path.Combine(dir, "EO054.txt"))
        Assert.Equal(3, lineas.Length)
        Assert.All(lineas, Sub(l) Assert.Equal(250, l.Length))
        Assert.Equal({"30712345671", "30712345671"}, lineas.Take(2).Select(Function(l) l.Substring(1, 11)))
        Assert.Equal(vto.ToString("ddMMyyyy"), lineas(0).Substring(25, 8))
        Assert.Equal({Centavos(30000, 10), Centavos(18500, 10)}, lineas.Take(2).Select(Function(l) l.Substring(103, 10)))
        Assert.Equal("T" & "0000000002" & "0000002" & "0000000" & Date.Today.ToString("ddMMyyyy"), lineas(2).Substring(0, 33))
        Assert.Equal(Centavos(48500, 10), lineas(2).Substring(103, 10))
        ' The credit balance went to the spreadsheet; the error count to the screen.
        Dim saldos = FuncUtiles.LeerExcel(Path.Combine(dir, "saldos.xlsx")).Tables(0)
        Dim celdas = saldos.Rows.Cast(Of DataRow).SelectMany(Function(r) r.ItemArray.Select(Function(v) CStr(v & ""))).ToList
        Assert.Contains("Aguirre Silvia Noemí", celdas)
        Assert.DoesNotContain("Romero Ana Beatriz", celdas)
        Assert.Equal("Cantidad de Errores: 1", Control(Of Label)(frm, "LblError2").Text)
        ' The ledger report of the file opened beside the screen.
        Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is modReportes.FrmConsultaReports)
        CerrarVentanas()
    End Sub

    ''' <summary>A Saturday or Sunday bank due date is refused: no debit file is asked for nor written.</summary>
    <Fact>
    Public Sub UnVencimientoEnFinDeSemanaSeRechaza()
        Sesion.Abrir()
        Dim frm As New FrmConvenio
        frm.Show()
        Application.DoEvents()
        Control(Of ComboBox)(frm, "cbxPtoVenta").SelectedValue = 20
        Control(Of DateTimePicker)(frm, "dtpGeneracion").Value = Date.Today
        Dim sabado = Date.Today.AddDays(7 + (DayOfWeek.Saturday - Date.Today.DayOfWeek))
        Dim dir = Carpeta()
        Using b As New Dialogos(Path.Combine(dir, "saldos.xlsx"))
            Control(Of DateTimePicker)(frm, "dtpVencBanco").Value = sabado
            Control(Of Button)(frm, "btnBuscarProceso").PerformClick()
            Control(Of Button)(frm, "btnConfirmar").PerformClick()
            Application.DoEvents()
            ' The warning when the date is picked, the refusal on Generar.
            Assert.Equal({"Seleccione un dia distinto a Sabado y Domingo", "Seleccione un dia distinto a Sabado y Domingo"}, b.Textos.Take(2))
        End Using
        ' Only the customers with a credit balance were exported; no debit file was written.
        Assert.Equal({"saldos.xlsx"}, Directory.GetFiles(dir).Select(Function(f) Path.GetFileName(f)))
        CerrarVentanas()
    End Sub
    ''' <summary>
    ''' From the screen, on the Naranja card agreement: the debt whose sale lacks the card number is
    ''' marked, the number is entered from the grid's menu and stored on the sale's payment; the grid
    ''' goes to a spreadsheet.
    ''' </summary>
    <Fact>
    Public Sub ConvenioNaranjaPideElNumeroDeTarjetaQueFalta()
        Sesion.Abrir()
        Dim frm As New FrmConvenio
        frm.Show()
        Application.DoEvents()
        Control(Of ComboBox)(frm, "cbxPtoVenta").SelectedValue = 36
        Control(Of DateTimePicker)(frm, "dtpGeneracion").Value = Date.Today
        Control(Of Button)(frm, "btnBuscarProceso").PerformClick()
        Dim grilla = Control(Of DataGridView)(frm, "dgvProceso")
        Assert.Equal("Clientes sin Nro. Tarjeta: 1", Control(Of Label)(frm, "LblError2").Text)
        Dim godoy = grilla.Rows.Cast(Of DataGridViewRow).Single(Function(r) CType(r.DataBoundItem, libro_diario).entidad_id = 1213)
        Assert.Equal(Drawing.Color.Red, godoy.DefaultCellStyle.BackColor)
        grilla.CurrentCell = godoy.Cells(0)
        godoy.Selected = True
        Dim menu = Campo(Of ContextMenuStrip)(frm, "cmsModificarCliente")
        menu.Show(grilla, New Drawing.Point(20, 40))
        Application.DoEvents()
        Assert.True(Campo(Of ToolStripMenuItem)(frm, "btnModificarNroTarjeta").Visible)
        menu.Close()
        Using d As New Dialogos(frm)
            d.Responder(Of modFunciones.FrmIngresar)(Sub(f)
                                                         f.txtValor.Text = "5895620000002222"
                                                         f.btnAceptar.PerformClick()
                                                     End Sub)
            Llamar(frm, "btnModificarNroTarjeta_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal("5895620000002222", Escalar("SELECT pc.comprobante FROM pago_ctacte pc JOIN pago p ON p.id=pc.pago_id JOIN factura f ON f.id=p.factura_id WHERE f.entidad_id=1213"))
        Dim dir = Carpeta()
        Using b As New Dialogos(Path.Combine(dir, "convenio.xlsx"))
            Llamar(frm, "ExcelToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        End Using
        Dim celdas = FuncUtiles.LeerExcel(Path.Combine(dir, "convenio.xlsx")).Tables(0).Rows.Cast(Of DataRow).SelectMany(Function(r) r.ItemArray.Select(Function(v) CStr(v & ""))).ToList
        Assert.Contains("5895620000002222", celdas)
        Assert.Contains("5895620000001111", celdas)
        CerrarVentanas()
    End Sub
#End Region

#Region "Formatos de los archivos"
    ''' <summary>Gives the customer of the debt a second account, before or after the one it has.</summary>
    Private Shared Sub OtraCuenta(ld As libro_diario, cbu As String, primero As Boolean)
        Dim c As New entidad_cuenta With {.id = 9000, .entidad_id = ld.entidad_id, .cbu = cbu, .tipo = "CAJA DE AHORRO"}
        If primero Then ld.Entidad.lstEntidadCuenta.Insert(0, c) Else ld.Entidad.lstEntidadCuenta.Add(c)
    End Sub

    Private Const CbuNacion = "0110599520000012345670"

    Private Shared Sub Parametro(nombre As String, valor As String)
        EntidadBase.EjecutarSQL(Nothing, Nothing, "DELETE FROM parametro WHERE nombre=@p0", nombre)
        If valor IsNot Nothing Then EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO parametro (nombre, valor, descripcion, sucursal_id, acceso, categoria) VALUES (@p0, @p1, '', 0, 0, '')", nombre, valor)
    End Sub

    ''' <summary>
    ''' Bco Corrientes automatic debit: among several accounts the bank's own (094) is taken; a
    ''' later instalment whose last collection is months old goes in chunks with numbered
    ''' references; a customer without an account stays out as an error; the trailer counts the
    ''' lines written and adds them.
    ''' </summary>
    <Fact>
    Public Sub BcoCorrientesDebitoAutomatico()
        Dim c = Deudas(BcoCtesDA)
        OtraCuenta(Deuda(c, "Romero"), CbuNacion, True)
        Dim gomez = Deuda(c, "Gómez")
        gomez.cuota = 2
        GetType(libro_diario).GetField("_vUltCobro", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(gomez, Date.Today.AddMonths(-6))
        Parametro("IMPORTE CUOTA DIVIDIDO", "10000")
        Dim n = 0, errores = 0, msj = ""
        Dim l As String()
        Try
            l = Generar(Sub() n = c.ArchBancoCtesDA(New Date(2027, 3, 15), errores, msj))
        Finally
            Parametro("IMPORTE CUOTA DIVIDIDO", Nothing)
        End Try
        Assert.Equal(4, n)
        Assert.Equal(1, errores)
        Assert.Equal("Zalazar", c.lstLibroDiarioErrores.Single.Entidad.apellido)
        Assert.Equal(5, l.Length)
        Assert.All(l, Sub(x) Assert.Equal(250, x.Length))
        Assert.Equal("D30712345671001COMERCIOEJ15032027" & "09400122" & "000" & "00040012345670", l(0).Substring(0, 58))
        Assert.Equal(Deuda(c, "Romero").Proceso.Factura.id.ToString.PadLeft(22, "0"c), l(0).Substring(58, 22))
        Assert.Equal({"COMERCIOEJEMPLO" & Centavos(30000, 10), "COMERCIOEJEMP01" & Centavos(10000, 10), "COMERCIOEJEMP02" & Centavos(8500, 10), "COMERCIOEJEMPLO" & Centavos(12250, 10)},
                     l.Take(4).Select(Function(x) x.Substring(88, 25)))
        Assert.Equal("T00000000040000004", l(4).Substring(0, 18))
        Assert.Equal(Centavos(60750, 10), l(4).Substring(103, 10))
    End Sub

    ''' <summary>
    ''' Bco Corrientes direct debit: each debt is due on its own day of the month after the
    ''' generation, a Saturday moved to Monday; the reference is the customer's name.
    ''' </summary>
    <Fact>
    Public Sub BcoCorrientesDebitoDirecto()
        Dim c = Deudas(BcoCtesDA)
        Dim n = 0, errores = 0, msj = ""
        ' The instalments fall on the 10th: 10 April 2027 is a Saturday.
        Dim l = Generar(Sub() n = c.ArchBancoCtesDD(New Date(2027, 3, 5), errores, msj))
        Assert.Equal(3, n)
        Assert.Equal(1, errores)
        Assert.Equal(4, l.Length)
        Assert.All(l, Sub(x) Assert.Equal(250, x.Length))
        Assert.Equal("D30712345671001VENTALIBRO12042027", l(0).Substring(0, 33))
        Assert.Equal("ROMEROANABEATRI" & Centavos(30000, 10), l(0).Substring(88, 25))
        Assert.Equal("T00000000030000003", l(3).Substring(0, 18))
        Assert.Equal(Centavos(60750, 10), l(3).Substring(103, 10))
    End Sub

    ''' <summary>
    ''' Nación direct debit: header, a detail per customer with an account (the Nación one, 011,
    ''' preferred), the trailer with count and total; every record 200 wide, ending in the lot.
    ''' </summary>
    <Fact>
    Public Sub BancoNacionDirecto()
        Dim c = Deudas(BcoCtesDA)
        OtraCuenta(Deuda(c, "Romero"), CbuNacion, False)
        Dim errores = 0
        Dim l = Generar(Sub() c.ArchBcoNacionDirecto(New Date(2027, 3, 15), errores, "3"))
        Assert.Equal(1, errores)
        Assert.Equal(5, l.Length)
        Assert.All(l, Sub(x) Assert.Equal(200, x.Length))
        Assert.All(l, Sub(x) Assert.EndsWith("DEMO00003", x))
        Assert.Equal("1D0000000001130712345671" & Date.Today.ToString("yyMMdd"), l(0).Substring(0, 30))
        Assert.Equal("270315", l(0).Substring(79, 6))
        Assert.Equal("6000011" & "0599" & "1" & "0000" & "2000001234567", l(1).Substring(0, 29))
        Assert.Equal(Centavos(30000, 10) & "000000100000101" & "30111222".PadLeft(22, "0"c) & "   " & "270315270315", l(1).Substring(29, 62))
        Assert.Equal("9000003" & Centavos(60750, 12), l(4).Substring(0, 19))
    End Sub

    ''' <summary>Nación "inteligente": 128-wide records, the sequence after the month, the footer's count and total.</summary>
    <Fact>
    Public Sub BancoNacionInteligente()
        Dim c = Deudas(BcoCtesDA)
        OtraCuenta(Deuda(c, "Romero"), CbuNacion, False)
        Dim errores = 0
        Dim l = Generar(Sub() c.ArchBcoNacionInteligente(New Date(2027, 3, 15), errores, "5"))
        Assert.Equal(1, errores)
        Assert.Equal(5, l.Length)
        Assert.All(l, Sub(x) Assert.Equal(128, x.Length))
        Assert.Equal("11630102210092315PE030520270315REE", l(0).Substring(0, 34))
        Assert.Equal("20599CA00001234567" & Centavos(30000, 15) & "00000000" & "0", l(1).Substring(0, 42))
        Assert.Equal(Deuda(c, "Romero").Proceso.Factura.id.ToString.PadLeft(10, "0"c), l(1).Substring(72, 10))
        Assert.Equal("3" & Centavos(60750, 15) & "000003", l(4).Substring(0, 22))
    End Sub

    ''' <summary>
    ''' N.B.CH. (new format): only customers with an account at the bank (311) go in, by branch,
    ''' account and CUIL; the others are listed apart; the trailer counts and adds.
    ''' </summary>
    <Fact>
    Public Sub NuevoBancoDelChaco()
        Dim c = Deudas(NBCH)
        c.lstLibroDiario.Add(Deuda(Deudas(BcoCtesDA), "Romero"))
        Dim sinCbu As New List(Of cliente)
        Dim n = 0
        Dim l = Generar(Sub() n = c.ArchNBCHDA_NuevoFormato(New Date(2027, 3, 15), ClsConvenios.CategoriaNBCH.SC, "000081", sinCbu))
        Assert.Equal(2, n)
        Assert.Equal({1201}, sinCbu.Select(Function(x) x.id))
        Assert.Equal(3, l.Length)
        Assert.All(l, Sub(x) Assert.Equal(83, x.Length))
        Assert.Equal("000081RCAC0020100009012345SC9999990000000202703001000020267778885001" & Centavos(39250, 15), l(0))
        Assert.Equal("000081RCAC0004500009087654SC9999990000000202703001000027298889906001" & Centavos(24000, 15), l(1))
        Assert.Equal("000081RC  0000000000000000  0000000000002202703000000000000000000999" & Centavos(63250, 15), l(2))
    End Sub

    ''' <summary>Banco Río direct debit: the header counts and adds the details, which carry document, CBU and invoice.</summary>
    <Fact>
    Public Sub BancoRio()
        Dim c = Deudas(BcoCtesDA)
        OtraCuenta(Deuda(c, "Romero"), CbuNacion, False)
        Dim errores = 0
        Dim l = Generar(Sub() c.ArchivoBcoRioDebitoDirecto(New Date(2027, 3, 15), errores, "1"))
        Assert.Equal(1, errores)
        Assert.Equal(4, l.Length)
        Assert.Equal("10" & Date.Today.ToString("yyyyMMdd") & "00003" & Centavos(60750, 19), l(0))
        Assert.All(l.Skip(1), Sub(x) Assert.Equal(176, x.Length))
        Dim f = Deuda(c, "Romero").Proceso.Factura.id.ToString
        Assert.Equal("11CUOTA     " & "30111222".PadRight(22) & CbuNacion & "20270315" & Centavos(30000, 16) & f.PadLeft(15) & "Romero Ana Beatriz".PadLeft(30) & " ", l(1).Substring(0, 126))
        Assert.Equal("0001-00000101", l(1).Substring(126).Trim)
    End Sub

    ''' <summary>Entre Ríos: a header with the company and the dates, then one 94-wide record per customer with an account.</summary>
    <Fact>
    Public Sub BancoEntreRios()
        Dim c = Deudas(BcoCtesDA)
        Dim errores = 0
        Dim l = Generar(Sub() c.ArchivoBcoEntreRios(New Date(2027, 3, 15), errores, "1"))
        Assert.Equal(1, errores)
        Assert.Equal(4, l.Length)
        Assert.All(l, Sub(x) Assert.Equal(94, x.Length))
        Assert.Equal("5200DISNOR" & Space(30) & "3071234567PPDVENTA     " & "270315270325" & "000" & "1" & "00000000" & "0270315", l(0))
        Dim romero = Deuda(c, "Romero")
        Assert.Equal("637" & "0940012200040012345670" & Centavos(30000, 14) & romero.Proceso.Factura.id.ToString.PadRight(15) & "1201".PadRight(22) & New String("0"c, 18), l(1))
    End Sub

    ''' <summary>Macro: the header carries the total; each 220-wide detail the account, the customer's CUIT and the invoice.</summary>
    <Fact>
    Public Sub BancoMacro()
        Dim c = Deudas(Macro)
        Dim errores = 0
        Dim l = Generar(Sub() c.GenerarArchivoMacro(New Date(2027, 3, 15), errores, "1"))
        Assert.Equal(0, errores)
        Assert.Equal(3, l.Length)
        Assert.All(l, Sub(x) Assert.Equal(220, x.Length))
        Assert.Equal("102833" & Space(10) & "00000" & Date.Today.ToString("yyyyMMdd") & Centavos(57750, 18) & "08001", l(0).Substring(0, 52))
        Dim duarte = Deuda(c, "Duarte")
        Assert.Equal("002833" & Space(10) & "00000" & "2850590" & "4" & "000000940090111" & "27332221111".PadLeft(22) & duarte.Proceso.Factura.id.ToString.PadLeft(15) & Space(6) & "20270315080" & Centavos(21000, 13),
                     l(1).Substring(0, 111))
        Assert.Equal("3", l(2).Substring(28, 1))
        ' Saved twice to the same name, the file holds the last run alone.
        Dim archivo = Path.Combine(Carpeta(), "archivo.txt")
        Using b As New Dialogos(archivo, archivo)
            c.GenerarArchivoMacro(New Date(2027, 3, 15), errores, "1")
            c.GenerarArchivoMacro(New Date(2027, 3, 15), errores, "1")
        End Using
        Assert.Equal(l, File.ReadAllLines(archivo, Text.Encoding.ASCII))
    End Sub

    ''' <summary>Galicia: header and trailer (350 wide) carry the same count and total; each detail the CUIT, CBU and invoice.</summary>
    <Fact>
    Public Sub BancoGalicia()
        Dim c = Deudas(BcoCtesDA)
        Dim errores = 0
        Dim l = Generar(Sub() c.GenerarArchivoGalicia(New Date(2027, 3, 15), errores, "7"))
        Assert.Equal(1, errores)
        Assert.Equal(5, l.Length)
        Dim pie = "020002C" & Date.Today.ToString("yyyyMMdd") & "7EMPRESA" & Centavos(60750, 14) & "0000003"
        Assert.Equal("00" & pie & Space(304), l(0))
        Assert.Equal("99" & pie & Space(304), l(4))
        Dim romero = Deuda(c, "Romero")
        Assert.Equal("0370" & "27301112225".PadRight(22) & "0940012200040012345670" & romero.Proceso.Factura.id.ToString.PadLeft(15) & "20270315" & Centavos(30000, 14), l(1).Substring(0, 85))
    End Sub

    ''' <summary>Naranja: only debts whose payment carries the card number go; the trailer counts them and adds them.</summary>
    <Fact>
    Public Sub TarjetaNaranja()
        Dim c = Deudas(BcoCtesDA)
        Deuda(c, "Romero").Proceso.Factura.lst_Pago.First.PagoCtaCte.comprobante = "5895620000001234"
        Deuda(c, "Gómez").Proceso.Factura.lst_Pago.First.PagoCtaCte.comprobante = "5895620000005678"
        Dim errores = 0
        Dim l = Generar(Sub() c.ArchivoNaranja(New Date(2027, 3, 15), errores, "1"))
        Assert.Equal(2, errores)
        Assert.Equal(4, l.Length)
        Assert.All(l, Sub(x) Assert.Equal(115, x.Length))
        Assert.Equal("C000000000" & Space(97) & Date.Today.ToString("yyyyMMdd"), l(0))
        Dim romero = Deuda(c, "Romero")
        Dim f = romero.Proceso.Factura
        Assert.Equal("D5895620000001234" & Centavos(30000, 12) & f.fecha.ToString("yyyyMMdd") & f.id.ToString.PadRight(30) & romero.vencimiento.ToString("yyyyMMdd") & "01" & "00000101" & romero.vencimiento.Year & f.id.ToString.PadLeft(23) & "   ", l(1))
        Assert.Equal("P000002" & Space(88) & Centavos(48500, 12) & Space(8), l(3))
    End Sub

    ''' <summary>Patagonia: a debt above the parametro's amount goes in several numbered lines; the footer counts the lines.</summary>
    <Fact>
    Public Sub BancoPatagonia()
        Dim c = Deudas(BcoCtesDA)
        Dim errores = 0
        Dim l As String()
        Parametro("PATAGONIA IMPORTE CUOTA DIVIDIDO", "20000")
        Try
            l = Generar(Sub() c.ArchivoBcoPatagonia(New Date(2027, 3, 15), errores, 2))
        Finally
            Parametro("PATAGONIA IMPORTE CUOTA DIVIDIDO", Nothing)
        End Try
        Assert.Equal(1, errores)
        Assert.Equal(6, l.Length)
        Assert.Equal("H30712345671CUOTA VTA 246" & Date.Today.ToString("ddMMyyyy") & Space(12) & "DISTRIBUIDORADELNORTES.A.".PadRight(35), l(0).Substring(0, 80))
        Dim f = CStr(Deuda(c, "Romero").Proceso.Factura.id)
        Assert.Contains("01-" & f & Centavos(20000, 10) & "P", l(1))
        Assert.Contains("02-" & f & Centavos(10000, 10) & "P", l(2))
        Assert.Equal("T0000004" & Centavos(60750, 15), l(5).Substring(0, 23))
    End Sub

    ''' <summary>
    ''' The card files: CABAL's text file and the credit-card and finance-company sheets list the
    ''' debts with their invoice and card number; Comafi's CSV the customers' data.
    ''' </summary>
    <Fact>
    Public Sub TarjetasCompaniaFinancieraYComafi()
        Dim c = Deudas(BcoCtesDA)
        Dim romero = Deuda(c, "Romero")
        romero.Proceso.Factura.lst_Pago.First.PagoCtaCte.comprobante = "6042010000001234"
        Dim errores = 0, msj = ""
        Dim grilla As New DataGridView
        Using f As New Form
            f.Controls.Add(grilla)
            f.Show()
            Dim cabal = Generar(Sub() c.GenerarArchivoCABAL(New Date(2027, 3, 15), errores, msj, grilla))
            Assert.Equal(5, cabal.Length)
            Assert.Equal(romero.Proceso.Factura.id.ToString.PadLeft(9, "0"c) & "6042010000001234", cabal(1).Substring(0, 25))
            Assert.Equal("0012345678", c.lstArchivoCABAL.First.NroComercio)

            Dim dir = Carpeta()
            Using b As New Dialogos(Path.Combine(dir, "tarjeta.xlsx"), Path.Combine(dir, "financiera.xlsx"))
                c.GenerarArchivoTarjetaCredito(New Date(2027, 3, 15), errores, msj, grilla)
                c.GenerarExcelCompaniaFinanciera(New Date(2027, 3, 15), errores, msj, grilla)
            End Using
            Dim tarjeta = FuncUtiles.LeerExcel(Path.Combine(dir, "tarjeta.xlsx")).Tables(0)
            Assert.Equal(4, tarjeta.Rows.Count)
            Assert.Equal("6042010000001234", CStr(tarjeta.Rows(0)("Nro Tarjeta")))
            Assert.Equal(romero.Proceso.Factura.id.ToString, CStr(tarjeta.Rows(0)("ID User")))
            Dim financiera = FuncUtiles.LeerExcel(Path.Combine(dir, "financiera.xlsx")).Tables(0)
            Assert.Equal(4, financiera.Rows.Count)
            Assert.Equal({"27301112225", "Romero Ana Beatriz", "30111222"}, {"CUIL", "NOMBRE APELLIDO", "NUMERO DOCUMENTO"}.Select(Function(k) CStr(financiera.Rows(0)(k))))
        End Using
        Dim comafi = Generar(Sub() c.GenerarArchivoComafi(New Date(2027, 3, 15), errores, "1"))
        Assert.Equal("first_name;last_name;email;external_id;tax_id;address_line_1;country;city;state;zip_code;phone", comafi(0))
        Assert.Equal(5, comafi.Length)
        Assert.StartsWith("Romero;Ana Beatriz;;" & romero.Proceso.Factura.id & ";27301112225;Av. Alberdi 401;ARG;Resistencia;Chaco;3500;", comafi(1))
    End Sub
#End Region

#Region "Sin llamador"
    ''' <summary>ArchivoSuperville lays a debit out as the Bco Corrientes records: a 250-wide detail and trailer.</summary>
    <Fact>
    Public Sub ArchivoSupervilleArmaElDetalleYElTotal()
        Sesion.Abrir()
        Dim a As New ArchivoSuperville With {.fechaPresentacionDate = New Date(2027, 3, 1), .FechaVtoDate = New Date(2027, 2, 27),
            .cbuBloque1 = "02701234", .cbuBloque2 = "00012345678901", .identificadorCliente_EntidadID = "Romero, Ana B", .referenciaDebito_FacturaId = "0001-00000101",
            .importeDecimal = 1234.565D, .cantidadRegistrosTotales = "2", .cantidadRegistrosMontearios = "2", .sumaImportesRegistrosDecimal = 2469.13D}
        Dim detalle = a.tipoNovedadDetalle & a.cuitEmpresa & a.sectorYprestacion & a.fechaVto & a.cbuBloque1 & a.camposFijos & a.cbuBloque2 &
                      a.identificadorCliente_EntidadID & a.vtoDebitoOriginal & a.referenciaDebito_FacturaId & a.importe & a.moneda & a.fechaSegundoVto &
                      a.importeSegundoVto & a.fechaImporteTercerVto & a.identificadorPagadorNuevo & a.codigoRechazo & a.nroOrden & a.nroMovimiento & a.fillerDetalle
        Assert.Equal(250, detalle.Length)
        Assert.Equal("D30712345671001CUOTA     27022027" & "02701234000" & "00012345678901" & "ROMEROANAB".PadRight(22) & "00000000" & "000001-00000101" & "0000123456" & "80" & "04032027" & "0000123456", detalle.Substring(0, 133))
        Dim total = a.totalesTipoNovedad & a.cantidadRegistrosTotales & a.cantidadRegistrosMontearios & a.cantidadRegistrosNoMontearios & a.fechaProceso & a.fillerTotal1 & a.sumaImportesRegistros & a.fillerTotal2
        Assert.Equal(250, total.Length)
        Assert.Equal("T00000000020000002000000001032027" & Space(70) & "0000246913", total.Substring(0, 113))
    End Sub

    ''' <summary>ArchivoBanco.GetDescripcionRechazo names the bank's rejection codes; an unknown one says so.</summary>
    <Fact>
    Public Sub GetDescripcionRechazoNombraElCodigo()
        Assert.Equal("FONDOS INSUFICIENTES", ArchivoBanco.GetDescripcionRechazo("R10"))
        Assert.Equal("CUENTA INEXISTENTE", ArchivoBanco.GetDescripcionRechazo("R03"))
        Assert.Equal("NO SE ENCONTRO EL CODIGO DE ERROR", ArchivoBanco.GetDescripcionRechazo("ACE"))
    End Sub
#End Region

#Region "Respuestas de los bancos"
    ''' <summary>The bank's reply to a Bco Corrientes file: each debit back with its result (ACE applied, R.. rejected) and the amount collected.</summary>
    Private Shared Function RespuestaBcoCtes(enviado As String(), ParamArray resultados As (codigo As String, importe As Decimal)()) As String()
        Dim r As New List(Of String), i = 0
        For Each l In enviado
            If l.StartsWith("D") Then
                l = l.Substring(0, 103) & Centavos(resultados(i).importe, 10) & l.Substring(113, 60) & resultados(i).codigo & l.Substring(176)
                i += 1
            End If
            r.Add(l)
        Next
        Return r.ToArray
    End Function

    ''' <summary>N.B.CH.'s reply: the debit's account data, the holder, CUIL, movement and amount, the collection date, P (paid) or R and the reason.</summary>
    Private Shared Function RespuestaNbch(enviado As String(), fecha As Date, ParamArray resultados As (estado As String, texto As String)()) As String()
        Dim r As New List(Of String), i = 0
        For Each l In enviado.Where(Function(x) x.Substring(65, 3) = "001")
            r.Add(l.Substring(0, 50) & "TITULAR".PadRight(30) & l.Substring(50, 33) & fecha.ToString("yyyyMMdd") & resultados(i).estado & resultados(i).texto.PadRight(30))
            i += 1
        Next
        Return r.ToArray
    End Function

    ''' <summary>Nación's reply: the file back, each debit with its rejection code (blank when collected).</summary>
    Private Shared Function RespuestaNacion(enviado As String(), ParamArray codigos As String()) As String()
        Dim r As New List(Of String), i = 0
        For Each l In enviado
            If l.StartsWith("6") Then
                l = l.Substring(0, 76) & codigos(i) & l.Substring(79)
                i += 1
            End If
            r.Add(l)
        Next
        Return r.ToArray
    End Function

    ''' <summary>Imports the replies in the folder as btnSeleArchivo does.</summary>
    Private Shared Function Importar(dir As String, Optional procesados As Boolean = False) As ClsRendiciones
        Dim r As New ClsRendiciones
        Using b As New Dialogos(dir)
            r.ImportarArchivo(procesados)
        End Using
        Return r
    End Function

    ''' <summary>
    ''' The Bco Corrientes and N.B.CH. replies of files generated for the seeded debts are read
    ''' from a folder: each record matched to its customer (by CBU, by CUIL) and invoice, on the
    ''' agreement and bank accounts, with its amount, date and result; a processed file is left out.
    ''' </summary>
    <Fact>
    Public Sub RendicionLeeLasRespuestasDeBcoCorrientesYNbch()
        Dim vto = DiaHabil()
        Dim c = Deudas(BcoCtesDA)
        Dim errores = 0, msj = "", sinCbu As New List(Of cliente)
        Dim ctes = Generar(Sub() c.ArchBancoCtesDA(vto, errores, msj))
        Dim n = Deudas(NBCH)
        Dim chaco = Generar(Sub() n.ArchNBCHDA_NuevoFormato(vto, ClsConvenios.CategoriaNBCH.SC, "000081", sinCbu))
        Dim dir = Carpeta()
        File.WriteAllLines(Path.Combine(dir, "EO054.txt"), RespuestaBcoCtes(ctes, ("ACE", 30000D), ("R10", 18500D), ("ACE", 12250D)))
        File.WriteAllLines(Path.Combine(dir, "RC000081_SC.txt"), RespuestaNbch(chaco, vto, ("P", "PAGADO"), ("R", "SALDO INSUFICIENTE")))
        File.WriteAllLines(Path.Combine(dir, "EO054 anterior.txt_procesado1122026"), RespuestaBcoCtes(ctes, ("ACE", 1D), ("ACE", 1D), ("ACE", 1D)))
        Dim r = Importar(dir)
        Dim filas = r.lstArchivoRespBco.OrderBy(Function(x) x.Entidad.id).ToList
        Assert.Equal({1201, 1202, 1203, 1204, 1205}, filas.Select(Function(x) x.Entidad.id))
        Assert.Equal({30000D, 18500D, 12250D, 39250D, 24000D}, filas.Select(Function(x) x.Importe))
        Assert.Equal({"SI", "NO", "SI", "SI", "NO"}, filas.Select(Function(x) x.Confirmado))
        Assert.Equal({"", "Falta de Fondos", "", "PAGADO", "SALDO INSUFICIENTE"}, filas.Select(Function(x) x.DescripcionConfirmacion.Trim))
        Assert.Equal({"11410001", "11410001", "11410001", "11410003", "11410003"}, filas.Select(Function(x) x.CuentaConvenio))
        Assert.Equal({"11210002", "11210002", "11210002", "11210001", "11210001"}, filas.Select(Function(x) x.CuentaCredito))
        Assert.All(filas, Sub(x) Assert.Equal(vto, x.FechaRendicion))
        ' Bco Corrientes returns the invoice and the CBU; N.B.CH. only the CUIL.
        Assert.Equal(Deuda(c, "Romero").Proceso.Factura.nro_factura, filas(0).Factura.nro_factura)
        Assert.Equal("0940012200040012345670", filas(0).Cbu)
        Assert.Equal(0, filas(3).Factura.id)
    End Sub

    ''' <summary>
    ''' Posting the collections: each confirmed amount pays the customer's instalments of that
    ''' agreement oldest first (the rest of Gómez's 20000 goes to his second instalment), what is
    ''' left after every instalment is a credit balance (Aguirre), a rejection posts nothing; the
    ''' bank account takes the total, every record is kept in rendicion_proceso.
    ''' </summary>
    <Fact>
    Public Sub ElPostingPagaLasCuotasYDejaElSaldoAFavor()
        Dim vto = DiaHabil()
        Dim c = Deudas(BcoCtesDA)
        Dim errores = 0, msj = ""
        Dim ctes = Generar(Sub() c.ArchBancoCtesDA(vto, errores, msj))
        Dim dir = Carpeta()
        File.WriteAllLines(Path.Combine(dir, "EO054.txt"), RespuestaBcoCtes(ctes, ("R10", 30000D), ("ACE", 20000D), ("ACE", 30000D)))
        Dim r = Importar(dir)
        r.IniciarTrn()
        Try
            Dim total As Decimal, reversiones = ""
            r.ProcesarRptaBco(total, reversiones)
            Assert.Equal(50000D, total)
            Dim proceso = CInt(Escalar("SELECT MAX(id) FROM proceso WHERE nombre='LIQUIDACION BANCARIA'"))
            Assert.Equal(vto, CDate(Escalar("SELECT fechahora FROM proceso WHERE id=@p0", proceso)))
            Dim lineas = EntidadBase.ListaSQL(Of libro_diario)(Nothing, "SELECT * FROM libro_diario WHERE proceso_id=@p0 ORDER BY id", proceso)
            Assert.Equal({"11410001 1202 0001-00000102 1 0 18500", "11410001 1202 0001-00000102 2 0 1500",
                          "11410001 1203 0001-00000103 1 0 12250", "11410001 1203 0001-00000103 2 0 12250", "11410001 1203  0 0 5500",
                          "11210002 0  0 50000 0"},
                         lineas.Select(Function(l) String.Join(" ", l.cuenta_id, l.entidad_id, l.comprobante, l.cuota, l.debe.ToString("0.##"), l.haber.ToString("0.##"))))
            Assert.Equal({"1203 5500"}, r.lstSaldoAFavor.Select(Function(s) s.Entidad.id & " " & s.Importe.ToString("0.##")))
            Assert.Equal(3L, CLng(Escalar("SELECT COUNT(*) FROM rendicion_proceso WHERE proceso_id=@p0", proceso)))
            Assert.Equal("NO", Escalar("SELECT a.valor FROM rendicion_proceso rp JOIN adicional a ON a.tabla='rendicion_proceso' AND a.registro_id=rp.id AND a.nombre='confirmado' WHERE rp.proceso_id=@p0 AND rp.entidad_id=1201", proceso))
        Finally
            r.gettrn.Rollback()
        End Try
    End Sub

    ''' <summary>
    ''' From the screen: the folder with Nación's reply to the file of its seeded debts is imported
    ''' (Ojeda collected, Vallejos rejected) and posted: Ojeda's first instalment is paid in the
    ''' ledger, the rejection exported and the file renamed as processed.
    ''' </summary>
    <Fact>
    Public Sub RendicionesImportaYContabilizaLaCarpeta()
        Dim c = Deudas(NacionDirecto)
        Dim errores = 0
        Dim enviado = Generar(Sub() c.ArchBcoNacionDirecto(DiaHabil(), errores, "1"))
        Dim dir = Carpeta()
        Dim archivo = Path.Combine(dir, "BcoNacDD.txt")
        File.WriteAllLines(archivo, RespuestaNacion(enviado, "   ", "R10"))
        Dim frm As New FrmRendiciones
        frm.Show()
        Application.DoEvents()
        Using b As New Dialogos(dir, Path.Combine(dir, "no confirmados.xlsx"))
            Control(Of Button)(frm, "btnSeleArchivo").PerformClick()
            Application.DoEvents()
            Assert.Equal(2, Control(Of DataGridView)(frm, "dgvConvenio").RowCount)
            Assert.Equal(String.Format("Total Rendiciones: {0:c}", 33000D), Control(Of Label)(frm, "lblTotalConfir").Text)
            Assert.Equal("No Confirmados: 1 Cliente", Control(Of Label)(frm, "lblError").Text)
            Control(Of Button)(frm, "btnConfirmar").PerformClick()
            Assert.Contains("Se procesó correctamente el archivo de liquidación ", b.Textos)
        End Using
        Dim ojeda = Deuda(c, "Ojeda")
        Assert.Equal(33000D, CDec(Escalar("SELECT SUM(l.haber) FROM libro_diario l JOIN proceso p ON p.id=l.proceso_id WHERE p.nombre='LIQUIDACION BANCARIA' AND l.entidad_id=1206 AND l.comprobante=@p0 AND l.cuota=1 AND l.cuenta_id=@p1", ojeda.comprobante, NacionDirecto)))
        Assert.Equal(0D, CDec(Escalar("SELECT SUM(debe-haber) FROM libro_diario WHERE entidad_id=1206 AND cuenta_id=@p0 AND comprobante=@p1 AND cuota=1", NacionDirecto, ojeda.comprobante)))
        Assert.Equal(0L, CLng(Escalar("SELECT COUNT(*) FROM libro_diario WHERE entidad_id=1207 AND haber > 0 AND cuenta_id=@p0", NacionDirecto)))
        Dim hoy = Date.Today
        Assert.Equal({"BcoNacDD.txt_procesado" & hoy.Day & hoy.Month & hoy.Year, "no confirmados.xlsx"}, Directory.GetFiles(dir).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
        Dim noConfirmados = FuncUtiles.LeerExcel(Path.Combine(dir, "no confirmados.xlsx")).Tables(0).Rows.Cast(Of DataRow).ToList
        Assert.Contains("Falta de Fondos", noConfirmados.Single.ItemArray.Select(Function(v) CStr(v & "").Trim))
        CerrarVentanas()
    End Sub

    ''' <summary>
    ''' A reply read twice (the same file under two names) is found by btnBuscarDuplicado: one copy
    ''' of each customer and amount leaves the import, the summary goes to the clipboard.
    ''' </summary>
    <Fact>
    Public Sub RendicionesQuitaLosDuplicados()
        Dim c = Deudas(BcoCtesDA)
        Dim errores = 0, msj = ""
        Dim enviado = Generar(Sub() c.ArchBancoCtesDA(DiaHabil(), errores, msj))
        Dim dir = Carpeta()
        Dim respuesta = RespuestaBcoCtes(enviado, ("ACE", 30000D), ("R10", 18500D), ("ACE", 12250D))
        File.WriteAllLines(Path.Combine(dir, "EO054.txt"), respuesta)
        File.WriteAllLines(Path.Combine(dir, "EO054 copia.txt"), respuesta)
        Dim frm As New FrmRendiciones
        frm.Show()
        Application.DoEvents()
        Using b As New Dialogos(dir)
            Control(Of Button)(frm, "btnSeleArchivo").PerformClick()
            Assert.Equal("Cantidad de Registros: 6", Control(Of Label)(frm, "lblRegistros").Text)
            Control(Of Button)(frm, "btnBuscarDuplicado").PerformClick()
            Assert.StartsWith("Atencion, existen 3 Clientes duplicados", b.Textos.First)
        End Using
        Assert.Equal("Cantidad de Registros: 3", Control(Of Label)(frm, "lblRegistros").Text)
        Assert.Equal(3, Campo(Of ClsRendiciones)(frm, "Cls").lstArchivoRespBco.Select(Function(x) x.Entidad.id).Distinct.Count)
        Assert.Contains("DNI: 30111222 Importe: 30000", Clipboard.GetText)
        CerrarVentanas()
    End Sub

    ''' <summary>
    ''' FrmEnvioRecepcionBco: the processed replies of a folder, posted in the month they answer,
    ''' are matched against the debts of the agreement's month as the file sent them (the
    ''' liquidation that paid Romero and Aguirre left out): what was sent and what the bank
    ''' confirmed, in counts, totals and percentages, and the grid goes to a spreadsheet.
    ''' </summary>
    <Fact>
    Public Sub EnvioYRecepcionComparaLoEnviadoConLoConfirmado()
        Dim c = Deudas(BcoCtesDA)
        Dim errores = 0, msj = ""
        Dim enviado = Generar(Sub() c.ArchBancoCtesDA(Date.Today, errores, msj))
        Dim dir = Carpeta()
        File.WriteAllLines(Path.Combine(dir, "EO054.txt_procesado1122026"), RespuestaBcoCtes(enviado, ("ACE", 30000D), ("R10", 18500D), ("ACE", 12250D)))
        Dim r = Importar(dir, True)
        r.IniciarTrn()
        Try
            r.ProcesarRptaBco(0D)
            Dim frm As New FrmEnvioRecepcionBco
            frm.Show()
            Application.DoEvents()
            Control(Of ComboBox)(frm, "cbxProceso").SelectedValue = 20
            Control(Of DateTimePicker)(frm, "dtpGeneracion").Value = Date.Today
            Using b As New Dialogos(dir, Path.Combine(dir, "comparacion.xlsx"))
                Control(Of Button)(frm, "btnComparar").PerformClick()
                Application.DoEvents()
                Dim grilla = Control(Of DataGridView)(frm, "dgvComparacion")
                Assert.Equal(4, grilla.RowCount)
                Assert.Equal({"4", String.Format("{0:c}", 78750D), "3", String.Format("{0:c}", 42250D), String.Format("{0:P2}.", 3 / 4), String.Format("{0:P2}.", 42250 / 78750)},
                             {"lblRegEnviados", "lblTotalEnviado", "lblRegRecibidos", "lblTotalRecibido", "lblPorcentajeReg", "lblPorcentajeTotal"}.Select(Function(x) Control(Of Label)(frm, x).Text))
                Control(Of Button)(frm, "btnExcel").PerformClick()
            End Using
        Finally
            r.gettrn.Rollback()
        End Try
        Dim t = FuncUtiles.LeerExcel(Path.Combine(dir, "comparacion.xlsx")).Tables(0)
        Assert.Equal(4, t.Rows.Count)
        CerrarVentanas()
    End Sub
#End Region
End Class
