' Shows one deposit's inventory as rows of controls built at run time, one row per product, and
' saves the physical counts. The constructor stores the inventory in Cls, and Load draws the rows.
' Each row's controls carry the product in Tag and are named with a prefix plus producto_id, which
' is how later code finds, moves and removes them. All row drawing shares the vertical position
' topFila, stepped 43 pixels per row. Counts are edited in the row boxes or raised by entering a
' code, and reach the entity only when Confirmar runs ObtenerDatos before persisting in a
' transaction.
Imports modEntities
Imports modStock
Public Class FrmInventarioDeposito
    ''' <summary>
    ''' Holds the inventory being edited and the current product, and supplies the transaction used
    ''' to save them.
    ''' </summary>
    Dim Cls As New ClsInventario
    Sub New(InventarioDeposito As inventario_deposito)
        InitializeComponent()
        Cls.InventarioDeposito = InventarioDeposito
    End Sub
    Private Sub FrmInventarioDeposito_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DibujarProductos()
        lblTitulo.Text = "Inventario Depósito " & Cls.InventarioDeposito.v_Deposito & " " & Cls.InventarioDeposito.v_DepositoDescripcion
    End Sub
    ''' <summary>
    ''' Top of the next row to draw, in panel coordinates; DibujarLinea adds 43 per row, BorrarLinea
    ''' takes 43 away, and the add button is placed from it.
    ''' </summary>
    Dim topFila As Integer
    Private Sub DibujarProductos()

        'CARGO LOS PRODUCTOS DE LA LISTA.
        pnlProductos.Controls.Clear()
        ' Everything is rebuilt, so the first row starts again at 17.
        topFila = 17
        ' Sorting reorders the entity's own list, so rows appear by name; products appended later
        ' by BtnAgregarProducto stay at the end.
        Cls.InventarioDeposito.lst_InventarioDepositoProducto.Sort(Function(a, b) String.Compare(a.v_Producto, b.v_Producto))
        For Each p In Cls.InventarioDeposito.lst_InventarioDepositoProducto
            DibujarLinea(p)
        Next
        DibujarAgregarProducto()

        lblCantProd.Text = "Productos: " & Cls.InventarioDeposito.lst_InventarioDepositoProducto.Count.ToString
        ' Called with no sender only to total the boxes just created, since their handlers are
        ' attached after their Value is set.
        NUD_ValueChanged(Nothing, Nothing)
        lblTotSistema.Text = Cls.InventarioDeposito.lst_InventarioDepositoProducto.Sum(Function(x) x.sistema).ToString

    End Sub
    Private Sub DibujarLinea(p As inventario_deposito_producto)
        Dim Aux As New Button
        ' Width 0 lets the label layout below work with or without a remove button; rows not in
        ' state 'N' never add Aux, so their label is shifted only by the button margin.
        Aux.Width = 0
        ' Only rows added in this session carry EstadoFila 'N', so only they get a remove button.
        If p.EstadoFila = "N" Then

            pnlProductos.Controls.Add(Aux)
            With Aux
                .Name = "btnQuitarProducto" & p.producto_id.ToString.Trim
                .Parent = pnlProductos
                .Size = New Size(42, 37)
                ' Header labels sit outside pnlProductos, so subtracting the panel's Left turns
                ' their position into panel coordinates; every column uses this conversion.
                .Left = lblTitProducto.Left - pnlProductos.Left
                .Image = My.Resources.Resources.borrar
                .Text = ""
                .Tag = p
                ToolTip1.SetToolTip(Aux, "Quitar Producto")
                AddHandler .Click, AddressOf BtnQuitarProducto_Click
            End With
        End If
        Dim Lbl As New Label

        pnlProductos.Controls.Add(Lbl)
        With Lbl
            .Name = "lblProducto" & p.producto_id.ToString.Trim
            .AutoSize = False
            .Parent = pnlProductos
            .Font = New Font("Verdana", 14)
            ' The label fills the space between the product and sistema headers, less the remove
            ' button and its margin when one exists.
            .Size = New Size(lblTitSistema.Left - lblTitProducto.Left - Aux.Width - Aux.Margin.Right, 23)
            .ForeColor = Color.White
            .Left = Aux.Width + Aux.Margin.Right + lblTitProducto.Left - pnlProductos.Left
            .Top = topFila
            .Text = p.v_Producto

        End With
        Lbl = New Label
        pnlProductos.Controls.Add(Lbl)

        With Lbl

            .Name = "lblSistema" & p.producto_id.ToString.Trim
            .AutoSize = False
            .Parent = pnlProductos
            .Font = New Font("Verdana", 14)
            .Size = lblTitSistema.Size
            .ForeColor = Color.White
            .Left = lblTitSistema.Left - pnlProductos.Left
            .Top = topFila
            .Text = p.sistema
            .TextAlign = ContentAlignment.TopCenter
        End With



        Dim nudFisico As New NumericUpDown

        pnlProductos.Controls.Add(nudFisico)
        With nudFisico
            .Name = "nudFisico" & p.producto_id.ToString.Trim
            .Parent = pnlProductos
            .Font = New Font("Verdana", 18)
            .Size = New Size(68, 37)
            .Left = lblTitFisico.Left - pnlProductos.Left
            ' Maximum is set before Value, and p.fisico must lie between 0 and 1000 or the Value
            ' assignment throws.
            .Maximum = 1000
            ' Centers the taller box vertically on the row; Lbl here is the sistema label.
            .Top = topFila - (.Height - Lbl.Height) / 2
            .Tag = p
            .Value = p.fisico

        End With
        ' Attaching after Value is set keeps drawing from firing ValueChanged; the caller
        ' refreshes the total once.
        AddHandler nudFisico.ValueChanged, AddressOf NUD_ValueChanged
        AddHandler nudFisico.Enter, AddressOf NUD_Enter
        ' Both Enter handlers run: the first selects the whole number so typing replaces it, the
        ' second applies the Mono workaround.
        AddHandler nudFisico.Enter, AddressOf NUD_EnterMono


        Dim btnDiferencias As New Button

        pnlProductos.Controls.Add(btnDiferencias)
        With btnDiferencias
            .Name = "btnDiferencias" & p.producto_id.ToString.Trim
            .Parent = pnlProductos
            .Size = New Size(42, 37)
            ' Anchored right so it follows the window width; the other columns are realigned in
            ' pnlProductos_SizeChanged instead.
            .Anchor = AnchorStyles.Top Or AnchorStyles.Right
            .Left = lblTitDiferencias.Left + ((lblTitDiferencias.Width - btnDiferencias.Width) / 2) - pnlProductos.Left
            .Image = My.Resources.Resources.buscar
            If p.lst_InventarioDiferencia.Count > 0 Then
                .Image = My.Resources.Resources.notificaciones
                ToolTip1.SetToolTip(btnDiferencias, p.v_Diferencias)
            Else
                .Image = My.Resources.Resources.buscar
                ToolTip1.SetToolTip(btnDiferencias, "Cargar Diferencias")

            End If

            .Text = ""
            .Top = topFila - (.Height - Lbl.Height) / 2
            ' The remove button, if any, shares this button's top, which BorrarLinea reads as the
            ' row's upper edge.
            Aux.Top = .Top
            .Tag = p
            AddHandler btnDiferencias.Click, AddressOf BtnDiferencias_Click
        End With
        topFila += 43
    End Sub
    Private Sub DibujarAgregarProducto()
        Dim Aux As New Button
        With Aux
            .Name = "btnAgregarProducto"
            .Parent = pnlProductos
            .Size = New Size(42, 37)
            .Left = lblTitProducto.Left - pnlProductos.Left
            .Image = My.Resources.Resources.add
            .Text = ""
            ' Placed from topFila, which after the last row already points at the next free row.
            .Top = topFila - (.Height / 2)
            ToolTip1.SetToolTip(Aux, "Agregar Producto")
            AddHandler .Click, AddressOf BtnAgregarProducto_Click
        End With
        pnlProductos.Controls.Add(Aux)
    End Sub
    Private Sub BorrarLinea(p As inventario_deposito_producto)
        ' Names match those given in DibujarLinea; a row without a remove button simply has
        ' nothing to remove under that key.
        pnlProductos.Controls.RemoveByKey("btnQuitarProducto" & p.producto_id.ToString.Trim)
        pnlProductos.Controls.RemoveByKey("lblProducto" & p.producto_id.ToString.Trim)
        pnlProductos.Controls.RemoveByKey("lblSistema" & p.producto_id.ToString.Trim)
        pnlProductos.Controls.RemoveByKey("nudFisico" & p.producto_id.ToString.Trim)
        ' This button's top, read before removal, marks the row's upper edge; every control at or
        ' below it belongs to later rows or is the add button.
        Dim Btn As Control() = pnlProductos.Controls.Find("btnDiferencias" & p.producto_id.ToString.Trim, False)
        Dim intTop As Integer = 0
        If Btn IsNot Nothing Then
            intTop = Btn.First.Top
        End If
        pnlProductos.Controls.RemoveByKey("btnDiferencias" & p.producto_id.ToString.Trim)
        ' Example: rows with labels at 17, 60 and 103; removing the middle one moves the row at
        ' 103 up to 60 and the add button up by 43 too.
        For Each Aux In pnlProductos.Controls
            If DirectCast(Aux, Control).Top >= intTop Then
                Aux.Top -= 43
            End If
        Next

        topFila -= 43
    End Sub
    ''' <summary>
    ''' Runs for panel and form resizing alike; columns are realigned to the header labels, matching
    ''' controls by a case-insensitive substring of their names.
    ''' </summary>
    Private Sub pnlProductos_SizeChanged(sender As Object, e As EventArgs) Handles pnlProductos.SizeChanged, MyBase.SizeChanged
        For Each Ctl As Control In pnlProductos.Controls

            If Ctl.Name.ToLower.Contains("lblproducto") Then
                Ctl.Width = lblTitSistema.Left - pnlProductos.Left - Ctl.Left
            ElseIf Ctl.Name.ToLower.Contains("lblsistema") Then
                Ctl.Left = lblTitSistema.Left - pnlProductos.Left
            ElseIf Ctl.Name.ToLower.Contains("nudfisico") Then
                Ctl.Left = lblTitFisico.Left - pnlProductos.Left
            End If

        Next

    End Sub
    ''' <summary>
    ''' Wired as each box's ValueChanged handler and also called directly with Nothing, since it
    ''' ignores its arguments; boxes at 3, 0 and 5 show 8.
    ''' </summary>
    Private Sub NUD_ValueChanged(sender As Object, e As EventArgs)
        Dim suma As Integer = 0
        For Each ctl As Control In pnlProductos.Controls
            If ctl.GetType = GetType(NumericUpDown) Then
                If ctl.Name.ToLower.Contains("fisico") Then
                    suma += DirectCast(ctl, NumericUpDown).Value
                End If
            End If

        Next
        lblTotFisico.Text = suma


    End Sub
    Private Sub NUD_Enter(sender As Object, e As EventArgs)
        Dim nud As NumericUpDown = sender
        nud.Select(0, nud.Value.ToString.Length)

    End Sub
    ''' <summary>
    ''' Mono's UpDownBase leaves ChangingText set when the text it writes back is the one already
    ''' shown (Windows clears it in its Text setter), so the first key typed into the box is taken
    ''' for that write, not for the user's edit, and Value keeps the old number.
    ''' </summary>
    Private Sub NUD_EnterMono(sender As Object, e As EventArgs) Handles nudRegistrado.Enter
        ' The Mono check keeps this reflection off other runtimes; the handler is attached to the
        ' row boxes in DibujarLinea and to nudRegistrado here.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then GetType(UpDownBase).GetProperty("ChangingText", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(sender, False)
    End Sub

    ''' <summary>
    ''' On OK the dialog returns the product in its own Tag, which replaces the button's Tag and
    ''' Cls's current product; the icon is then chosen from whatever the Tag holds, so a canceled
    ''' dialog still refreshes it. BtnAgregarProducto also calls this with a button never placed on
    ''' the panel.
    ''' </summary>
    Private Sub BtnDiferencias_Click(sender As Object, e As EventArgs)
        Dim dlg As New FrmInventarioDiferencias(sender.tag)

        If dlg.ShowDialog = DialogResult.OK Then
            Cls.InventarioDepositoProducto = dlg.Tag
            sender.tag = Cls.InventarioDepositoProducto
            ToolTip1.SetToolTip(sender, Cls.InventarioDepositoProducto.v_Diferencias)
        End If
        If DirectCast(DirectCast(sender, Button).Tag, inventario_deposito_producto).lst_InventarioDiferencia.Count > 0 Then
            DirectCast(sender, Button).Image = My.Resources.Resources.notificaciones
        Else
            DirectCast(sender, Button).Image = My.Resources.Resources.buscar
            ToolTip1.SetToolTip(sender, "Cargar Diferencias")

        End If
    End Sub
    Private Sub BtnAgregarProducto_Click(sender As Object, e As EventArgs)

        ' DlgProducto returns the chosen product in its Tag.
        Dim dlg As New DlgProducto(ClsVariablesSesion.Instancia)
        If dlg.ShowDialog = DialogResult.OK Then

            Cls.InventarioDepositoProducto = Nothing
            With Cls.InventarioDepositoProducto

                .Producto = dlg.Tag
                .producto_id = .Producto.id
                .InventarioDeposito = Cls.InventarioDeposito
                ' A new row starts with a physical count of 1, and state 'N' gives it a remove
                ' button.
                .fisico = 1
                .EstadoFila = "N"
            End With
            ' Row controls are named by producto_id, so a second row for the same product would
            ' clash with the first.
            If Cls.InventarioDeposito.lst_InventarioDepositoProducto.Exists(Function(x) x.producto_id = Cls.InventarioDepositoProducto.producto_id) Then
                MessageBox.Show("El producto ya se encuentra en el inventario.", "Atención")
                Exit Sub
            End If
            ' A button that is never shown carries the new product into BtnDiferencias_Click,
            ' which may replace it with the dialog's result.
            Dim Aux As New Button


            Aux.Tag = Cls.InventarioDepositoProducto
            Dim Cuenta As Integer = Cls.InventarioDepositoProducto.lst_InventarioDiferencia.Count

            BtnDiferencias_Click(Aux, Nothing)
            ' The product is added only if the dialog changed its number of differences: 0 before
            ' and 1 after adds it; canceling or keeping the same count adds nothing.
            If Cuenta <> Cls.InventarioDepositoProducto.lst_InventarioDiferencia.Count Then
                ' Taken before Add, so it is the product drawn lowest, since new products are
                ' appended rather than sorted in.
                Dim UltimoProducto = Cls.InventarioDeposito.lst_InventarioDepositoProducto.LastOrDefault

                Cls.InventarioDeposito.lst_InventarioDepositoProducto.Add(Cls.InventarioDepositoProducto)
                If UltimoProducto IsNot Nothing Then

                    Dim arr = pnlProductos.Controls.Find("lblProducto" & UltimoProducto.producto_id, False)
                    If arr.Count > 0 Then
                        ' The new row goes 43 below that product's label, so a label at 103 puts
                        ' it at 146.
                        topFila = arr.Last.Top + 43
                    End If
                Else
                    topFila = 17
                End If

                DibujarLinea(Cls.InventarioDepositoProducto)
                NUD_ValueChanged(Nothing, Nothing)

                ' DibujarLinea has already advanced topFila past the new row, so the add button
                ' moves below it.
                DirectCast(sender, Button).Top = topFila - 5
                lblTotSistema.Text = Cls.InventarioDeposito.lst_InventarioDepositoProducto.Sum(Function(x) x.sistema).ToString
            End If
        End If

    End Sub
    Private Sub BtnQuitarProducto_Click(sender As Object, e As EventArgs)

        Cls.InventarioDepositoProducto = sender.tag

        If Cls.InventarioDepositoProducto.producto_id > 0 Then
            Cls.InventarioDeposito.lst_InventarioDepositoProducto.Remove(Cls.InventarioDepositoProducto)
            ' The list entry goes first, then BorrarLinea removes the row and shifts later rows
            ' and the add button up.
            BorrarLinea(Cls.InventarioDepositoProducto)
            lblTotSistema.Text = Cls.InventarioDeposito.lst_InventarioDepositoProducto.Sum(Function(x) x.sistema).ToString
        End If

    End Sub

    Private Sub btnConfirmar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click
        ' Saving stops if any child control fails validation.
        If ValidateChildren() Then
            If MessageBox.Show("¿Confirma que desea guardar los cambios?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                ' Counts live in the controls until now; copying them first makes the persisted
                ' entity match the screen.
                ObtenerDatos()
                Dim blnCorrecto As Boolean = False
                ' The transaction must exist before gettrn is used; any exception rolls back
                ' everything PersistirControlInventario wrote.
                Cls.IniciarTrn()
                Try

                    Cls.PersistirControlInventario()
                    Cls.gettrn.Commit()
                    blnCorrecto = True
                Catch ex As Exception
                    Cls.gettrn.Rollback()
                    MessageBox.Show("Ha ocurrido un error al intentar guardar los datos." & vbNewLine & ex.Message, "Error")
                End Try
                ' The form closes with OK only after a commit; on error it stays open with the
                ' edits intact.
                If blnCorrecto Then
                    MessageBox.Show("Los datos se han guardado con éxito", "Éxito")
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            End If
        End If


    End Sub
    Private Sub ObtenerDatos()
        ' nudRegistrado lies outside pnlProductos, so the loop below never reaches it and it is
        ' read separately.
        Cls.InventarioDeposito.registrado = nudRegistrado.Value

        For Each ctl As Control In pnlProductos.Controls
            If ctl.GetType = GetType(NumericUpDown) Then
                Dim Prod As inventario_deposito_producto = ctl.Tag

                If ctl.Name.ToLower.Contains("fisico") Then

                    ' Each box's Tag product is matched to the list entry by producto_id, and that
                    ' entry receives the box's value.
                    Cls.InventarioDeposito.lst_InventarioDepositoProducto.Find(Function(x) x.producto_id = Prod.producto_id).fisico = DirectCast(ctl, NumericUpDown).Value
                End If
                If ctl.Name.ToLower.Contains("diferencias") Then

                    Cls.InventarioDeposito.lst_InventarioDepositoProducto.Find(Function(x) x.producto_id = Prod.producto_id).lst_InventarioDiferencia = DirectCast(DirectCast(ctl, Button).Tag, inventario_deposito_producto).lst_InventarioDiferencia

                End If
            End If

        Next


    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Closing discards edits, since values reach the entity only in ObtenerDatos.
        If MessageBox.Show("¿Está seguro que desea salir?", "Salir", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub txtCodigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigo.KeyPress
        ' Enter ends a typed or scanned code.
        If e.KeyChar = ChrW(Keys.Enter) Then

            CargarProducto()

        End If
    End Sub
    Private Sub CargarProducto()

        ' Only products already in the inventory can be counted this way, and the text must equal
        ' cod_bar exactly.
        Dim Dep As inventario_deposito_producto = Cls.InventarioDeposito.lst_InventarioDepositoProducto.Find(Function(x) x.Producto.cod_bar = txtCodigo.Text)
        If Dep IsNot Nothing Then
            picEntontroProducto.Visible = False
            For Each Ctl As Control In pnlProductos.Controls
                If Ctl.GetType = GetType(NumericUpDown) Then
                    Dim input As inventario_deposito_producto = Ctl.Tag
                    If input.producto_id = Cls.InventarioDeposito.lst_InventarioDepositoProducto.Find(Function(x) x.Producto.cod_bar = txtCodigo.Text).producto_id And Ctl.Name.ToLower.Contains("fisico") Then
                        With DirectCast(Ctl, NumericUpDown)
                            ' Each match adds one to that product's count, and the change fires
                            ' ValueChanged, so lblTotFisico follows.
                            .Value += 1
                        End With
                    End If

                End If
            Next

            ' Cleared only on a match, ready for the next code; an unknown code stays in the box
            ' while the not-found picture shows.
            txtCodigo.Text = ""
        Else
            picEntontroProducto.Visible = True
        End If

    End Sub

End Class
