Imports modEntities
Imports modReportes

Namespace Global.modStock
    ''' <summary>
    ''' The remitos of a customer (sent to it or received from it) between two dates, with their
    ''' lines; voided ones in red. The customer's screen borrows its tab (Pestaña) after Iniciar and
    ''' calls RefrescarRemitos when the tab is shown again. From the list a remito is reprinted or
    ''' marked as delivered.
    ''' </summary>
    Public Class FrmAdmRemitosCliente
        Private ReadOnly _sesion As ClsVariablesSesion
        Private ReadOnly _cliente As cliente
        ''' <summary>
        ''' Set by Iniciar and never cleared; until it is True, RefrescarRemitos does nothing, so
        ''' the grids are not filled before their columns and the date range are prepared.
        ''' </summary>
        Private _iniciado As Boolean

        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal cliente As cliente)
            InitializeComponent()
            _sesion = sesion
            _cliente = cliente
        End Sub

        ''' <summary>The tab with the customer's remitos, to be placed in another screen.</summary>
        Public ReadOnly Property Pestaña As TabPage
            Get
                Return tbpRemitos
            End Get
        End Property

        ''' <summary>Prepares the grids and loads the remitos of the last three months.</summary>
        Public Sub Iniciar()
            dgvRemitos.AutoGenerateColumns = False
            dgvLineas.AutoGenerateColumns = False
            dtpDesde.Value = ClsMain.FechaHoy.AddMonths(-3)
            dtpHasta.Value = ClsMain.FechaHoy
            ' Set before RefrescarRemitos, which exits while the flag is still False.
            _iniciado = True
            RefrescarRemitos()
        End Sub

        Private Sub FrmAdmRemitosCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            modEstilos.ClsEstilo.AplicarEstilo(Me, _sesion)
            ' Skips Iniciar when the customer's screen already called it, so the dates the user
            ' picked are not reset to the default range.
            If Not _iniciado Then Iniciar()
        End Sub

        Public Sub RefrescarRemitos()
            ' With no customer, or one whose entidad_id is 0, the grids are left as they are.
            If Not _iniciado OrElse _cliente Is Nothing OrElse _cliente.entidad_id = 0 Then Exit Sub
            ' Asks for the customer's remitos between the two pickers' dates by its entity id,
            ' newest first.
            Dim lista = remito.FillListByParameters(False, 0, 0, 0, "ambos", dtpDesde.Value, dtpHasta.Value, entidad_id:=_cliente.entidad_id, ordenDescendente:=True)
            dgvRemitos.DataSource = New SortList(Of remito)(lista)
            ' An empty list leaves no row to select, so the lines grid is emptied here rather than
            ' keeping the lines of a remito from the previous list.
            If dgvRemitos.RowCount = 0 Then dgvLineas.DataSource = Nothing
        End Sub

        Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
            RefrescarRemitos()
        End Sub

        Private Sub dgvRemitos_SelectionChanged(sender As Object, e As EventArgs) Handles dgvRemitos.SelectionChanged
            If dgvRemitos.CurrentRow Is Nothing Then
                dgvLineas.DataSource = Nothing
            Else
                ' The lines shown are the selected remito's own lst_RemitoLinea, with no further
                ' query.
                dgvLineas.DataSource = DirectCast(dgvRemitos.CurrentRow.DataBoundItem, remito).lst_RemitoLinea
            End If
        End Sub

        ''' <summary>
        ''' Runs after each new DataSource, so the red rows are painted again on every refresh; the
        ''' selection colour is also set so a selected voided row stays red.
        ''' </summary>
        Private Sub dgvRemitos_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvRemitos.DataBindingComplete
            For Each fila As DataGridViewRow In dgvRemitos.Rows
                If DirectCast(fila.DataBoundItem, remito).anulado Then
                    fila.DefaultCellStyle.BackColor = Color.Red
                    fila.DefaultCellStyle.SelectionBackColor = Color.Red
                End If
            Next
        End Sub

        Private Sub cmsRemitos_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsRemitos.Opening
            If dgvRemitos.CurrentRow Is Nothing Then
                ' With no current row the menu does not open at all.
                e.Cancel = True
                Exit Sub
            End If
            Dim r = DirectCast(dgvRemitos.CurrentRow.DataBoundItem, remito)
            ' Delivery can be marked only once and never on a voided remito: a remito whose
            ' v_entregado already shows something, or one with anulado set, gets the item
            ' disabled.
            mnuEntregado.Enabled = r.v_entregado = "" AndAlso Not r.anulado
        End Sub

        Private Sub mnuReimprimir_Click(sender As Object, e As EventArgs) Handles mnuReimprimir.Click
            If dgvRemitos.CurrentRow Is Nothing Then Exit Sub
            Dim r = DirectCast(dgvRemitos.CurrentRow.DataBoundItem, remito)
            Dim frm As New FrmConsultaReports
            Dim rpt As New rptRemitoCantidadACliente
            rpt.CargarDatos(_sesion, New List(Of remito) From {r})
            frm.ReportViewer1.Report = rpt
            frm.ReportViewer1.RefreshReport()
            frm.Show()
        End Sub

        Private Sub mnuEntregado_Click(sender As Object, e As EventArgs) Handles mnuEntregado.Click
            If dgvRemitos.CurrentRow Is Nothing Then Exit Sub
            Dim r = DirectCast(dgvRemitos.CurrentRow.DataBoundItem, remito)
            If MessageBox.Show("¿Marca como entregado el remito Nro.: " & r.num_remito & "?", "Remito", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
            ' Stamps the current date and time and saves the remito outside any transaction; the
            ' refresh that follows shows it as delivered and disables the menu item for it.
            r.entregado = ClsMain.FechaHora
            r.Update(_sesion.getConn, Nothing)
            RefrescarRemitos()
        End Sub
    End Class
End Namespace
