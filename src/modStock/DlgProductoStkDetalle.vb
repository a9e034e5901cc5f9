Imports modEntities

Namespace Global.modStock
    ''' <summary>
    ''' The stock units of a group (a grid line of a transfer, an invoice, a movement…), one row per
    ''' unit. It shows them, or lets the user tick which ones to take (at most cantidad when it is
    ''' above 0): the ticked units go back in Tag with DialogResult.OK. Built with a Boolean first
    ''' it is the "ver agrupación" window that the caller keeps open and fills with
    ''' CargarListaProductoStk.
    ''' </summary>
    Public Class DlgProductoStkDetalle
        Private _lista As New List(Of producto_stk)
        Private ReadOnly _cantidad As Integer
        Private ReadOnly _soloLectura As Boolean
        Private ReadOnly _seleccionados As New HashSet(Of Integer)

        ''' <summary>The grouping window: empty until CargarListaProductoStk fills it.</summary>
        Public Sub New(ByVal agrupacion As Boolean, ByVal cantidad As Integer, ByVal soloLectura As Boolean)
            InitializeComponent()
            _cantidad = cantidad
            _soloLectura = agrupacion OrElse soloLectura
            Text = "Agrupación de Unidades"
        End Sub

        ''' <summary>Choose up to cantidad units of the list (any number when 0).</summary>
        Public Sub New(ByVal lst As List(Of producto_stk), ByVal cantidad As Integer, ByVal soloLectura As Boolean)
            InitializeComponent()
            _lista = If(lst, New List(Of producto_stk))
            _cantidad = cantidad
            _soloLectura = soloLectura
        End Sub

        Public Sub New(ByVal lst As List(Of producto_stk), ByVal soloLectura As Boolean)
            Me.New(lst, 0, soloLectura)
        End Sub

        Private Sub DlgProductoStkDetalle_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
            dgvUnidades.AutoGenerateColumns = False
            colSeleccionar.Visible = Not _soloLectura
            chkTodos.Visible = Not _soloLectura
            btnAceptar.Visible = Not _soloLectura
            btnCancelar.Text = If(_soloLectura, "Cerrar", "Cancelar")
            Mostrar()
        End Sub

        ''' <summary>Shows another list (Nothing empties the window), newest first when ordenDescendente.</summary>
        Public Sub CargarListaProductoStk(ByVal lst As List(Of producto_stk), ByVal ordenDescendente As Boolean)
            _lista = If(lst, New List(Of producto_stk))
            _lista = If(ordenDescendente, _lista.OrderByDescending(Function(x) x.id), _lista.OrderBy(Function(x) x.id)).ToList
            If IsHandleCreated Then Mostrar()
        End Sub

        ''' <summary>Ticks the units of the list that are in the window.</summary>
        Public Sub ProductosStkSeleccionarPorDefecto(ByVal lst As List(Of producto_stk))
            _seleccionados.Clear()
            If lst IsNot Nothing Then
                For Each ps In lst
                    If _lista.Exists(Function(x) x.id = ps.id) Then _seleccionados.Add(ps.id)
                Next
            End If
            If IsHandleCreated Then Mostrar()
        End Sub

        Private Sub Mostrar()
            dgvUnidades.Rows.Clear()
            For Each ps In _lista
                Dim i = dgvUnidades.Rows.Add(_seleccionados.Contains(ps.id), ps.id, ps.v_CodigoBarra, ps.descripcion, ps.v_Deposito, ps.v_PrecioPublico)
                dgvUnidades.Rows(i).Tag = ps
            Next
            ActualizarTotales()
        End Sub

        Private Sub ActualizarTotales()
            Dim texto = "Unidades: " & _lista.Count
            If Not _soloLectura Then texto &= "   Seleccionadas: " & _seleccionados.Count & If(_cantidad > 0, " de " & _cantidad, "")
            lblTotales.Text = texto
        End Sub

        Private Sub dgvUnidades_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvUnidades.CellContentClick
            If _soloLectura OrElse e.RowIndex < 0 OrElse e.ColumnIndex <> colSeleccionar.Index Then Exit Sub
            Marcar(dgvUnidades.Rows(e.RowIndex), Not _seleccionados.Contains(DirectCast(dgvUnidades.Rows(e.RowIndex).Tag, producto_stk).id))
        End Sub

        Private Sub dgvUnidades_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvUnidades.KeyDown
            If _soloLectura OrElse dgvUnidades.CurrentRow Is Nothing Then Exit Sub
            If e.KeyCode = Keys.Space Then
                e.Handled = True
                Dim fila = dgvUnidades.CurrentRow
                Marcar(fila, Not _seleccionados.Contains(DirectCast(fila.Tag, producto_stk).id))
            End If
        End Sub

        Private Sub Marcar(ByVal fila As DataGridViewRow, ByVal marcada As Boolean)
            Dim ps = DirectCast(fila.Tag, producto_stk)
            If marcada AndAlso _cantidad > 0 AndAlso _seleccionados.Count >= _cantidad Then
                MessageBox.Show("No puede seleccionar más de " & _cantidad & " unidades.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                marcada = False
            End If
            If marcada Then _seleccionados.Add(ps.id) Else _seleccionados.Remove(ps.id)
            fila.Cells(colSeleccionar.Index).Value = marcada
            ActualizarTotales()
        End Sub

        Private Sub chkTodos_CheckedChanged(sender As Object, e As EventArgs) Handles chkTodos.CheckedChanged
            _seleccionados.Clear()
            If chkTodos.Checked Then
                For Each ps In If(_cantidad > 0, _lista.Take(_cantidad), _lista)
                    _seleccionados.Add(ps.id)
                Next
            End If
            Mostrar()
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            Tag = _lista.FindAll(Function(x) _seleccionados.Contains(x.id))
            DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
            DialogResult = If(_soloLectura, DialogResult.OK, DialogResult.Cancel)
            Close()
        End Sub
    End Class
End Namespace
