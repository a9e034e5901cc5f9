Namespace Global.modVentas
    ''' <summary>
    ''' The contracts of a customer (subscriptions with a monthly amount): the list with the ones
    ''' in force marked, a new contract and ending one. The customer's screen borrows its tab
    ''' (Pestaña) after Iniciar.
    ''' </summary>
    Public Class FrmContrato
        ''' <summary>
        ''' The customer whose contracts are listed and to whom new contracts are tied. It stays
        ''' Nothing with the parameterless constructor, and then refreshing does nothing and adding
        ''' only shows the warning.
        ''' </summary>
        Private _cliente As cliente
        ''' <summary>
        ''' Set by Iniciar. The Load handler only calls Iniciar when this flag is still False, so
        ''' setup runs once when the caller has already started the form. RefrescarContratos also
        ''' refuses to bind before setup.
        ''' </summary>
        Private _iniciado As Boolean

        Public Sub New()
            InitializeComponent()
        End Sub

        Public Sub New(ByVal cliente As cliente)
            Me.New()
            _cliente = cliente
        End Sub

        ''' <summary>The tab with the customer's contracts, to be placed in another screen.</summary>
        Public ReadOnly Property Pestaña As TabPage
            Get
                Return tbpContrato
            End Get
        End Property

        ''' <summary>
        ''' This sets up the grid and start date and then loads the list, so it must run before the
        ''' first refresh. The customer's screen calls it directly, and Load calls it only if it has
        ''' not run yet.
        ''' </summary>
        Public Sub Iniciar()
            dgvContratos.AutoGenerateColumns = False
            dtpInicio.Value = ClsMain.FechaHoy
            _iniciado = True
            RefrescarContratos()
        End Sub

        Private Sub FrmContrato_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            If Not _iniciado Then Iniciar()
        End Sub

        Public Sub RefrescarContratos()
            ' Nothing is bound without setup, without a customer, or for a customer whose
            ' entidad_id is 0. In those cases the grid keeps whatever it showed before.
            If Not _iniciado OrElse _cliente Is Nothing OrElse _cliente.entidad_id = 0 Then Exit Sub
            dgvContratos.DataSource = contrato.FillListByEntidad(_cliente.entidad_id)
        End Sub

        Private Sub dgvContratos_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvContratos.DataBindingComplete
            ' This runs after every rebinding, including the one after adding or ending a
            ' contract. Rows whose contract has v_Activo False are drawn in gray, so the contracts
            ' in force stand out.
            For Each r As DataGridViewRow In dgvContratos.Rows
                If Not CType(r.DataBoundItem, contrato).v_Activo Then r.DefaultCellStyle.ForeColor = Color.Gray
            Next
        End Sub

        ''' <summary>An open-ended contract shows no end date.</summary>
        Private Sub dgvContratos_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvContratos.CellFormatting
            ' Date.MinValue marks an empty date, so it is shown blank. Setting FormattingApplied
            ' stops the grid from formatting the value again.
            If TypeOf e.Value Is Date AndAlso CDate(e.Value) = Date.MinValue Then
                e.Value = ""
                e.FormattingApplied = True
            End If
        End Sub

        Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
            ' The description must not be blank and the amount must pass IsNumeric. The sign and
            ' size of the amount are not checked.
            If _cliente Is Nothing OrElse txtDescripcion.Text.Trim = "" OrElse Not IsNumeric(txtImporte.Text) Then
                MessageBox.Show("Indique la descripción y el importe mensual del contrato.", "Contrato", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            Dim c As New contrato With {.entidad_id = _cliente.entidad_id, .descripcion = txtDescripcion.Text.Trim, .fecha_inicio = dtpInicio.Value.Date,
                                        .importe_mensual = CDec(txtImporte.Text)}
            ' The number comes from the highest contrato id plus one, padded to four digits. For
            ' example, with a highest id of 41 it reads "CT-0042". If the table is empty, IFNULL
            ' gives 0, so the first number is "CT-0001".
            c.nro_contrato = "CT-" & modFunciones.FuncUtiles.CerosAIzq(CInt(EntidadBase.EscalarSQL(Nothing, Nothing, "SELECT IFNULL(MAX(id),0)+1 FROM contrato")), 4)
            c.Insert(Nothing, Nothing)
            txtDescripcion.Clear()
            txtImporte.Clear()
            RefrescarContratos()
        End Sub

        Private Sub mnuBaja_Click(sender As Object, e As EventArgs) Handles mnuBaja.Click
            If dgvContratos.CurrentRow Is Nothing Then Return
            Dim c = CType(dgvContratos.CurrentRow.DataBoundItem, contrato)
            ' A contract already ended is left as it is, without asking.
            If c.baja Then Return
            If MessageBox.Show("¿Da de baja el contrato " & c.nro_contrato & "?", "Contrato", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
            ' Ending sets baja and today's date as fecha_fin, then saves. The refresh rebinds the
            ' grid so the row is recolored by v_Activo.
            c.baja = True
            c.fecha_fin = ClsMain.FechaHoy
            c.Update(Nothing, Nothing)
            RefrescarContratos()
        End Sub
    End Class
End Namespace
