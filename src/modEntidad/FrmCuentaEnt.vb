Namespace Global.modEntidad
    ''' <summary>
    ''' Enters or edits a bank account of an entity (CBU, holder, CUIT, type, bank). On OK the
    ''' account goes back in Tag, marked "N" when new and "U" when changed.
    ''' </summary>
    Public Class FrmCuentaEnt
        ''' <summary>
        ''' The account being edited; btnAceptar_Click writes the fields back into this same object,
        ''' so the caller's instance is changed in place and also returned in Tag.
        ''' </summary>
        Private ReadOnly _cuenta As entidad_cuenta
        Private ReadOnly _soloLectura As Boolean

        ''' <summary>A new account, proposing the holder's name and CUIT.</summary>
        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal soloLectura As Boolean, ByVal titular As String, ByVal cuit As String, ByVal nueva As Boolean)
            ' A Nothing holder or CUIT becomes an empty string and the holder is trimmed;
            ' EstadoFila starts as N only when nueva, otherwise empty.
            Me.New(New entidad_cuenta With {.titular = If(titular, "").Trim, .cuit = If(cuit, ""), .EstadoFila = If(nueva, "N", "")}, sesion, soloLectura)
        End Sub

        Public Sub New(ByVal cuenta As entidad_cuenta, ByVal sesion As ClsVariablesSesion, ByVal soloLectura As Boolean)
            InitializeComponent()
            _cuenta = cuenta
            _soloLectura = soloLectura
        End Sub

        Private Sub FrmCuentaEnt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
            cbxTipo.Items.AddRange({"CAJA DE AHORRO", "CUENTA CORRIENTE"})
            With _cuenta
                txtCbu.Text = .cbu
                txtTitular.Text = .titular
                txtCuit.Text = .cuit
                ' An account with no tipo shows CAJA DE AHORRO, which is then saved on OK unless
                ' the user changes it.
                cbxTipo.Text = If(.tipo = "", "CAJA DE AHORRO", .tipo)
                txtDescripcion.Text = .descripcion
            End With
            ' Only the form's direct child controls are visited, and each TextBox among them
            ' follows soloLectura.
            For Each c As Control In Controls
                If TypeOf c Is TextBox Then DirectCast(c, TextBox).ReadOnly = _soloLectura
            Next
            cbxTipo.Enabled = Not _soloLectura
            btnAceptar.Enabled = Not _soloLectura
        End Sub

        ''' <summary>
        ''' Whether the CBU is well formed: 22 digits whose two check digits (8th and 22nd) match
        ''' the weighted sums of the two blocks.
        ''' </summary>
        Public Shared Function CbuValido(ByVal cbu As String) As Boolean
            cbu = If(cbu, "").Trim
            ' Anything other than exactly 22 digits after trimming fails before any sum is taken,
            ' including Nothing, letters and inner spaces.
            If cbu.Length <> 22 OrElse Not cbu.All(Function(c) Char.IsDigit(c)) Then Return False
            Dim d = cbu.Select(Function(c) AscW(c) - 48).ToArray
            Dim p1 = {7, 1, 3, 9, 7, 1, 3}
            Dim s1 = 0
            For i = 0 To 6 : s1 += d(i) * p1(i) : Next
            ' The check digit is what brings the weighted sum up to a multiple of 10. Example:
            ' first digits 1 2 3 4 5 6 7 give 7+2+9+36+35+6+21 = 116; 10 - 6 = 4, so the 8th digit
            ' must be 4. The outer Mod 10 turns a sum already ending in 0 into 0 rather than 10.
            If (10 - s1 Mod 10) Mod 10 <> d(7) Then Return False
            Dim p2 = {3, 9, 7, 1, 3, 9, 7, 1, 3, 9, 7, 1, 3}
            Dim s2 = 0
            ' The second block weighs digits 9 to 21 (indexes 8 to 20) and checks the 22nd, index
            ' 21, the same way as the first.
            For i = 0 To 12 : s2 += d(8 + i) * p2(i) : Next
            Return (10 - s2 Mod 10) Mod 10 = d(21)
        End Function

        Private Sub txtCbu_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCbu.KeyPress
            ' Control characters pass, so Backspace and Ctrl+V work; pasted text is not filtered
            ' here, but CbuValido checks the whole text again on OK.
            If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            ErrorProvider1.Clear()
            If Not CbuValido(txtCbu.Text) Then
                ErrorProvider1.SetError(txtCbu, "El CBU no es válido (22 dígitos)")
                txtCbu.Focus()
                Return
            End If
            If txtTitular.Text.Trim = "" Then
                ErrorProvider1.SetError(txtTitular, "Ingrese el titular")
                txtTitular.Focus()
                Return
            End If
            With _cuenta
                .cbu = txtCbu.Text.Trim
                .titular = txtTitular.Text.Trim
                .cuit = txtCuit.Text.Trim
                .tipo = cbxTipo.Text
                .descripcion = txtDescripcion.Text.Trim
                ' The state is set from id whatever the constructor chose: a stored account (id
                ' not 0) becomes U, any other becomes N.
                If .id <> 0 Then .EstadoFila = "U" Else .EstadoFila = "N"
            End With
            Tag = _cuenta
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
