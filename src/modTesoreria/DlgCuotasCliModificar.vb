Namespace Global.modTesoreria
    ''' <summary>
    ''' Changes the due dates of a customer's instalments (conciliated or test ones as asked; only
    ''' those still owed with soloPendientes). The new date is typed in the grid; Guardar moves
    ''' every ledger line of each changed instalment to it, logs the change, and closes with
    ''' DialogResult OK.
    ''' </summary>
    Public Class DlgCuotasCliModificar
        ''' <summary>
        ''' Loads and holds the customer's instalments. The grid binds straight to its
        ''' lst_LibroDiario, so typed dates land in those same objects.
        ''' </summary>
        Private ReadOnly Cls As New ClsCobranzas
        Private ReadOnly Conciliado As Boolean
        Private ReadOnly SoloPendientes As Boolean
        ''' <summary>
        ''' Holds each loaded line's due date as it was before any edit. Guardar compares it with
        ''' what the grid wrote back into the same object, and the log uses it as the old date.
        ''' </summary>
        Private ReadOnly Originales As New Dictionary(Of libro_diario, Date)

        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal cliente As cliente, ByVal conciliado As Boolean, ByVal soloPendientes As Boolean)
            InitializeComponent()
            Cls.Cliente = cliente
            Me.Conciliado = conciliado
            Me.SoloPendientes = soloPendientes
            dgvCuotas.AutoGenerateColumns = False
        End Sub

        Private Sub DlgCuotasCliModificar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            Text = "Modificar cuotas de " & Cls.Cliente.AyN & If(Conciliado, "", " (prueba)")
            ' The first argument is SoloPendientes. That lets the dialog list settled instalments
            ' too when the caller asks.
            Cls.CargarCuotas(SoloPendientes, Nothing, Conciliado)
            ' The snapshot is taken before the grid is bound, so no edit can reach it first.
            For Each l In Cls.lst_LibroDiario
                Originales(l) = l.vencimiento
            Next
            dgvCuotas.DataSource = Cls.lst_LibroDiario
        End Sub

        ''' <summary>
        ''' Shown instead of the grid's default error dialog when the typed text can't be turned
        ''' into the bound date.
        ''' </summary>
        Private Sub dgvCuotas_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvCuotas.DataError
            MessageBox.Show("Ingrese una fecha válida.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End Sub

        Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
            dgvCuotas.EndEdit()
            ' Only the date parts are compared, so a change of time alone doesn't count. Moving
            ' 10/03 to 15/03 does.
            Dim cambiadas = Cls.lst_LibroDiario.FindAll(Function(l) l.vencimiento.Date <> Originales(l).Date)
            ' With nothing changed, the dialog closes as Cancel and no transaction is opened.
            If cambiadas.Count = 0 Then
                DialogResult = DialogResult.Cancel
                Close()
                Exit Sub
            End If
            Cls.IniciarTrn()
            Try
                For Each l In cambiadas
                    ' Matches every ledger line with the same entity, account, voucher and
                    ' instalment, not only l.id. This moves the whole instalment together. The
                    ' MySQL <=> operator makes a null voucher match null.
                    EntidadBase.EjecutarSQL(Cls.getConn, Cls.gettrn, "UPDATE libro_diario SET vencimiento=@p0 WHERE entidad_id=@p1 AND cuenta_id=@p2 AND comprobante<=>@p3 AND cuota=@p4",
                                            l.vencimiento.Date, l.entidad_id, l.cuenta_id, l.comprobante, l.cuota)
                    Dim lg As New log("MODIFICACION CUOTAS CLIENTE", "libro_diario", l.id,
                                      "Comprobante " & l.comprobante & " cuota " & l.cuota & ": vencimiento " & Originales(l).ToShortDateString & " -> " & l.vencimiento.ToShortDateString)
                    lg.Insert(Cls.getConn, Cls.gettrn)
                Next
                ' Commits only after every changed instalment is updated and logged. Any failure
                ' rolls all of them back and leaves the dialog open.
                Cls.gettrn.Commit()
                DialogResult = DialogResult.OK
                Close()
            Catch ex As Exception
                Cls.gettrn.Rollback()
                MessageBox.Show(ex.Message)
            End Try
        End Sub

        Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
            DialogResult = DialogResult.Cancel
            Close()
        End Sub
    End Class
End Namespace
