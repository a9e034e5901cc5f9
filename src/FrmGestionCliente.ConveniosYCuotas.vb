' Adds the sales-document actions to the customer management form: editing installments and
' agreements, changing an invoice's salesperson, moving current-account due dates to a later
' month, exporting receipts and invoices to Excel, and opening the accounting-entry report with
' F12. It also holds helpers that collect a declared value, observation text and a delivery-note
' number through input dialogs, returning False on cancel so a caller can stop. Writes run inside
' a transaction on a ClsFacturaVta object: every step is committed together, or the transaction is
' rolled back and the error message shown. After a successful save, BuscarVentas reloads the sales
' grid. Several actions first check a permission, and some fall back to an authorization dialog.
Imports MySql.Data.MySqlClient
Imports modReportes
Imports modVentas
Imports modStock
Imports modEntities
Imports modTesoreria
Imports modWebServices
Imports modPermisos

Partial Public Class FrmGestionCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills valorDeclarado from either the invoice or, when preFac is given, the pre-invoice. The
    ''' Yes/No prompt defaults to No. Answering No takes the document total. Answering Yes opens a
    ''' decimal input prefilled with the stored "valor_declarado_remito" extra value. Returns False
    ''' only when that input is cancelled, leaving valorDeclarado unchanged.
    ''' </summary>
    Private Function ValorDeclaradoRemFact(ByRef valorDeclarado As Decimal, factura As factura, Optional preFac As prefactura = Nothing) As Boolean
        If preFac Is Nothing Then
            If MessageBox.Show("¿Desea cambiar el valor Declarado?", "Atención!", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Dim valor As decimal
                ' An empty or zero stored value falls back to the invoice total. For example, a
                ' stored "0" with a total of 1500 prefills 1500, while a stored "1200" prefills
                ' 1200.
                If factura.getAdicional("valor_declarado_remito") = "" Then
                    valor = factura.v_TotalFactura
                Else
                    If CDbl(factura.getAdicional("valor_declarado_remito")) = 0 Then
                        valor = factura.v_TotalFactura
                    Else
                        valor = CDec(factura.getAdicional("valor_declarado_remito"))
                    End If
                End If
                ' The entered number comes back in the dialog's Tag, which is then assigned to the
                ' ByRef argument.
                Dim frmvalor As New modFunciones.FrmIngresar("Declare el Valor de los Productos", "Valor", valor, "D"c, 0D, True, True)
                modEstilos.ClsEstilo.AplicarEstilo(frmvalor, ClsVariablesSesion.Instancia)
                If frmvalor.ShowDialog() = DialogResult.OK Then
                    valorDeclarado = frmvalor.Tag
                Else
                    Return False
                End If
            Else
                valorDeclarado = factura.v_TotalFactura
            End If
        Else
            If MessageBox.Show("¿Desea cambiar el valor Declarado?", "Atención!", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Dim valor As decimal
                ' Same fallback as the invoice branch, but it uses the pre-invoice's v_Total
                ' instead of v_TotalFactura.
                If preFac.getAdicional("valor_declarado_remito") = "" Then
                    valor = preFac.v_Total
                Else
                    If CDbl(preFac.getAdicional("valor_declarado_remito")) = 0 Then
                        valor = preFac.v_Total
                    Else
                        valor = CDec(preFac.getAdicional("valor_declarado_remito"))
                    End If
                End If
                Dim frmvalor As New modFunciones.FrmIngresar("Declare el Valor de los Productos", "Valor", valor, "D"c, 0D, True, True)
                modEstilos.ClsEstilo.AplicarEstilo(frmvalor, ClsVariablesSesion.Instancia)
                If frmvalor.ShowDialog() = DialogResult.OK Then
                    valorDeclarado = frmvalor.Tag
                Else
                    Return False
                End If
            Else
                valorDeclarado = preFac.v_Total
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Builds the observation text from the invoice's CUIT/DNI and its entity's name, address,
    ''' province, locality, phone and tax condition. The tax condition and the sale terms share the
    ''' last line, separated only by a space.
    ''' </summary>
    Private Function ObservacionRemFact(Fac As factura) As String
        Dim obs As String = String.Format("CUIT:{0} / Cliente: {1}{2}", Fac.v_cuitOdni, Fac.Entidad.ApeyNom, Environment.NewLine)
        obs += String.Format("Domicilio: {0} / {1} / {2}{3}", Fac.Entidad.domicilio, Fac.Entidad.Localidad.Provincia.nombre, Fac.Entidad.Localidad.nombre, Environment.NewLine)
        obs += String.Format("Teléfono: {0}{1}", Fac.Entidad.v_telefonosLinea, Environment.NewLine)
        obs += String.Format("Condición Cliente: {0} ", Fac.Entidad.iva)
        obs += String.Format("Condiciones de Venta: {0}", Fac.vDetalleFormaPago)
        Return obs
    End Function
    ''' <summary>
    ''' Pre-invoice version of the observation text. It takes the CUIT from the entity rather than
    ''' the document and omits the sale terms.
    ''' </summary>
    Private Function ObservacionRemPrefFact(Fac As prefactura) As String
        Dim obs As String = String.Format("CUIT:{0} / Cliente: {1}{2}", Fac.Entidad.cuitOdni, Fac.Entidad.ApeyNom, Environment.NewLine)
        obs += String.Format("Domicilio: {0} / {1} / {2}{3}", Fac.Entidad.domicilio, Fac.Entidad.Localidad.Provincia.nombre, Fac.Entidad.Localidad.nombre, Environment.NewLine)
        obs += String.Format("Teléfono: {0}{1}", Fac.Entidad.v_telefonosLinea, Environment.NewLine)
        obs += String.Format("Condición Cliente: {0} ", Fac.Entidad.iva)
        Return obs
    End Function
    ''' <summary>
    ''' Asks for a delivery-note number only when the note exists and has a positive id. Otherwise
    ''' it returns True without touching numeroRemito. Cancelling the input returns False.
    ''' </summary>
    Private Function NroRemFactura(Remito As remito, ByRef numeroRemito As String) As Boolean
        If Remito IsNot Nothing Then
            If Remito.id > 0 Then
                Dim nro As Integer
                ' The prefill comes from a conciliated point of sale of the session's branch that
                ' carries the extra value REMITO=1. If none matches, ptovta is 0 and the input
                ' starts at 0.
                Dim ptoVtaRemito = ClsEnumerados.Instancia.lstPtoVta.Find(Function(x) x.conciliado And x.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id And x.hasAdicional("REMITO", "1"))
                Dim ptovta = If(ptoVtaRemito IsNot Nothing, ptoVtaRemito.id, 0)
                If ptovta > 0 Then
                    ' The last number for that point of sale is left-padded to 8 characters and
                    ' stored in an Integer, so leading zeros are lost in the prefill.
                    nro = modFunciones.FuncUtiles.CerosAIzq(Remito.ReturnLastNro(ptovta, False), 8, "0", True)
                End If
                Dim frmnume As New modFunciones.FrmIngresar("Informe el Numero del Remito", "Numero", nro, "I"c, 0D, False, True)
                modEstilos.ClsEstilo.AplicarEstilo(frmnume, ClsVariablesSesion.Instancia)
                If frmnume.ShowDialog() = DialogResult.OK Then
                    ' The typed number is padded back to 8 characters. For example, 123 becomes
                    ' "00000123".
                    numeroRemito = modFunciones.FuncUtiles.CerosAIzq(frmnume.Tag, 8, "0", True)
                Else
                    Return False
                End If
            End If
        End If
        Return True
    End Function
#Region "EventosForm"
    	Private Sub btnModificarConvenioPorLote_Click(sender As Object, e As EventArgs) Handles btnModificarConvenioPorLote.Click
        		' Any exception from the batch update is shown as a plain message, so the form
        		' stays open.
        		If MessageBox.Show("¿Está seguro de que desea actaulizar los convenios?", "Atención!", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            			Try
                			Cls.ModificarConveniosPorLote()
                			MessageBox.Show("Facturas modificadas al convenio correspondiente", "Modificado", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            			Catch ex As Exception
                			MessageBox.Show(ex.Message)
            			End Try
        		End If
    	End Sub
    Private Sub FrmGestionCliente_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Ventas is selected only if the tab survived, since tab pages may have been removed,
        ' before SeleccionarPestania runs.
        If tabGestion.TabPages.Contains(tbpVentas) Then tabGestion.SelectedTab = tbpVentas
        SeleccionarPestania()
    End Sub
    Private Sub btnModificarCuotas_Click(sender As Object, e As EventArgs)
    End Sub
    ''' <summary>
    ''' One handler serves both buttons. The dialog receives conc = False when the "prueba" button
    ''' raised the event and True otherwise.
    ''' </summary>
    Private Sub btnModificarCuotasConciliadas_Click(sender As Object, e As EventArgs) Handles btnModificarCuotasConciliadas.Click, btnModificarCuotasPrueba.Click
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR CUOTAS CLIENTE", True, "", "Creado dinamicamente, agregar descripcion") Then
            Dim conc = IIf(sender.name = btnModificarCuotasPrueba.Name, False, True)
            Dim dlg = New modTesoreria.DlgCuotasCliModificar(ClsVariablesSesion.Instancia, Cls.Cliente, conc, True)
            With dlg
                .MdiParent = Nothing
                If .ShowDialog() = DialogResult.OK Then
                    ' After an accepted edit, the sales list and balance are reloaded. The
                    ' selection-changed handler is then called directly so the detail grids follow
                    ' the reloaded rows.
                    BuscarVentas()
                    RefrescarSaldo()
                    dgvFacturas_SelectionChanged(Nothing, Nothing)
                End If
            End With
        End If
    End Sub
    Private Sub btnImprimirFE_Click(sender As Object, e As EventArgs)
    End Sub
    Private Sub cmsFacturaLineas_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsFacturaLineas.Opening
        ' With no current line, the context menu is cancelled, because the enable rule below reads
        ' the bound item of that row.
        If dgvFacturaLineas.CurrentRow Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If
        ' Viewing the grouping is allowed only for lines tied to a stock product, and not on
        ' credit notes.
        btnFLVerAgrupacion.Enabled = dgvFacturaLineas.CurrentRow.DataBoundItem.producto_stk_id > 0 AndAlso ClsFacVta.Factura.tipo <> "NOTA DE CREDITO"
    End Sub
    Private Sub cmsPrefacturaLinea_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsPrefacturaLinea.Opening
        If dgvPrefacturaLineas.CurrentRow Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If
        btnFLVerAgrupacion.Enabled = dgvPrefacturaLineas.CurrentRow.DataBoundItem.producto_stk_id > 0
    End Sub
    Private Sub dgvFacturas_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvFacturas.KeyDown, dgvRecibos.KeyDown
        Select Case e.KeyCode
            ' F12 opens the accounting-entry report for whichever grid has focus, behind the
            ' "REPORTE ASIENTO CONTABLE" permission.
            Case Keys.F12
                If usuario_autorizado.EstaAutorizado("REPORTE ASIENTO CONTABLE", "Habilita a ver el asiento contable de una operación.", 0) Then
                    If sender Is dgvFacturas Then
                        If dgvFacturas.CurrentRow IsNot Nothing Then
                            ClsReportes.reporteOperacionInterna(ClsFacVta.Factura, ClsVariablesSesion.Instancia)
                        End If
                    ElseIf sender Is dgvRecibos Then
                        ' For receipts, a loaded receipt with id 0 is skipped, so no report opens
                        ' for it.
                        If dgvRecibos.CurrentRow IsNot Nothing AndAlso Cls.Recibo.id <> 0 Then
                            ClsReportes.reporteOperacionInterna(Cls.Recibo, ClsVariablesSesion.Instancia)
                        End If
                    End If
                End If
        End Select
    End Sub
    Private Sub ModificarVendedorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificarVendedorToolStripMenuItem.Click
        ' The authorization dialog is created up front but shown only when the direct permission
        ' check fails, because OrElse short-circuits.
        Dim frmPermiso = New modPermisos.FrmAutorizar(ClsVariablesSesion.Instancia, "MODIFICAR_VENDEDOR_FACTURA_VENTA", "")
        If (usuario_autorizado.EstaAutorizado("MODIFICAR_VENDEDOR_FACTURA_VENTA", "Permite modificar vendedor a una factura venta registrada", 0)) OrElse frmPermiso.ShowDialog = DialogResult.OK Then
            Dim vendedor As usuario

            ''================= LISTA DE USUARIOS VENDEDOR
            Dim lst = ClsEnumerados.Instancia.lst_UsuariosSucursalActivos.OrderBy(Function(x) x.AyN).ToList()

            ' Candidates are the branch's active users, ordered by name, who have a role with
            ' PERMISOS=VENDEDOR.
            Dim lst_User = lst.Where(Function(x) x.lst_UsuarioRol.Find(Function(r) r.Rol.hasAdicional("PERMISOS", "VENDEDOR")) IsNot Nothing).ToList()
            vendedor = modEntities.ClsEnumerados.Instancia.lst_UsuariosSucursalActivos.Find(Function(x) x.id = ClsFacVta.Factura.usuario_id)
            ' The current salesperson is added even without that role, so the combo can still
            ' preselect the invoice's existing value.
            If vendedor IsNot Nothing AndAlso lst_User.Exists(Function(x) x.id = vendedor.id) = False Then lst_User.Add(vendedor)
            Dim frm = ClsPermisos.loadForm(New modFunciones.FrmIngresar("Indique el vendedor de la factura:", "Vendedor", lst_User, "id", "AyN", ClsFacVta.Factura.usuario_id), True)
            modEstilos.ClsEstilo.AplicarEstilo(frm, ClsVariablesSesion.Instancia)
            If frm.ShowDialog() = DialogResult.OK Then
                With ClsFacVta.Factura
                    ''PRIMERO MODIFICAR USUARIO VENDEDOR DE LA FACTURA 
                    .Usuario = frm.Tag
                    ' The header and the related movements are saved in one transaction, so a
                    ' failure in either leaves both unchanged.
                    .usuario_id = .Usuario.id
                    Dim seGuardoOK As Boolean = False
                    ClsFacVta.IniciarTrn()
                    Try
                        ClsFacVta.PersistirEncabFactura()
                        ClsFacVta.ActualizarMovimientosFactura()
                        ClsFacVta.gettrn.Commit()
                        seGuardoOK = True
                    Catch ex As Exception
                        ClsFacVta.gettrn.Rollback()
                        MessageBox.Show("Ha ocurrido un error. " & Chr(13) & Chr(10) & ex.Message)
                    End Try
                    If seGuardoOK Then
                        MessageBox.Show("Los datos se han guardado correctamente", "Éxito")
                        BuscarVentas()

                    End If
                End With
            End If
        End If

    End Sub
    Private Sub btnExportarExcelRecibos_Click(sender As Object, e As EventArgs) Handles btnExportarExcelRecibos.Click
        Dim frmPermiso = New modPermisos.FrmAutorizar(ClsVariablesSesion.Instancia, "EXPORTAR_EXCEL_RECIBOS", "")
        If (usuario_autorizado.EstaAutorizado("EXPORTAR_EXCEL_RECIBOS", "Permite exportar a Excel  los recibos con su forma de pagos registrados", 0)) OrElse frmPermiso.ShowDialog = DialogResult.OK Then
            If dgvRecibos.SelectedRows.Count > 0 Then
                ' Export requires at least one selected row, but every row in the grid is
                ' exported, not only the selected ones.
                Dim dgv As New DataGridView

                ' Source columns 0, 1 and 3 are copied, skipping column 2, so source column 3
                ' becomes target column 2.
                For c As Integer = 0 To 3
                    If c <> 2 Then dgv.Columns.Add(dgvRecibos.Columns(c).Clone())
                Next
                Dim dgvColFP = New DataGridViewTextBoxColumn
                dgvColFP.DataPropertyName = "FormaPagos"
                dgvColFP.HeaderText = "Forma de Pagos"
                dgvColFP.Name = "FormaPagos"
                dgv.Columns.Add(dgvColFP)
                Dim total As Double = 0
                For Each row As DataGridViewRow In dgvRecibos.Rows
                    Dim newRow As Integer = dgv.Rows.Add()
                    dgv.Rows(newRow).Cells(0).Value = row.Cells(0).Value
                    dgv.Rows(newRow).Cells(1).Value = row.Cells(1).Value
                    dgv.Rows(newRow).Cells(2).Value = row.Cells(3).Value
                    Dim formapago = ""
                    ' The receipt's payment forms are joined with commas into the extra
                    ' "FormaPagos" column.
                    formapago = String.Join(",", CType(row.DataBoundItem, recibo).lst_Pago.Select(Function(x) x.vFormaPago))
                    dgv.Rows(newRow).Cells(3).Value = formapago
                    ' The general total adds up source column 3 through its text form. For
                    ' example, rows of 100 and 50.5 give 150.5.
                    total = total + Convert.ToDouble(row.Cells(3).Value.ToString)
                Next
                modFunciones.FuncUtiles.DataGridView2Excel(dgv, "Recibos de " & Cls.Cliente.AyN, Cls.Cliente.AyN & "         DNI: " & Cls.Cliente.cuitOdni, "     TOTAL GENERAL DE RECIBOS:  " & total.ToString())
            Else
                MessageBox.Show("No hay recibos cargados")
            End If
        End If
    End Sub
    Private Sub btnExportarExcelFacturas_Click(sender As Object, e As EventArgs) Handles btnExportarExcelFacturas.Click
        Dim frmPermiso = New modPermisos.FrmAutorizar(ClsVariablesSesion.Instancia, "EXPORTAR_EXCEL_FACTURA_VENTA", "")
        If (usuario_autorizado.EstaAutorizado("EXPORTAR_EXCEL_FACTURA_VENTA", "Permite exportar a Excel las facturas de ventas registradas", 0)) OrElse frmPermiso.ShowDialog = DialogResult.OK Then
            If dgvFacturas.SelectedRows.Count > 0 Then
                Dim dgv As New DataGridView
                ' The first nine invoice columns are copied as they are, and the total is read
                ' from the column named "totalDataGridView".
                For c As Integer = 0 To 8
                    dgv.Columns.Add(dgvFacturas.Columns(c).Clone())
                Next
                Dim total As Double = 0
                For Each row As DataGridViewRow In dgvFacturas.Rows
                    Dim newRow As Integer = dgv.Rows.Add()
                    For c As Integer = 0 To 8
                        dgv.Rows(newRow).Cells(c).Value = row.Cells(c).Value
                    Next
                    total = total + Convert.ToDouble(row.Cells("totalDataGridView").Value.ToString)
                Next
                modFunciones.FuncUtiles.DataGridView2Excel(dgv, "Facturas de " & Cls.Cliente.AyN, (Cls.Cliente.AyN & "             DNI: " & Cls.Cliente.cuitOdni).ToString, "     TOTAL GENERAL DE FACTURAS:  " & total.ToString())
            Else
                MessageBox.Show("No hay facturas cargadas")
            End If
        End If
    End Sub

#End Region

    Private Sub MostrarLosMesesSiguientesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MostrarLosMesesSiguientesToolStripMenuItem.Click
        ''ESTE METODO SIRVE PARA MOSTRAR 6 MESES HACIAS ADELANTE DEBIDO A QUE EN ALGUN MMOMENTO UN CLIENTE ME PIDIO
        ''QUE NECESITA CAMBIAR LAS CUOTAS DE UNA FACTURA DE DETERMINADO MES PARA EL MES POSTERIOR.
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR CUOTAS CLIENTE", True, "", "Creado dinamicamente, agregar descripcion") Then
            ' Allowed only while the whole invoice is still owed, that is, when its total equals
            ' its outstanding debt.
            If ClsFacVta.Factura.v_TotalFactura = ClsFacVta.Factura.v_DeudaTotal Then
                If dgvFacturaLineas.CurrentRow IsNot Nothing Then
                    ' A separate ClsFacturaVta is loaded with the row under dgvFacturas, so the
                    ' transaction here does not use ClsFacVta's.
                    Dim ClsFacturaVta = New ClsFacturaVta
                    Dim factura As modEntities.factura
                    ClsFacturaVta.Factura = dgvFacturas.CurrentRow.DataBoundItem
                    Dim mes_anio, mes As String
                    ' The list spans the invoice's month plus the five months after it.
                    Dim lst_items = ArmarListaMeses(ClsFacVta.Factura.fecha, ClsFacVta.Factura.fecha.AddMonths(5))
                    Dim frmFechaVto As modFunciones.FrmIngresar
                    frmFechaVto = New modFunciones.FrmIngresar(" ", "Fecha Vto ", lst_items, "", "", "")
                    If frmFechaVto.ShowDialog() = DialogResult.OK Then
                        Dim fechaAct As Date
                        Dim fechaUltDiaMes As Date
                        Dim strFechaAct As String
                        Dim tipo As Boolean = True
                        ' The chosen item is split on spaces. The first token, the month name,
                        ' goes into mes_anio, and the later token, the year, goes into mes.
                        Dim part() As String = frmFechaVto.Tag.ToString.Split(" ")
                        For Each s As String In part
                            If tipo Then
                                mes_anio = s
                                tipo = False
                            Else
                                mes = s
                            End If
                        Next
                        strFechaAct = "1"
                        ' "1", the month name and the year are joined and parsed with the current
                        ' culture to get the first day of the chosen month.
                        fechaAct = Date.Parse(strFechaAct + mes_anio + mes)
                        ' Day 0 of the next month is the last day of the chosen month. Month 2
                        ' gives the end of February, and month 12 rolls over into December 31 of
                        ' the same year.
                        fechaUltDiaMes = DateSerial(fechaAct.Year, fechaAct.Month + 1, 0)
                        factura = ClsFacturaVta.Factura
                        Dim seGuardoOK As Boolean = False
                        ClsFacturaVta.IniciarTrn()
                        Try
                            ' Only current-account payments get the new due date, each updated on
                            ' the shared connection and transaction, and then the accounting entry
                            ' is rebuilt before the commit.
                            For Each cc In ClsFacturaVta.Factura.lst_Pago.Where(Function(x) x.Forma_pago.tipo = "CTA CTE")
                                cc.PagoCtaCte.vencimiento = fechaUltDiaMes
                                cc.PagoCtaCte.Update(ClsFacturaVta.getConn, ClsFacturaVta.gettrn)
                            Next
                            ClsFacturaVta.ReAsiento()
                            ClsFacturaVta.gettrn.Commit()
                            seGuardoOK = True
                        Catch ex As Exception
                            ClsFacturaVta.gettrn.Rollback()
                            MessageBox.Show("Ha ocurrido un error. " & Chr(13) & Chr(10) & ex.Message)
                        End Try
                        If seGuardoOK Then
                            MessageBox.Show("Los datos se han guardado correctamente", "Éxito")
                            BuscarVentas()
                        End If
                    End If
                End If
            Else
                MessageBox.Show("No se puede realizar la operación, la factura ya tiene al menos un pago", "Aclaración")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns one uppercase "MONTHNAME YEAR" entry, in the current culture, for every month from
    ''' desde to hasta inclusive. DateDiff counts calendar-month boundaries, so a five-month span
    ''' yields six entries.
    ''' </summary>
    Public Shared Function ArmarListaMeses(ByVal desde As Date, ByVal hasta As Date) As List(Of String)
        Dim mesString As List(Of String) = New List(Of String)
        Dim diffFechasMes As Integer
        Dim mes_anio As String
        Dim mesiAnio As System.Globalization.DateTimeFormatInfo = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat
        diffFechasMes = DateDiff(DateInterval.Month, desde, hasta)
        For i As Integer = 0 To diffFechasMes
            mes_anio = (mesiAnio.GetMonthName(desde.AddMonths(i).Month.ToString).ToUpper) + " " + (desde.AddMonths(i).Year.ToString)
            mesString.Add(mes_anio)
        Next
        Return mesString
    End Function

End Class
