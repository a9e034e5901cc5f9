Namespace Global.modEntidad
    ''' <summary>Enters or edits an e-mail address; on OK the mail goes back in Tag.</summary>
    Public Class FrmMail
        Private ReadOnly _mail As mail

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            ' A new mail starts marked N; the other constructor keeps whatever state the given
            ' mail already has.
            Me.New(New mail With {.EstadoFila = "N"}, sesion)
        End Sub

        Public Sub New(ByVal m As mail, ByVal sesion As ClsVariablesSesion)
            InitializeComponent()
            _mail = m
        End Sub

        Private Sub FrmMail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
            cbxTipo.Items.AddRange({"PARTICULAR", "LABORAL", "OTRO"})
            txtMail.Text = _mail.email
            ' An empty tipo shows PARTICULAR, which is saved on OK unless changed.
            cbxTipo.Text = If(_mail.tipo = "", "PARTICULAR", _mail.tipo)
        End Sub

        ''' <summary>A plain check of an address: something@domain.tld, without spaces.</summary>
        Public Shared Function MailValido(ByVal texto As String) As Boolean
            Return System.Text.RegularExpressions.Regex.IsMatch(If(texto, "").Trim, "^[^@\s]+@[^@\s]+\.[^@\s]+$")
        End Function

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            If Not MailValido(txtMail.Text) Then
                ErrorProvider1.SetError(txtMail, "Ingrese un correo válido")
                txtMail.Focus()
                Return
            End If
            _mail.email = txtMail.Text.Trim
            _mail.tipo = cbxTipo.Text
            ' Only a stored mail (id not 0) is marked U; a new one keeps its existing state, N
            ' when made by the parameterless constructor.
            If _mail.id <> 0 Then _mail.EstadoFila = "U"
            Tag = _mail
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
