Namespace Global.modComunicacion
    Public Class FrmAdmTareas
        Inherits System.Windows.Forms.Form
        Friend WithEvents btnGestionCliente As System.Windows.Forms.Button

        Protected Overridable Sub btnGestionCliente_Click(sender As Object, e As EventArgs)
        End Sub
    End Class
End Namespace
