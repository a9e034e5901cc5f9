Namespace Global.modEntidad
    ''' <summary>
    ''' Picks the sources (fuente) that motivated a customer, and adds new ones. On OK the checked
    ''' ones go back in Tag as a List(Of fuente).
    ''' </summary>
    Public Class DlgFuente
        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' On load the tipo combo starts on its first entry, PUBLICIDAD, and every fuente in the
        ''' table is listed, sorted by tipo and then nombre, all unchecked.
        ''' </summary>
        Private Sub DlgFuente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
            ' With CheckOnClick a single click toggles the check box, instead of a first click
            ' that only selects the row.
            clbFuentes.CheckOnClick = True
            cbxTipo.Items.AddRange({"PUBLICIDAD", "REFERIDO", "INTERNET", "OTRO"})
            cbxTipo.SelectedIndex = 0
            For Each f In EntidadBase.ListaSQL(Of fuente)(Nothing, "SELECT * FROM fuente ORDER BY tipo, nombre")
                clbFuentes.Items.Add(f)
            Next
        End Sub

        ''' <summary>
        ''' Format sets only the text shown, tipo - nombre, and the item stays the fuente object,
        ''' which is why btnAceptar_Click can cast CheckedItems to fuente.
        ''' </summary>
        Private Sub clbFuentes_Format(sender As Object, e As ListControlConvertEventArgs) Handles clbFuentes.Format
            Dim f = TryCast(e.ListItem, fuente)
            If f IsNot Nothing Then e.Value = f.tipo & " - " & f.nombre
        End Sub

        Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
            If txtNombre.Text.Trim = "" Then Return
            Dim f As New fuente With {.tipo = cbxTipo.Text, .nombre = txtNombre.Text.Trim}
            ' The new fuente is written to the table at once, outside any transaction, so it stays
            ' even if the dialog is then cancelled; it is added to the list already checked.
            f.Insert(Nothing, Nothing)
            clbFuentes.Items.Add(f, True)
            txtNombre.Clear()
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            Dim l = clbFuentes.CheckedItems.Cast(Of fuente).ToList
            If l.Count = 0 Then
                MessageBox.Show("Seleccione al menos una fuente.", "Fuentes", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            Tag = l
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
