' Builds fixed-width ASCII direct-debit files for the NBCH agreement from the entries in
' lstLibroDiario, and exports credit-card debits to a spreadsheet. Both NBCH methods let the user
' pick a path and empty that file. They then append one line per entry or per split portion,
' followed by a trailer line with the record count and the total in cents. Entries that fail
' validation are added to the shared lstLibroDiarioErrores list and reported at the end. A small
' progress form is refreshed with Application.DoEvents after each entry.
Imports modEntities
Imports modFunciones

Partial Public Class ClsConvenios
    Inherits ClsMain

    ''' <summary>
    ''' Returns the number of detail lines written, or 0 if the dialog is cancelled or an exception
    ''' is caught. Each line is codConvenio followed by the ArchivoNBCH fields in a fixed order, so
    ''' changing the order of the appends changes the file layout.
    ''' </summary>
    Public Function ArchNBCHDA(ByVal vencimiento As Date, ByVal CategoriaNBCH As CategoriaNBCH, ByVal codConvenio As String) As Integer
        Dim FormularioProgreso As Form = Nothing
        Try
            Dim cantRegistros As Integer = 0
            ' Chunk size used when an overdue entry is split into several lines; it is read by
            ' name from parametro, with "100" passed as the second argument.
            Dim ImpCuotaDividido As Decimal = parametro.GetValor("IMPORTE CUOTA DIVIDIDO", "100", "Importe de la cuota cuando voy a dividir")

            Dim saveFileDialog As New SaveFileDialog()
            ' For PASIVO the period moves one month ahead, and this happens before Periodo is
            ' built. Both the detail lines and the trailer therefore carry the next month.
            If CategoriaNBCH = CategoriaNBCH.PASIVO Then vencimiento = vencimiento.AddMonths(1)
            With saveFileDialog
                .CheckPathExists = True
                .AddExtension = True
                .ValidateNames = True
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                .Title = "Archivo NBCH DA - " + CategoriaNBCH.ToString
                .Filter = "Archivos soportados|*.txt;*.txt;"
                .FileName = "RC" & codConvenio + "_" + CategoriaNBCH.ToString
                Dim res As String
                Dim ImportesTotal As Decimal = 0
                If .ShowDialog() = DialogResult.OK Then
                    ' Truncates or creates the chosen file. Every later write appends to it, so
                    ' without this step records from an earlier run would remain.
                    My.Computer.FileSystem.WriteAllText(.FileName, "", False, System.Text.Encoding.ASCII)
                    Dim item As ArchivoNBCH
                    Dim lstOperaciones As New List(Of libro_diario)

                    ' Keeps only entries whose client has a category with the matching name. A
                    ' CategoriaNBCH value other than these three leaves lstOperaciones empty, and
                    ' then only the summary message appears.
                    If CategoriaNBCH = CategoriaNBCH.ACTIVO_PR Then
                        lstOperaciones = Me.lstLibroDiario.Where(
                            Function(libro) libro.Entidad.Cliente.lst_ClienteClienteCat.Find(
                                Function(x) x.Cliente_categoria.categoria = "SECTOR PRIVADO ACTIVO") IsNot Nothing).ToList()

                    ElseIf CategoriaNBCH = CategoriaNBCH.ACTIVO_AP Then
                        ' Same filter, for the public-administration category.
                        lstOperaciones = Me.lstLibroDiario.Where(
                            Function(libro) libro.Entidad.Cliente.lst_ClienteClienteCat.Find(
                                Function(x) x.Cliente_categoria.categoria = "ADM. PUBLICA") IsNot Nothing).ToList()

                    ElseIf CategoriaNBCH = CategoriaNBCH.PASIVO Then
                        ' Same filter, for the passive private-sector category.
                        lstOperaciones = Me.lstLibroDiario.Where(
                            Function(libro) libro.Entidad.Cliente.lst_ClienteClienteCat.Find(
                                Function(x) x.Cliente_categoria.categoria = "SECTOR PRIVADO PASIVO") IsNot Nothing).ToList()

                    End If

                    Dim BarraProgreso As New ProgressBar
                    Dim labelProcesando As New Label
                    ' FuncUtiles.FormularioProgreso builds the form around the bar and label
                    ' passed in, and those two controls are updated directly inside the loop.
                    FormularioProgreso = FuncUtiles.FormularioProgreso(BarraProgreso, labelProcesando)
                    BarraProgreso.Maximum = lstOperaciones.Count
                    FormularioProgreso.Show()
                    Dim contadorError As Integer = 0
                    ' A new ArchivoNBCH is created for each entry, so fields that are not assigned
                    ' here keep the class defaults for every line.
                    For Each l In lstOperaciones
                        item = New ArchivoNBCH
                        Dim esError As Boolean = False
                        res = codConvenio
                        res &= item.Producto
                        res &= item.Tipo_Cta_Des
                        res &= item.Suc_Des
                        res &= item.Cta_Des
                        ' Forma_Rec takes the description of the client's first category, not
                        ' necessarily the one that matched the filter. A client with no categories
                        ' marks the line as an error.
                        If l.Entidad.Cliente.lst_ClienteClienteCat.Count > 0 Then
                            item.Forma_Rec = l.Entidad.Cliente.lst_ClienteClienteCat.First.Cliente_categoria.descripcion
                        Else
                            esError = True
                        End If
                        res &= item.Forma_Rec

                        ' Tipo_Rec is overwritten only for "PR". Any other Forma_Rec keeps the
                        ' default from ArchivoNBCH.
                        If item.Forma_Rec = "PR" Then item.Tipo_Rec = FuncUtiles.CerosAIzq("0", 6, "0", True)
                        res &= item.Tipo_Rec
                        res &= item.NPoliza
                        ' Four-digit year followed by a two-digit month, so month 3 becomes "03".
                        item.Periodo = vencimiento.Year.ToString.PadLeft(4, "0") & vencimiento.Month.ToString.PadLeft(2, "0")
                        res &= item.Periodo
                        res &= item.Moneda
                        ' The CUIL is cleaned by LimpiarCuitODni and left-padded with zeros to 15
                        ' characters. If the result equals the all-zero value built by CerosAIzq,
                        ' the line is flagged as an error.
                        item.NDoc = l.Entidad.LimpiarCuitODni(l.Entidad.cuil).ToString.PadLeft(15, "0")
                        If item.NDoc = FuncUtiles.CerosAIzq("0", 15, "0", True) Then
                            esError = True
                        End If

                        res &= item.NDoc
                        res &= item.Tipo_Mov_D

                        ' The entry is split into chunks only when it is past the first
                        ' instalment, has a last-collection date other than the 1900-01-01
                        ' sentinel, and that date is earlier than one month before FirstDay. All
                        ' other entries go out as a single line.
                        If l.cuota > 1 AndAlso l.vUltCobro <> CDate("1900-01-01") AndAlso l.vUltCobro < FirstDay.AddMonths(-1) Then
                            Dim importe_resto = l.v_Importe

                            ' Each pass writes one line with the shared prefix res plus one chunk.
                            ' For example, 250 with a chunk of 100 gives amounts in cents of
                            ' 10000, 10000 and 5000, and importe_resto ends at -50, which stops
                            ' the loop.
                            While importe_resto > 0
                                Dim res_aux = res
                                ' Amounts are written in cents, padded to 15 digits. Math.Round on
                                ' Decimal rounds half to even.
                                If importe_resto > ImpCuotaDividido Then
                                    item.Importe = Math.Round(ImpCuotaDividido * 100, 0).ToString.ToString.PadLeft(15, "0")
                                Else
                                    item.Importe = Math.Round(importe_resto * 100, 0).ToString.PadLeft(15, "0")
                                End If
                                ' The full chunk is subtracted even for the last, smaller portion.
                                ' That is why the loop ends on zero or a negative remainder.
                                importe_resto -= ImpCuotaDividido
                                res_aux &= item.Importe
                                If Not esError Then
                                    My.Computer.FileSystem.WriteAllText(.FileName, String.Concat(res_aux, Environment.NewLine), True, System.Text.Encoding.ASCII)
                                    cantRegistros += 1
                                Else
                                    contadorError += 1
                                End If
                            End While
                            ' The total adds the entry's full amount once, rounded to cents, not
                            ' the sum of the chunks. The entry goes into the error list only once,
                            ' however many chunks were counted as errors.
                            If Not esError Then
                                ImportesTotal += Math.Round(l.v_Importe, 2)
                            Else
                                Me.lstLibroDiarioErrores.Add(l)
                            End If

                        Else

                            ' Single-line case. For example, 12.345 times 100 is 1234.5, which
                            ' rounds half to even to 1234 and is written as "000000000001234".
                            item.Importe = Math.Round(l.v_Importe * 100, 0).ToString.PadLeft(15, "0")
                            res &= item.Importe
                            If Not esError Then
                                res &= Environment.NewLine
                                My.Computer.FileSystem.WriteAllText(.FileName, res, True, System.Text.Encoding.ASCII)
                                cantRegistros += 1
                                ImportesTotal += Math.Round(l.v_Importe, 2)
                            Else
                                contadorError += 1
                                Me.lstLibroDiarioErrores.Add(l)

                            End If
                        End If
                        ' DoEvents before and after the progress update keeps the form repainting
                        ' during the long loop.
                        Application.DoEvents()
                        BarraProgreso.Value += 1
                        ' Percentage of entries processed. For example, 3 of 8 gives 37.5, which
                        ' rounds to 38.
                        labelProcesando.Text = "Generando Archivo: " & Math.Round(BarraProgreso.Value * 100 / BarraProgreso.Maximum, 0) & "%"
                        Application.DoEvents()


                    Next

                    ' The form is closed before the trailer is written, so the message box below
                    ' is not hidden behind it.
                    FormularioProgreso.Close()

                    item = New ArchivoNBCH
                    ' The trailer is written only when at least one detail line exists. It reuses
                    ' the layout with blank Tipo_Cta_Des and Forma_Rec, a zero Tipo_Rec, and
                    ' Tipo_Mov_T instead of Tipo_Mov_D.
                    If cantRegistros > 0 Then
                        res = codConvenio
                        res &= item.Producto
                        item.Tipo_Cta_Des = FuncUtiles.CerosAIzq("", 2, " ", True)
                        res &= item.Tipo_Cta_Des
                        res &= item.Suc_Des
                        res &= item.Cta_Des
                        item.Forma_Rec = FuncUtiles.CerosAIzq("", 2, " ", True)
                        res &= item.Forma_Rec
                        item.Tipo_Rec = FuncUtiles.CerosAIzq("0", 6, "0", True)
                        res &= item.Tipo_Rec
                        ' NPoliza carries the count of detail lines, padded to 7 digits. Split
                        ' entries add one per chunk.
                        item.NPoliza = cantRegistros.ToString.PadLeft(7, "0")
                        res &= item.NPoliza

                        item.Periodo = vencimiento.Year.ToString.PadLeft(4, "0") & vencimiento.Month.ToString.PadLeft(2, "0")
                        res &= item.Periodo

                        item.Moneda = "0".ToString.PadLeft(3, "0")
                        res &= item.Moneda
                        res &= item.NDoc
                        res &= item.Tipo_Mov_T

                        ' For example, a total of 1234.56 becomes 123456 and is written as
                        ' "000000000123456".
                        item.Importe = Math.Round(ImportesTotal * 100, 0).ToString.PadLeft(15, "0")
                        res &= item.Importe
                        ' The trailer is appended without a trailing newline, so it is the last
                        ' text in the file.
                        My.Computer.FileSystem.WriteAllText(.FileName, res, True, System.Text.Encoding.ASCII)
                    End If
                    ' Lists the document number of every entry in lstLibroDiarioErrores. That list
                    ' is appended to but never reset in this method, so it also holds whatever it
                    ' already contained.
                    Dim resErrorCliente As String = vbNewLine & "Se encontraron inconsistencias para los siguientes Clientes: "

                    For Each ld In Me.lstLibroDiarioErrores
                        resErrorCliente &= vbNewLine & ld.Entidad.nro_documento
                    Next

                    ' IIf evaluates both branches, but they are plain strings here. The client
                    ' list is appended only when the error list is not empty.
                    MessageBox.Show("Archivo NBCH DA - " + CategoriaNBCH.ToString + vbNewLine + "Son " + cantRegistros.ToString + " registros" + vbNewLine + "Importe total: " + String.Format("{0:c}", ImportesTotal) & IIf(Me.lstLibroDiarioErrores.Count > 0, resErrorCliente, ""), "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return cantRegistros
                End If
            End With
        Catch ex As Exception
            ' The progress form is declared outside Try so that it can be closed here if an
            ' exception occurs after it was shown.
            If FormularioProgreso IsNot Nothing AndAlso Not FormularioProgreso.IsDisposed Then FormularioProgreso.Close()
            MessageBox.Show(ex.Message)
        End Try
        ' Reached after a cancelled dialog or a caught exception.
        Return 0
    End Function

    ''' <summary>
    ''' This variant takes every entry in lstLibroDiario without a category filter. Each line
    ''' carries the branch and account from the client's CBU account with v_cbuBanco 311. Clients
    ''' without such an account are added to the caller's lstClienteSinCBU, once per entry, so the
    ''' same client can appear more than once. Vencimiento is not shifted for any category.
    ''' </summary>
    Public Function ArchNBCHDA_NuevoFormato(ByVal vencimiento As Date, ByVal CategoriaNBCH As CategoriaNBCH, ByVal codConvenio As String, ByRef lstClienteSinCBU As List(Of cliente)) As Integer
        Try
            Dim cantRegistros As Integer = 0
            Dim ImpCuotaDividido As Decimal = parametro.GetValor("IMPORTE CUOTA DIVIDIDO", "100", "Importe de la cuota cuando voy a dividir")

            Dim saveFileDialog As New SaveFileDialog()
            With saveFileDialog
                .CheckPathExists = True
                .AddExtension = True
                .ValidateNames = True
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                .Title = "Archivo NBCH DA - " + CategoriaNBCH.ToString
                .Filter = "Archivos soportados|*.txt;*.txt;"
                .FileName = "RC" & codConvenio + "_" + CategoriaNBCH.ToString
                Dim res As String
                Dim ImportesTotal As Decimal = 0
                If .ShowDialog() = DialogResult.OK Then
                    My.Computer.FileSystem.WriteAllText(.FileName, "", False, System.Text.Encoding.ASCII)
                    Dim item As ArchivoNBCH
                    Dim lstOperaciones As New List(Of libro_diario)

                    ' lstOperaciones refers to the same list as lstLibroDiario, not a copy.
                    lstOperaciones = Me.lstLibroDiario

                    Dim FormularioProgreso As New Form
                    Dim BarraProgreso As New ProgressBar
                    Dim labelProcesando As New Label
                    FormularioProgreso = FuncUtiles.FormularioProgreso(BarraProgreso, labelProcesando)
                    BarraProgreso.Maximum = lstOperaciones.Count
                    FormularioProgreso.Show()
                    Dim contadorError As Integer = 0
                    For Each l In lstOperaciones
                        item = New ArchivoNBCH
                        Dim esError As Boolean = False
                        ' This flag keeps entries that were already reported through
                        ' lstClienteSinCBU out of lstLibroDiarioErrores, so they are not reported
                        ' twice.
                        Dim yaEstaEnlistaLibroDiarioErrores As Boolean = False
                        res = codConvenio
                        res &= item.Producto
                        res &= item.Tipo_Cta_Des
                        ' The receipt type is fixed to "SC" with Tipo_Rec "999999" for every line
                        ' in this format.
                        item.Forma_Rec = "SC"
                        If item.Forma_Rec = "SC" Then
                            item.Tipo_Rec = "999999"
                            ' The first account of the entity whose v_cbuBanco is 311 is used. A
                            ' match with id 0 or less is treated like no match.
                            Dim cbu As entidad_cuenta =
                                l.Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = 311)

                            If cbu IsNot Nothing AndAlso cbu.id > 0 Then
                                ' The branch is padded to 5 digits, and only the last 11
                                ' characters of the account are kept, padded to 11.
                                item.Suc_Des = FuncUtiles.CerosAIzq(cbu.v_cbuSucursal, 5, "0", True)
                                item.Cta_Des = FuncUtiles.CerosAIzq(Right(cbu.v_cbuCuenta, 11), 11, "0", True)
                            Else
                                ' Without a usable account, Suc_Des and Cta_Des keep the
                                ' ArchivoNBCH defaults. The line is not written, because esError
                                ' is set.
                                lstClienteSinCBU.Add(l.Entidad.Cliente)
                                esError = True
                                yaEstaEnlistaLibroDiarioErrores = True
                            End If
                        End If
                        res &= item.Suc_Des
                        res &= item.Cta_Des
                        res &= item.Forma_Rec
                        res &= item.Tipo_Rec
                        res &= item.NPoliza
                        item.Periodo = vencimiento.Year.ToString.PadLeft(4, "0") & vencimiento.Month.ToString.PadLeft(2, "0")
                        res &= item.Periodo
                        res &= item.Moneda
                        item.NDoc = l.Entidad.LimpiarCuitODni(l.Entidad.cuil).ToString.PadLeft(15, "0")
                        If item.NDoc = FuncUtiles.CerosAIzq("0", 15, "0", True) Then
                            esError = True
                        End If

                        res &= item.NDoc
                        res &= item.Tipo_Mov_D

                        ' The split rule, chunking and amounts match ArchNBCHDA. Only the error
                        ' bookkeeping differs.
                        If l.cuota > 1 AndAlso l.vUltCobro <> CDate("1900-01-01") AndAlso l.vUltCobro < FirstDay.AddMonths(-1) Then
                            Dim importe_resto = l.v_Importe

                            While importe_resto > 0
                                Dim res_aux = res
                                If importe_resto > ImpCuotaDividido Then
                                    item.Importe = Math.Round(ImpCuotaDividido * 100, 0).ToString.ToString.PadLeft(15, "0")
                                Else
                                    item.Importe = Math.Round(importe_resto * 100, 0).ToString.PadLeft(15, "0")
                                End If
                                importe_resto -= ImpCuotaDividido
                                res_aux &= item.Importe
                                If Not esError Then
                                    My.Computer.FileSystem.WriteAllText(.FileName, String.Concat(res_aux, Environment.NewLine), True, System.Text.Encoding.ASCII)
                                    cantRegistros += 1
                                Else
                                    contadorError += 1
                                End If
                            End While
                            ' An entry that failed only on the document number still goes into
                            ' lstLibroDiarioErrores. One that failed on the CBU does not.
                            If Not esError Then
                                ImportesTotal += Math.Round(l.v_Importe, 2)
                            ElseIf Not yaEstaEnlistaLibroDiarioErrores Then
                                Me.lstLibroDiarioErrores.Add(l)
                            End If

                        Else

                            item.Importe = Math.Round(l.v_Importe * 100, 0).ToString.PadLeft(15, "0")
                            res &= item.Importe
                            If Not esError Then
                                res &= Environment.NewLine
                                My.Computer.FileSystem.WriteAllText(.FileName, res, True, System.Text.Encoding.ASCII)
                                cantRegistros += 1
                                ImportesTotal += Math.Round(l.v_Importe, 2)
                            Else
                                contadorError += 1
                                ' Same rule for the single-line case: a CBU failure is already
                                ' recorded in lstClienteSinCBU.
                                If Not yaEstaEnlistaLibroDiarioErrores Then Me.lstLibroDiarioErrores.Add(l)

                            End If
                        End If
                        Application.DoEvents()
                        BarraProgreso.Value += 1
                        labelProcesando.Text = "Generando Archivo: " & Math.Round(BarraProgreso.Value * 100 / BarraProgreso.Maximum, 0) & "%"
                        Application.DoEvents()


                    Next

                    FormularioProgreso.Close()

                    item = New ArchivoNBCH
                    If cantRegistros > 0 Then
                        res = codConvenio
                        res &= item.Producto
                        item.Tipo_Cta_Des = FuncUtiles.CerosAIzq("", 2, " ", True)
                        res &= item.Tipo_Cta_Des
                        res &= item.Suc_Des
                        res &= item.Cta_Des
                        item.Forma_Rec = FuncUtiles.CerosAIzq("", 2, " ", True)
                        res &= item.Forma_Rec
                        item.Tipo_Rec = FuncUtiles.CerosAIzq("0", 6, "0", True)
                        res &= item.Tipo_Rec
                        item.NPoliza = cantRegistros.ToString.PadLeft(7, "0")
                        res &= item.NPoliza

                        item.Periodo = vencimiento.Year.ToString.PadLeft(4, "0") & vencimiento.Month.ToString.PadLeft(2, "0")
                        res &= item.Periodo

                        item.Moneda = "0".ToString.PadLeft(3, "0")
                        res &= item.Moneda
                        res &= item.NDoc
                        res &= item.Tipo_Mov_T

                        item.Importe = Math.Round(ImportesTotal * 100, 0).ToString.PadLeft(15, "0")
                        res &= item.Importe
                        My.Computer.FileSystem.WriteAllText(.FileName, res, True, System.Text.Encoding.ASCII)
                    End If
                    ' This summary is shown on its own. Inconsistencies are reported in a separate
                    ' step below.
                    Dim msgRes = "Archivo NBCH DA - " + CategoriaNBCH.ToString + vbNewLine + "Son " + cantRegistros.ToString + " registros" + vbNewLine + "Importe total: " + String.Format("{0:c}", ImportesTotal)
                    MessageBox.Show(msgRes, "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' The report covers everything in lstLibroDiarioErrores, including entries it
                    ' held before this call.
                    If Me.lstLibroDiarioErrores.Any() Then

                        Dim resErrorCliente As String = String.Format("Se encontraron inconsistencias para {0} clientes", Me.lstLibroDiarioErrores.Count)

                        For Each ld In Me.lstLibroDiarioErrores
                            resErrorCliente &= vbNewLine & ld.Entidad.nro_documento
                        Next

                        ' Fewer than 10 errors are shown in a message box. From 10 upward, the
                        ' list is written to a text file on the desktop and only the count is
                        ' shown.
                        If Me.lstLibroDiarioErrores.Count < 10 Then
                            MessageBox.Show(resErrorCliente, "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            Dim rutaEscritorio As String = My.Computer.FileSystem.SpecialDirectories.Desktop
                            ' The file name starts with the session date in dd-MM-yyyy format, so
                            ' a second run on the same day targets the same name. Any error text
                            ' from CrearArchivoTxt is collected in msgErrCrearArch.
                            Dim filename = String.Format("{0}arch-NBCH-inconsistencia-clientes", ClsVariablesSesion.Instancia.FechaHora.ToString("dd-MM-yyyy"))
                            Dim msgErrCrearArch As String = ""
                            FuncUtiles.CrearArchivoTxt(False, "", rutaEscritorio, String.Format("{0} {1}", resErrorCliente, vbNewLine), filename, ".txt", Nothing, False, True, msgErrCrearArch)
                            Dim msgResFinal As String = String.Format("Se encontraron inconsistencias para {0} clientes. Se generó en el escritorio un archivo con el listado de DNI de los clientes",
                                                                      Me.lstLibroDiarioErrores.Count)
                            MessageBox.Show(msgResFinal, "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If

                    ' Returns the count of detail lines. Entries skipped for a missing CBU or
                    ' document are not included.
                    Return cantRegistros
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Fills lstArchTarjCredito with one row per entry whose invoice loads and whose first payment
    ''' has a current-account payment with a card number. It then binds the rows to grilla and
    ''' exports them through DataGridView2Excel. cantErr is only incremented and msjError only
    ''' overwritten, so the caller sets their starting values.
    ''' </summary>
    Public Sub GenerarArchivoTarjetaCredito(ByVal vencimiento As Date, ByRef cantErr As Integer, ByRef msjError As String, ByVal grilla As DataGridView)
        Try
            Dim ImportesTotal As Decimal = 0
            Dim cantRegistros As Integer = 0
            ' The list is recreated on every call, so the grid shows only this run's rows.
            lstArchTarjCredito = New List(Of ArchTarjCredito)

            Dim FormularioProgreso As New Form
            Dim BarraProgreso As New ProgressBar
            Dim labelProcesando As New Label
            FormularioProgreso = FuncUtiles.FormularioProgreso(BarraProgreso, labelProcesando)
            BarraProgreso.Maximum = lstLibroDiario.Count
            FormularioProgreso.Show()

            For Each l In lstLibroDiario
                Dim item As New ArchTarjCredito
                Dim esError As Byte = 0
                item.Dato_Opcional = l.cuota
                item.Dato_Opcional_2 = l.cuotas

                Dim facturaProceso = New factura
                ' The invoice is loaded by the entry's process id through getConn.
                facturaProceso.FillFacturaByProceso(l.proceso_id, getConn)
                ' Entries whose invoice does not load (id 0 or less) are skipped silently. They
                ' are not counted, not added to the errors and not exported.
                If facturaProceso.id > 0 Then
                    item.ID_User = facturaProceso.id
                    item.Dni = facturaProceso.Entidad.nro_documento

                    'O compruebo que tenga tarjeta =>
                    If l.Proceso.Factura.lst_Pago.Select(Function(p) p.PagoCtaCte).FirstOrDefault IsNot Nothing Then
                        item.Nro_Tarjeta = l.Proceso.Factura.lst_Pago.Select(Function(p) p.PagoCtaCte.comprobante).First
                    Else
                        ' 255 is used as the error flag. msjError keeps one fixed text, whatever
                        ' the number of failing entries.
                        esError = 255
                        msjError = "Falta Nº Tarjeta del Cliente"
                    End If
                    'O compruebo que tenga tarjeta <=

                    item.Importe = Math.Round(l.v_Importe, 2)
                    ' Only valid rows enter the export list and the total. Failing entries
                    ' increase cantErr and go to lstLibroDiarioErrores.
                    If esError = 0 Then
                        Me.lstArchTarjCredito.Add(item)
                        cantRegistros += 1
                        ImportesTotal += Math.Round(l.v_Importe, 2)
                        Application.DoEvents()
                    Else
                        cantErr += 1
                        Me.lstLibroDiarioErrores.Add(l)
                    End If
                End If
                BarraProgreso.Value += 1
                labelProcesando.Text = "Generando Archivo: " & Math.Round(BarraProgreso.Value * 100 / BarraProgreso.Maximum, 0) & "%"
                Application.DoEvents()

            Next
            FormularioProgreso.Close()

            MessageBox.Show("Son " + cantRegistros.ToString + " registros" + vbNewLine + "Importe total: " + String.Format("{0:c}", ImportesTotal), "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Columns come from the public properties of ArchTarjCredito. Underscores in the
            ' headers are turned into spaces before export, so a header such as Dato_Opcional
            ' becomes "Dato Opcional".
            grilla.AutoGenerateColumns = True
            grilla.DataSource = lstArchTarjCredito
            For Each col As DataGridViewColumn In grilla.Columns
                col.HeaderText = col.HeaderText.Replace("_", " ")
            Next
            ' The export runs after the summary message box, using the grid as it is bound at this
            ' point.
            Call FuncUtiles.DataGridView2Excel(grilla)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
