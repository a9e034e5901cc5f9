Namespace Global.modTesoreria
    ''' <summary>
    ''' Lists a customer's unused deposits (conciliated and test ones, leaving out those the lines
    ''' in lstExcluir already take) for the user to tick; with ivaDef only the deposits with VAT
    ''' (True) or without it (False). Aceptar hands the ticked deposit lines back in Tag as a
    ''' List(Of factura_linea) with DialogResult OK.
    ''' </summary>
    Public Class DlgAnticiposCliente
        Private ReadOnly Cliente As cliente
        Private ReadOnly IvaDef As Nullable(Of Boolean)
        Private ReadOnly Excluir As List(Of factura_linea)

        Public Sub New(ByVal cliente As cliente, ByVal ivaDef As Nullable(Of Boolean), ByVal lstExcluir As List(Of factura_linea))
            InitializeComponent()
            Me.Cliente = cliente
            Me.IvaDef = ivaDef
            Me.Excluir = lstExcluir
            dgvAnticipos.AutoGenerateColumns = False
        End Sub

        Private Sub DlgAnticiposCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            Text = "Anticipos de " & Cliente.AyN
            Dim lineas As New List(Of factura_linea)
            Dim cls As New ClsAnticipos(ClsVariablesSesion.Instancia) With {.Cliente = Cliente}
            For Each conciliado In {True, False}
                cls.CargarAnticipos(conciliado, Excluir)
                lineas.AddRange(cls.lst_FacturaLinea)
            Next
            If IvaDef.HasValue Then lineas = lineas.FindAll(Function(l) (l.iva > 0) = IvaDef.Value)
            dgvAnticipos.DataSource = lineas
            For Each fila As DataGridViewRow In dgvAnticipos.Rows
                fila.Cells(colComprobante.Index).Value = CType(fila.DataBoundItem, factura_linea).v_LibroDiario.comprobante
            Next
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            dgvAnticipos.EndEdit()
            Dim elegidas As New List(Of factura_linea)
            For Each fila As DataGridViewRow In dgvAnticipos.Rows
                If CBool(If(fila.Cells(colSeleccion.Index).Value, False)) Then elegidas.Add(CType(fila.DataBoundItem, factura_linea))
            Next
            If elegidas.Count = 0 Then
                MessageBox.Show("Seleccione al menos un anticipo.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Tag = elegidas
            DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
            DialogResult = DialogResult.Cancel
            Close()
        End Sub
    End Class
End Namespace
