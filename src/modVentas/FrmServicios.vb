Namespace Global.modVentas
    ''' <summary>
    ''' Picks a service (concept) to put on a voucher line: the active services, those allowed on
    ''' reconciled vouchers when conciliado, of a kind when tipo is given and not of the kind
    ''' excluirTipo, filtered by the text typed. The chosen servicio goes back in Tag with OK.
    ''' </summary>
    Public Class FrmServicios
        ''' <summary>
        ''' When True, only services with conciliado=1 are listed.
        ''' </summary>
        Private ReadOnly conciliado As Boolean
        Private ReadOnly tipo As String
        Private ReadOnly excluirTipo As String
        Private lista As List(Of servicio)

        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal descripcion As String, ByVal conciliado As Boolean, ByVal tipo As String, ByVal excluirTipo As String)
            InitializeComponent()
            Me.conciliado = conciliado
            ' Nothing becomes "", which the query reads as "no kind filter".
            Me.tipo = If(tipo, "")
            Me.excluirTipo = If(excluirTipo, "")
            ' Setting the text fires TextChanged before lista is loaded, which is why that handler
            ' checks lista for Nothing.
            txtBuscar.Text = If(descripcion, "")
        End Sub

        Private Sub FrmServicios_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            dgvServicios.AutoGenerateColumns = False
            ' The filters are the active services whose aplicable is empty or mentions CLIENTE.
            ' With conciliado True only conciliado=1 services are kept, and a non-empty tipo or
            ' excluirTipo restricts or excludes that kind.
            lista = EntidadBase.ListaSQL(Of servicio)(Nothing, "SELECT * FROM servicio WHERE activo=1 AND (IFNULL(aplicable,'')='' OR aplicable LIKE '%CLIENTE%') AND (@p0=0 OR conciliado=1) AND (@p1='' OR tipo=@p1) AND (@p2='' OR tipo<>@p2) ORDER BY descripcion",
                                                   conciliado, tipo, excluirTipo)
            Filtrar()
        End Sub

        Private Sub Filtrar()
            Dim t = txtBuscar.Text.Trim.ToUpper
            ' The match is case-insensitive on descripcion or detalle, and an empty text shows the
            ' whole list.
            dgvServicios.DataSource = lista.Where(Function(s) t = "" OrElse s.descripcion.ToUpper.Contains(t) OrElse s.detalle.ToUpper.Contains(t)).ToList
        End Sub

        Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
            If lista IsNot Nothing Then Filtrar()
        End Sub

        Private Sub Aceptar()
            ' Without a selected row nothing is returned and the dialog stays open.
            If dgvServicios.CurrentRow Is Nothing Then Return
            Tag = dgvServicios.CurrentRow.DataBoundItem
            DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            Aceptar()
        End Sub

        Private Sub dgvServicios_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvServicios.CellDoubleClick
            If e.RowIndex >= 0 Then Aceptar()
        End Sub

        ''' <summary>
        ''' Enter in the search box or in the grid accepts the current row. Handled keeps the
        ''' control from also processing the key.
        ''' </summary>
        Private Sub txtBuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBuscar.KeyDown, dgvServicios.KeyDown
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                Aceptar()
            End If
        End Sub
    End Class
End Namespace
