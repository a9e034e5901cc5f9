Namespace Global.modCompras
    ''' <summary>
    ''' Base of the supplier hub's tabs (delivery notes, purchase invoices, payment orders,
    ''' purchase orders, account): a form that is never shown itself; its page (Pestaña) is moved
    ''' into FrmGestionProveedor. The page lists rows between two dates in dgvLista (the detail of
    ''' the current row in dgvDetalle); F3 shows GridFinder1 over the list. The rows load the
    ''' first time the page is selected and on Buscar; each load raises RefreshNeeded so the hub
    ''' recomputes its balances.
    ''' </summary>
    Public Class FrmPestaniaProveedor
        Public Event RefreshNeeded(ByVal sender As Object)

        Protected Friend Proveedor As proveedor
        Protected Cargado As Boolean

        Public Sub New()
            InitializeComponent()
            dtpDesde.Value = New Date(ClsMain.FechaHoy.Year, ClsMain.FechaHoy.Month, 1).AddMonths(-2)
            dtpHasta.Value = ClsMain.FechaHoy
            dgvLista.AutoGenerateColumns = False
            dgvDetalle.AutoGenerateColumns = False
        End Sub

        ''' <summary>The page that the hub shows.</summary>
        Public ReadOnly Property Pestaña As TabPage
            Get
                Return tbpPagina
            End Get
        End Property

        ''' <summary>Sets the grids up and loads the rows when the page is the one selected.</summary>
        Public Overridable Sub Iniciar()
            If dgvLista.Columns.Count = 0 Then ConfigurarColumnas()
            GridFinder1.Grilla = dgvLista
            If PaginaSeleccionada() Then Buscar()
        End Sub

        Private Function PaginaSeleccionada() As Boolean
            Dim tc = TryCast(tbpPagina.Parent, TabControl)
            Return tc IsNot Nothing AndAlso tc.SelectedTab Is tbpPagina
        End Function

        ''' <summary>The hub calls this on every tab change: the rows load the first time this page shows.</summary>
        Public Sub tbcPestanias_SelectedIndexChanged(sender As Object, e As EventArgs)
            If Not Cargado AndAlso PaginaSeleccionada() Then Buscar()
        End Sub

        Public Sub Buscar()
            If dgvLista.Columns.Count = 0 Then ConfigurarColumnas()
            Try
                dgvLista.DataSource = Cargar(dtpDesde.Value.Date, dtpHasta.Value.Date)
                Cargado = True
                lblCantidad.Text = "Registros: " & dgvLista.RowCount
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            RaiseEvent RefreshNeeded(Me)
        End Sub

        ''' <summary>The rows of the list between the two dates.</summary>
        Protected Overridable Function Cargar(ByVal desde As Date, ByVal hasta As Date) As Object
            Return Nothing
        End Function

        ''' <summary>The detail rows of a row of the list.</summary>
        Protected Overridable Function CargarDetalle(ByVal fila As Object) As Object
            Return Nothing
        End Function

        ''' <summary>Adds the columns of both grids.</summary>
        Protected Overridable Sub ConfigurarColumnas()
        End Sub

        Protected Shared Sub AgregarColumna(ByVal grilla As DataGridView, ByVal propiedad As String, ByVal titulo As String, Optional ByVal formato As String = "")
            Dim c As New DataGridViewTextBoxColumn With {.DataPropertyName = propiedad, .HeaderText = titulo, .Name = "col" & propiedad, .ReadOnly = True}
            If formato <> "" Then c.DefaultCellStyle.Format = formato
            grilla.Columns.Add(c)
        End Sub

        Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
            Buscar()
        End Sub

        Private Sub dgvLista_SelectionChanged(sender As Object, e As EventArgs) Handles dgvLista.SelectionChanged
            If dgvLista.CurrentRow IsNot Nothing AndAlso dgvLista.CurrentRow.DataBoundItem IsNot Nothing Then
                dgvDetalle.DataSource = CargarDetalle(dgvLista.CurrentRow.DataBoundItem)
            Else
                dgvDetalle.DataSource = Nothing
            End If
        End Sub

        Private Sub dgvLista_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvLista.KeyDown, dgvDetalle.KeyDown
            If e.KeyCode = Keys.F3 Then GridFinder1.Visible = True
        End Sub
    End Class
End Namespace
