Namespace Global.modCuentas
    ''' <summary>
    ''' Account picker: tick one or more accounts (the search box narrows the list by name or
    ''' number). Aceptar hands the ticked accounts back in Tag as a List(Of cuenta) with
    ''' DialogResult.OK.
    ''' </summary>
    Public Class DlgLstCuenta

        Private ReadOnly _sesion As ClsVariablesSesion
        Private _cuentas As List(Of cuenta)
        ''' <summary>
        ''' Ids of the ticked accounts, the record of what is chosen: it outlives each rebuild of
        ''' the list, so ticks on accounts hidden by the search are kept.
        ''' </summary>
        Private ReadOnly _marcadas As New HashSet(Of Integer)
        ''' <summary>
        ''' True while Llenar rebuilds the list, so ItemCheck events from re-adding items leave
        ''' _marcadas alone.
        ''' </summary>
        Private _llenando As Boolean

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            InitializeComponent()
            _sesion = sesion
        End Sub

        Private Sub DlgLstCuenta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            ' Accounts are read once, by description; the search only filters this list.
            _cuentas = EntidadBase.ListaSQL(Of cuenta)(_sesion.getConn, "SELECT * FROM cuenta ORDER BY descripcion")
            Llenar()
        End Sub

        Private Sub Llenar()
            _llenando = True
            clbCuentas.Items.Clear()
            Dim filtro = txtBuscar.Text.Trim.ToUpper
            For Each c In _cuentas
                ' The search matches the shown "id - description" text, ignoring case, so an
                ' account number matches too.
                If filtro = "" OrElse Texto(c).ToUpper.Contains(filtro) Then
                    clbCuentas.Items.Add(New ItemCuenta(c, Texto(c)), _marcadas.Contains(c.id))
                End If
            Next
            _llenando = False
        End Sub

        Private Shared Function Texto(ByVal c As cuenta) As String
            Return c.id & " - " & c.descripcion
        End Function

        Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
            ' Before Load has read the accounts there is nothing to filter.
            If _cuentas IsNot Nothing Then Llenar()
        End Sub

        Private Sub clbCuentas_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles clbCuentas.ItemCheck
            If _llenando Then Return
            ' ItemCheck fires before the change, so NewValue is the state being set.
            Dim c = DirectCast(clbCuentas.Items(e.Index), ItemCuenta).Cuenta
            If e.NewValue = CheckState.Checked Then _marcadas.Add(c.id) Else _marcadas.Remove(c.id)
        End Sub

        Private Sub btnTodas_Click(sender As Object, e As EventArgs) Handles btnTodas.Click
            ' Only the items the search leaves visible are ticked; each SetItemChecked passes
            ' through ItemCheck, which records it.
            For i = 0 To clbCuentas.Items.Count - 1
                clbCuentas.SetItemChecked(i, True)
            Next
        End Sub

        Private Sub btnNinguna_Click(sender As Object, e As EventArgs) Handles btnNinguna.Click
            For i = 0 To clbCuentas.Items.Count - 1
                clbCuentas.SetItemChecked(i, False)
            Next
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            ' With nothing ticked the dialog stays open; the message points to Cancelar as the way
            ' to list all accounts.
            If _marcadas.Count = 0 Then
                MessageBox.Show("Marque al menos una cuenta, o cancele para listar todas", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            ' Accounts come back in description order and include ticked ones the search currently
            ' hides.
            Me.Tag = _cuentas.Where(Function(c) _marcadas.Contains(c.id)).ToList
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End Sub

        Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End Sub

        ''' <summary>An account as the list shows it.</summary>
        Private Class ItemCuenta
            Public ReadOnly Cuenta As cuenta
            Private ReadOnly _texto As String
            Public Sub New(ByVal c As cuenta, ByVal texto As String)
                Cuenta = c
                _texto = texto
            End Sub
            Public Overrides Function ToString() As String
                Return _texto
            End Function
        End Class
    End Class
End Namespace
