Imports modEntities

Namespace Global.modStock
    ''' <summary>
    ''' The differences of one product in the count of a deposit: the kind of error, who caused it,
    ''' what was seen and what was done. The changes are kept on a copy; on Aceptar they go to the
    ''' product's list and the product goes back in Tag with DialogResult.OK (they are saved with
    ''' the count).
    ''' </summary>
    Public Class FrmInventarioDiferencias
        Private ReadOnly _producto As inventario_deposito_producto
        Private ReadOnly _diferencias As List(Of inventario_diferencia)

        Public Sub New(ByVal producto As inventario_deposito_producto)
            InitializeComponent()
            _producto = producto
            _diferencias = New List(Of inventario_diferencia)(producto.lst_InventarioDiferencia)
        End Sub

        Private Sub FrmInventarioDiferencias_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
            dgvDiferencias.AutoGenerateColumns = False
            lblProducto.Text = _producto.v_Producto
            lblCantidades.Text = "Sistema: " & _producto.sistema & "   Físico: " & _producto.fisico
            With cbxError
                .DisplayMember = "descripcion"
                .ValueMember = "id"
                .DataSource = EntidadBase.ListaSQL(Of error_stock)(Nothing, "SELECT * FROM error_stock ORDER BY descripcion")
            End With
            ' The responsible user is kept by its entity id, as the other user ids of the count.
            With cbxResponsable
                .DisplayMember = "usuario"
                .ValueMember = "entidad_id"
                .DataSource = EntidadBase.ListaSQL(Of usuario)(Nothing, "SELECT * FROM usuario ORDER BY usuario")
            End With
            Mostrar()
        End Sub

        Private Sub Mostrar()
            dgvDiferencias.DataSource = Nothing
            dgvDiferencias.DataSource = _diferencias.ToList
            btnQuitar.Enabled = _diferencias.Count > 0
        End Sub

        Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
            If cbxError.SelectedItem Is Nothing Then
                MessageBox.Show("Indique el tipo de error.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim d As New inventario_diferencia With {.InventarioDepositoProducto = _producto, .ErrorStock = DirectCast(cbxError.SelectedItem, error_stock),
                                                      .usuario_diferencia_id = CInt(If(cbxResponsable.SelectedValue, 0)),
                                                      .situacion = txtSituacion.Text.Trim, .solucion = txtSolucion.Text.Trim, .EstadoFila = "N"}
            _diferencias.Add(d)
            txtSituacion.Clear()
            txtSolucion.Clear()
            Mostrar()
        End Sub

        Private Sub btnQuitar_Click(sender As Object, e As EventArgs) Handles btnQuitar.Click
            If dgvDiferencias.CurrentRow Is Nothing Then Exit Sub
            Dim d = DirectCast(dgvDiferencias.CurrentRow.DataBoundItem, inventario_diferencia)
            ' Only differences not saved yet can be taken off; the saved ones belong to a confirmed count.
            If d.id > 0 Then
                MessageBox.Show("La diferencia ya fue registrada y no puede quitarse.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            _diferencias.Remove(d)
            Mostrar()
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            _producto.lst_InventarioDiferencia = _diferencias
            Tag = _producto
            DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
            DialogResult = DialogResult.Cancel
            Close()
        End Sub
    End Class
End Namespace
