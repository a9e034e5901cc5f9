' Shows one invoice's ledger entries totalled per account, then merges the whole operation into an
' account the user picks. The invoice set in the constructor feeds both the grid built on load and
' the merge run by the button.
Imports modEntities

Public Class FrmUnificarConvenios
    Dim Cls As ClsConvenios = New ClsConvenios

    Sub New(ByVal Fc As factura)
        InitializeComponent()
        Cls.Factura = Fc
    End Sub

    Private Sub FrmUnificarConvenios_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim l As List(Of libro_diario) = Cls.BuscarContabilidad(Cls.Factura)
        ' Groups entries by account, so two rows of one account with debe 100 and 50 give totDebe
        ' 150.
        Dim q1 = From l1 In l
                 Group By l1.cuenta_id
                 Into Group, totDebe = Sum(l1.debe), totHaber = Sum(l1.haber)
        Dim q2 = From x In q1
                 Select linea = x.Group.First, x.totDebe, x.totHaber
        Dim q3 = (From c In q2
                  Select c.linea.cuenta_id, c.linea.Cuenta_Descripcion, c.linea.cuota, c.totDebe, c.totHaber).ToList
        dgvUnificarConvenio.DataSource = q3

        With cbxCuentas
            .DisplayMember = "Cuenta_Descripcion"
            .ValueMember = "cuenta_id"
            ' The combo shares the grid's list, so SelectedValue is a cuenta_id.
            .DataSource = q3
        End With
    End Sub

    Private Sub btnUnificar_Click(sender As Object, e As EventArgs) Handles btnUnificar.Click
        If MessageBox.Show(String.Format("¿Esta seguro que desea unificar la operacion completa a {0}?", cbxCuentas.Text), "Atencion", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The merge commits only if it completes; any exception rolls everything back.
            Cls.IniciarTrn()
            Try
                Cls.UnificarConvenioFactura(Cls.Factura, CInt(cbxCuentas.SelectedValue))
                Cls.gettrn.Commit()
                MessageBox.Show("La modificacion se realizo con exito")
                Me.Close()
            Catch ex As Exception
                Cls.gettrn.Rollback()
                MessageBox.Show(ex.Message)
            End Try

        End If

    End Sub
End Class
