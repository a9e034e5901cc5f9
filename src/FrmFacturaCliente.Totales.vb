' Computes and shows the invoice totals, the payment totals and the gap between them for
' FrmFacturaCliente, and guards the save that stores only payments. CalcularTotalFactura fills
' Total and TotalPedido, and CalcularTotalPago fills TotalPago and TotalIntereses. Both end in
' CalcularDiferencia, which compares the rounded pair and colours lblDiferencia. Because
' CalcularTotalPago calls CalcularTotalFactura whenever a CTA CTE payment carries interest,
' financing interest becomes part of the amount owed. Saving requires a zero difference and a
' passing ControlarPagos, which reopens FrmPago for each payment with incomplete data.
Imports modPermisos.ClsPermisos
Imports modEntities
Imports modTesoreria

Partial Public Class FrmFacturaCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes percentage promotions, sums promotion discounts, and sets Total to v_TotalFactura
    ''' plus TotalIntereses. It then refreshes the labels and, when there are instalments, the
    ''' per-instalment amount.
    ''' </summary>
    Private Function CalcularTotalFactura() As Decimal

        ' Runs before the sums below, so recalculated bonificacion values reach TotalPromo on
        ' this call.
        For Each lin As factura_linea In Cls.Factura.lst_FacturaLinea.Where(Function(l) l.promocion_linea_id > 0 And l.precio = 0).ToList()
            ' Only PORCENTAJE promotions are recalculated here; other promotion lines keep their
            ' stored bonificacion. For example, a base of 2000 and a descuento of 10 give 2000 *
            ' 10 / 100 = 200.
            If lin.Promocion_linea.tipo = "PORCENTAJE" Then
                lin.bonificacion = Cls.Factura.v_TotSinBonifGral * lin.Promocion_linea.descuento / 100
            End If
        Next
        TotalPromo = Cls.Factura.lst_FacturaLinea.Where(Function(l) l.promocion_linea_id <> 0).ToList().Sum(Function(x) x.bonificacion)
        ' TotalPromoEsp takes only promotion lines with no orden_id and no producto_stk_id, so it
        ' is a subset of TotalPromo.
        TotalPromoEsp = Cls.Factura.lst_FacturaLinea.Where(Function(l) l.promocion_linea_id <> 0 And l.orden_id = 0 And l.producto_stk_id = 0).ToList().Sum(Function(x) x.bonificacion)
        lblPromocion.Text = $"Promoción: {TotalPromo:c}"

        Total = Cls.Factura.v_TotalFactura
        Total += TotalIntereses
        lblTotalFactura.Text = $"Total: {Total:c}"
        ' TotalPedido must be set before CalcularDiferencia, which reads it.
        TotalPedido = Total
        CalcularDiferencia()
        ' Sums cantidad rather than counting lines, so a stock line with cantidad 3 adds 3.
        lblCantProductos.Text = "Productos: " & Cls.Factura.lst_FacturaLinea.Where(Function(l) l.producto_stk_id > 0).Sum(Function(l) l.cantidad)
        If nudCuotas.Value > 0 Then
            ' Divides v_TotalFactura, not Total, so interest is not spread over the instalments.
            ' For example, 1000 over 3 instalments gives 333.33.
            txtMonto.Text = Math.Round((Cls.Factura.v_TotalFactura / nudCuotas.Value), 2)
            MostrarMontoMoneda()
            CalcularImportePago()
        End If
        Return Total
    End Function
    ''' <summary>
    ''' Sums v_total over every payment and rebuilds TotalIntereses from zero on each call, so
    ''' repeated calls do not accumulate interest.
    ''' </summary>
    Private Function CalcularTotalPago() As Decimal
        Dim pago_tot As Decimal
        TotalIntereses = 0
        For Each Pag As pago In Cls.Factura.lst_Pago
            pago_tot += Pag.v_total
            If Pag.Forma_pago.tipo.Contains("CTA CTE") Then
                If Pag.PagoCtaCte.interes > 0 Then
                    ' The value is added, so with several financed CTA CTE payments every
                    ' payment's interest counts.
                    TotalIntereses += Pag.v_total - Pag.ImportePesos
                    ' Recalculating inside the loop keeps Total in step with the interest gathered
                    ' so far.
                    CalcularTotalFactura()
                End If
            End If
        Next
        lblFinanciacion.Text = $"Financiación: {TotalIntereses:c}"
        lblTotalPago.Text = $"Total Pesos: {pago_tot:c}"
        ' TotalPago is only assigned after the loop, so the CalcularDiferencia calls made through
        ' CalcularTotalFactura still see the previous value. The call below is the one that
        ' compares against this run's pago_tot.
        TotalPago = pago_tot
        CalcularDiferencia()
        Return pago_tot
    End Function
    ''' <summary>
    ''' Multiplies the instalment count by the amount in txtMonto. When txtMonto is empty it returns
    ''' 0 and leaves lblTotalCuotas unchanged.
    ''' </summary>
    Protected Function CalcularPrecioFinal() As Decimal
        Dim total As Decimal
        Dim fpago_aux As New forma_pago
        fpago_aux = cbxFormaPago.SelectedItem
        If txtMonto.Text <> "" Then
            total = CDec(nudCuotas.Value) * CDbl(txtMonto.Text)
            ' Only a forma_pago whose tipo is exactly "CTA CTE" gets the Financiación caption. No
            ' selection or any other tipo shows Precio Final.
            If Not fpago_aux Is Nothing AndAlso fpago_aux.tipo = "CTA CTE" Then
                lblTotalCuotas.Text = $"Financiación: {total:c}"
            Else
                lblTotalCuotas.Text = $"Precio Final: {total:c}"
            End If

        End If
        MostrarMontoMoneda()
        Return Math.Round(total, 2)
    End Function

    ''' <summary>
    ''' Rounds each side to two decimals before subtracting, so sub-cent noise cannot block saving.
    ''' For example, 1000.004 and 999.996 both round to 1000.00, giving 0 and a green label.
    ''' </summary>
    Protected Function CalcularDiferencia() As Decimal
        Diferencia = Math.Round(TotalPago, 2) - Math.Round(TotalPedido, 2)
        lblDiferencia.Text = $"Diferencia: {Diferencia:c}"
        If Math.Round(Diferencia, 2) = 0 Then
            lblDiferencia.ForeColor = Color.LightGreen
        Else
            lblDiferencia.ForeColor = Color.IndianRed
        End If
        Return Math.Round(Diferencia, 2)
    End Function
    ''' <summary>
    ''' Passes ClsPromocion.ControlarPorcentaje a base of Total plus the general promotion discount,
    ''' and the discount itself, both excluding TotalPromoEsp. For example, Total 900, TotalPromo
    ''' 150 and TotalPromoEsp 50 pass 1000 and 100.
    ''' </summary>
    Private Function ControlarPromociones() As Boolean
        Dim pCLs = New ClsPromocion
        Return pCLs.ControlarPorcentaje(Total + TotalPromo - TotalPromoEsp, TotalPromo - TotalPromoEsp, "IMPORTE")
    End Function
    ''' <summary>
    ''' Checks run only when cbxTipo is not "X". Each payment lacking required data is reopened in a
    ''' modal FrmPago, and cancelling any dialog returns False.
    ''' </summary>
    Private Function ControlarPagos(sender As Object, e As EventArgs) As Boolean
        With Cls.Factura
            If cbxTipo.Text <> "X" Then
                'Control pago tarjeta
                If Cls.Factura.v_isHavePagoTarjeta AndAlso Not Cls.Factura.v_isHaveCompleteDataPagoTarjeta Then
                    ' Targets card payments with no Lote_ or a zero cupon. The ToList snapshot
                    ' fixes this set before any dialog runs.
                    For Each pag As pago In (
                Cls.Factura.lst_Pago.Where(Function(Paux) Paux.Forma_pago.nombre.ToLower.Contains("tarjeta") And (Paux.PagoTarjeta.Lote_ Is Nothing Or Paux.PagoTarjeta.cupon = 0)).ToList())
                        ' The client passed is the prefactura's when its id is above zero,
                        ' otherwise the invoice's.
                        Dim frm As Form = loadForm(New FrmPago(modEntities.ClsVariablesSesion.Instancia, pag, False, 0, Nothing, False, False, Date.MinValue, True, IIf(Cls.Prefactura.Cliente.id > 0, Cls.Prefactura.Cliente, Cls.Factura.Cliente), False, Nothing), False)
                        With DirectCast(frm, FrmPago)
                            ' For a prefactura, Conciliado becomes True if any payment's
                            ' forma_pago has operacion_conciliada "SI", otherwise False if any has
                            ' "NO", otherwise Nothing. Other invoices copy their own conciliado
                            ' flag.
                            If Cls.Factura.v_isPreFactura Then
                                If Cls.Factura.lst_Pago.Exists(Function(x) x.Forma_pago.operacion_conciliada.ToUpper = "SI") Then
                                    .Conciliado = True
                                ElseIf Cls.Factura.lst_Pago.Exists(Function(x) x.Forma_pago.operacion_conciliada.ToUpper = "NO") Then
                                    .Conciliado = False
                                Else
                                    .Conciliado = Nothing
                                End If
                            Else
                                .Conciliado = Cls.Factura.conciliado
                            End If
                            ' VENTA invoices are labelled FACTURA in the payment form; other types
                            ' pass their tipo_factura through.
                            If Cls.Factura.tipo_factura = "VENTA" Then
                                .ComprobanteFormaPago = "FACTURA"
                            Else
                                .ComprobanteFormaPago = Cls.Factura.tipo_factura
                            End If
                        End With
                        ' A form that has an MdiParent cannot be shown with ShowDialog in
                        ' WinForms, so the parent is cleared first.
                        frm.MdiParent = Nothing
                        If frm.ShowDialog() = DialogResult.OK Then
                            bgsPagos.ResetBindings(False)
                        Else
                            Return False
                        End If
                    Next
                    ' Returns False even after every dialog returns OK, so the user must press
                    ' save again and the checks run afresh.
                    Return False
                End If
                ' Third-party cheques and e-cheqs whose cheque data is not loaded follow the same
                ' reopen pattern, and again end in False.
                If Cls.Factura.lst_Pago.Exists(Function(x) (x.Forma_pago.tipo.ToUpper() = "CHEQUE TERCERO" OrElse x.Forma_pago.tipo = "E-CHEQ CHEQUE TERCERO") AndAlso
                        Not x.ChequeMovimiento.Cheque.vDatosCargados) Then
                    For Each pag As pago In (
                Cls.Factura.lst_Pago.Where(Function(Paux) (Paux.Forma_pago.tipo.ToUpper() = "CHEQUE TERCERO" Or Paux.Forma_pago.tipo = "E-CHEQ CHEQUE TERCERO") And Not Paux.ChequeMovimiento.Cheque.vDatosCargados).ToList())
                        Dim frm As Form = loadForm(New FrmPago(modEntities.ClsVariablesSesion.Instancia, pag, False, 0, Nothing, False, False, Date.MinValue, True, IIf(Cls.Prefactura.Cliente.id > 0, Cls.Prefactura.Cliente, Cls.Factura.Cliente), False, Nothing), False)
                        With DirectCast(frm, FrmPago)
                            If Cls.Factura.v_isPreFactura Then
                                If Cls.Factura.lst_Pago.Exists(Function(x) x.Forma_pago.operacion_conciliada.ToUpper = "SI") Then
                                    .Conciliado = True
                                ElseIf Cls.Factura.lst_Pago.Exists(Function(x) x.Forma_pago.operacion_conciliada.ToUpper = "NO") Then
                                    .Conciliado = False
                                Else
                                    .Conciliado = Nothing
                                End If
                            Else
                                .Conciliado = Cls.Factura.conciliado
                            End If
                            If Cls.Factura.tipo_factura = "VENTA" Then
                                .ComprobanteFormaPago = "FACTURA"
                            Else
                                .ComprobanteFormaPago = Cls.Factura.tipo_factura
                            End If
                        End With
                        frm.MdiParent = Nothing
                        If frm.ShowDialog() = DialogResult.OK Then
                            bgsPagos.ResetBindings(False)
                        Else
                            Return False
                        End If
                    Next
                    Return False
                End If

                'Control cant de billetes
                For Each ec As pago In (
                Cls.Factura.lst_Pago.Where(Function(pag) pag.Forma_pago.tipo.ToLower.Contains("efectivo") And pag.Forma_pago.moneda_id <> 1))
                    ' A cash payment in a moneda_id other than 1 must have bill denominations
                    ' summing exactly to its importe. Unlike the checks above, passing this dialog
                    ' lets the remaining checks continue.
                    If ec.v_lst_Billete.Sum(Function(x) x.denominacion) <> ec.importe Then
                        Dim frm As Form = loadForm(New FrmPago(modEntities.ClsVariablesSesion.Instancia, ec, False, 0, Nothing, False, False, Date.MinValue, True, IIf(Cls.Prefactura.Cliente.id > 0, Cls.Prefactura.Cliente, Cls.Factura.Cliente), False, Nothing), False)
                        With DirectCast(frm, FrmPago)
                            If Cls.Factura.v_isPreFactura Then
                                If Cls.Factura.lst_Pago.Exists(Function(x) x.Forma_pago.operacion_conciliada.ToUpper = "SI") Then
                                    .Conciliado = True
                                ElseIf Cls.Factura.lst_Pago.Exists(Function(x) x.Forma_pago.operacion_conciliada.ToUpper = "NO") Then
                                    .Conciliado = False
                                Else
                                    .Conciliado = Nothing
                                End If
                            Else
                                .Conciliado = Cls.Factura.conciliado
                            End If
                            If Cls.Factura.tipo_factura = "VENTA" Then
                                .ComprobanteFormaPago = "FACTURA"
                            Else
                                .ComprobanteFormaPago = Cls.Factura.tipo_factura
                            End If
                        End With
                        frm.MdiParent = Nothing
                        If frm.ShowDialog() = DialogResult.OK Then
                            bgsPagos.ResetBindings(False)
                        Else
                            Return False
                        End If
                    End If
                Next

                'Control retencion
                For Each ec As pago In (
                Cls.Factura.lst_Pago.Where(Function(pag) pag.Forma_pago.tipo.ToLower = "retencion"))
                    With ec.PagoRetencion
                        ' A retention needs a non-blank number, a chosen Retencion and a non-zero
                        ' net amount. Any one missing reopens the payment.
                        If .nro_retencion.Trim().Length = 0 Or .Retencion.id = 0 Or .importe_neto = 0 Then
                            Dim frm As Form = loadForm(New FrmPago(modEntities.ClsVariablesSesion.Instancia, ec, False, 0, Nothing, False, False, Date.MinValue, True, IIf(Cls.Prefactura.Cliente.id > 0, Cls.Prefactura.Cliente, Cls.Factura.Cliente), False, Nothing), False)
                            With DirectCast(frm, FrmPago)
                                If Cls.Factura.v_isPreFactura Then
                                    If Cls.Factura.lst_Pago.Exists(Function(x) x.Forma_pago.operacion_conciliada.ToUpper = "SI") Then
                                        .Conciliado = True
                                    ElseIf Cls.Factura.lst_Pago.Exists(Function(x) x.Forma_pago.operacion_conciliada.ToUpper = "NO") Then
                                        .Conciliado = False
                                    Else
                                        .Conciliado = Nothing
                                    End If
                                Else
                                    .Conciliado = Cls.Factura.conciliado
                                End If
                                If Cls.Factura.tipo_factura = "VENTA" Then
                                    .ComprobanteFormaPago = "FACTURA"
                                Else
                                    .ComprobanteFormaPago = Cls.Factura.tipo_factura
                                End If
                            End With
                            frm.MdiParent = Nothing
                            If frm.ShowDialog() = DialogResult.OK Then
                                bgsPagos.ResetBindings(False)
                            Else
                                Return False
                            End If
                        End If
                    End With
                Next
            End If
        End With
        Return True
    End Function
    ''' <summary>
    ''' Saves only the payments, and only when validation passes, the difference is zero and
    ''' ControlarPagos succeeds.
    ''' </summary>
    Public Sub btnGuardarSoloPagos_Click(sender As Object, e As EventArgs)
        Dim altaExitosa As Boolean = False
        If ValidateChildren() Then
            If CalcularDiferencia() = 0 Then 'si la diferencia es 0
                If Not ControlarPagos(sender, e) Then
                    Exit Sub
                End If
                ' Card lots and invoice payments are persisted in one transaction, so a failure in
                ' either rolls both back.
                Cls.IniciarTrn()
                Try
                    Cls.PersistirLotesTarjetas()
                    Cls.PersistirFacturaSoloPagos()
                    Cls.gettrn.Commit()
                    DialogResult = Windows.Forms.DialogResult.OK
                    altaExitosa = True
                Catch ex As Exception
                    Cls.gettrn.Rollback()
                    ' On failure the form stays open with its data, so the user can retry.
                    MessageBox.Show("Ha ocurrido un error al intentar guardar los datos." & vbNewLine & ex.Message)
                End Try

                If altaExitosa Then
                    MessageBox.Show("¡Alta exitosa!" & vbNewLine & "Los datos fueron dados de alta con exito", My.Resources.Resources.ATENCION, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                End If
            End If
        End If

    End Sub

End Class
