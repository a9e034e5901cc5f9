Namespace Global.modEntidad
    ''' <summary>
    ''' Picks characteristics of one type (DIAGNOSTICO, …), and adds new ones of that type when
    ''' allowed. On OK the checked ones (or the selected one) go back in Tag as a List(Of
    ''' caracteristica).
    ''' </summary>
    Public Class FrmCaracteristica
        ''' <summary>
        ''' When False the list acts as a single choice, and checking one item clears the rest (see
        ''' clbCaracteristicas_ItemCheck).
        ''' </summary>
        Private ReadOnly _multiple As Boolean
        Private ReadOnly _tipo As String
        Private ReadOnly _permitirAlta As Boolean

        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal multiple As Boolean, ByVal tipo As String, ByVal permitirAlta As Boolean)
            InitializeComponent()
            _multiple = multiple
            _tipo = tipo
            _permitirAlta = permitirAlta
        End Sub

        Private Sub FrmCaracteristica_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
            Text = "Características: " & _tipo
            clbCaracteristicas.CheckOnClick = True
            ' The panel for adding a new characteristic is shown only when the caller passed
            ' permitirAlta.
            pnlAlta.Visible = _permitirAlta
            Cargar()
        End Sub

        Private Sub Cargar()
            clbCaracteristicas.Items.Clear()
            ' Only the characteristics of _tipo are offered, and btnAgregar_Click gives _tipo to
            ' any new one, so the list never mixes types.
            For Each c In caracteristica.FillListByTipo(_tipo)
                clbCaracteristicas.Items.Add(c)
            Next
        End Sub

        ''' <summary>
        ''' ItemCheck fires before the item's state changes. Unchecking the others calls this
        ''' handler again with NewValue Unchecked, which returns at the first test, so there is no
        ''' loop.
        ''' </summary>
        Private Sub clbCaracteristicas_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles clbCaracteristicas.ItemCheck
            ' With a single choice, checking one unchecks the others.
            If _multiple OrElse e.NewValue <> CheckState.Checked Then Return
            For i = 0 To clbCaracteristicas.Items.Count - 1
                If i <> e.Index Then clbCaracteristicas.SetItemChecked(i, False)
            Next
        End Sub

        Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
            Dim desc = txtNueva.Text.Trim
            If desc = "" Then Return
            ' The match ignores case through ToUpper, so typing asma when ASMA is listed checks
            ' the existing item instead of inserting a second one.
            Dim existe = clbCaracteristicas.Items.Cast(Of caracteristica).FirstOrDefault(Function(c) c.descripcion.ToUpper = desc.ToUpper)
            If existe Is Nothing Then
                existe = New caracteristica With {.tipo = _tipo, .descripcion = desc}
                ' A new characteristic is written at once, outside any transaction, and stays in
                ' the table even if the form is then cancelled.
                existe.Insert(Nothing, Nothing)
                clbCaracteristicas.Items.Add(existe)
            End If
            ' Checking goes through ItemCheck, so with a single choice this also unchecks whatever
            ' was checked before.
            clbCaracteristicas.SetItemChecked(clbCaracteristicas.Items.IndexOf(existe), True)
            txtNueva.Clear()
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            Dim l = clbCaracteristicas.CheckedItems.Cast(Of caracteristica).ToList
            ' When nothing is checked the highlighted item is taken instead, so in single-choice
            ' mode a selected row is enough for OK.
            If l.Count = 0 AndAlso clbCaracteristicas.SelectedItem IsNot Nothing Then l.Add(DirectCast(clbCaracteristicas.SelectedItem, caracteristica))
            If l.Count = 0 Then
                MessageBox.Show("Seleccione al menos una característica.", "Características", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            Tag = l
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
