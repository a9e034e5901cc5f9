''' <summary>
''' Compares a bank response file with the current-account ledger for the payment method and month
''' chosen on the form. The compare button imports the response records through ClsRendi and loads
''' the month's ledger rows through ClsConv. It then applies each confirmed response amount to
''' matching ledger rows and binds the ledger to the grid. The grid's binding-complete handler reads
''' both lists to show counts, totals and percentages, and it enables the Excel export.
''' </summary>
Public Class FrmEnvioRecepcionBco
    Dim ClsConv As New ClsConvenios
    Dim ClsRendi As New ClsRendiciones
    Dim bgsComparacion = New BindingSource
    Dim BsExcel As BindingSource
    Private Sub FrmEnvioRecepcionBco_Load(sender As Object, e As EventArgs) Handles Me.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        dgvComparacion.AutoGenerateColumns = False

        With cbxProceso
            .DisplayMember = "nombre"
            .ValueMember = "id"
            ' Only methods whose tipo is "CTA CTE" are listed, ordered by orden. The compare
            ' handler casts SelectedItem to forma_pago, so the list must hold forma_pago objects.
            .DataSource = ClsEnumerados.Instancia.Formas_Pago.Where(Function(f) f.tipo = "CTA CTE").OrderBy(Function(f) f.orden).ToList
        End With

    End Sub

    Private Sub btnBuscarProceso_Click(sender As Object, e As EventArgs) Handles btnComparar.Click
        Try
            gbxProceso.Enabled = False
            ' Clears the results of the previous run first, so a failed or empty import leaves no
            ' stale rows bound.
            VaciarRegistros()
            Call ClsRendi.ImportarArchivo(True)
            ' If the import returns no records, the ledger is not loaded and the grid stays empty.
            If ClsRendi.lstArchivoRespBco.Count > 0 Then
                ' Day 0 of the following month is the last day of the chosen month. For example,
                ' any day in March gives DateSerial(y, 4, 0), which is March 31. December gives
                ' month 13, which rolls over to December 31.
                Dim fecha As Date = DateSerial(dtpGeneracion.Value.Year, dtpGeneracion.Value.Month + 1, 0)
                ClsConv.CuentaCorriente(fecha, CStr(DirectCast(cbxProceso.SelectedItem, forma_pago).cuenta_id), True)
                ' The allocation must run before binding, because it changes the ledger rows'
                ' haber values that the grid and totals display.
                CargarComparacionArchivos()
                bgsComparacion.DataSource = New SortList(Of libro_diario)(ClsConv.lstLibroDiario)
                dgvComparacion.DataSource = bgsComparacion
                bgsComparacion.ResetBindings(False)
                ' Mono's grid raises no DataBindingComplete when the binding source is reset.
                If Type.GetType("Mono.Runtime") IsNot Nothing Then dgvProceso_DataBindingComplete(dgvComparacion, Nothing)
            End If
            gbxProceso.Enabled = True
        Catch ex As Exception
            ' On any error the grid is emptied and the message is shown, and the group box is
            ' enabled again.
            bgsComparacion.DataSource = Nothing
            dgvComparacion.DataSource = bgsComparacion
            MessageBox.Show(ex.Message)
            gbxProceso.Enabled = True
        End Try
    End Sub

    Private Sub VaciarRegistros()
        ClsConv.lstLibroDiario = Nothing
        ClsConv.lstLibroDiarioErrores = Nothing
        bgsComparacion.DataSource = ClsConv.lstLibroDiario
    End Sub

    Private Sub CargarComparacionArchivos()
        ' Only records marked Confirmado = "SI" are applied. Each record's Importe is used up in
        ' place as it is spread across the rows.
        For Each item In ClsRendi.lstArchivoRespBco.FindAll(Function(x) x.Confirmado = "SI")
            Dim lstfilt As New List(Of libro_diario)

            ' Rows match on entity. When the record carries an invoice (Factura.id > 0), the row's
            ' comprobante must also equal that invoice number.
            lstfilt = ClsConv.lstLibroDiario.FindAll(Function(x) x.entidad_id = item.Entidad.id And IIf(item.Factura.id > 0, item.Factura.nro_factura = x.comprobante, True))

            For Each fila In lstfilt
                ' Pays each matching row's outstanding debe - haber in list order until the amount
                ' runs out. For example, 150 against rows (debe 100, haber 0) and (debe 80, haber
                ' 30) settles the first row and leaves 50. That 50 fills the second row to haber
                ' 80 and leaves 0.
                If item.Importe > 0 Then
                    If fila.haber < fila.debe Then
                        If item.Importe >= fila.debe - fila.haber Then
                            item.Importe -= fila.debe - fila.haber
                            fila.haber = fila.debe
                        Else
                            fila.haber += item.Importe
                            item.Importe -= item.Importe
                        End If
                    End If
                End If
            Next
        Next
    End Sub

    Private Sub dgvProceso_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvComparacion.DataBindingComplete
        If ClsConv.lstLibroDiario Is Nothing OrElse ClsRendi.lstArchivoRespBco Is Nothing Then
            btnExcel.Enabled = False
            Exit Sub
        End If

        ' Sent figures are the ledger row count and the sum of debe. Received figures are the
        ' count of all response records, confirmed or not, and the ledger's haber total after
        ' allocation.
        Dim enviadoREG As Integer = ClsConv.lstLibroDiario.Count
        Dim recibidoREG As Integer = ClsRendi.lstArchivoRespBco.Count
        Dim sumEnviado As Decimal = ClsConv.lstLibroDiario.Sum(Function(l) l.debe)
        Dim sumRecibido As Decimal = ClsConv.lstLibroDiario.Sum(Function(l) l.haber)

        lblRegEnviados.Text = String.Format("{0}", enviadoREG)
        lblTotalEnviado.Text = String.Format("{0:c}", sumEnviado)
        lblRegRecibidos.Text = String.Format("{0}", recibidoREG)
        lblTotalRecibido.Text = String.Format("{0:c}", sumRecibido)
        ' A zero denominator shows 0% instead of dividing by zero.
        lblPorcentajeReg.Text = String.Format("{0:P2}.", If(enviadoREG = 0, 0.0, recibidoREG / enviadoREG))
        lblPorcentajeTotal.Text = String.Format("{0:P2}.", If(sumEnviado = 0, 0D, sumRecibido / sumEnviado))

        If dgvComparacion.RowCount > 0 Then
            btnExcel.Enabled = True
        Else
            btnExcel.Enabled = False
        End If
    End Sub

    Private Sub Pintar()
        For Each row As DataGridViewRow In dgvComparacion.Rows
            If (cbxProceso.Text = "BCO CTES DA" Or cbxProceso.Text = "DEBITO DIRECTO BCO CTES") And DirectCast(row.DataBoundItem, libro_diario).vCbuEntidad = 0 Then
                row.DefaultCellStyle.BackColor = Color.Red
            ElseIf cbxProceso.Text = "N.B.CH." And row.DataBoundItem.vDocumento = 0 Then
                row.DefaultCellStyle.BackColor = Color.Orange
            ElseIf (DirectCast(cbxProceso.SelectedItem, forma_pago).nombre.ToUpper.Contains("CREDITO") Or DirectCast(cbxProceso.SelectedItem, forma_pago).nombre.ToUpper.Contains("DEBITO")) And row.DataBoundItem.v_PrimerPagoCtaCteComprobante = "" Then
                row.DefaultCellStyle.BackColor = Color.Red
            End If
        Next
    End Sub

    Private Sub FrmConvenio_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub NavegarConEnter(sender As Object, e As KeyPressEventArgs)
        ' Enter is consumed and turned into a Tab, so focus moves to the next control.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub cbxProceso_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbxProceso.KeyPress
        NavegarConEnter(sender, e)
    End Sub

    Private Sub btnBuscarProceso_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btnComparar.KeyPress
        NavegarConEnter(sender, e)
    End Sub

    Private Sub dtpGeneracion_KeyPress(sender As Object, e As KeyPressEventArgs) Handles dtpGeneracion.KeyPress
        NavegarConEnter(sender, e)
    End Sub

    Private Sub dtpVencBanco_KeyPress(sender As Object, e As KeyPressEventArgs)
        NavegarConEnter(sender, e)
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        ' Export runs only when the grid has rows.
        If dgvComparacion.RowCount > 0 Then
            Call FuncUtiles.DataGridView2Excel(dgvComparacion)
        End If
    End Sub
End Class
