Namespace Global.modFunciones
    ''' <summary>Asks for a date, starting from the given one; the chosen date comes back in Tag.</summary>
    Public Class DlgSeleccionarFecha

        Public Sub New(ByVal fecha As Date)
            InitializeComponent()
            If fecha >= dtpFecha.MinDate AndAlso fecha <= dtpFecha.MaxDate Then dtpFecha.Value = fecha
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            Me.Tag = dtpFecha.Value.Date
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End Sub
    End Class
End Namespace
