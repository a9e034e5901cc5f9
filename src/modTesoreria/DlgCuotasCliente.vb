Namespace Global.modTesoreria
    ''' <summary>
    ''' Lists a customer's pending instalments (of the current accounts, leaving out those given
    ''' in lstExcluir) for the user to pick; Aceptar hands the chosen ones back in Tag as a
    ''' List(Of libro_diario) with DialogResult OK. seleccionMultiple lets several be ticked,
    ''' soloVencidas lists only the overdue ones, modificarImporte lets the amount to take from
    ''' each be edited (the row handed back then owes that amount).
    ''' </summary>
    Public Class DlgCuotasCliente
        ''' <summary>
        ''' Carries the customer, the exclusion list (lst_LibroDiarioBlack) and the loaded
        ''' instalments.
        ''' </summary>
        Private ReadOnly Cls As New ClsCobranzas
        Private ReadOnly SeleccionMultiple As Boolean
        Private ReadOnly SoloVencidas As Boolean
        Private ReadOnly ModificarImporte As Boolean
        Private ReadOnly Conciliado As Boolean

        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal cliente As cliente, ByVal lstExcluir As List(Of libro_diario),
                       ByVal seleccionMultiple As Boolean, ByVal soloVencidas As Boolean, ByVal modificarImporte As Boolean, ByVal conciliado As Boolean)
            InitializeComponent()
            Cls.Cliente = cliente
            ' With Nothing, the exclusion list Cls already has is kept.
            If lstExcluir IsNot Nothing Then Cls.lst_LibroDiarioBlack = lstExcluir
            Me.SeleccionMultiple = seleccionMultiple
            Me.SoloVencidas = soloVencidas
            Me.ModificarImporte = modificarImporte
            Me.Conciliado = conciliado
            dgvCuotas.AutoGenerateColumns = False
        End Sub

        Private Sub DlgCuotasCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            Text = "Cuotas de " & Cls.Cliente.AyN
            ' Single selection uses the grid's selected row, so the tick column only shows for
            ' multiple selection.
            colSeleccion.Visible = SeleccionMultiple
            colImporteTomar.ReadOnly = Not ModificarImporte
            colImporteTomar.Visible = ModificarImporte
            Cls.CargarCuotas(True, Nothing, Conciliado)
            ' v_Importe > 0 drops settled instalments. The overdue test is strict: an instalment
            ' due today is not listed when SoloVencidas is set.
            Dim lst = Cls.lst_LibroDiario.FindAll(Function(l) l.v_Importe > 0 AndAlso (Not SoloVencidas OrElse l.vencimiento.Date < ClsMain.FechaHoy))
            dgvCuotas.DataSource = lst
            For Each fila As DataGridViewRow In dgvCuotas.Rows
                ' The amount-to-take column is unbound and starts at the full amount owed.
                fila.Cells(colImporteTomar.Index).Value = CType(fila.DataBoundItem, libro_diario).v_Importe
            Next
            ' The total covers every listed instalment, ticked or not.
            lblTotal.Text = String.Format("Total adeudado: {0:c}", lst.Sum(Function(l) l.v_Importe))
        End Sub

        Private Function Elegidas() As List(Of libro_diario)
            Dim l As New List(Of libro_diario)
            dgvCuotas.EndEdit()
            For Each fila As DataGridViewRow In dgvCuotas.Rows
                ' An empty tick cell (Nothing) counts as unticked.
                Dim elegida = If(SeleccionMultiple, CBool(If(fila.Cells(colSeleccion.Index).Value, False)), fila.Selected)
                If Not elegida Then Continue For
                Dim ld = CType(fila.DataBoundItem, libro_diario)
                Dim importe As Decimal
                ' Only an amount strictly between 0 and what is owed takes effect. Anything else,
                ' or text that isn't a number, hands the whole instalment back.
                If ModificarImporte AndAlso Decimal.TryParse(CStr(fila.Cells(colImporteTomar.Index).Value & ""), importe) AndAlso importe > 0 AndAlso importe < ld.v_Importe Then
                    ld = CType(ld.Clone, libro_diario)
                    ' Sets haber so debe minus haber equals the amount to take. With debe 1000 and
                    ' 400 typed, haber becomes 600, and the row owes 400.
                    ld.haber = ld.debe - importe
                End If
                l.Add(ld)
            Next
            Return l
        End Function

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            Dim l = Elegidas()
            If l.Count = 0 Then
                MessageBox.Show("Seleccione al menos una cuota.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Tag = l
            DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
            DialogResult = DialogResult.Cancel
            Close()
        End Sub

        Private Sub dgvCuotas_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCuotas.CellDoubleClick
            ' A double click on a data row (header rows have index -1) accepts at once, but only
            ' in single selection.
            If Not SeleccionMultiple AndAlso e.RowIndex >= 0 Then btnAceptar_Click(sender, e)
        End Sub
    End Class
End Namespace
