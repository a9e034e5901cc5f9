Namespace Global.modVentas
    ''' <summary>
    ''' Asks why a product is given back on a credit note: one of the reasons of the parametro
    ''' MOTIVOS DEVOLUCION NC (separated by ";") or any text typed. The reason goes back in Tag
    ''' with OK.
    ''' </summary>
    Public Class FrmMotivoNC
        Public Sub New(ByVal descripcion As String)
            InitializeComponent()
            lblProducto.Text = "Motivo de la devolución de: " & descripcion
            Dim motivos = parametro.GetValor("MOTIVOS DEVOLUCION NC", "Falla;Cambio de talle;Cambio de modelo;Arrepentimiento", "Motivos de devolución ofrecidos en las notas de crédito (separados por ;)",
                                             ClsEnumerados.Acceso.Administrador, "VENTA")
            cbxMotivo.Items.AddRange(motivos.Split(";"c).Select(Function(m) m.Trim).Where(Function(m) m <> "").ToArray)
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            If cbxMotivo.Text.Trim = "" Then
                erpError.SetError(cbxMotivo, "Indique el motivo")
                Return
            End If
            Tag = cbxMotivo.Text.Trim
            DialogResult = DialogResult.OK
            Close()
        End Sub
    End Class
End Namespace
