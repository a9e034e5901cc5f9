Namespace Global.modFunciones
    ''' <summary>
    ''' Asks the user for one value and hands it back in Tag with DialogResult.OK: a text ("S", or
    ''' "V" for text of several lines), an Integer ("I"), a Decimal ("D"), or an item picked from
    ''' a list. obligatorio refuses an empty value; maximo is the largest number allowed (for a
    ''' text, its largest length); 0 means no limit. Without permitirCancelar the dialog can only
    ''' be closed by accepting.
    ''' </summary>
    Public Class FrmIngresar
        ''' <summary>
        ''' The list constructor never sets this field, so it keeps "S" there. The key filter and
        ''' the numeric checks then leave the list shape alone.
        ''' </summary>
        Private ReadOnly _tipo As Char = "S"c
        Private ReadOnly _maximo As Decimal
        Private ReadOnly _obligatorio As Boolean
        Private ReadOnly _esLista As Boolean

        Public Sub New(ByVal mensaje As String, ByVal etiqueta As String, ByVal valor As Object, Optional ByVal tipo As Char = "S"c,
                       Optional ByVal maximo As Decimal = 0D, Optional ByVal obligatorio As Boolean = False, Optional ByVal permitirCancelar As Boolean = True)
            InitializeComponent()
            ' Upper-casing lets a caller pass "d" or "v" and get the same behaviour as "D" or "V".
            _tipo = Char.ToUpper(tipo)
            _maximo = maximo
            _obligatorio = obligatorio
            lblMensaje.Text = mensaje
            lblEtiqueta.Text = etiqueta
            Select Case _tipo
                Case "D"c
                    ' IsNumeric keeps CDec from throwing on a non-numeric starting value, which
                    ' leaves the box empty instead. A value of 12.5 shows as "12.50", with the
                    ' culture's decimal separator.
                    If valor IsNot Nothing AndAlso IsNumeric(valor) Then txtValor.Text = CDec(valor).ToString("0.00")
                    txtValor.TextAlign = HorizontalAlignment.Right
                Case "I"c
                    If valor IsNot Nothing Then txtValor.Text = valor.ToString
                    txtValor.TextAlign = HorizontalAlignment.Right
                Case Else
                    If valor IsNot Nothing Then txtValor.Text = valor.ToString
                    ' For a text, maximo becomes MaxLength, so a maximo of 50 stops typing at 50
                    ' characters. Math.Min keeps CInt from overflowing when the limit is larger
                    ' than an Integer.
                    If _maximo > 0 Then txtValor.MaxLength = CInt(Math.Min(_maximo, Integer.MaxValue))
                    If _tipo = "V"c Then
                        txtValor.Multiline = True
                        txtValor.AcceptsReturn = True
                        txtValor.ScrollBars = ScrollBars.Vertical
                        txtValor.Height = 80
                        ' The form grows by 60 so that the taller multi-line box fits without
                        ' covering the buttons.
                        Me.ClientSize = New Size(Me.ClientSize.Width, Me.ClientSize.Height + 60)
                    End If
            End Select
            If Not permitirCancelar Then
                btnCancelar.Visible = False
                ' With CancelButton cleared, Esc no longer closes the dialog.
                Me.CancelButton = Nothing
                Me.ControlBox = False
            End If
        End Sub

        ''' <summary>The pick-from-a-list shape: Tag gets the selected item itself.</summary>
        Public Sub New(ByVal mensaje As String, ByVal etiqueta As String, ByVal lista As IEnumerable, ByVal valueMember As String,
                       ByVal displayMember As String, ByVal seleccionado As Object, Optional ByVal titulo As String = "")
            InitializeComponent()
            _esLista = True
            lblMensaje.Text = mensaje
            lblEtiqueta.Text = etiqueta
            If titulo <> "" Then Me.Text = titulo
            txtValor.Visible = False
            cbxValor.Visible = True
            cbxValor.TabIndex = 2
            cbxValor.DisplayMember = displayMember
            cbxValor.ValueMember = valueMember
            ' ComboBox.DataSource accepts only an IList or IListSource, so the enumerable is
            ' copied into a List first.
            cbxValor.DataSource = lista.Cast(Of Object).ToList
            If seleccionado IsNot Nothing AndAlso seleccionado.ToString <> "" Then
                ' With a valueMember the starting selection is matched by value. Without one it is
                ' matched by the item itself, and an item that is not in the list is ignored.
                If valueMember <> "" Then
                    cbxValor.SelectedValue = seleccionado
                ElseIf cbxValor.Items.Contains(seleccionado) Then
                    cbxValor.SelectedItem = seleccionado
                End If
            End If
        End Sub

        ''' <summary>
        ''' Focus is set on Shown because the controls can only take it once the form is visible.
        ''' SelectAll lets typing replace the starting value.
        ''' </summary>
        Private Sub FrmIngresar_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            If _esLista Then
                cbxValor.Focus()
            Else
                txtValor.Focus()
                txtValor.SelectAll()
            End If
        End Sub

        Private Sub txtValor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValor.KeyPress
            ' contDecimal returns Chr(0) for a refused key, so that key adds nothing. "I" allows
            ' no decimal separator, and "D" allows two decimals.
            If _tipo = "I"c OrElse _tipo = "D"c Then e.KeyChar = contDecimal(txtValor, e.KeyChar, _tipo = "I"c, 2)
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            Dim valor As Object
            If _esLista Then
                If cbxValor.SelectedItem Is Nothing Then
                    MessageBox.Show("Debe seleccionar un valor.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                valor = cbxValor.SelectedItem
            Else
                Dim texto = txtValor.Text
                ' Trim makes a value of only spaces count as empty. The label supplies the noun,
                ' so "Importe:" gives "Debe ingresar Importe."
                If _obligatorio AndAlso texto.Trim = "" Then
                    MessageBox.Show("Debe ingresar " & lblEtiqueta.Text.TrimEnd(":"c, " "c) & ".", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtValor.Focus()
                    Exit Sub
                End If
                Select Case _tipo
                    Case "I"c, "D"c
                        Dim numero As Decimal = 0
                        ' An empty, optional number is accepted as 0. TryParse uses the current
                        ' culture, which matches the separator the key filter inserts, but pasted
                        ' text can still fail here.
                        If texto.Trim <> "" AndAlso Not Decimal.TryParse(texto, numero) Then
                            MessageBox.Show("El valor ingresado no es un número válido.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            txtValor.Focus()
                            Exit Sub
                        End If
                        ' Only an upper bound is checked: with maximo 100, a value of 150 is
                        ' refused and -5 passes.
                        If _maximo > 0 AndAlso numero > _maximo Then
                            MessageBox.Show("El valor no puede ser mayor que " & _maximo.ToString & ".", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            txtValor.Focus()
                            Exit Sub
                        End If
                        ' For "I", CInt rounds a pasted fraction to the nearest even number on a
                        ' half, so 2.5 gives 2.
                        If _tipo = "I"c Then valor = CInt(numero) Else valor = numero
                    Case Else
                        valor = texto
                End Select
            End If
            ' The caller reads Tag after DialogResult.OK. A text comes back untrimmed.
            Me.Tag = valor
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End Sub
    End Class
End Namespace
