' Gives the client management form its actions for changing and printing sales documents:
' reassigning an invoice's payment agreement, date, type or payments, deleting receipts, issuing
' concept debit/credit notes, and printing invoices, chequebooks and delivery notes. Most edits
' copy the invoice bound to the selected dgvFacturas row into a ClsFacturaVta (or the shared Cls),
' check a named permission, and persist inside a transaction that is committed on success and
' rolled back on any exception. Grids are then reloaded through BuscarVentas, BuscarRecibos or
' RefrescarSaldo. Delivery-note printing keeps the last description, quantity, transport and
' declared value in the invoice's adicional fields, so a reprint can reuse them.
Imports modEntities
Imports modEntidad
Imports modFunciones
Imports modTesoreria
Imports MySql.Data.MySqlClient
Imports Telerik.Reporting.Processing
Imports modReportes
Imports modVentas
Imports modPermisos
Imports modEstilos
Partial Public Class FrmGestionCliente
    Inherits System.Windows.Forms.Form

#Region "Métodos"

#Region "Cargas Entidades"

    ''' <summary>
    ''' Has no Handles clause, so it is wired up at runtime; the sender's Tag must hold the
    ''' forma_pago chosen by the user, and it is used both in the confirmation text and as the new
    ''' agreement.
    ''' </summary>
    Private Sub ModificarConvenio(sender As Object, e As EventArgs)

        ' Stores the selection in the shared Cls.Factura, which ActualizarFacturaFormaPago then
        ' updates; btnModificarTipoFactura_Click also reads Cls.Factura to get the client's IVA
        ' condition.
        Cls.Factura = CType(dgvFacturas.CurrentRow.DataBoundItem, factura)

        If MessageBox.Show("Esta seguro que desea cambiar el convenio de la Factura Nro.: " & Cls.Factura.nro_factura & " al nuevo convenio " & CType([sender].tag, forma_pago).nombre & " ?", "Confirmar Modificación de Convenio", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
            ' The transaction has to be open before the update so that gettrn returns the
            ' transaction that is committed or rolled back below.
            Cls.IniciarTrn()
            Try
                Cls.ActualizarFacturaFormaPago([sender].tag)
                Cls.gettrn.Commit()
                BuscarVentas()
            Catch ex As Exception
                Cls.gettrn.Rollback()
                MessageBox.Show("Ocurrio un erro al intentar cambiar el convenio" & vbNewLine & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens the combo detail window only for lines whose combo column is checked; DataBoundItem is
    ''' late-bound, so the row's object must expose Producto.Combo.
    ''' </summary>
    Private Sub dgvFacturaLineas_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvFacturaLineas.CellDoubleClick
        If dgvFacturaLineas.CurrentRow IsNot Nothing Then
            ' The cell value is used as a Boolean, so only a true value opens the window.
            If dgvFacturaLineas.CurrentRow.Cells(colEsComboFacturaLinea.Index).Value Then

                Dim frm As New AboutCombo(ClsVariablesSesion.Instancia, dgvFacturaLineas.CurrentRow.DataBoundItem.Producto.Combo)
                ' Show keeps the detail window modeless, so the user can keep working in this
                ' form.
                frm.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changes an invoice's date after the MODIFICAR FECHA FACTURA VENTA permission check, using a
    ''' date dialog that starts at the current date.
    ''' </summary>
    Private Sub ModificarFechaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificarFechaToolStripMenuItem.Click
        If dgvFacturaLineas.CurrentRow IsNot Nothing Then
            Dim clsFacturaVta As New ClsFacturaVta
            Dim frm As DlgSeleccionarFecha

            ' The invoice is taken from the selected dgvFacturas row and edited in place through a
            ' new ClsFacturaVta, not through the shared Cls.
            clsFacturaVta.Factura = dgvFacturas.CurrentRow.DataBoundItem

            If modPermisos.ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR FECHA FACTURA VENTA", True, "", "Creado dinamicamente, agregar descripcion") Then

                frm = New DlgSeleccionarFecha(clsFacturaVta.Factura.fecha)
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then

                    With clsFacturaVta.Factura
                        Dim ok As Boolean = False
                        ' The dialog returns the chosen date in its Tag.
                        .fecha = frm.Tag
                        ' The due date is reset to match the new issue date, so the invoice ends
                        ' up due on the day it is dated.
                        .vencimiento = .fecha

                        ' Inside one transaction, the process timestamp is moved to the new date,
                        ' then the header is saved, then ReAsiento runs; a failure in any step
                        ' rolls all of them back.
                        clsFacturaVta.IniciarTrn()
                        Try
                            clsFacturaVta.Factura.Proceso.fechahora = .fecha
                            clsFacturaVta.Factura.Proceso.UpdateConFecha(clsFacturaVta.getConn, clsFacturaVta.gettrn)
                            clsFacturaVta.PersistirEncabFactura()
                            clsFacturaVta.ReAsiento()
                            clsFacturaVta.gettrn.Commit()
                            ok = True
                        Catch ex As Exception
                            clsFacturaVta.gettrn.Rollback()
                            MessageBox.Show("Ha ocurrido un error. " & vbCrLf & ex.Message)
                        End Try
                        ' The ok flag keeps the success message and the reload outside the Try, so
                        ' they run only after Commit has succeeded.
                        If ok Then
                            MessageBox.Show("Los datos se han guardado correctamente", "Éxito")
                            BuscarVentas()
                        End If

                    End With

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Lets an authorized user replace the invoice's single-letter type with one picked from a list
    ''' of types valid for this company and client.
    ''' </summary>
    Private Sub btnModificarTipoFactura_Click(sender As Object, e As EventArgs) Handles btnModificarTipoFactura.Click

        If dgvFacturaLineas.CurrentRow IsNot Nothing Then
            Dim clsFacturaVta As New ClsFacturaVta
            Dim frm As FrmIngresar

            clsFacturaVta.Factura = dgvFacturas.CurrentRow.DataBoundItem

            If modPermisos.ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR TIPO FACTURA VENTA", True, "", "Creado dinamicamente, agregar descripcion") Then
                ' The choices come from factura.getTipoDeFactura, using the company's
                ' condicion_iva and the IVA of Cls.Factura's client, so Cls.Factura must already
                ' hold an invoice.
                frm = New FrmIngresar("Ingrese el Nuevo Tipo de Factura:",
                                          "TIPO",
                                          factura.getTipoDeFactura(ClsVariablesSesion.Instancia.Sucursal.Empresa.condicion_iva, Cls.Factura.Cliente.iva, False, False, True, True).ToList,
                                          "",
                                          "",
                                          "",
                                          "Tipo Factura")
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim resp As String = frm.Tag

                    ' Only a one-character answer is applied; any other length leaves the invoice
                    ' untouched and skips the reload.
                    If resp.Length = 1 Then
                        clsFacturaVta.Factura.tipo = resp
                        ' ActualizarFactura is called without opening a transaction here.
                        clsFacturaVta.ActualizarFactura()
                        BuscarVentas()
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as the invoice-line handler, for pre-invoice lines marked as combos.
    ''' </summary>
    Private Sub dgvPrefacturaLineas_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPrefacturaLineas.CellDoubleClick
        If dgvPrefacturaLineas.CurrentRow IsNot Nothing Then

            If dgvPrefacturaLineas.CurrentRow.Cells(colEsComboPreFactura.Index).Value Then
                Dim frm As New AboutCombo(ClsVariablesSesion.Instancia, dgvPrefacturaLineas.CurrentRow.DataBoundItem.Producto.Combo)
                frm.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reopens an invoice's payments for editing once the pre-checks, a confirmation and an
    ''' authorization have all passed, then reloads the sales grid.
    ''' </summary>
    Private Sub btnModificarFormaPago_Click(sender As Object, e As EventArgs) Handles btnModificarFormaPago.Click
        Dim paraModificarPagos As Boolean = False

        Dim clsFacVta As New ClsFacturaVta
        clsFacVta.Factura = dgvFacturas.CurrentRow.DataBoundItem

        ' SePuedenModificarPagos reports refusal by throwing; the exception message is shown, and
        ' paraModificarPagos stays False so nothing else runs.
        Try
            ' Verificamos si tiene pagos asociados
            clsFacVta.SePuedenModificarPagos(clsFacVta.Factura)
            paraModificarPagos = True
        Catch ex As Exception
            MessageBox.Show("No se pueden modificar los pagos de la factura. " & vbNewLine & ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        If paraModificarPagos Then
            Dim msg As String = "¿Está seguro de que desea modificar los pagos de la factura? Esta acción no puede deshacerse y afectará a la caja."
            ' The warning gains an extra line when TieneConciliacionIva finds IVA imputations,
            ' because modifying the payments will remove them.
            If clsFacVta.TieneConciliacionIva(clsFacVta.Factura) Then msg &= vbNewLine & "Existen imputaciones de IVA que serán eliminadas."

            ' Button2 makes No the default answer for this irreversible change.
            If MessageBox.Show(msg, "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then

                Dim frm As New FrmAutorizar(ClsVariablesSesion.Instancia, "MODIFICAR PAGOS FACTURA VENTA", "")

                ' OrElse short-circuits, so the authorization dialog appears only when
                ' usuario_autorizado does not already grant MODIFICAR PAGOS FACTURA VENTA.
                If usuario_autorizado.EstaAutorizado("MODIFICAR PAGOS FACTURA VENTA", "Permite modificar los pagos de una factura de venta.", 0) OrElse frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                    With clsFacVta.Factura

                        ' Reloads the invoice from the database on the session connection, so the
                        ' editor opens with current data rather than the grid's copy.
                        .FillByfactura(clsFacVta.Factura.id, ClsVariablesSesion.Instancia.getConn)

                        ' Sales and returns open in FrmFacturaCliente; every other tipo_factura,
                        ' such as a note, opens in FrmNotaCD.
                        If .tipo_factura = "VENTA" OrElse .vEsDevolucion Then
                            Dim frmF As New FrmFacturaCliente(clsFacVta.Factura)
                            frmF.ShowDialog()
                        Else
                            Dim frmF As New FrmNotaCD(clsFacVta.Factura)
                            frmF.ShowDialog()
                        End If

                        ' The refresh runs whatever the editor's dialog result was.
                        btnBuscarCompra_Click(Nothing, Nothing)
                    End With

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Deletes the receipt selected in dgvRecibos after the ELIMINAR_RECIBO permission check and a
    ''' confirmation that defaults to No.
    ''' </summary>
    Private Sub btnEliminarRecibo_Click(sender As Object, e As EventArgs) Handles btnEliminarRecibo.Click
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "ELIMINAR_RECIBO", False, "", "Creado dinamicamente, agregar descripcion") Then
            If MessageBox.Show("¿Está seguro de que desea eliminar el recibo?", "Atención!", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                Dim clsCobranza As New ClsCobranzas(ClsVariablesSesion.Instancia)

                clsCobranza.Recibo = dgvRecibos.CurrentRow.DataBoundItem

                Dim ok As Boolean = False

                ' EliminarRecibo runs inside the ClsCobranzas transaction; on error it is rolled
                ' back and only the exception text is shown.
                clsCobranza.IniciarTrn()
                Try
                    clsCobranza.EliminarRecibo()
                    clsCobranza.gettrn.Commit()
                    ok = True
                Catch ex As Exception
                    clsCobranza.gettrn.Rollback()
                    MessageBox.Show(ex.Message)
                End Try

                ' The receipt grid is reloaded only after a successful commit.
                If ok Then
                    MessageBox.Show("Se ha eliminado el recibo.")
                    BuscarRecibos()
                End If

            End If
        Else
            MessageBox.Show("Ud. No esta autorizado para la operacion que desea realizar", "Cancelado", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Opens the concept debit note form for the current client and reloads sales and balance only
    ''' if that form closes with OK.
    ''' </summary>
    Private Sub NotaDebitoConcepto(sender As Object, e As EventArgs) Handles btnNotaDebitoConcepto.Click, btnNotaDebitoConceptoPrueba.Click
        Dim frm As New Form
        ' The cast means the sender must be a ToolStripMenuItem; any other control raises
        ' InvalidCastException.
        Dim b = CType(sender, System.Windows.Forms.ToolStripMenuItem).Name.ToLower
        ' The third argument is False only when the sender's name contains "prueba":
        ' btnNotaDebitoConceptoPrueba, lower-cased, matches and passes False, while
        ' btnNotaDebitoConcepto passes True.
        frm = ClsPermisos.loadForm(New FrmNotaCDBelvitix("DEBITO", Cls.Cliente.Entidad, IIf(sender.name.tolower.contains("prueba"), False, True), Nothing), True)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            BuscarVentas()
            RefrescarSaldo()

        End If
    End Sub

    ''' <summary>
    ''' Credit counterpart of NotaDebitoConcepto, with the same naming rule for the Prueba button.
    ''' </summary>
    Private Sub NotaCreditoConcepto(sender As Object, e As EventArgs) Handles btnNotaCreditoConcepto.Click, btnNotaCreditoConceptoPrueba.Click
        Dim frm As New Form
        Dim b = CType(sender, System.Windows.Forms.ToolStripMenuItem).Name.ToLower
        frm = ClsPermisos.loadForm(New FrmNotaCDBelvitix("CREDITO", Cls.Cliente.Entidad, IIf(sender.name.tolower.contains("prueba"), False, True), Nothing), True)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            BuscarVentas()
            RefrescarSaldo()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves five print buttons and chooses the report by comparing the sender's Name
    ''' with each button's Name.
    ''' </summary>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimirFactura.Click, btnImprimirRemito.Click, btnImprimirChequera.Click, btnImprimirRemitoSinValor.Click, btnImprimirRemitoFactura.Click
        If dgvFacturas.CurrentRow.DataBoundItem IsNot Nothing Then

            Dim oFac As factura = New factura()
            oFac = CType(dgvFacturas.CurrentRow.DataBoundItem, factura)
            Dim frm As New FrmConsultaReports

            ' And evaluates both operands; an invoice that is not conciliado falls through to the
            ' final Else and prints the generic voucher.
            If sender.name = btnImprimirFactura.Name And oFac.conciliado Then
                ' The Length is converted to Boolean: a CAE of any non-zero length uses the
                ' ClsFacturaVta voucher print, and an empty CAE uses the preprinted report.
                If oFac.v_CAE.Length Then
                    With New ClsFacturaVta
                        .Factura = oFac
                        .ImprimirReporteComprobanteVenta(False, True, False)
                    End With
                Else
                    Dim rpt As New rptFacturaPreImpresoOyDBelvitix(ClsVariablesSesion.Instancia)
                    rpt.CargarDatos(dgvFacturas.CurrentRow.DataBoundItem)

                    frm.ReportViewer1.Report = rpt
                    frm.ReportViewer1.RefreshReport()
                    frm.Show()
                End If
            ElseIf sender.name = btnImprimirChequera.Name Then
                Dim rpt As New rptChequeraFacturaVta(ClsVariablesSesion.Instancia)
                rpt.CargarDatos(CType(dgvFacturas.CurrentRow.DataBoundItem, factura))

                frm.ReportViewer1.Report = rpt
                frm.ReportViewer1.RefreshReport()
                frm.Show()
            ElseIf sender.name = btnImprimirRemitoSinValor.Name Then
                Dim rpt As New rptComprobanteVenta(ClsVariablesSesion.Instancia)
                ' True as the second argument distinguishes the remito sin valor print from the
                ' default print, which passes False.
                rpt.CargarDatos(CType(dgvFacturas.CurrentRow.DataBoundItem, factura), True, Nothing)

                frm.ReportViewer1.Report = rpt
                frm.ReportViewer1.RefreshReport()
                frm.Show()
            ElseIf sender.name = btnImprimirRemitoFactura.Name Then
                Dim transporte As String = Nothing
                Dim cantidadLinea As Integer = Nothing
                Dim descripcion As String = Nothing
                Dim observacion As String = ""
                Dim valorDeclarado As Decimal

                ' No stored declared value means no delivery note has been printed from this
                ' invoice yet, so the user is prompted for every field.
                If String.IsNullOrWhiteSpace(oFac.getAdicional("valor_declarado_remito")) Then
                    cargarDatosRemito(frm, oFac, cantidadLinea, valorDeclarado, transporte, descripcion, False)
                Else
                    ' Defaults to No, which reuses the values saved with the last delivery note.
                    If MessageBox.Show("¿Desea modificar los datos del último remito impreso?", "Atención!", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                        cargarDatosRemito(frm, oFac, cantidadLinea, valorDeclarado, transporte, descripcion, False)
                    Else
                        descripcion = oFac.getAdicional("descripcion_linea_remito")
                        ' An empty stored quantity becomes 0; for example "12" becomes 12.
                        cantidadLinea = If(oFac.getAdicional("cantidad_linea_remito") = "", 0, CInt(oFac.getAdicional("cantidad_linea_remito")))
                        transporte = oFac.getAdicional("transporte_remito")
                        ' A missing or zero declared value falls back to the invoice total; for
                        ' example a stored "0" prints v_TotalFactura, while "1500" prints 1500.
                        If oFac.getAdicional("valor_declarado_remito") = "" Then
                            valorDeclarado = oFac.v_TotalFactura
                        Else
                            If CDbl(oFac.getAdicional("valor_declarado_remito")) = 0 Then
                                valorDeclarado = oFac.v_TotalFactura
                            Else
                                valorDeclarado = CDec(oFac.getAdicional("valor_declarado_remito"))
                            End If
                        End If

                        ' reimpresion is left at its default of True here, so cargarDatosRemito
                        ' skips the prompts and prints the stored values.
                        cargarDatosRemito(frm, oFac, cantidadLinea, valorDeclarado, transporte, descripcion)

                    End If
                End If

            Else
                ' Handles the plain remito button and non-conciliado invoices.
                Dim rpt As New rptComprobanteVenta(ClsVariablesSesion.Instancia)
                rpt.CargarDatos(CType(dgvFacturas.CurrentRow.DataBoundItem, factura), False, Nothing)

                frm.ReportViewer1.Report = rpt
                frm.ReportViewer1.RefreshReport()
                frm.Show()

            End If
        End If

    End Sub

    ''' <summary>
    ''' When reimpresion is False, asks in turn for the line description and quantity, the transport
    ''' and the declared value, and stops without printing if any prompt is cancelled. It then saves
    ''' the values as adicional fields and shows rptRemitoDistrBelvitix. The value parameters are
    ''' ByVal, so the helpers' ByRef updates change only local copies.
    ''' </summary>
    Private Sub cargarDatosRemito(ByRef frm As FrmConsultaReports, fac As factura, Cantidad As Integer, valorDeclarado As Decimal, transporte As String, descripcion As String, Optional reimpresion As Boolean = True, Optional preFac As prefactura = Nothing)

        If Not reimpresion Then
            If Not DescripcionLineaRemFact(descripcion, Cantidad, fac, preFac) Then
                Exit Sub
            End If
        End If

        If Not reimpresion Then
            If Not TransporteRemFact(transporte, fac, preFac) Then
                Exit Sub
            End If
        End If

        If Not reimpresion Then
            If Not ValorDeclaradoRemFact(valorDeclarado, fac, preFac) Then
                Exit Sub
            End If
        End If

        Dim rpt As New rptRemitoDistrBelvitix
        Dim clsFacVta As New ClsFacturaVta
        If preFac Is Nothing Then
            clsFacVta.Factura = fac

            clsFacVta.Factura.setAdicional("descripcion_linea_remito", descripcion)
            ' A quantity of 0 is saved as an empty string, which DescripcionLineaRemFact later
            ' reads as "use the product count" and btnImprimir_Click reads as 0.
            If Cantidad > 0 Then
                clsFacVta.Factura.setAdicional("cantidad_linea_remito", CStr(Cantidad))
            Else
                clsFacVta.Factura.setAdicional("cantidad_linea_remito", "")
            End If
            ' A declared value that is not positive is saved as 0, which the reprint path turns
            ' back into the invoice total.
            If valorDeclarado > 0D Then
                clsFacVta.Factura.setAdicional("valor_declarado_remito", valorDeclarado)
            Else
                clsFacVta.Factura.setAdicional("valor_declarado_remito", 0D)
            End If
            clsFacVta.Factura.setAdicional("transporte_remito", transporte)

            ' Only the invoice branch persists the adicional fields; the prefactura branch sets
            ' them on the object without saving it here.
            clsFacVta.ActualizarFactura()

            ' The report receives the observation from ObservacionRemFact together with the values
            ' just saved.
            rpt.CargarDatos(fac, ObservacionRemFact(fac), descripcion, Cantidad, valorDeclarado, transporte)

            frm.ReportViewer1.Report = rpt
            frm.ReportViewer1.RefreshReport()
            frm.Show()

            BuscarVentas()
        Else
            ' The same saving and printing steps for a prefactura, with its observation coming
            ' from ObservacionRemPrefFact.
            clsFacVta.Prefactura = preFac

            clsFacVta.Prefactura.setAdicional("descripcion_linea_remito", descripcion)
            If Cantidad > 0 Then
                clsFacVta.Prefactura.setAdicional("cantidad_linea_remito", CStr(Cantidad))
            Else
                clsFacVta.Prefactura.setAdicional("cantidad_linea_remito", "")
            End If
            If valorDeclarado > 0D Then
                clsFacVta.Prefactura.setAdicional("valor_declarado_remito", valorDeclarado)
            Else
                clsFacVta.Prefactura.setAdicional("valor_declarado_remito", 0D)
            End If
            clsFacVta.Prefactura.setAdicional("transporte_remito", transporte)

            rpt.CargarDatos(preFac, ObservacionRemPrefFact(preFac), descripcion, Cantidad, valorDeclarado, transporte)

            frm.ReportViewer1.Report = rpt
            frm.ReportViewer1.RefreshReport()
            frm.Show()

            BuscarVentas()
        End If

    End Sub

    ''' <summary>
    ''' Works on an invoice or a prefactura through the late-bound fac. Answering Yes (the default)
    ''' to the detailed question clears the description and quantity and returns True. Answering No
    ''' asks for a description and then a quantity, and returns False if either dialog is cancelled.
    ''' </summary>
    Private Function DescripcionLineaRemFact(ByRef descripcion As String, ByRef cantidadLinea As Integer, factura As factura, Optional preFac As prefactura = Nothing) As Boolean
        Dim fac As Object
        If preFac Is Nothing Then
            fac = factura
        Else
            fac = preFac
        End If
        If MessageBox.Show("¿Desea Imprimir Detallado?",
                    "Atención!",
                    MessageBoxButtons.YesNo,
                    MessageBoxIcon.None,
                    MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then
            Dim frm As FrmIngresar

            frm = New FrmIngresar("Cargue los datos del producto",
                                      "Descripción",
                                      fac.getAdicional("descripcion_linea_remito"),
                                      "S"c,
                                      0D,
                                      True,
                                      True)

            ClsEstilo.AplicarEstilo(frm, ClsVariablesSesion.Instancia)
            If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' A blank description falls back to "Bulto".
                If String.IsNullOrWhiteSpace(frm.Tag) Then
                    descripcion = "Bulto"
                Else
                    descripcion = frm.Tag
                End If

                ' The default quantity is the stored quantity or, when none is stored, the number
                ' of items in lst_Productos_stk; for example, three stock items and no stored
                ' value suggest 3.
                Dim iCantidad As Integer = If(fac.getAdicional("cantidad_linea_remito") = "", fac.lst_Productos_stk.Count, CInt(fac.getAdicional("cantidad_linea_remito")))
                Dim fr As New FrmIngresar("Cargue la cantidad del producto",
                                          "Cantidad",
                                          CStr(iCantidad),
                                          "I"c,
                                          0D,
                                          True,
                                          False)

                ClsEstilo.AplicarEstilo(fr, ClsVariablesSesion.Instancia)
                If fr.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    ' The Tag is converted implicitly to Integer, so a non-numeric answer would
                    ' raise an exception.
                    cantidadLinea = fr.Tag
                Else
                    Return False
                End If

            Else
                Return False
            End If
        Else
            descripcion = ""
            cantidadLinea = 0
        End If
        Return True
    End Function

    ''' <summary>
    ''' Answering No (the default) keeps the client's "Transporte" adicional and, if that is blank,
    ''' asks whether to continue anyway; No there returns False. Answering Yes opens an editor
    ''' prefilled with the last remito transport, or with the client's transport when none is
    ''' stored.
    ''' </summary>
    Private Function TransporteRemFact(ByRef transporte As String, factura As factura, Optional preFac As prefactura = Nothing) As Boolean
        Dim fac As Object
        If preFac Is Nothing Then
            fac = factura
        Else
            fac = preFac
        End If
        If MessageBox.Show("¿Desea Cambiar el Transporte?",
            "Atención!",
            MessageBoxButtons.YesNo,
            MessageBoxIcon.None,
            MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
            transporte = fac.Cliente.getAdicional("Transporte")
            If String.IsNullOrWhiteSpace(transporte) Then
                If MessageBox.Show("¿No se cargaron los datos de la transportadora para este cliente desea seguir?",
                "Atención!",
                MessageBoxButtons.YesNo,
                MessageBoxIcon.None,
                MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                    Return False
                End If
            End If
        Else
            Dim fr As FrmIngresar
            Dim valor As Object =
                If(String.IsNullOrWhiteSpace(fac.getAdicional("transporte_remito")),
                    fac.Cliente.getAdicional("Transporte"),
                    fac.getAdicional("transporte_remito"))
            fr = New FrmIngresar("Indique los datos del transporte",
                                 "Descripción",
                                 valor,
                                 "V"c,
                                 0D,
                                 False,
                                 True)

            ClsEstilo.AplicarEstilo(fr, ClsVariablesSesion.Instancia)
            ' Cancelling the transport editor returns False, which makes cargarDatosRemito stop
            ' before saving or printing.
            If fr.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                transporte = fr.Tag
            Else
                Return False
            End If
        End If
        Return True
    End Function

#End Region

#End Region

End Class
