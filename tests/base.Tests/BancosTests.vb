Imports System.IO
Imports System.Reflection
Imports base
Imports modFunciones

''' <summary>
''' Answers the dialogs the bank screens open while a test drives them, as a user would: a message
''' box with its first button (Yes, OK), a save or folder dialog with the next path given (Cancel
''' when none is left).
''' </summary>
Friend Class Bandeja
    Implements IDisposable

    Private Const Flags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private ReadOnly rutas As New Queue(Of String)
    Private ReadOnly vistos As New HashSet(Of Form)
    Private WithEvents reloj As New Timer With {.Interval = 50}
    ''' <summary>The texts of the message boxes answered, in order.</summary>
    Public ReadOnly Mensajes As New List(Of String)

    Public Sub New(ParamArray rutas As String())
        For Each f In Application.OpenForms.Cast(Of Form).ToList
            vistos.Add(f)
        Next
        For Each r In rutas
            Me.rutas.Enqueue(r)
        Next
        reloj.Start()
    End Sub

    Private Shared Function Campo(obj As Object, tipo As Type, nombre As String) As Object
        Return tipo.GetField(nombre, Flags).GetValue(obj)
    End Function

    Private Sub reloj_Tick(sender As Object, e As EventArgs) Handles reloj.Tick
        For Each f In Application.OpenForms.Cast(Of Form).ToList
            If vistos.Contains(f) OrElse Not f.Visible Then Continue For
            Select Case f.GetType.Name
                Case "MessageBoxForm"
                    vistos.Add(f)
                    Mensajes.Add(CStr(Campo(f, f.GetType, "msgbox_text")))
                    f.Controls.OfType(Of Button).First.PerformClick()
                Case "DialogForm"
                    ' Mono's file and folder dialogs show this form; its owner is the dialog.
                    vistos.Add(f)
                    Dim dlg = Campo(f, f.GetType, "owner")
                    If rutas.Count = 0 Then
                        f.DialogResult = DialogResult.Cancel
                    ElseIf TypeOf dlg Is FolderBrowserDialog Then
                        GetType(FolderBrowserDialog).GetField("selectedPath", Flags).SetValue(dlg, rutas.Dequeue)
                        f.DialogResult = DialogResult.OK
                    Else
                        DirectCast(Campo(dlg, GetType(FileDialog), "fileNameComboBox"), ComboBox).Text = rutas.Dequeue
                        DirectCast(Campo(dlg, GetType(FileDialog), "openSaveButton"), Button).PerformClick()
                    End If
            End Select
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        reloj.Stop()
        reloj.Dispose()
    End Sub
End Class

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
        Using b As New Bandeja(Path.Combine(dir, nombre))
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
        Using b As New Bandeja(Path.Combine(dir, "EO054"), Path.Combine(dir, "saldos.xlsx"))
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
            Assert.Contains("Son 2 registros", b.Mensajes.First(Function(m) m.StartsWith("Son")))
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
        Assert.Contains(saldos.Rows.Cast(Of DataRow), Function(r) r.ItemArray.Contains("Aguirre Silvia Noemí") OrElse r.ItemArray.Any(Function(v) CStr(v & "").Contains("31555666")))
        Assert.Equal("Cantidad de Errores: 1", Control(Of Label)(frm, "LblError2").Text)
        ' The ledger report of the file opened beside the screen.
        Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is modReportes.FrmConsultaReports)
        CerrarVentanas()
    End Sub

    ''' <summary>A Saturday or Sunday bank due date is refused: no file is asked for nor written.</summary>
    <Fact>
    Public Sub UnVencimientoEnFinDeSemanaSeRechaza()
        Sesion.Abrir()
        Dim frm As New FrmConvenio
        frm.Show()
        Application.DoEvents()
        Control(Of ComboBox)(frm, "cbxPtoVenta").SelectedValue = 24
        Control(Of DateTimePicker)(frm, "dtpGeneracion").Value = Date.Today
        Dim sabado = Date.Today.AddDays(7 + (DayOfWeek.Saturday - Date.Today.DayOfWeek))
        Dim dir = Carpeta()
        Using b As New Bandeja(Path.Combine(dir, "nacion"))
            Control(Of DateTimePicker)(frm, "dtpVencBanco").Value = sabado
            Control(Of Button)(frm, "btnBuscarProceso").PerformClick()
            Control(Of Button)(frm, "btnConfirmar").PerformClick()
            Application.DoEvents()
            Assert.Equal({"Seleccione un dia distinto a Sabado y Domingo", "Seleccione un dia distinto a Sabado y Domingo"}, b.Mensajes)
        End Using
        Assert.Empty(Directory.GetFiles(dir))
        CerrarVentanas()
    End Sub
#End Region
End Class
