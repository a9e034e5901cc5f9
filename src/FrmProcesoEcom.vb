' Lets the user import a file into the shared ClsProcesoEcom instance, review its rows with totals
' in a grid, and then post them for a chosen date. Rows whose associate id is 0 are counted and
' painted red. Posting happens inside a transaction that ClsProcesoEcom opens.
Imports modEntities
Imports modEstilos
Public Class FrmProcesoEcom
    ''' <summary>
    ''' This one instance keeps lstArchivoEcom and the transaction between handlers, so an import
    ''' must fill the list before Accept can use it.
    ''' </summary>
    Private Cls As New ClsProcesoEcom

    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Automatic column generation is off, so the grid shows only the columns defined in the
        ' designer.
        dgvDescEcom.AutoGenerateColumns = False
    End Sub

    Private Sub FrmProcesoEcom_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        ' The posting date can be at most ten days before or after ClsMain.FechaHoy.
        dtpFechaImputacion.MaxDate = ClsMain.FechaHoy.AddDays(10)
        dtpFechaImputacion.MinDate = ClsMain.FechaHoy.AddDays(-10)
        lblError.Visible = False
    End Sub

    Private Sub btnSeleArchivo_Click(sender As Object, e As EventArgs) Handles btnSeleArchivo.Click
        Cls.ImportarArchivoBcoCtes(ProgressBar1, LbaDetalle)
        dgvDescEcom.DataSource = Cls.lstArchivoEcom
        lblError.Visible = False
        btnAceptar.Enabled = Cls.lstArchivoEcom.Count > 0

        If Cls.lstArchivoEcom.Count > 0 Then
            Dim ctaSoc = Cls.lstArchivoEcom.Sum(Function(l) l.cuota_soc)
            Dim imp_server = Cls.lstArchivoEcom.Sum(Function(l) l.importe_servicio)
            lblTotalCuota.Text = String.Format("Cuota Social: {0:c}", Math.Round(ctaSoc, 2))

            lblTotalServicios.Text = String.Format("Total Servicios: {0:c}", Math.Round(imp_server, 2))

            lblRegistros.Text = "Cantidad de Registros: " & Cls.lstArchivoEcom.Count

            ' A row counts as unmatched when its Asociado has id 0; for example, three such rows
            ' give "No se encontraron 3 Asociados".
            Dim NoAsoc = Cls.lstArchivoEcom.Where(Function(l) CType(l.Asociado, entidad).id = 0).ToList.Count
            If NoAsoc > 0 Then
                lblError.Visible = True
                lblError.Text = "No se encontraron " & NoAsoc & " Asociados"
                Pintar()
            End If
        End If
    End Sub

    ''' <summary>
    ''' This reads each row's DataBoundItem, so it only works after the grid's DataSource has been
    ''' set.
    ''' </summary>
    Private Sub Pintar()
        For Each row As DataGridViewRow In dgvDescEcom.Rows
            If CType(CType(row.DataBoundItem, ArchivoEcom).Asociado, entidad).id = 0 Then
                row.DefaultCellStyle.BackColor = Color.Red
            End If
        Next
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        If MessageBox.Show("Esta seguro que desea imputar el proceso al " & dtpFechaImputacion.Value, "Atencion",
                           MessageBoxButtons.YesNo) = DialogResult.Yes Then
            If ValidateChildren = True Then
                ' IniciarTrn must run before ProcesarDisco and gettrn; any exception rolls back
                ' the whole run and shows its message.
                Cls.IniciarTrn()
                Try
                    Cls.ProcesarDisco(dtpFechaImputacion.Value)
                    Cls.gettrn.Commit()
                Catch ex As Exception
                    Cls.gettrn.Rollback()
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If
    End Sub
End Class
