' Lists the inventories in a date range, starts a new inventory for the chosen deposit, and shows
' the differences for the selected deposit inventory. ClsInventario holds the shared state: the
' current Inventario, the selected InventarioDeposito and the transaction. Selecting a row in the
' upper grid fills the differences grid, and that binding in turn enables the Excel export.
Imports modEntities
Imports modFunciones
Public Class FrmDiferenciasInventarios
    Private Cls As New ClsInventario
    Public Sub New()
        InitializeComponent()
    End Sub
    Private Sub FrmInventario_Load(sender As Object, e As EventArgs) Handles Me.Load
        Icon = ClsVariablesSesion.Instancia.Sucursal.pic_icon.Bytes2Icon()
        dgvInventarioDepositos.AutoGenerateColumns = False
        dgvDiferencias.AutoGenerateColumns = False
        ' dtpDesde is set before dtpHasta because dtpHasta's change handler reads both pickers.
        dtpDesde.Value = Cls.FirstDay(ClsMain.FechaHoy.AddMonths(-3))
        dtpHasta.Value = ClsMain.FechaHoy
        With cbxDepositos
            .ValueMember = "id"
            .DisplayMember = "v_NombreDesc"
            .DataSource = (From d In ClsEnumerados.Instancia.lst_DepositoSucursal Order By d.v_NombreDesc Select d).ToList
        End With
    End Sub
    Private Sub dtpHasta_ValueChanged(sender As Object, e As EventArgs) Handles dtpHasta.ValueChanged
        ' Only changes to dtpHasta trigger a reload, so changing dtpDesde alone leaves the list as
        ' it is until dtpHasta changes.
        Cls.CargarInventarios(dtpDesde.Value, dtpHasta.Value)
        dgvInventarioDepositos.DataSource = New SortList(Of inventario_deposito)(Cls.lstInventarioDeposito)
    End Sub
    Private Sub btnNuevoInventario_Click(sender As Object, e As EventArgs) Handles btnNuevoInventario.Click
        If MessageBox.Show("Desea realizar un nuevo inventario para el Depósito " & cbxDepositos.Text.ToString.ToUpper & "?", "Nuevo Inventario", MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        If Not ValidateChildren() Then Exit Sub
        Cls.Inventario = Nothing
        With Cls.Inventario
            .fechahora = ClsMain.FechaHora
            .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
        End With
        Dim bSalvado As Boolean = False
        ' The transaction starts before the Try block so that either Commit or Rollback always
        ' closes it, and bSalvado lets only a committed save refresh the list.
        Cls.IniciarTrn()
        Try
            Cls.PersistirInventario(DirectCast(cbxDepositos.SelectedItem, deposito))
            Cls.gettrn.Commit()
            bSalvado = True
        Catch ex As Exception
            Cls.gettrn.Rollback()
            MessageBox.Show("Ha ocurrido un error." & vbNewLine & ex.Message)
        End Try
        If bSalvado Then dtpHasta_ValueChanged(Nothing, Nothing)
    End Sub
    Private Sub dgvInventarioDepositos_SelectionChanged(sender As Object, e As EventArgs) Handles dgvInventarioDepositos.SelectionChanged
        If dgvInventarioDepositos.CurrentRow IsNot Nothing Then
            ' The row is stored in Cls before getDiferencias is called, and the context menu and
            ' the control button read the same value later.
            Cls.InventarioDeposito = DirectCast(dgvInventarioDepositos.CurrentRow.DataBoundItem, inventario_deposito)
            dgvDiferencias.DataSource = Cls.getDiferencias()
        Else
            Cls.InventarioDeposito = Nothing
            dgvDiferencias.DataSource = Nothing
        End If
    End Sub
    Private Sub cmsDepositos_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsDepositos.Opening
        ' AndAlso short-circuits, so InventarioDeposito is read only when a row is current. The
        ' menu is enabled only while controlado still equals 1900-01-01 and usuario_id matches the
        ' session user's id.
        cmsDepositos.Enabled = dgvInventarioDepositos.CurrentRow IsNot Nothing AndAlso
            Cls.InventarioDeposito.controlado = CDate("1900-01-01 00:00:00") AndAlso
            Cls.InventarioDeposito.usuario_id = CType(ClsVariablesSesion.Instancia.Usuario, entidad).id
    End Sub

    Private Sub btnRealizarControlDeposito_Click(sender As Object, e As EventArgs) Handles btnRealizarControlDeposito.Click
        Using newFrmDeposito As New FrmInventarioDeposito(Cls.InventarioDeposito)
        If newFrmDeposito.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Clearing the value and rerunning the selection handler re-reads the current row and
            ' rebuilds the differences grid.
            Cls.InventarioDeposito = Nothing
            dgvInventarioDepositos_SelectionChanged(Nothing, Nothing)
        End If
        End Using
    End Sub
    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        If dgvDiferencias.RowCount = 0 Then Exit Sub
        FuncUtiles.DataGridView2Excel(dgvDiferencias)
    End Sub
    Private Sub dgvDiferencias_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvDiferencias.DataBindingComplete
        ' This keeps the button disabled for an empty result, and btnExcel_Click also checks the
        ' row count.
        btnExcel.Enabled = dgvDiferencias.RowCount <> 0
    End Sub
End Class
