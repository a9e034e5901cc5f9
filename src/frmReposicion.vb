' Builds a stock transfer of individual stock units from an origin depot to a destination depot,
' then saves it as a numbered remito. The user picks a sector and depot on each side and then adds
' units through direct ID lookup or a search dialog. Every chosen unit goes into
' Cls.lst_ProductoStk, and ActualizarGrilla turns that list into one grid row per product and
' depot, with the total value. Confirming saves through Cls inside a transaction, shows the remito
' report, offers label printing and then resets Cls so a new transfer can start. Products can only
' be searched once an origin depot is selected, and the depot groups stay locked while the list
' holds units.
Imports System.ComponentModel
Imports modEntities
Imports modStock
Imports modEstilos
Imports modReportes
Imports modFunciones.FuncUtiles
Imports modPermisos.ClsPermisos

Public Class FrmReposicion
    ''' <summary>
    ''' Shared state for the whole form: the selected depots, the list of chosen units, the remito
    ''' being built and the database transaction all live here.
    ''' </summary>
    Public Cls As New ClsRemito

    Private bgsLinea As New BindingSource
    Private guardar As Boolean = True 'Sirve para saber si se debe guardar o no las selecciones
    ''' <summary>
    ''' Stays False until the Load handler finishes, so the SelectedIndexChanged events raised while
    ''' the combos are bound do not open the depot dialogs.
    ''' </summary>
    Private terminoLoad As Object = False

    ''' <summary>
    ''' Set by ActualizarGrilla before the grid is rebound, and read by CalcularTotales when the
    ''' binding completes.
    ''' </summary>
    Private TotalPrecio As Decimal
    ''' <summary>
    ''' Side window listing the units behind the selected row. btnVerAgrupacion_Click closes it,
    ''' recreates it and reloads it.
    ''' </summary>
    Friend WithEvents DlgVerAgrupacion As New DlgProductoStkDetalle(True, 0, False)

    Private Sub FrmRemito_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Tema
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)

        btnBuscarStockActual.Image = My.Resources.Resources.buscar
        'Trae el último numero de remito.
        lblNroReposicion.Text = CerosAIzq(ClsVariablesSesion.Instancia.Sucursal.nro, 4, "0", True) & "-" & CerosAIzq(Cls.Remito.ReturnLastNroReposicion(), 8, "0", True)
        lblTotalProd.Text = "Cant.Productos: "
        lblValorRemito.Text = "Valor Total: "

        'Carga la grilla de los productos.
        With ucBuscador
            ' Links the search control to the product grid. The control becomes visible with F3.
            .Grilla = dgvProductos
        End With

        'Combos
        With cbxSectorOrigen
            .ValueMember = "id"
            .DisplayMember = "nombre"
            ' Assigning DataSource raises SelectedIndexChanged. The handler ignores it here
            ' because terminoLoad is still False.
            .DataSource = Cls.GetSectores(ClsVariablesSesion.Instancia.Sucursal, False)
        End With

        With cbxSectorDestino
            .ValueMember = "id"
            .DisplayMember = "nombre"
            .DataSource = Cls.GetSectores(ClsVariablesSesion.Instancia.Sucursal, False)
        End With

        ' Columns come from the designer and bind to the properties of the anonymous rows built in
        ' ActualizarGrilla.
        dgvProductos.AutoGenerateColumns = False

        ControlFiltroProductoStkID()

        ActiveControl = btnBuscarDepositoOrigen
        btnBuscarDepositoOrigen.Focus()

        ' From here on, changing a sector combo opens the matching depot dialog at once.
        terminoLoad = True
    End Sub

    Private Sub ControlFiltroProductoStkID()
        ' The ID checkbox is shown or hidden according to the value stored under this parameter
        ' key.
        chkBuscarID.Visible = parametro.GetValor("CHECK FILTRO PRODUCTO STK ID", 0,
                                                 "Determina si muestra el filtro para buscar por producto_stk_id")
    End Sub

    Private Sub btnBuscarProducto_Click(sender As Object, e As EventArgs) Handles btnBuscarProducto.Click
        Dim ClsPSExt As New ClsProductoStkExt

        ' Direct lookup runs only when the checkbox is checked and the text is a non-empty number.
        ' If nothing with id > 0 is found, the code falls through to the search dialog with the
        ' same text.
        If (chkBuscarID.Checked AndAlso txtBuscar.TextLength <> 0) And IsNumeric(txtBuscar.Text) Then
            'busca por producto_stk_id
            ClsPSExt.BuscarProductoStk(txtBuscar.Text, Cls.lst_ProductoStk, Cls.DepositoOrigenSeleccionado, False, Nothing)

            If ClsPSExt.Producto_Stk.id > 0 Then

                Dim lstPS As New List(Of producto_stk)
                lstPS.Add(ClsPSExt.Producto_Stk)
                ActualizarGrilla(lstPS)

                txtBuscar.Text = ""
                txtBuscar.Focus()
                Exit Sub
            End If
        End If

        ' General search dialog. On OK it returns the chosen units as a List(Of producto_stk) in
        ' its Tag.
        Dim frm As Form = loadMForm(New DlgProductoStkDeposito(ClsPSExt.ProductosStk_Buscados, True,
                                                                           txtBuscar.Text, True,
                                                                           Cls.lst_ProductoStk, Cls.DepositoOrigenSeleccionado,
                                                                           False, True, False, False, False, 1, Nothing,
                                                                           chkBuscarID.Checked, chkOrdenarDescendente.Checked,
                                                                           Nothing, 0, False, False, Nothing, True, Nothing))

        ' A form shown with ShowDialog cannot be an MDI child, so the parent set by loadMForm is
        ' cleared first.
        frm.MdiParent = Nothing

        If frm.ShowDialog() = DialogResult.OK Then
            Dim lstPS As List(Of producto_stk) = frm.Tag
            If lstPS.Count > 0 Then
                ActualizarGrilla(lstPS)
                txtBuscar.Text = ""
                txtBuscar.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the first open form whose Name matches exactly, or Nothing when none does.
    ''' </summary>
    Private Function CheckForm(ByVal nombreForm As String) As Form
        For Each form2 As Form In Application.OpenForms
            If form2.Name = nombreForm Then

                Return form2
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Actualiza la grilla con el listado de producto_stk. El listado debe ser conjunto, con todos los que se deben imprimir.
    ''' </summary>
    ''' <param name="lstAuxProductoStk"></param>
    Private Sub ActualizarGrilla(Optional ByVal lstAuxProductoStk As List(Of producto_stk) = Nothing, Optional ByVal optimizar As Boolean = True)

        ' New units get their calculation data before being appended. When no list is passed, the
        ' grid is rebuilt from the existing list, which is only re-processed when optimizar is
        ' True.
        If lstAuxProductoStk IsNot Nothing Then
            OptimizarLista(lstAuxProductoStk)
            Cls.lst_ProductoStk.AddRange(lstAuxProductoStk)
        Else
            If optimizar Then OptimizarLista(Cls.lst_ProductoStk)

        End If

        Dim lstProductoStk As List(Of producto_stk) =
            Cls.lst_ProductoStk

        ' Groups units by product and depot. Each row takes the descriptive fields and price of
        ' the group's first unit, counts the units, keeps them in lstPS and queries destination
        ' stock once per group. Reverse puts the newest group on top: units A, B, A give rows
        ' B(1), A(2).
        Dim lstAuxGrilla =
                (From pss In lstProductoStk
                 Group pss By pss.producto_id, pss.v_deposito_id Into Group
                 Select id = Group.First.id, cantidad = Group.Count, descripcion = Group.First.descripcion, cod_bar = Group.First.cod_bar, v_PrecioPublico = Group.First.v_PrecioPublico,
                     producto_id = Group.First.producto_id, v_Deposito = Group.First.v_Deposito, v_stock = GetCantidadEnStock(Group.First.producto_id), lstPS = Group.ToList, Producto = Group.First.Producto).Reverse.ToList

        ' The total is units times public price per row, rounded to 2 decimals. For example, 3
        ' units at 10.50 and 2 at 4.25 give 31.50 + 8.50 = 40.00.
        TotalPrecio = Math.Round(lstAuxGrilla.Sum(Function(x) x.cantidad * x.v_PrecioPublico), 2)

        ' Rebinding fires DataBindingComplete, which updates the labels, so TotalPrecio must be
        ' set before this line.
        dgvProductos.DataSource = lstAuxGrilla

        ' With sender Nothing the side window is never opened or closed, only reloaded if it is
        ' already visible.
        btnVerAgrupacion_Click(Nothing, Nothing)
    End Sub

    Private Function GetCantidadEnStock(ProductoId As Integer) As Integer

        ' Reads stock for one product in the destination depot. All other filters are left at
        ' their empty values.
        Dim lstPstk As List(Of producto_stk) =
            producto_stk.FillListByParameters(True, "", "", "", "", "", 0, 0, Cls.DepositoDestinoSeleccionado.id, True, 0, "", False, False, Nothing, "",
                                              ProductoId, 0, Nothing, False, Nothing, False, Nothing, Date.MinValue, Date.MinValue, False, 0, False, 0D, Nothing, Nothing)

        ' Returns 0 when nothing matches, otherwise only the cantidad of the first record.
        Return If(lstPstk.Count = 0, lstPstk.Count, lstPstk.FirstOrDefault.cantidad)

    End Function

    ''' <summary>
    ''' Loads calculation records for all distinct products in one batch, then attaches the matching
    ''' subset to each unit and to its Producto. The list items are changed in place.
    ''' </summary>
    Private Sub OptimizarLista(ByVal lstPs As List(Of producto_stk))
        Dim lstIdProd As List(Of Integer) = (From ps In lstPs
                                             Select ps.producto_id).Distinct.ToList
        Dim lstProdCalculo As List(Of producto_calculo) =
                producto_calculo.FillListByProductoIds(lstIdProd, ClsVariablesSesion.Instancia.getConn, 0, 0, Nothing, Date.MinValue)

        For Each x In lstPs
            With x
                .lstProductoCalculo = lstProdCalculo.FindAll(Function(y) y.producto_id = x.producto_id)
                ' FindAll is called again here, so the unit and its product each receive their own
                ' list instance.
                .Producto.lstProductoCalculo = lstProdCalculo.FindAll(Function(y) y.producto_id = x.producto_id)
            End With
        Next

    End Sub

    ''' <summary>
    ''' Lets the user choose which origin-depot units stand behind the current row. The units
    ''' already in the row start preselected, and the dialog's answer is merged back into
    ''' Cls.lst_ProductoStk.
    ''' </summary>
    Private Sub btnBuscarStockActual_Click(sender As Object, e As EventArgs) Handles btnBuscarStockActual.Click
        Dim ClsPsExt As New ClsProductoStkExt
        Dim lstPs As List(Of producto_stk) =
            ClsPsExt.getStockActualProducto(dgvProductos.CurrentRow.DataBoundItem.producto_id, Cls.DepositoOrigenSeleccionado.id)

        If lstPs.Count > 0 Then
            ' The row's unit count is passed to the dialog as the expected quantity.
            Dim cantidad As Object = dgvProductos.CurrentRow.DataBoundItem.cantidad
            Dim frmAux As New DlgProductoStkDetalle(lstPs, cantidad, False)

            Dim lspsAux As List(Of producto_stk) =
                    dgvProductos.CurrentRow.DataBoundItem.lstPS
            frmAux.ProductosStkSeleccionarPorDefecto(lspsAux)

            frmAux.MdiParent = Nothing
            If frmAux.ShowDialog = DialogResult.OK Then
                Dim entrego As List(Of producto_stk) = frmAux.Tag
                Dim quitados As Integer = 0
                'Quito los que no entregó
                For Each pstk In lspsAux
                    If Not entrego.Exists(Function(x) x.id = pstk.id) Then
                        Cls.lst_ProductoStk.Remove(pstk)
                    End If
                Next
                'Agrego los que si entregó, sino estan en la lista
                For Each pstk In entrego
                    If Not Cls.lst_ProductoStk.Exists(Function(x) x.id = pstk.id) Then
                        Cls.lst_ProductoStk.Add(pstk)
                    End If
                Next

                ' Net difference only: a row of 5 with 3 returned reports 2. Swapping units or
                ' adding more gives 0 or less, and then no message is shown.
                quitados = lspsAux.Count - entrego.Count
                If quitados > 0 Then
                    MessageBox.Show("Se quitaron " & quitados & " unidades porque no indicó el stock.")
                End If

                ' Rebuilds from the current list without re-running OptimizarLista over it.
                ActualizarGrilla(Optimizar:=False)
            End If
        Else
            MessageBox.Show("No se encontró stock disponible en el depósito de origen.",
                            "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' A single-unit row is removed directly. With several units, the dialog chooses which to
    ''' remove, and cancelling removes none.
    ''' </summary>
    Private Sub btnQuitarLinea_Click(sender As Object, e As EventArgs) Handles btnQuitarLinea.Click
        Dim frmAux As Form
        Dim lstPs As List(Of producto_stk) =
            dgvProductos.CurrentRow.DataBoundItem.lstPS

        If lstPs.Count > 1 Then
            frmAux = loadForm(New DlgProductoStkDetalle(lstPs, lstPs.Count, False), True)
            frmAux.MdiParent = Nothing
            If frmAux.ShowDialog = DialogResult.OK Then
                lstPs = frmAux.Tag
            Else
                lstPs = New List(Of producto_stk)
            End If
        End If

        For Each x In lstPs
            ' Removal is by id, so every entry with that id leaves the list.
            Cls.lst_ProductoStk.RemoveAll(Function(y) y.id = x.id)
        Next

        ActualizarGrilla(Optimizar:=False)
    End Sub

    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click
        ' Runs the Validating handlers, including the check that the two depots differ.
        If Not Me.ValidateChildren Then
            Exit Sub
        End If

        If MessageBox.Show("Desea enviar los siguientes productos del depósito " & Cls.DepositoOrigenSeleccionado.nombre & " al depósito " & Cls.DepositoDestinoSeleccionado.nombre & "?",
                            "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
            ' Same-depot transfers stop here silently, after the confirmation prompt.
            If Cls.DepositoOrigenSeleccionado.id = Cls.DepositoDestinoSeleccionado.id Then
                Exit Sub
            End If

            Dim siG As Boolean = False

            Dim cargando As New Form

            ' The transaction starts before the Try, and Commit or Rollback in the same method end
            ' it through gettrn.
            Cls.IniciarTrn()
            'Inicia transacción
            Try
                'Inicia barra de progreso 
                cargando = CargarBarraDeProgreso()
                ' The number is built again inside the transaction from the latest value, not
                ' taken from the label.
                Cls.Remito.num_remito = CerosAIzq(ClsVariablesSesion.Instancia.Sucursal.nro, 4, "0", True) & "-" & CerosAIzq(Cls.Remito.ReturnLastNroReposicion(), 8, "0", True)

                ' Saves the transfer between the two selected depots with the typed observations.
                ' Any exception here rolls back everything.
                Cls.PersistirReposicion(Cls.DepositoOrigenSeleccionado, Cls.DepositoDestinoSeleccionado, False, Me.txtObservaciones.Text)

                Cls.gettrn.Commit()
                siG = True

            Catch ex As Exception
                Cls.gettrn.Rollback()
                'Cierra barra de progreso
                CerrarBarraDeProgreso(cargando)
                MessageBox.Show(My.Resources.Resources.ERROR_GUARDAR & vbNewLine & ex.Message,
                                "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
            ' Runs on both the success path and the failure path.
            CerrarBarraDeProgreso(cargando)

            If siG Then

                Me.txtObservaciones.Clear()
                Cls.Remito.lst_RemitoLinea = Nothing
                Dim formRempto As New FrmConsultaReports()

                With formRempto
                    Dim rptRemitoStk As New rptRemitoReposicion()

                    'Carga el informe con los datos
                    Dim preguntarAgrupar As Nullable(Of Boolean) =
                        ClsRemito.PreguntarRemitoAgrupado()

                    If preguntarAgrupar IsNot Nothing Then
                        rptRemitoStk.CargarDatos(Cls.Remito, preguntarAgrupar.Value)

                        .ReportViewer1.Report = rptRemitoStk
                        .ReportViewer1.RefreshReport()
                        .Show()
                    End If

                End With

                ' Only remito lines linked to a stock unit (producto_stk_id > 0) are offered for
                ' labels.
                Dim ListaProductoStk As List(Of producto_stk) = (From rl In Cls.Remito.lst_RemitoLinea
                                                Where rl.producto_stk_id > 0
                                                Select rl.Producto_Stk).ToList

                If MessageBox.Show("¿Desea imprimir las etiquetas? Se abrirá la pantalla para seleccionar cuáles desea imprimir.",
                                    "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    Dim frmAux As New DlgProductoStkDetalle(ListaProductoStk, ListaProductoStk.Count, False)
                    frmAux.MdiParent = Nothing
                    If frmAux.ShowDialog = DialogResult.OK Then
                        ListaProductoStk = frmAux.Tag
                        'imprime las etiquetas independientemente de cuales no tengan número de lote
                        ClsZebraPrinter.ImprimirEtiquetaBelvitixIds(ListaProductoStk)
                    End If
                End If

                ' Drops the finished transfer from Cls. The grid is then rebuilt from whatever
                ' Cls.lst_ProductoStk holds after the reset.
                Cls.lst_ProductoStk = Nothing
                Cls.Remito = Nothing

                ActualizarGrilla(Optimizar:=True)

            End If
        End If
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Dim frm As New Form
        ' Looks for an open form by this exact Name and closes it before closing this form.
        frm = CheckForm("DlgProdcutoStkDetalle")
        If frm IsNot Nothing Then
            frm.Close()
        End If
        Me.Close()
    End Sub

    Private Sub txtBuscar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBuscar.KeyPress
        ' Enter only triggers the search while its button is enabled, which happens once an origin
        ' depot is chosen.
        If e.KeyChar = ChrW(Keys.Enter) And btnBuscarProducto.Enabled = True Then
            btnBuscarProducto_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' While any unit is listed, both depot groups are disabled so the depots cannot change under
    ''' the chosen units, and the line menu becomes available.
    ''' </summary>
    Private Sub ControlesInterfaz()
        Dim hayProductos As Object = IIf(Cls.lst_ProductoStk.Count > 0, True, False)

        gbxOrigen.Enabled = Not hayProductos
        gbxDestino.Enabled = Not hayProductos
        cmsLineas.Enabled = hayProductos

        'contador
        CalcularTotales()
    End Sub

    ''' <summary>
    ''' Fires after each rebinding from ActualizarGrilla, which keeps the locks and counters
    ''' current.
    ''' </summary>
    Private Sub dgvProductos_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvProductos.DataBindingComplete
        ControlesInterfaz()
    End Sub

    Private Sub FrmRemito_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        ' F3 shows the search control that was linked to the grid on load.
        If e.KeyCode = Keys.F3 Then
            ucBuscador.Visible = True
        End If
    End Sub

    Private Sub cmsLineas_Opening(sender As Object, e As CancelEventArgs) Handles cmsLineas.Opening
        ' Removing needs at least one row. Detail and stock actions need exactly one selected row.
        btnQuitarLinea.Enabled = dgvProductos.RowCount <> 0
        btnVerAgrupacion.Enabled = dgvProductos.SelectedRows.Count = 1
        btnBuscarStockActual.Enabled = dgvProductos.SelectedRows.Count = 1
    End Sub

    Private Sub CalcularTotales()
        lblTotalProd.Text = "Cant.Productos: " & Cls.lst_ProductoStk.Count
        lblValorRemito.Text = "Valor Total: $" & TotalPrecio
    End Sub

    Private Sub cbxSectorOrigen_KeyDown(sender As Object, e As KeyEventArgs) Handles cbxSectorOrigen.KeyDown
        ' Key value 13 is Enter. Marking it handled and sending Tab moves focus to the next
        ' control.
        If e.KeyValue = 13 Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub cbxSectorDestino_KeyDown(sender As Object, e As KeyEventArgs) Handles cbxSectorDestino.KeyDown
        If e.KeyValue = 13 Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Offers the depots whose sector_id differs from the origin combo's sector, filtered for
    ''' stock-read permission. Choosing one enables product search and moves on to the destination
    ''' sector.
    ''' </summary>
    Private Sub btnBuscarDepositoOrigen_Click(sender As Object, e As EventArgs) Handles btnBuscarDepositoOrigen.Click
        Dim depositoSeleccionado As deposito
        Dim frm As New DlgDeposito(ClsVariablesSesion.Instancia, True,
                                   ClsEnumerados.Instancia.lst_Deposito.FindAll(Function(x) x.sector_id <> CType(cbxSectorOrigen.SelectedItem, sector).id).ToList,
                                   False, ClsEnumerados.PermisoDeposito.ParaStockLeer)
        If frm.ShowDialog() = DialogResult.OK Then
            ' Only a deposito in Tag counts as a selection. Anything else disables product search.
            If frm.Tag.GetType Is GetType(deposito) Then
                depositoSeleccionado = frm.Tag
                Cls.DepositoOrigenSeleccionado = depositoSeleccionado
                'Muesta el deposito seleccionado.
                lblDepositoOrigen.Text = Cls.DepositoOrigenSeleccionado.nombre

                btnBuscarProducto.Enabled = True
                cbxSectorDestino.Focus()

            Else
                btnBuscarProducto.Enabled = False
            End If
        End If
        ' Confirm is enabled only when both ids are positive and different. For example, origin 4
        ' with destination 0 keeps it disabled.
        btnConfirmar.Enabled = (Cls.DepositoOrigenSeleccionado.id <> Cls.DepositoDestinoSeleccionado.id) And Cls.DepositoOrigenSeleccionado.id > 0 AndAlso Cls.DepositoDestinoSeleccionado.id > 0
    End Sub

    Private Sub btnBuscarDepositoDestino_Click(sender As Object, e As EventArgs) Handles btnBuscarDepositoDestino.Click
        Dim depositoSeleccionado As deposito
        ' Same as the origin flow, but filtered by the destination combo's sector and requesting
        ' no specific permission.
        Dim frm As New DlgDeposito(ClsVariablesSesion.Instancia, True,
                                   ClsEnumerados.Instancia.lst_Deposito.FindAll(Function(x) x.sector_id <> CType(cbxSectorDestino.SelectedItem, sector).id).ToList,
                                   False, ClsEnumerados.PermisoDeposito.Ninguno)
        If frm.ShowDialog() = DialogResult.OK Then
            If frm.Tag.GetType Is GetType(deposito) Then
                depositoSeleccionado = frm.Tag
                Cls.DepositoDestinoSeleccionado = depositoSeleccionado
                'Muesta el deposito seleccionado.
                lblDepositoDestino.Text = Cls.DepositoDestinoSeleccionado.nombre

                txtBuscar.Focus()
            End If
        End If
        ' The same enabling rule as for the origin, applied after the destination changes.
        btnConfirmar.Enabled = (Cls.DepositoOrigenSeleccionado.id <> Cls.DepositoDestinoSeleccionado.id) And Cls.DepositoOrigenSeleccionado.id > 0 AndAlso Cls.DepositoDestinoSeleccionado.id > 0
    End Sub

    Private Sub lblDepositoOrigen_Enter(sender As Object, e As EventArgs) Handles lblDepositoOrigen.Enter
        ' The labels only display depots. Focusing one moves focus to its button.
        btnBuscarDepositoOrigen.Focus()
    End Sub
    Private Sub lblDepositoDestino_Enter(sender As Object, e As EventArgs) Handles lblDepositoDestino.Enter
        btnBuscarDepositoDestino.Focus()
    End Sub

    Private Sub btnBuscarDepositoOrigen_Enter(sender As Object, e As EventArgs) Handles btnBuscarDepositoOrigen.Enter
        ' The border marks which depot label belongs to the focused button, and the Leave handler
        ' removes it.
        lblDepositoOrigen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    End Sub

    Private Sub btnBuscarDepositoOrigen_Leave(sender As Object, e As EventArgs) Handles btnBuscarDepositoOrigen.Leave
        lblDepositoOrigen.BorderStyle = System.Windows.Forms.BorderStyle.None
    End Sub

    Private Sub btnBuscarDepositoDestino_Enter(sender As Object, e As EventArgs) Handles btnBuscarDepositoDestino.Enter
        lblDepositoDestino.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    End Sub

    Private Sub btnBuscarDepositoDestino_Leave(sender As Object, e As EventArgs) Handles btnBuscarDepositoDestino.Leave
        lblDepositoDestino.BorderStyle = System.Windows.Forms.BorderStyle.None
    End Sub

    Private Sub cbxSectorOrigen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxSectorOrigen.SelectedIndexChanged
        ' After load, any change of sector reopens depot selection for that side.
        If terminoLoad Then
            btnBuscarDepositoOrigen_Click(Nothing, Nothing)
        End If

    End Sub

    Private Sub cbxSectorDestino_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxSectorDestino.SelectedIndexChanged
        If terminoLoad Then
            btnBuscarDepositoDestino_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub lblDepositoDestino_Validating(sender As Object, e As CancelEventArgs) Handles lblDepositoDestino.Validating
        ' Equal ids fail validation, including the case where both are 0. Cancelling makes
        ' ValidateChildren in btnGuardar_Click return False.
        If Cls.DepositoDestinoSeleccionado.id = Cls.DepositoOrigenSeleccionado.id Then
            ErrorProvider1.SetError(lblDepositoDestino, "Debe seleccionar los depósitos y deben ser distintos")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(lblDepositoDestino, Nothing)
        End If
    End Sub

    Private Sub btnVerAgrupacion_Click(sender As Object, e As EventArgs) Handles btnVerAgrupacion.Click
        ' A click from the menu closes an open window or opens a new one. Calls with sender
        ' Nothing, as from ActualizarGrilla, only reload an open window.
        If (sender Is btnVerAgrupacion) AndAlso DlgVerAgrupacion IsNot Nothing AndAlso DlgVerAgrupacion.Visible Then
            DlgVerAgrupacion.Close()
            DlgVerAgrupacion = Nothing
        Else
            If (DlgVerAgrupacion Is Nothing OrElse Not DlgVerAgrupacion.Visible) And (sender Is btnVerAgrupacion) Then
                DlgVerAgrupacion = New DlgProductoStkDetalle(True, 0, False)
                DlgVerAgrupacion.Show()
            End If

            If DlgVerAgrupacion IsNot Nothing AndAlso DlgVerAgrupacion.Visible Then
                ' The window shows the selected row's units, or is cleared when the selection is
                ' not exactly one row.
                If dgvProductos.SelectedRows.Count = 1 Then
                    DlgVerAgrupacion.CargarListaProductoStk(dgvProductos.CurrentRow.DataBoundItem.lstPS, chkOrdenarDescendente.Checked)
                Else
                    DlgVerAgrupacion.CargarListaProductoStk(Nothing, False)
                End If
            End If

        End If
    End Sub

End Class
