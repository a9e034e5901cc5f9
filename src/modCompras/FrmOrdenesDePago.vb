Namespace Global.modCompras
    ''' <summary>
    ''' The supplier's payment orders, with the entry of each below (and the payment forms it was
    ''' liquidated with when cfg_mostrarFormasDePago says so); Liquidar pays the selected order
    ''' through FrmLiquidacionOrden.
    ''' </summary>
    Public Class FrmOrdenesDePago
        Inherits FrmPestaniaProveedor

        ''' <summary>
        ''' Chooses whether the detail also lists how a liquidated order was paid.
        ''' </summary>
        Public Enum mostrarFormasDePago
            mostrar
            ocultar
        End Enum

        ''' <summary>
        ''' Defaults to ocultar, so the detail shows only the order's own entry.
        ''' </summary>
        Public Property cfg_mostrarFormasDePago As mostrarFormasDePago = mostrarFormasDePago.ocultar

        ''' <summary>
        ''' Added to the filter panel; it acts on the current order.
        ''' </summary>
        Private WithEvents btnLiquidar As New Button With {.Text = "Liquidar", .Name = "btnLiquidar", .AutoSize = True}

        Public Sub New(ByVal proveedor As proveedor, ByVal sesion As ClsVariablesSesion)
            MyBase.New()
            Me.Proveedor = proveedor
            Name = "FrmOrdenesDePago"
            Text = "Órdenes de Pago"
            tbpPagina.Text = "Órdenes de Pago"
            pnlFiltros.Controls.Add(btnLiquidar)
        End Sub

        Public ReadOnly Property tbpPageOrdenesDePago As TabPage
            Get
                Return Pestaña
            End Get
        End Property

        ''' <summary>
        ''' Forwards to the base handler, so this tab also loads the first time it is selected.
        ''' </summary>
        Public Sub tbcOrdenesPago_SelectedIndexChanged(sender As Object, e As EventArgs)
            tbcPestanias_SelectedIndexChanged(sender, e)
        End Sub

        Protected Overrides Sub ConfigurarColumnas()
            AgregarColumna(dgvLista, "fechahora", "Fecha", "d")
            AgregarColumna(dgvLista, "nro_orden", "Número")
            AgregarColumna(dgvLista, "importe", "Importe", "C2")
            AgregarColumna(dgvLista, "liquidada", "Liquidada")
            AgregarColumna(dgvDetalle, "comprobante", "Comprobante")
            AgregarColumna(dgvDetalle, "vCuenta", "Cuenta")
            AgregarColumna(dgvDetalle, "debe", "Debe", "C2")
            AgregarColumna(dgvDetalle, "haber", "Haber", "C2")
        End Sub

        Protected Overrides Function Cargar(ByVal desde As Date, ByVal hasta As Date) As Object
            ' Unlike the other tabs, it filters by the supplier's id rather than by the supplier's
            ' entity.
            Return orden_pago.FillListByProveedor(Proveedor.id, desde, hasta)
        End Function

        Protected Overrides Function CargarDetalle(ByVal fila As Object) As Object
            Dim o = CType(fila, orden_pago)
            Dim lineas = o.lst_LibroDiario
            ' Applies only to orders with a liquidation process. In that case the credit lines of
            ' that process (haber > 0), which are the payment forms used, are appended after the
            ' order's own entry lines.
            If cfg_mostrarFormasDePago = mostrarFormasDePago.mostrar AndAlso o.proceso_liquidacion_id <> 0 Then
                lineas.AddRange(EntidadBase.ListaSQL(Of libro_diario)(Nothing, "SELECT * FROM libro_diario WHERE proceso_id=@p0 AND haber > 0 ORDER BY id", o.proceso_liquidacion_id))
            End If
            ' Projects the lines to the property names the detail columns bind to, with the
            ' account shown as text in vCuenta.
            Return lineas.Select(Function(l) New With {l.comprobante, .vCuenta = l.Cuenta.ToString, l.debe, l.haber}).ToList
        End Function

        Private Sub btnLiquidar_Click(sender As Object, e As EventArgs) Handles btnLiquidar.Click
            If dgvLista.CurrentRow Is Nothing Then Exit Sub
            Dim o = CType(dgvLista.CurrentRow.DataBoundItem, orden_pago)
            ' A liquidated order is never opened again for payment.
            If o.liquidada Then
                MessageBox.Show("La orden ya fue liquidada.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Opens modally, and the form is disposed on closing. The list reloads only when the
            ' liquidation dialog returns OK.
            Using frm As New modTesoreria.FrmLiquidacionOrden(ClsVariablesSesion.Instancia, o)
                If frm.ShowDialog = DialogResult.OK Then Buscar()
            End Using
        End Sub
    End Class
End Namespace
