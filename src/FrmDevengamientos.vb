' Lets the user pick an accrual process, preview the ledger lines it produces, and then post them.
' Searching runs the chosen process on Cls, which fills lstLibroDiario. Those lines are grouped,
' bound to the grid through BsProceso, and totalled in the labels. Confirming needs a non-empty
' grid. It then runs Devengar inside a transaction opened on Cls and commits it, or rolls it back
' on any exception.
Imports System.ComponentModel
Imports modEntities
Imports modFunciones
Imports modPermisos
Imports modEnums
Imports modEstilos


Public Class FrmDevengamientos
    ''' <summary>
    ''' One instance lives for the whole form, so the ledger list filled by a search stays available
    ''' until the next search.
    ''' </summary>
    Dim Cls As New ClsDevengamientos
    Dim BsProceso As BindingSource
    Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        ' Only designer columns appear, each bound by DataPropertyName to the anonymous projection
        ' built in the search.
        dgvProceso.AutoGenerateColumns = False
    End Sub
    Private Sub FrmDevengamientos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BsProceso = New BindingSource
        ' Changing the index to 0 fires SelectedValueChanged, which sets the period controls'
        ' visibility when the form opens.
        cbxProceso.SelectedIndex = 0
    End Sub
    Private Sub btnBuscarProceso_Click(sender As Object, e As EventArgs) Handles btnBuscarProceso.Click
        Try
            ' The process is chosen by the combo's text. Any other text runs nothing, and the grid
            ' shows whatever lstLibroDiario already holds.
            If cbxProceso.Text="CUOTA SOCIAL" Then
                Cls.DevengarCuotaSocial()
            ElseIf cbxProceso.Text = "INTERESES PUNITORIOS" Then
                Cls.DevengarPunitorios(dtpPeriodo.Value)
            End If
            ' Collapses ledger lines into one row per member, voucher and installment. Debe and
            ' haber are summed, and name and document come from the group's first line. Two lines
            ' of 100 and 50 for the same key show as one row of 150. The projected property names
            ' must match the grid columns' DataPropertyName.
            ' Mono's grid keeps the old row position when its list is replaced and throws past the end of a shorter one.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then BsProceso.Position = 0
            BsProceso.DataSource = Cls.lstLibroDiario.GroupBy(Function(l) New with {Key l.entidad_id,Key l.comprobante,Key l.cuota}, Function(a,b) new with {.entidad_id = a.entidad_id, .comprobante = a.comprobante,.cuota = a.cuota,Key .Group = b,.debe = b.Sum(function(l) l.debe),.haber = b.Sum(function(l) l.haber)}).Select(Function(a) New with{.comprobante = a.comprobante,.cuota = a.cuota, .debe = a.debe,.haber = a.haber,.entidad_id = a.entidad_id, .vEntidadAyN = a.Group.First().vEntidadAyN, .vDocumento = a.Group.First().vDocumento}).ToList
            dgvProceso.DataSource = BsProceso
            BsProceso.ResetBindings(False)
            ' Nets debe minus haber over the ungrouped lines, so debe 150 and haber 20 show as 130
            ' in currency format. The register count below also counts those lines, not grid rows.
            lblTotal.Text = String.Format("Total a devengar: {0:c}", Cls.lstLibroDiario.Sum(function (l) l.debe - l.haber))
            lblTotalReg.Text = String.Format("Total Registro: {0}", Cls.lstLibroDiario.Count)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnConfirmar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click
        If MessageBox.Show("¿Esta seguro que desea devengar " & cbxProceso.Text & "?", "Devengar", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            ' Runs dgvProceso_Validating, so posting is refused while the grid is empty.
            If ValidateChildren() Then
                Dim _refrescar As Boolean = False
                ' Opened before Devengar so that all its writes commit or roll back together
                ' through gettrn.
                Cls.IniciarTrn()
                Try
                    Cls.Devengar(cbxProceso.Text, dtpFechaImputacion.Value)
                    Cls.gettrn.Commit()
                    MessageBox.Show("El devengamiento se genero con exito", "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    Cls.gettrn.Rollback()
                    MessageBox.Show(ex.Message)
                End Try
                If _refrescar Then
                    BsProceso.ResetBindings(False)
                End If
            End If
        End If
    End Sub

    Private Sub dgvProceso_Validating(sender As Object, e As CancelEventArgs) Handles dgvProceso.Validating
        ' Cancelling here makes ValidateChildren return False and shows the message beside the
        ' grid.
        If dgvProceso.RowCount = 0 Then
            ErrorProvider1.SetError(dgvProceso, "No hay ningun registro para procesar")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(dgvProceso, Nothing)
        End If
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        If MessageBox.Show("¿Esta seguro que desea salir?", "Salir", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then Me.Close()
    End Sub

    Private Sub cbxProceso_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbxProceso.SelectedValueChanged
        ' The period date is only passed to the punitive interest process, so it is hidden for the
        ' other choice.
        Dim visible = cbxProceso.Text="INTERESES PUNITORIOS"
        lblPeriodo.Visible = visible
        dtpPeriodo.Visible = visible
    End Sub

    Private Sub FrmDevengamientos_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape goes through the same exit confirmation as the cancel button.
            btnCancelar_Click(sender, e)
        End If
    End Sub

    Private Sub cbxProceso_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxProceso.SelectedIndexChanged

    End Sub
End Class
