' Lets the user pick a point of sale and one of its current-account payment methods, load the
' entries due at the end of a chosen month, check them in a grid, and then generate the matching
' bank or card debit file. The data lives in the shared ClsConvenios instance: CuentaCorriente
' fills lstLibroDiario, the grid binds to it, each file generator reads it and may fill
' lstLibroDiarioErrores, and the report reads it afterwards. The order of use is fixed: choosing a
' point of sale fills the payment methods, a search must run before Confirm, and the search also
' sets fechaGeneracion, which Confirm reuses for the credit-balance check.
Imports System.ComponentModel
Imports modEntities
Imports modEstilos
Imports modFunciones
Imports modReportes

Public Class FrmConvenio

    ''' <summary>
    ''' Shared state for every handler: it holds the loaded entries, the entries that failed, the
    ''' entry being edited and the connection used to save a card number.
    ''' </summary>
    Private Cls As New ClsConvenios

    ''' <summary>
    ''' Created in Load and bound to dgvProceso on every search, so the grid, the totals and the
    ''' Confirm button all follow one list.
    ''' </summary>
    Private bgsProceso As BindingSource
    Private BsExcel As BindingSource
    ''' <summary>
    ''' Last day of the month chosen in dtpGeneracion, set by each search and read by Confirm when
    ''' it looks for clients with a credit balance.
    ''' </summary>
    Public fechaGeneracion As Date

    Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        'Esta propiedad fafa permitira que el datagrid tenga columnas generadas vacias 
        'para evitar que por la mala consulta agrege columnas si intervenir posteriormente
        dgvProceso.AutoGenerateColumns = False
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Cls.lstLibroDiario = Nothing
        ' The error labels stay hidden until a grid binding finds missing data or a file generator
        ' reports errors.
        LblError2.Visible = False
        LblmsjErr.Visible = False
    End Sub

    ''' <summary>
    ''' Applies the session style, sets the bank due date and loads the points of sale; picking a
    ''' point of sale is what fills cbxFormaPago.
    ''' </summary>
    Private Sub FrmConvenio_Load(sender As Object, e As EventArgs) Handles Me.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        ' The bank due date defaults to three weeks from today; weekends are checked later, not
        ' here.
        dtpVencBanco.Value = ClsMain.FechaHoy.AddDays(21)
        bgsProceso = New BindingSource
        'Llenar los puntos de venta que tienen formas de pago de Convenios

        With cbxPtoVenta
            ' DisplayMember and ValueMember are set before DataSource, so the combo shows the
            ' descriptions as soon as the list is bound.
            .DisplayMember = "vDescripcionNro"
            .ValueMember = "id"
            ' Offers only points of sale marked conciliado that have a non-empty "forma_pago"
            ' extra value, because payment methods are later filtered through that value.
            .DataSource = ClsEnumerados.Instancia.lstPtoVtaSucursal.FindAll(Function(x) x.conciliado And x.getAdicional("forma_pago") <> "")
        End With

        ToolTip1.SetToolTip(dtpVencBanco, "Sábado o Domingo o Feriado")
    End Sub


    ''' <summary>
    ''' Search: clears the old results, asks ClsConvenios for the entries of the selected payment
    ''' method's account at the month's end, and binds them to the grid.
    ''' </summary>
    Private Sub btnBuscarProceso_Click(sender As Object, e As EventArgs) Handles btnBuscarProceso.Click
        Try
            ' Clearing first makes sure a failed query never leaves the previous results on screen
            ' or the Confirm button enabled.
            VaciarRegistros()

            'Realiza una consulta para obtener datos de cliente_ctacte y buscar saldo  
            fechaGeneracion = DateSerial(dtpGeneracion.Value.Year, dtpGeneracion.Value.Month + 1, 0)
            ' The line above passes day 0 of the next month, which DateSerial turns into the last
            ' day of the chosen month: any date in March gives 31 March, and a December date asks
            ' for month 13, day 0, which rolls back to 31 December. If no payment method is
            ' selected, the cast fails and the Catch shows the message.
            Cls.CuentaCorriente(fechaGeneracion, CType(cbxFormaPago.SelectedItem, forma_pago).cuenta_id, False)

            ' The SortList wrapper lets the user sort the grid by clicking column headers.
            bgsProceso.DataSource = New SortList(Of libro_diario)(Cls.lstLibroDiario)

            'Recuperar la Consulta y mostramos los datos el datagrid
            dgvProceso.DataSource = bgsProceso
            ' Resetting the bindings makes the grid reload, and its DataBindingComplete handler
            ' then updates the totals, the error counts, the colours and the Confirm button.
            bgsProceso.ResetBindings(False)
            ' Mono's grid raises no DataBindingComplete when the binding source is reset.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then dgvProceso_DataBindingComplete(dgvProceso, Nothing)

            btnConfirmar.Focus()
        Catch ex As Exception
            ' On failure the grid is bound to an empty source, so no stale rows stay visible.
            bgsProceso.DataSource = Nothing
            dgvProceso.DataSource = bgsProceso
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Confirm stays disabled until DataBindingComplete finds rows again.
    ''' </summary>
    Private Sub VaciarRegistros()
        btnConfirmar.Enabled = False

        Cls.lstLibroDiario = Nothing
        Cls.lstLibroDiarioErrores = Nothing
        bgsProceso.DataSource = Cls.lstLibroDiario

        LblError2.Visible = False
        LblmsjErr.Visible = False
        lblTotal.Text = "Total Convenio: 0"
        lblTotalReg.Text = "Total Registro: 0"
    End Sub

    ''' <summary>
    ''' Confirm: removes clients who have a credit balance, checks the due date, asks for
    ''' confirmation, calls the generator for the selected payment method, shows the error counts
    ''' and the report, and finally offers Excel lists of the clients that were left out.
    ''' </summary>
    Private Sub btnConfirmar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click
        If Cls.lstLibroDiario.Count > 0 Then
            Dim lstAsociadosTarjeta As New List(Of cliente)
            ' A client appears here once for each entry with a credit balance at fechaGeneracion,
            ' so the export below groups by client id.
            lstAsociadosTarjeta = (From l In Cls.lstLibroDiario Where l.Entidad.Cliente.TieneSaldoAFavorEnCtaCte(fechaGeneracion, Nothing, Nothing, Date.MinValue) Select l.Entidad.Cliente).ToList
            ' The removal happens before any file is built, so the generators only see entries
            ' whose client has no credit balance.
            Cls.lstLibroDiario.RemoveAll(Function(x) lstAsociadosTarjeta.Contains(x.Entidad.Cliente))

            Dim FechaVtoBco As Date = dtpVencBanco.Value.Date

            ' The weekend check applies only while the date picker is visible; for the
            ' direct-debit account and credit or debit methods the picker is hidden, and the file
            ' is built without this check.
            If dtpVencBanco.Visible = True AndAlso (FechaVtoBco.DayOfWeek = DayOfWeek.Sunday OrElse FechaVtoBco.DayOfWeek = DayOfWeek.Saturday) Then
                MessageBox.Show("Seleccione un dia distinto a Sabado y Domingo", "Atencion", MessageBoxButtons.OK)
            Else
                Dim RealizoElArchivo As Boolean = False

                'Consulta que quiere realizar el Archivo
                If MessageBox.Show("¿Esta seguro que desea generar el Archivo " & cbxFormaPago.Text & " con fecha de vencimiento bancaria " & dtpVencBanco.Value & " ?", "Convenio", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                    ' If a child control fails validation, no file is generated, but the
                    ' credit-balance export at the end still runs.
                    If ValidateChildren() Then
                        Dim pasoPorAlgunConvenio As Boolean = False  'Se Utiliza para controlar que la forma de pago de el archivo que se va a realizar sea parte de esta ventana. Sino encaro mas alla. 
                        Dim CantidadErrores As Integer = 0
                        Dim mjError As String = ""
                        ' Starts at 0. Some branches add the value returned by the generator,
                        ' others work it out as loaded entries minus failed entries, and the rest
                        ' leave it at 0.
                        Dim cantidadlineasArchivo As Integer

                        Dim convenio As String = cbxFormaPago.Text
                        Dim idFormaPago As Integer = CType(cbxFormaPago.SelectedItem, forma_pago).cuenta_id
                        ' A comma-separated parameter that lists the payment method names using
                        ' the credit-card file; the pieces are not trimmed, so each name must
                        ' match cbxFormaPago.Text exactly.
                        Dim cuentasTarjetaCreditoExcel = parametro.GetValor("FORMAS PAGO ARCHIVO TRAJETA CREDITO", "", "").Split(","c)
                        ' ArchNBCHDA_NuevoFormato fills this with clients who have no CBU from the
                        ' bank, and they are offered as an Excel export after the report.
                        Dim lstClientesNbchSinCBUSC As New List(Of cliente)

                        'Genera el archivo
                        Try
                            ' The button is not enabled again here; it comes back on the next grid
                            ' binding that has rows.
                            btnConfirmar.Enabled = False
                            ' Branches are checked in order and the first match wins: most are
                            ' chosen by display name, some by account id, and a few by either one.
                            If convenio = "BCO CTES DA" Or convenio = "BCO CTES DA SRL" Then
                                cantidadlineasArchivo += Cls.ArchBancoCtesDA(dtpVencBanco.Value, CantidadErrores, mjError)
                                pasoPorAlgunConvenio = True
                                cbxFormaPago.Focus()
                            ElseIf convenio = "DEBITO DIRECTO BCO CTES" Then
                                cantidadlineasArchivo += Cls.ArchBancoCtesDD(dtpGeneracion.Value, CantidadErrores, mjError)
                                pasoPorAlgunConvenio = True
                                cbxFormaPago.Focus()
                            ElseIf convenio = "BCO. NACION DIRECTO" Then
                                Cls.ArchBcoNacionDirecto(dtpVencBanco.Value, CantidadErrores, nudLoteSec.Value)
                                ' Example: 120 loaded entries with 5 in the error list give a file
                                ' line count of 115.
                                cantidadlineasArchivo = Cls.lstLibroDiario.Count - Cls.lstLibroDiarioErrores.Count
                                pasoPorAlgunConvenio = True
                                cbxFormaPago.Focus()
                            ElseIf convenio = "BCO. NACION INTELIGENTE" Then
                                Cls.ArchBcoNacionInteligente(dtpVencBanco.Value, CantidadErrores, nudLoteSec.Value)
                                cantidadlineasArchivo = Cls.lstLibroDiario.Count - Cls.lstLibroDiarioErrores.Count
                                pasoPorAlgunConvenio = True
                                cbxFormaPago.Focus()
                            ElseIf convenio = "N.B.CH." Or convenio = "SRL CHACO" Then
                                ' The convenio code comes from a parameter, and the default shown
                                ' is used when the parameter is not set.
                                Dim codConvenio As String = ""
                                If convenio = "N.B.CH." Then
                                    codConvenio = parametro.GetValor("CODIGO CONVENIO NBCH", "000081", "Codigo de Convenio NBCH")
                                End If
                                If convenio = "SRL CHACO" Then
                                    codConvenio = parametro.GetValor("CODIGO CONVENIO SRL CHACO", "001125", "Codigo de Convenio SRL CHACO")
                                End If

                                cantidadlineasArchivo += Cls.ArchNBCHDA_NuevoFormato(dtpVencBanco.Value, ClsConvenios.CategoriaNBCH.SC, codConvenio, lstClientesNbchSinCBUSC)
                                pasoPorAlgunConvenio = True
                                cbxFormaPago.Focus()


                            ElseIf convenio = "BCO RIO DEBITO DIRECTO" Then
                                Cls.ArchivoBcoRioDebitoDirecto(dtpVencBanco.Value, CantidadErrores, nudLoteSec.Value)
                                cantidadlineasArchivo = Cls.lstLibroDiario.Count - Cls.lstLibroDiarioErrores.Count
                                pasoPorAlgunConvenio = True
                                cbxFormaPago.Focus()
                            ElseIf convenio = "BCO ENTRE RIOS" OrElse idFormaPago = "11210037" Then
                                Cls.ArchivoBcoEntreRios(dtpVencBanco.Value, CantidadErrores, nudLoteSec.Value)
                                cantidadlineasArchivo = Cls.lstLibroDiario.Count - Cls.lstLibroDiarioErrores.Count
                                pasoPorAlgunConvenio = True
                                cbxFormaPago.Focus()
                            ElseIf idFormaPago = "11410028" Then
                                Cls.GenerarArchivoMacro(dtpVencBanco.Value, CantidadErrores, nudLoteSec.Value)
                                cantidadlineasArchivo = Cls.lstLibroDiario.Count - Cls.lstLibroDiarioErrores.Count
                                pasoPorAlgunConvenio = True
                                cbxFormaPago.Focus()
                            ElseIf idFormaPago = "11410029" Then
                                Cls.ArchivoNaranja(dtpVencBanco.Value, CantidadErrores, nudLoteSec.Value)
                                cantidadlineasArchivo = Cls.lstLibroDiario.Count - Cls.lstLibroDiarioErrores.Count
                                pasoPorAlgunConvenio = True
                                cbxFormaPago.Focus()
                            ElseIf convenio = "CABAL CREDITO DEBITO" Then
                                ' For CABAL, the configuration flag picks the new design.
                                ' Otherwise the credit-card file is used only if the name is in
                                ' the parameter list; if neither applies, pasoPorAlgunConvenio
                                ' stays False and the user is told no process was found.
                                If cfg_Configuracion.Param_UTILIZA_NUEVO_DISEÑO_CABAL Then
                                    Cls.GenerarArchivoCABAL(dtpVencBanco.Value, CantidadErrores, mjError, dgvArchivoTarjeta)
                                    pasoPorAlgunConvenio = True
                                    cbxFormaPago.Focus()
                                ElseIf cuentasTarjetaCreditoExcel.Contains(convenio) Then
                                    Cls.GenerarArchivoTarjetaCredito(dtpVencBanco.Value, CantidadErrores, mjError, dgvArchivoTarjeta)
                                    pasoPorAlgunConvenio = True
                                    cbxFormaPago.Focus()
                                End If
                            Else
                                ' The credit-card name list is checked before the account-id
                                ' branches, so a name in that list always gets the credit-card
                                ' file even if its account id matches a branch below.
                                If cuentasTarjetaCreditoExcel.Contains(convenio) Then
                                    Cls.GenerarArchivoTarjetaCredito(dtpVencBanco.Value, CantidadErrores, mjError, dgvArchivoTarjeta)
                                    pasoPorAlgunConvenio = True
                                    cbxFormaPago.Focus()
                                ElseIf convenio = "BCO PATAGONIA" Or idFormaPago = "11410026" Then
                                    Cls.ArchivoBcoPatagonia(dtpVencBanco.Value, CantidadErrores, nudLoteSec.Value)
                                    pasoPorAlgunConvenio = True
                                    cbxFormaPago.Focus()
                                ElseIf idFormaPago = "11410031" Then
                                    Cls.GenerarExcelCompaniaFinanciera(dtpVencBanco.Value, CantidadErrores, mjError, dgvArchivoTarjeta)
                                    pasoPorAlgunConvenio = True
                                    cbxFormaPago.Focus()
                                ElseIf idFormaPago = "11410033" Then ''BCO GALICIA DEBITO DIRECTO
                                    Cls.GenerarArchivoGalicia(dtpVencBanco.Value, CantidadErrores, nudLoteSec.Value)
                                    cantidadlineasArchivo = Cls.lstLibroDiario.Count - Cls.lstLibroDiarioErrores.Count
                                    pasoPorAlgunConvenio = True
                                    cbxFormaPago.Focus()
                                ElseIf idFormaPago = "11410034" Or idFormaPago = "11410035" Then ''BCO COMAFI MEP (11410035)   Debito directo (11410034)
                                    Cls.GenerarArchivoComafi(dtpVencBanco.Value, CantidadErrores, nudLoteSec.Value)
                                    cantidadlineasArchivo = Cls.lstLibroDiario.Count - Cls.lstLibroDiarioErrores.Count
                                    pasoPorAlgunConvenio = True
                                    cbxFormaPago.Focus()
                                ElseIf idFormaPago = "11410036" Then
                                    cantidadlineasArchivo = Cls.lstLibroDiario.Count - Cls.lstLibroDiarioErrores.Count
                                    pasoPorAlgunConvenio = True
                                    cbxFormaPago.Focus()
                                End If
                            End If

                            ' Set whenever the dispatch finishes without an exception, whether or
                            ' not a branch matched.
                            RealizoElArchivo = True

                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try


                        ' With no matching branch only the "not found" message is shown; otherwise
                        ' the error labels appear only when the generator counted errors.
                        If pasoPorAlgunConvenio = False Then
                            MessageBox.Show("No se encontro el proceso de generacion para " & cbxFormaPago.Text, "Atencion", MessageBoxButtons.OK)
                        Else
                            If CantidadErrores > 0 Then
                                LblError2.Visible = True
                                LblError2.Text = "Cantidad de Errores: " & CantidadErrores
                                LblmsjErr.Visible = True
                                LblmsjErr.Text = mjError
                            End If
                        End If

                        If RealizoElArchivo Then
                            ' For this account the id is passed instead of the display name, and
                            ' MostrarReporteLibroDiario has a matching branch for that value.
                            If idFormaPago = "11410028" Then
                                MostrarReporteLibroDiario(idFormaPago, cantidadlineasArchivo)
                            Else
                                MostrarReporteLibroDiario(cbxFormaPago.Text, cantidadlineasArchivo)
                            End If
                            If lstClientesNbchSinCBUSC.Any Then
                                ' The second button is the default, so pressing Enter skips the
                                ' export.
                                If MessageBox.Show($"Se encontraron {lstClientesNbchSinCBUSC.Count} clientes sin CBU del banco registrado. ¿Desea exportar un excel con el listado de clientes? ", "Atencion", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                                    dgvClienteNBCHSinCBU.AutoGenerateColumns = True
                                    ' Grouping by client id lists each client once, and
                                    ' AutoGenerateColumns creates the DNI and Cliente columns from
                                    ' the anonymous type.
                                    dgvClienteNBCHSinCBU.DataSource = lstClientesNbchSinCBUSC.GroupBy(Function(c) c.id, Function(id, a) New With {.id = id, .Group = a}).Select(Function(a) New With {.DNI = a.Group.First.nro_documento, .Cliente = a.Group.First.ApeyNom}).ToList
                                    DataGridView2Excel("Clientes del NBCH que no tienen un cbu del banco registrado.", dgvClienteNBCHSinCBU, Nothing, "", "")
                                    bgsProceso.ResetBindings(False)
                                End If
                            End If

                        End If
                    End If
                End If
            End If

            'Mostramos los asociados que tienen SCC en un Excel
            If lstAsociadosTarjeta.Count <> 0 Then
                ' Runs after every confirmation attempt that had entries, even if the user
                ' cancelled or the date check stopped it, because the clients with a credit
                ' balance were already removed from the list.
                dgvArchivoTarjeta.AutoGenerateColumns = True
                dgvArchivoTarjeta.DataSource = lstAsociadosTarjeta.GroupBy(Function(c) c.id, Function(id, a) New With {.id = id, .Group = a}).Select(Function(a) New With {.DNI = a.Group.First.nro_documento, .Cliente = a.Group.First.ApeyNom}).ToList
                DataGridView2Excel("Clientes Con Saldo a Favor En Algún Convenio. " & vbNewLine & "Revisar Cada Caso y de ser necesario Conciliar con Recibos.", dgvArchivoTarjeta, Nothing, "", "")
                bgsProceso.ResetBindings(False)
            End If
        Else
            MessageBox.Show("No existen Registros o No realizó la búsqueda del Convenio", "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Picks a report by payment method name or id; names that match no branch show no report.
    ''' </summary>
    Private Sub MostrarReporteLibroDiario(convenio As String, Optional CantidadLineas As Integer = 0)
        If convenio = "BCO CTES DA" Or convenio = "DEBITO DIRECTO BCO CTES" Or convenio = "BCO CTES DA SRL" Or convenio = "N.B.CH." Or convenio = "SRL CHACO" Then
            With New FrmConsultaReports
                Dim rpt As New rptArchivoConvenioConBancos(ClsVariablesSesion.Instancia)
                ' The two report classes take the due date and the line count in a different
                ' argument order, so check each signature before changing these calls.
                rpt.CargarDatos(Cls.lstLibroDiario, convenio, dtpGeneracion.Value, dtpVencBanco.Value, CantidadLineas)

                .ReportViewer1.Report = rpt
                .ReportViewer1.RefreshReport()
                .Show()
            End With
        ElseIf convenio = "BCO. NACION INTELIGENTE" Then
            With New FrmConsultaReports
                Dim rpt As New rptArchivoConvenioConBancoNacionInteligente(ClsVariablesSesion.Instancia)
                rpt.CargarDatos(Cls.lstLibroDiario, convenio, dtpGeneracion.Value, CantidadLineas, dtpVencBanco.Value)

                .ReportViewer1.Report = rpt
                .ReportViewer1.RefreshReport()
                .Show()
            End With
        ElseIf convenio = "11410028" Then

        End If
    End Sub

    ''' <summary>
    ''' Also called from the Escape key handler, so both ask the same question before closing.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        If MessageBox.Show("¿Esta seguro que desea salir?", "Salir", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs after every rebinding of dgvProceso and, on Mono, is called directly by the search. It
    ''' refreshes the total amount, formatted as currency in the current culture, and the entry
    ''' count, then the error labels and row colours, and enables Confirm only when the grid has
    ''' rows.
    ''' </summary>
    Private Sub dgvProceso_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvProceso.DataBindingComplete
        lblTotal.Text = String.Format("Total Convenio: {0:c}", Cls.lstLibroDiario.Sum(Function(l) l.v_Importe))
        lblTotalReg.Text = String.Format("Total Registro: {0}", Cls.lstLibroDiario.Count)
        ControlErrores()
        Pintar()

        If dgvProceso.RowCount > 0 Then
            btnConfirmar.Enabled = True
            lblMensaje.Visible = False
        Else
            btnConfirmar.Enabled = False
            lblMensaje.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Colours the rows that are missing data for the selected method: red when the CBU is 0 for
    ''' the Corrientes or Nación debit methods, orange when the document is 0 for N.B.CH., and red
    ''' when the card number is empty for any name containing CREDITO or DEBITO. The name checks
    ''' come first, so "DEBITO DIRECTO BCO CTES" is judged by CBU, not by card number.
    ''' </summary>
    Private Sub Pintar()
        Dim Banco As String = ""
        For Each Fila As DataGridViewRow In dgvProceso.Rows
            If (cbxFormaPago.Text = "BCO CTES DA" Or cbxFormaPago.Text = "DEBITO DIRECTO BCO CTES" Or cbxFormaPago.Text = "BCO. NACION DD") And CType(Fila.DataBoundItem, libro_diario).vCbuEntidad = 0 Then
                Fila.DefaultCellStyle.BackColor = Color.Red
            ElseIf cbxFormaPago.Text = "N.B.CH." And Fila.DataBoundItem.vDocumento = 0 Then
                Fila.DefaultCellStyle.BackColor = Color.Orange
            ElseIf (CType(cbxFormaPago.SelectedItem, forma_pago).nombre.ToUpper.Contains("CREDITO") Or CType(cbxFormaPago.SelectedItem, forma_pago).nombre.ToUpper.Contains("DEBITO")) And Fila.DataBoundItem.v_PrimerPagoCtaCteComprobante = "" Then
                Fila.DefaultCellStyle.BackColor = Color.Red
            End If

            If CType(cbxFormaPago.SelectedItem, forma_pago).nombre.ToUpper = "BCO. NACION INTELIGENTE" AndAlso CType(Fila.DataBoundItem, libro_diario).Entidad.lstEntidadCuenta.Count > 0 AndAlso
                    CType(Fila.DataBoundItem, libro_diario).Entidad.lstEntidadCuenta.First.v_cbuBanco <> "011" Then
                Banco = "REE"
            Else
                Banco = "OTRO"
            End If

        Next
    End Sub

    ''' <summary>
    ''' Hides the card-number and category columns, then shows the one that fits the method and
    ''' counts the entries missing that data. For the CBU case it counts entries whose entity has no
    ''' accounts, which is a different test from the colouring in Pintar.
    ''' </summary>
    Private Sub ControlErrores()
        Dim i As Integer = 0
        colNroTarjeta.Visible = False
        colCliCat.Visible = False

        If cbxFormaPago.Text = "BCO CTES DA" Or cbxFormaPago.Text = "DEBITO DIRECTO BCO CTES" Or cbxFormaPago.Text = "BCO. NACION DD" Then
            i = Cls.lstLibroDiario.Where(Function(l) l.Entidad.lstEntidadCuenta.Count = 0).ToList.Count
            LblError2.Visible = i <> 0

            LblError2.Text = "Clientes sin CBU: " & i
        ElseIf cbxFormaPago.Text = "N.B.CH." Then
            colCliCat.Visible = True
            i = Cls.lstLibroDiario.Where(Function(l) l.vDocumento = 0).ToList.Count
            LblError2.Visible = i <> 0

            LblError2.Text = "Clientes sin Documento: " & i

        ElseIf CType(cbxFormaPago.SelectedItem, forma_pago).nombre.ToUpper.Contains("CREDITO") Or CType(cbxFormaPago.SelectedItem, forma_pago).nombre.ToUpper.Contains("DEBITO") Then
            colNroTarjeta.Visible = True
            i = Cls.lstLibroDiario.Where(Function(l) l.v_PrimerPagoCtaCteComprobante = "").ToList.Count
            LblError2.Visible = i <> 0

            LblError2.Text = "Clientes sin Nro. Tarjeta: " & i


        End If


    End Sub

    ''' <summary>
    ''' Escape behaves like the Cancel button, including its confirmation question.
    ''' </summary>
    Private Sub FrmConvenio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then btnCancelar_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Pressing Enter in the wired controls moves focus forward as Tab would, and marking the key
    ''' handled keeps the control from handling Enter itself.
    ''' </summary>
    Private Sub NavegarConEnter(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub cbxProceso_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbxFormaPago.KeyPress
        NavegarConEnter(sender, e)
    End Sub
    Private Sub btnBuscarProceso_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btnBuscarProceso.KeyPress
        NavegarConEnter(sender, e)
    End Sub
    ''' <summary>
    ''' Only warns the user; Confirm blocks weekend dates later, and only while the picker is
    ''' visible.
    ''' </summary>
    Private Sub dtpVencBanco_ValueChanged(sender As Object, e As EventArgs) Handles dtpVencBanco.ValueChanged
        Dim FechaVtoBco As Date = dtpVencBanco.Value.Date
        If FechaVtoBco.DayOfWeek = DayOfWeek.Sunday OrElse FechaVtoBco.DayOfWeek = DayOfWeek.Saturday Then
            MessageBox.Show("Seleccione un dia distinto a Sabado y Domingo", "Atencion", MessageBoxButtons.OK)
        End If
    End Sub
    Private Sub dtpGeneracion_KeyPress(sender As Object, e As KeyPressEventArgs) Handles dtpGeneracion.KeyPress
        NavegarConEnter(sender, e)
    End Sub
    Private Sub dtpVencBanco_KeyPress(sender As Object, e As KeyPressEventArgs) Handles dtpVencBanco.KeyPress
        NavegarConEnter(sender, e)
    End Sub

    ''' <summary>
    ''' Changes the due-date and lot or sequence inputs to fit the selected method. The direct-debit
    ''' account, read from a parameter with a default, uses each client's own due date. Other
    ''' CREDITO or DEBITO names hide the picker. The lot or sequence number, which several
    ''' generators receive as nudLoteSec.Value, is shown only for the two Nación methods and account
    ''' 11410033.
    ''' </summary>
    Private Sub cbxProceso_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxFormaPago.SelectedIndexChanged
        If CType(cbxFormaPago.SelectedItem, forma_pago).cuenta_id = parametro.GetValor("CUENTA_DEBITO_DIRECTO", "11410002", "Identifica la cuenta que se utiliza para registrar el debito directo") Then
            dtpVencBanco.Visible = False
            lblVtoBco.Text = "La fecha de vencimiento bancaria sera la fecha del vencimiento del cliente."
        ElseIf CType(cbxFormaPago.SelectedItem, forma_pago).nombre.ToUpper.Contains("CREDITO") Or CType(cbxFormaPago.SelectedItem, forma_pago).nombre.ToUpper.Contains("DEBITO") Then
            dtpVencBanco.Visible = False
            lblVtoBco.Text = ""
        Else
            dtpVencBanco.Visible = True
            lblVtoBco.Text = "Vencimiento Banco:"
        End If

        If cbxFormaPago.Text = "BCO. NACION INTELIGENTE" Then
            lblLoteSec.Visible = True
            nudLoteSec.Visible = True
            lblLoteSec.Text = "SEC."
        ElseIf cbxFormaPago.Text = "BCO. NACION DIRECTO" Then
            lblLoteSec.Visible = True
            nudLoteSec.Visible = True
            lblLoteSec.Text = "LOTE"
        ElseIf CType(cbxFormaPago.SelectedItem, forma_pago).cuenta_id = 11410033 Then
            lblLoteSec.Visible = True
            nudLoteSec.Visible = True
            lblLoteSec.Text = "SEC."
        Else
            lblLoteSec.Visible = False
            nudLoteSec.Visible = False
            lblLoteSec.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' With exactly one row selected, Modify Client is enabled, and the card-number item appears
    ''' only when the card column is visible and that row has no card number. With any other
    ''' selection the items stay as they were.
    ''' </summary>
    Private Sub cmsModificarCliente_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsModificarCliente.Opening
        If dgvProceso.SelectedRows.Count = 1 Then
            btnModificarCliente.Enabled = True
            If colNroTarjeta.Visible AndAlso
                    CType(dgvProceso.CurrentRow.DataBoundItem, libro_diario).v_PrimerPagoCtaCteComprobante = "" Then
                btnModificarNroTarjeta.Visible = True
            Else
                btnModificarNroTarjeta.Visible = False
            End If
        End If
    End Sub

    Private Sub btnModificarCliente_Click(sender As Object, e As EventArgs) Handles btnModificarCliente.Click
        ' The client is edited in a modal dialog, and the search then runs again so the grid,
        ' totals and error counts reflect the change.
        Dim f As New FrmAsociado(CType(dgvProceso.CurrentRow.DataBoundItem, libro_diario).Entidad.Cliente, ClsVariablesSesion.Instancia)
        f.ShowDialog()
        btnBuscarProceso_Click(Nothing, Nothing)
    End Sub

    Private Sub btnModificarNroTarjeta_Click(sender As Object, e As EventArgs) Handles btnModificarNroTarjeta.Click
        If dgvProceso.SelectedRows.Count <> 1 Then Exit Sub

        ' The entry is kept in Cls.LibroDiario so the update below works on the same object the
        ' grid shows.
        Cls.LibroDiario = CType(dgvProceso.CurrentRow.DataBoundItem, libro_diario)
        Dim f As New FrmIngresar("Modificar Nro. de Tarjeta de " & Cls.LibroDiario.vEntidadAyN, "Nuevo Nro.:", Cls.LibroDiario.v_PrimerPagoCtaCteComprobante, "S"c, 0D, True, True)
        ' FrmIngresar returns the new number in its Tag.
        If f.ShowDialog = DialogResult.OK Then
            ' Only the first payment of the entry's invoice is updated and saved through
            ' Cls.getConn, and nothing changes when its comprobante is Nothing; the grid is then
            ' refreshed from the edited object.
            If Cls.LibroDiario.Proceso.Factura.lst_Pago.Select(Function(p) p.PagoCtaCte.comprobante).First IsNot Nothing Then
                Cls.LibroDiario.Proceso.Factura.lst_Pago.First().PagoCtaCte.comprobante = CStr(f.Tag)
                Cls.LibroDiario.Proceso.Factura.lst_Pago.First.PagoCtaCte.Update(Cls.getConn, Nothing)
                bgsProceso.ResetBindings(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists the payment methods of type "CTA CTE" whose id appears in the selected point of sale's
    ''' "forma_pago" extra value; with no selection the list is cleared.
    ''' </summary>
    Private Sub cbxPtoVenta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxPtoVenta.SelectedIndexChanged
        If cbxPtoVenta.SelectedItem IsNot Nothing Then
            With cbxFormaPago
                .DisplayMember = "nombre"
                .ValueMember = "id"
                .DataSource = ClsEnumerados.Instancia.Formas_Pago.FindAll(Function(x) CType(cbxPtoVenta.SelectedItem, pto_vta).hasAdicional("forma_pago", x.id) And x.tipo = "CTA CTE")
            End With
        Else
            With cbxFormaPago
                .DisplayMember = "nombre"
                .ValueMember = "id"
                .DataSource = Nothing
            End With
        End If
    End Sub

    ''' <summary>
    ''' Exports the grid as currently shown, including the user's sort order.
    ''' </summary>
    Private Sub ExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExcelToolStripMenuItem.Click
        DataGridView2Excel(dgvProceso)
    End Sub
End Class
