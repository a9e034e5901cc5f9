Namespace Global.modEntidad
    ''' <summary>
    ''' Searches suppliers by text (txtFiltro) and file number (txtLegajo) into dgvProveedores;
    ''' Cls.Proveedor follows the current row. As a modal dialog, a double-click on a row hands
    ''' the supplier back in Tag with OK. Subclasses add items to cmsProveedor and may
    ''' override tsbBuscar_Click (joining it with their own Handles).
    ''' </summary>
    Public Class DlgProveedor
        Protected Cls As New ClsEntidades

        Public Sub New()
            InitializeComponent()
            ' The search is joined here only when no subclass overrides it: an override joins
            ' itself with Handles, so one click runs one search.
            If Me.GetType.GetMethod("tsbBuscar_Click").DeclaringType Is GetType(DlgProveedor) Then AddHandler tsbBuscar.Click, AddressOf tsbBuscar_Click
        End Sub

        Private Sub DlgProveedor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            dgvProveedores.AutoGenerateColumns = False
            ' Typed from the start, so the columns keep their bindings when a list arrives.
            If bgsProveedor.DataSource Is Nothing Then bgsProveedor.DataSource = GetType(proveedor)
            dgvProveedores.DataSource = bgsProveedor
            txtFiltro.Select()
        End Sub

        Public Overridable Sub tsbBuscar_Click(sender As Object, e As EventArgs)
            Cls.BuscarProveedores(txtFiltro.Text.Trim, txtLegajo.Text.Trim)
            ' Mono's grid keeps the old row position when its list is replaced and throws past the end of a shorter one.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then bgsProveedor.Position = 0
            bgsProveedor.DataSource = Cls.lstProveedor
            If bgsProveedor.List.Count > 0 Then
                bgsProveedor.ResetBindings(False)
                dgvProveedores.Focus()
            Else
                MessageBox.Show("No se encontraron resultados.", "Sin Resultados", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtFiltro.SelectAll()
                txtLegajo.SelectAll()
            End If
        End Sub

        Private Sub txtFiltro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFiltro.KeyDown, txtLegajo.KeyDown
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                tsbBuscar_Click(tsbBuscar, EventArgs.Empty)
            End If
        End Sub

        Private Sub bgsProveedor_CurrentChanged(sender As Object, e As EventArgs) Handles bgsProveedor.CurrentChanged
            Dim p = TryCast(bgsProveedor.Current, proveedor)
            If p IsNot Nothing Then Cls.Proveedor = p
        End Sub

        Private Sub Devolver()
            If Not Modal OrElse bgsProveedor.Current Is Nothing Then Return
            Tag = Cls.Proveedor
            DialogResult = DialogResult.OK
        End Sub

        Private Sub dgvProveedores_CellDoubleClick_Base(sender As Object, e As DataGridViewCellEventArgs) Handles dgvProveedores.CellDoubleClick
            If e.RowIndex >= 0 Then Devolver()
        End Sub
    End Class
End Namespace
