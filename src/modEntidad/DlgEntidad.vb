Namespace Global.modEntidad
    ''' <summary>
    ''' Searches entities (persons or companies) by name, document or CUIT, or shows the list it
    ''' is given. On OK the chosen entidad goes back in Tag.
    ''' </summary>
    Public Class DlgEntidad
        Private _lista As List(Of entidad)
        Private ReadOnly _permitirBuscar As Boolean = True

        ''' <summary>Which entities the search offers: TODOS, CLIENTES or PROVEEDORES.</summary>
        Public Property Tipo As String = "TODOS"

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            InitializeComponent()
        End Sub

        ''' <summary>Offers the entities given; the search box is shown only when permitirBuscar.</summary>
        Public Sub New(ByVal lista As List(Of entidad), ByVal permitirBuscar As Boolean)
            InitializeComponent()
            _lista = lista
            _permitirBuscar = permitirBuscar
        End Sub

        Private Sub DlgEntidad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
            dgvEntidades.AutoGenerateColumns = False
            pnlBuscar.Visible = _permitirBuscar
            If _lista IsNot Nothing Then Mostrar(_lista)
            If _permitirBuscar Then txtBuscar.Select()
        End Sub

        Private Sub Mostrar(ByVal l As List(Of entidad))
            _lista = l
            dgvEntidades.DataSource = Nothing
            dgvEntidades.DataSource = l
            lblCantidad.Text = l.Count & " encontrados"
        End Sub

        ''' <summary>
        ''' The entities that match the text: a number is a document number or a CUIT; other text
        ''' is "surname" or "surname name" (as prefixes).
        ''' </summary>
        Public Function Buscar(ByVal texto As String) As List(Of entidad)
            texto = If(texto, "").Trim
            Dim digitos = New String(texto.Where(Function(c) Char.IsDigit(c)).ToArray)
            If texto <> "" AndAlso digitos.Length = texto.Replace("-", "").Replace(".", "").Length Then
                If digitos.Length >= 10 Then Return entidad.FillListByFilter(Nothing, "", "", 0, digitos, Tipo, False, "")
                Return entidad.FillListByFilter(Nothing, "", "", CLng(digitos), "", Tipo, False, "")
            End If
            Dim partes = texto.Split({" "c, ","c}, 2, StringSplitOptions.RemoveEmptyEntries)
            Return entidad.FillListByFilter(Nothing, If(partes.Length > 0, partes(0), ""), If(partes.Length > 1, partes(1).Trim, ""), 0, "", Tipo, False, "")
        End Function

        Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
            If txtBuscar.Text.Trim = "" Then Return
            Mostrar(Buscar(txtBuscar.Text))
            If _lista.Count > 0 Then dgvEntidades.Focus()
        End Sub

        Private Sub txtBuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBuscar.KeyDown
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                btnBuscar_Click(sender, e)
            End If
        End Sub

        Private Sub Elegir()
            If dgvEntidades.CurrentRow Is Nothing Then Return
            Tag = dgvEntidades.CurrentRow.DataBoundItem
            DialogResult = DialogResult.OK
            If Not Modal Then Close()
        End Sub

        Private Sub dgvEntidades_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvEntidades.CellDoubleClick
            If e.RowIndex >= 0 Then Elegir()
        End Sub

        Private Sub dgvEntidades_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvEntidades.KeyDown
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                Elegir()
            End If
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            Elegir()
        End Sub
    End Class
End Namespace
