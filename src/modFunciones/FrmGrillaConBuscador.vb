Namespace Global.modFunciones
    ''' <summary>
    ''' Shows a list in a grid with a search box that keeps the rows whose text holds every word
    ''' typed. On Aceptar, Tag gets the selected item (seleccionUnica) or the list of selected
    ''' items; with devolverObjeto each item is replaced by the value of its Objeto property,
    ''' whose column is not shown.
    ''' </summary>
    Public Class FrmGrillaConBuscador
        Private ReadOnly _datos As List(Of Object)
        Private ReadOnly _tipo As Type
        Private ReadOnly _seleccionUnica As Boolean
        Private ReadOnly _devolverObjeto As Boolean

        Public Sub New(ByVal datos As IEnumerable, ByVal titulo As String, ByVal seleccionUnica As Boolean, ByVal devolverObjeto As Boolean)
            InitializeComponent()
            Me.Text = titulo
            _datos = datos.Cast(Of Object).ToList
            _seleccionUnica = seleccionUnica
            _devolverObjeto = devolverObjeto
            dgvDatos.MultiSelect = Not seleccionUnica
            ' The rows are bound as a list of their own type so that the grid makes its columns.
            Dim enumerable = datos.GetType.GetInterfaces.Concat({datos.GetType}).FirstOrDefault(Function(i) i.IsGenericType AndAlso i.GetGenericTypeDefinition Is GetType(IEnumerable(Of )))
            _tipo = If(enumerable IsNot Nothing, enumerable.GetGenericArguments(0), If(_datos.Count > 0, _datos(0).GetType, GetType(Object)))
            Mostrar(_datos)
        End Sub

        Private Sub Mostrar(ByVal filas As IEnumerable(Of Object))
            Dim lista = DirectCast(Activator.CreateInstance(GetType(List(Of )).MakeGenericType(_tipo)), IList)
            For Each f In filas
                lista.Add(f)
            Next
            dgvDatos.DataSource = lista
            If _devolverObjeto AndAlso dgvDatos.Columns.Contains("Objeto") Then dgvDatos.Columns("Objeto").Visible = False
        End Sub

        ''' <summary>The text of the row's shown columns, for the search.</summary>
        Private Function TextoFila(ByVal item As Object) As String
            Dim partes As New List(Of String)
            For Each p In _tipo.GetProperties
                If p.GetIndexParameters.Length > 0 OrElse (_devolverObjeto AndAlso p.Name = "Objeto") Then Continue For
                partes.Add(Convert.ToString(p.GetValue(item, Nothing)))
            Next
            Return String.Join(" ", partes)
        End Function

        Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
            Mostrar(_datos.Where(Function(d) ContienePalabras(TextoFila(d), txtBuscar.Text)))
        End Sub

        Private Sub dgvDatos_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDatos.CellDoubleClick
            If e.RowIndex >= 0 Then btnAceptar.PerformClick()
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            Dim seleccion = dgvDatos.SelectedRows.Cast(Of DataGridViewRow).OrderBy(Function(r) r.Index).Select(Function(r) r.DataBoundItem).ToList
            If seleccion.Count = 0 Then
                MessageBox.Show("Debe seleccionar al menos una fila.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If _devolverObjeto Then
                Dim prop = _tipo.GetProperty("Objeto")
                seleccion = seleccion.Select(Function(s) prop.GetValue(s, Nothing)).ToList
            End If
            Me.Tag = If(_seleccionUnica, seleccion.First, CObj(seleccion))
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End Sub
    End Class
End Namespace
