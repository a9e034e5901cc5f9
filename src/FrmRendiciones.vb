''' <summary>
''' Windows form that imports a bank response file, shows its rows in a grid, and applies it to the
''' accounts when confirmed. Importing goes through ClsRendiciones, which holds the imported rows,
''' the journal and credit-balance lists, the open transaction and the list of source files. The
''' grid is rebound several times, and each rebinding raises DataBindingComplete, which turns the
''' buttons on or off and repaints unconfirmed rows. Confirming runs ProcesarRptaBco inside a
''' transaction that is committed or rolled back. Only after a commit does it write the error log,
''' export the unconfirmed rows and credit balances to Excel, and rename the source files.
''' </summary>
Public Class FrmRendiciones
    Private Cls As New ClsRendiciones
    Sub New()
        InitializeComponent()
        ' Only the columns defined in the designer are shown, so the hidden and shown columns that
        ' ExportarSaldosAFavor switches always exist.
        dgvConvenio.AutoGenerateColumns = False
        Cls.lstLibroDiario = Nothing

    End Sub

    Private Sub FrmRendiciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, modEntities.ClsVariablesSesion.Instancia)
        lblError.Visible = False
        LblErrEntidad.Visible = False
        ' Confirm stays disabled until an import binds at least one row.
        btnConfirmar.Enabled = False
    End Sub

    Private Sub btnSeleArchivo_Click(sender As Object, e As EventArgs) Handles btnSeleArchivo.Click
        Try
            ' Clears the earlier import first, so a failed import leaves an empty grid rather than
            ' stale rows.
            VaciarRegistros()
            Cls.ImportarArchivo(False)
            ' Wrapping the list in SortList lets the grid sort it, and binding it raises
            ' DataBindingComplete, which enables the buttons and paints the rows.
            dgvConvenio.DataSource = New modEntities.SortList(Of ArchivoRespBco)(Cls.lstArchivoRespBco)
            ActualizarTotales()
        Catch ex As Exception
            MessageBox.Show("Error en la importación" & vbCrLf & ex.Message, "Error Importar", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Private Sub ActualizarTotales()

        ' For example, with a non-reversal SI row of 100, a reversal SI row of 30 and a NO row of
        ' 50, this shows 100, the next line shows 30, and the counts are 3 records, 2 confirmed
        ' and 1 not confirmed.
        lblTotalConfir.Text = String.Format("Total Rendiciones: {0:c}", Math.Round(Cls.lstArchivoRespBco.Where(Function(l) Not l.EsUnaReversion AndAlso l.Confirmado = "SI").Sum(Function(l) l.Importe), 2))
        lblTotalReversiones.Text = String.Format("Total Reversiones: {0:c}", Math.Round(Cls.lstArchivoRespBco.Where(Function(l) l.EsUnaReversion AndAlso l.Confirmado = "SI").Select(Function(l) l).ToList().Sum(Function(x) x.Importe), 2))
        lblRegistros.Text = "Cantidad de Registros: " & Cls.lstArchivoRespBco.Count
        Dim Cantidad As Integer = (From l In Cls.lstArchivoRespBco Where l.Confirmado = "SI").ToList.Count
        LblCantConfir.Text = "Cantidad de Confirmados: " & Cantidad
        Dim CantidadNo As Integer = (From l In Cls.lstArchivoRespBco Where l.Confirmado = "NO").ToList.Count
        ' Confirm is enabled whenever there are rows, even if some are unconfirmed; in that case
        ' the count is only reported in lblError.
        If Cls.lstArchivoRespBco.Count > 0 Then
            'validamos si todos estan confirmados
            If CantidadNo > 0 Then
                lblError.Visible = True
                lblError.Text = "No Confirmados: " & CantidadNo & " Cliente"
            End If
            btnConfirmar.Enabled = True
        End If
    End Sub
    Private Sub Pintar()
        For Each a As DataGridViewRow In dgvConvenio.Rows
            ' Each row must be bound to an ArchivoRespBco for this cast to work. Rows marked SI
            ' keep their default colour.
            If CType(a.DataBoundItem, ArchivoRespBco).Confirmado = "NO" Then
                a.DefaultCellStyle.BackColor = Color.Red
            End If
        Next
    End Sub
    Private Sub VaciarRegistros()
        btnConfirmar.Enabled = False
        Cls.lstLibroDiario = Nothing
        Cls.lstSaldoAFavor = Nothing
        ' Binding Nothing empties the grid, and the resulting DataBindingComplete disables Confirm
        ' and the duplicate search.
        dgvConvenio.DataSource = Cls.lstLibroDiario
        dgvConvenio.Refresh()
        lblTotalConfir.Text = "Total Rendiciones: 0"
        lblRegistros.Text = "Cant. de Registros: 0"
        LblCantConfir.Text = "Cant. de Confirmados: 0"
        lblTotalCobrados.Text = "Total Cobrados: 0"
        lblError.Text = ""
        LblErrEntidad.Text = ""
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click
        If MessageBox.Show("Esta seguro que desea procesar la rendicón del Banco." & vbCrLf &
                           "Si es asi asegurese de que los archivos a procesar no esten siendo ocupados por otro programa. ", "Generación", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
            If Me.ValidateChildren = True Then
                ' The transaction opened here is reached through gettrn, and it must be committed
                ' or rolled back on every path below.
                Cls.IniciarTrn()
                Dim Genero As Boolean = True, Mensaje As String = "", tot As Decimal
                Try
                    ' The values of tot and Mensaje after this call feed the totals label and the
                    ' reversal log further down.
                    Cls.ProcesarRptaBco(tot, Mensaje)
                    Cls.gettrn.Commit()

                    MessageBox.Show("Se procesó correctamente el archivo de liquidación ", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Catch ex As Exception
                    Cls.gettrn.Rollback()
                    Genero = False
                    MessageBox.Show(ex.Message)
                End Try

                ' When processing failed and was rolled back, the log, the exports and the file
                ' renaming are all skipped.
                If Genero Then

                    If Not String.IsNullOrWhiteSpace(Mensaje) Then

                        Dim sLog As String
                        sLog = String.Format("REVERSIONES NO REALIZADAS:{0}{1}", vbCrLf, Mensaje)

                        Cls.GuardarArchivoLog(sLog)

                        MessageBox.Show($"No se pudo relizar las reversiones de algunas cuotas.{vbCrLf}Se generó un Archivo en el Escritorio con más detalles acerca del error. ", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    End If

                    ExportarNoConfirmados()
                    ExportarSaldosAFavor()

                    lblTotalCobrados.Text = String.Format("Total Rendiciones: {0:c}", Math.Round(tot, 2))
                    btnConfirmar.Enabled = False

                    ' Files whose name already contains "procesado" are left untouched.
                    For Each cual As String In Cls.ArchivosAProcesar
                        If Not cual.ToLower.Contains("procesado") Then
                            Dim fecha As String = ""
                            ' Day, month and year are joined with no padding or separator, so day
                            ' 5 of month 3 gives "53" followed by the year digits.
                            fecha = modEntities.ClsMain.FechaHoy.Day & modEntities.ClsMain.FechaHoy.Month & modEntities.ClsMain.FechaHoy.Year
                            Try
                                ' The file is copied before the original is deleted. If the copy
                                ' fails, Continue For skips the delete, so the source file is
                                ' never lost.
                                My.Computer.FileSystem.CopyFile(cual, cual & "_procesado" & fecha)
                            Catch ex As Exception
                                MessageBox.Show("No se pudo copiar el archivo procesado. Por favor recuerde renombrarlo para no volver a procesarlo." & vbCrLf & ex.Message,
                                                "Copiando archivo",
                                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Continue For
                            End Try
                            Try
                                My.Computer.FileSystem.DeleteFile(cual)
                            Catch ex As Exception
                                MessageBox.Show("No se pudo elimiar el archivo procesado. Por favor recuerde borrarlo para no volver a procesarlo.",
                                                "Borrando archivo",
                                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End Try
                        End If
                    Next
                End If


            End If

        End If
    End Sub

    Private Sub ExportarSaldosAFavor()

        If Cls.lstSaldoAFavor.Count <> 0 Then
            ' Binding the grid to another list temporarily lets the existing Excel export be
            ' reused. Some columns are hidden during the export and shown again afterwards.
            dgvConvenio.DataSource = Cls.lstSaldoAFavor

            colFechaRendicion.Visible = False
            colCBU.Visible = False
            colConfirmado.Visible = False
            colConfirmado.Visible = False
            ColError.Visible = False
            colNroTarjeta.Visible = False


            modFunciones.FuncUtiles.DataGridView2Excel(dgvConvenio)

            colFechaRendicion.Visible = True
            colCBU.Visible = True
            colConfirmado.Visible = True
            colConfirmado.Visible = True
            ColError.Visible = True
            colNroTarjeta.Visible = True

            ' This rebinds the grid to the plain imported list, not the sortable wrapper, and
            ' DataBindingComplete runs again.
            dgvConvenio.DataSource = Cls.lstArchivoRespBco

        End If

    End Sub

    Private Sub ExportarNoConfirmados()
        ' Exports rows that were not confirmed, together with non-reversal rows that carry a
        ' confirmation message. The grid goes back to the full list only when something was
        ' exported.
        dgvConvenio.DataSource = Cls.lstArchivoRespBco.FindAll(Function(x) x.Confirmado = "NO" OrElse (Not x.EsUnaReversion AndAlso x.DescripcionConfirmacion.Length > 0))
        If dgvConvenio.RowCount > 0 Then
            modFunciones.FuncUtiles.DataGridView2Excel(dgvConvenio)
            dgvConvenio.DataSource = Cls.lstArchivoRespBco
        End If
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click

        If MessageBox.Show("¿Esta seguro que desea salir?", "Salir", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub dgvConvenio_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvConvenio.DataBindingComplete
        ' Because every rebinding passes through here, the button state always follows the current
        ' row count.
        If dgvConvenio.RowCount <> 0 Then
            btnConfirmar.Enabled = True
            btnBuscarDuplicado.Enabled = True
            Pintar()
        Else
            btnConfirmar.Enabled = False
            btnBuscarDuplicado.Enabled = False

        End If
    End Sub

    Private Sub btnBuscarDuplicado_Click(sender As Object, e As EventArgs) Handles btnBuscarDuplicado.Click
        Dim mensaje As String
        ' Rows count as duplicates when they share the same document number and amount, and only
        ' the first row of each group is kept for the report.
        Dim listarepetidos As List(Of ArchivoRespBco) = (From a In Cls.lstArchivoRespBco Group a By a.vNDoc, a.Importe Into Group _
                                                        Where Group.Count > 1 Select Group.First).ToList
        mensaje = "Atencion, existen " & listarepetidos.Count & " Clientes duplicados " & vbCrLf
        For Each a As ArchivoRespBco In listarepetidos
            mensaje &= "Nombre: " & a.vAyN & " DNI: " & a.vNDoc & " Importe: " & a.Importe & vbCrLf
        Next
        If listarepetidos.Count > 0 Then
            If MessageBox.Show(mensaje & "Desea Quitarlos del proceso", "Atencion", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                For Each a As ArchivoRespBco In listarepetidos
                    ' The search also matches FacturaId, so it finds the listed row or an equal
                    ' one. Exactly one row is removed per group, so a group of three still leaves
                    ' two rows.
                    Dim a2 As ArchivoRespBco = Cls.lstArchivoRespBco.Find(Function(x) x.vNDoc = a.vNDoc And x.Importe = a.Importe And x.FacturaId = a.FacturaId)
                    Cls.lstArchivoRespBco.Remove(a2)
                Next
                ' Totals are recomputed here, but the grid is not rebound; its row colours and
                ' buttons are only refreshed on the next bind.
                ActualizarTotales()
                My.Computer.Clipboard.SetText(mensaje)
                MessageBox.Show("Actualizacion exitosa, en el portapapeles quedo el detalle, haga Ctrl + V en un blog de notas", "Atencion")
            End If
        End If
    End Sub
End Class
