Namespace Global.modEntidad
    ''' <summary>
    ''' Enters or edits a phone (ObjTelefono, set by the caller before showing it); on OK the
    ''' fields are written into ObjTelefono, which also goes back in Tag.
    ''' </summary>
    Public Class FrmTelefono
        Private _ObjTelefono As telefono
        ''' <summary>
        ''' Creates an empty telefono when the caller set none, so Load and OK always have an object
        ''' to read and write.
        ''' </summary>
        Public Property ObjTelefono As telefono
            Get
                If _ObjTelefono Is Nothing Then _ObjTelefono = New telefono
                Return _ObjTelefono
            End Get
            Set(value As telefono)
                _ObjTelefono = value
            End Set
        End Property

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            InitializeComponent()
        End Sub

        Private Sub FrmTelefono_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
            cbxTipo.Items.AddRange({"PARTICULAR", "CELULAR", "TRABAJO", "OTRO"})
            With ObjTelefono
                cbxTipo.Text = If(.tipo = "", "PARTICULAR", .tipo)
                txtCodArea.Text = .cod_area
                txtNumero.Text = .numero
                ' The default hours are offered only for a new phone (id 0) with empty hours; an
                ' existing phone with empty hours keeps them empty.
                txtHorarioManana.Text = If(.id = 0 AndAlso .horario_manana = "", "8 - 12", .horario_manana)
                txtHorarioTarde.Text = If(.id = 0 AndAlso .horario_tarde = "", "16 - 20", .horario_tarde)
                txtObservaciones.Text = .observaciones
            End With
        End Sub

        ''' <summary>
        ''' Shared by the area code and number boxes: only digits and control keys such as Backspace
        ''' are accepted while typing.
        ''' </summary>
        Private Sub SoloNumeros(sender As Object, e As KeyPressEventArgs) Handles txtCodArea.KeyPress, txtNumero.KeyPress
            If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            ' Only the number is required; the area code may stay empty.
            If txtNumero.Text.Trim = "" Then
                ErrorProvider1.SetError(txtNumero, "Ingrese el número")
                txtNumero.Focus()
                Return
            End If
            ' The fields are written into the same object the caller set, so the caller sees them
            ' even without reading Tag; EstadoFila is not touched here.
            With ObjTelefono
                .tipo = cbxTipo.Text
                .cod_area = txtCodArea.Text.Trim
                .numero = txtNumero.Text.Trim
                .horario_manana = txtHorarioManana.Text
                .horario_tarde = txtHorarioTarde.Text
                .observaciones = txtObservaciones.Text
            End With
            Tag = ObjTelefono
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
