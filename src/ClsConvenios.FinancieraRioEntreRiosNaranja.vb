' Turns the journal rows in lstLibroDiario into collection batches: one Excel export through a
' grid, and fixed-width text files for Bco Rio and Bco Entre Rios direct debit and for Naranja.
' Each text method asks for a save path first. It then walks lstLibroDiario once, building detail
' lines and adding rows it cannot bill to lstLibroDiarioErrores. Only afterwards does it build the
' header, and for Naranja a footer, from the running total, write the whole file in one call and
' set cantErr from the errors list. During each loop a progress form is shown and kept painted
' with Application.DoEvents.
Imports modEntities
Imports System.Data.OleDb
Imports modFunciones
Imports Newtonsoft.Json

Partial Public Class ClsConvenios
    Inherits ClsMain

    ''' <summary>
    ''' Loads the invoice for each journal row's process and builds one CompaniaFinanciera per row
    ''' that has one. Rows whose invoice id is not above zero are skipped: they are neither counted
    ''' nor listed as errors. The collected list becomes the data source of the grid passed in,
    ''' which is then exported to Excel with DataGridView2Excel.
    ''' </summary>
    Public Sub GenerarExcelCompaniaFinanciera(ByVal vencimiento As Date, ByRef cantErr As Integer, ByRef msjError As String, ByVal grilla As DataGridView)
        Dim frmCarga As New Form
        Dim prgCarga As New ProgressBar
        Dim lblCarga As New Label
        Try
            Dim importe As Decimal = 0
            Dim nCant As Integer = 0
            Dim lstObj As New List(Of CompaniaFinanciera)

            ' The bar's maximum is every journal row, billed or skipped, so it always ends at
            ' 100%.
            frmCarga = modFunciones.FuncUtiles.FormularioProgreso(prgCarga, lblCarga)
            prgCarga.Maximum = lstLibroDiario.Count
            frmCarga.Show()

            For Each libro As libro_diario In lstLibroDiario
                Dim objCia As New CompaniaFinanciera
                With objCia
                    Dim vFact As New modEntities.factura
                    vFact.FillFacturaByProceso(libro.proceso_id, getConn)
                    ' vFact.id above zero is the only test that decides whether the row is
                    ' exported.
                    If vFact.id > 0 Then
                        .IDENTIFICADOR_DEBITO = vFact.id
                        Dim vError As Byte = 0
                        .CUIL = vFact.Entidad.LimpiarCuitODni(vFact.Entidad.cuil)
                        .NOMBRE_APELLIDO = vFact.Entidad.ApeyNom
                        .NUMERO_DOCUMENTO = vFact.Entidad.nro_documento
                        ' The same two-decimal value feeds the running total below, so the message
                        ' total equals the sum of the exported MONTO column.
                        .MONTO = Math.Round(libro.v_Importe, 2)
                        ' ToShortDateString follows the current culture, so the period text
                        ' depends on the machine's regional settings.
                        .PERIODO_ABONADO = vencimiento.ToShortDateString
                        .DATO_OPCIONAL = libro.cuota
                        .DATO_OPCIONAL_2 = libro.cuotas

                        If vError = 0 Then
                            lstObj.Add(objCia)
                            nCant += 1

                            importe += Math.Round(libro.v_Importe, 2)
                            Application.DoEvents()
                        Else
                            cantErr += 1
                            lstLibroDiarioErrores.Add(libro)
                        End If
                    End If
                    prgCarga.Value += 1
                    ' Value * 100 / Maximum is a floating division rounded to a whole percent; row
                    ' 3 of 8 gives 37.5, which rounds to 38. Maximum is not zero here, because the
                    ' loop body only runs when the list has rows.
                    lblCarga.Text = "Generando Archivo: " & Math.Round((prgCarga.Value * 100) / prgCarga.Maximum, 0) & "%"
                    Application.DoEvents()
                End With
            Next

            frmCarga.Close()
            MessageBox.Show("Son " & nCant & " registros" & vbCrLf & "Importe total: " & String.Format("{0:c}", importe), "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Information)

            With grilla
                .AutoGenerateColumns = True
                ' AutoGenerateColumns makes one column per public property of CompaniaFinanciera.
                .DataSource = lstObj

                For Each rCol As DataGridViewColumn In grilla.Columns
                    ' Turns property names into readable headers before the export reads them,
                    ' e.g. NUMERO_DOCUMENTO becomes "NUMERO DOCUMENTO".
                    rCol.HeaderText = rCol.HeaderText.Replace("_", " ")
                Next
            End With

            modFunciones.FuncUtiles.DataGridView2Excel(grilla)

        Catch ex As Exception
            ' Any failure, including one from the Excel export, closes the progress form and only
            ' shows the message; nothing reaches the caller.
            frmCarga.Close()
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the Bco Rio direct-debit file: a "10" header with presentation date, record count and
    ''' total, then one "11" line per journal row whose entity has at least one bank account. Rows
    ''' without an account go to lstLibroDiarioErrores and are left out of the lines and the total.
    ''' </summary>
    Public Sub ArchivoBcoRioDebitoDirecto(ByVal fechaVencimiento As Date, ByRef cantErr As Integer, nroLote As String)
        Dim frmCarga As New Form
        Dim prgCarga As New ProgressBar
        Dim lblCarga As New Label
        Try
            Dim s As ArchivoBcoRioDirecto
            Dim objSave As New SaveFileDialog
            Dim total As Decimal = 0
            With objSave
                .CheckPathExists = True
                .AddExtension = True
                .ValidateNames = True
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                .Title = "Archivo Bco RIO DD"
                .Filter = "Archivos soportados|*.txt;*.txt;"
                ' Default name is "BcoRioDD" plus the due date in the culture's short format with
                ' slashes removed, so digit order depends on regional settings.
                .FileName = "BcoRioDD" & fechaVencimiento.ToShortDateString.Replace("/", "")
            End With

            ' Cancelling the dialog skips all work: no file is written and cantErr is left as it
            ' was.
            If objSave.ShowDialog = DialogResult.OK Then
                frmCarga = modFunciones.FuncUtiles.FormularioProgreso(prgCarga, lblCarga)
                prgCarga.Maximum = lstLibroDiario.Count
                frmCarga.Show()
                Dim DetalleArchivo As String = ""
                For Each libro As libro_diario In lstLibroDiario
                    s = New ArchivoBcoRioDirecto
                    With s
                        If libro.Entidad.lstEntidadCuenta.Count > 0 Then
                            Dim lstEntCta As New entidad_cuenta
                            ' A single account is used as is. With several, the first whose
                            ' v_cbuBanco equals "011" is preferred, falling back to the first in
                            ' the list.
                            If libro.Entidad.lstEntidadCuenta.Count = 1 Then
                                lstEntCta = libro.Entidad.lstEntidadCuenta.First
                            Else
                                If libro.Entidad.lstEntidadCuenta.Find(Function(x As entidad_cuenta) x.v_cbuBanco = "011") IsNot Nothing Then
                                    lstEntCta = libro.Entidad.lstEntidadCuenta.Find(Function(x As entidad_cuenta) x.v_cbuBanco = "011")
                                Else
                                    lstEntCta = libro.Entidad.lstEntidadCuenta.First
                                End If
                            End If

                            .DetTipoRegistro = "11"                                                                                    '2
                            .DetServicio = "CUOTA".PadRight(10)                                                         '10
                            ' Dots are stripped from the document number, which is fitted to 8
                            ' characters and then padded with trailing spaces to the 22 noted on
                            ' the right.
                            .DetPartida = modFunciones.FuncUtiles.CerosAIzq(libro.Entidad.nro_documento.ToString.Replace(".", ""), 8, "0", True).PadRight(22)            '22
                            .DetCbu = modFunciones.FuncUtiles.CerosAIzq(lstEntCta.cbu, 22, "0", True)                                                   '22
                            ' Due date as yyyyMMdd built by hand: month 3 and day 5 become "03"
                            ' and "05", appended to the four-digit year.
                            .DetFechaVencimiento = fechaVencimiento.Year.ToString() & modFunciones.FuncUtiles.CerosAIzq(fechaVencimiento.Month.ToString(), 2, "0", True) & modFunciones.FuncUtiles.CerosAIzq(fechaVencimiento.Day.ToString(), 2, "0", True) '8
                            ' Amount in cents with no decimal point: 1234.567 * 100 = 123456.7,
                            ' rounded to 123457, then fitted to 16 characters with "0".
                            .DetImporteDebito = modFunciones.FuncUtiles.CerosAIzq(CStr(Math.Round(libro.v_Importe * 100, 0)).ToString(), 16, "0", True)                               '16
                            .DetIdentificacionDebito = modFunciones.FuncUtiles.CerosAIzq(libro.Proceso.Factura.id, 15, " ", True)                          '15
                            .DetNombreAdherente = modFunciones.FuncUtiles.CerosAIzq(libro.Entidad.ApeyNom, 30, " ", True)                        '30
                            .DetFiller = " "                                                                                                '1
                            .DetReferenciaEmpresa = modFunciones.FuncUtiles.CerosAIzq(libro.comprobante, 50, " ", True)                                                  '50 

                            ' Fields are joined in the order the trailing widths describe;
                            ' changing a width or the order shifts every later column of the line.
                            DetalleArchivo &= .DetTipoRegistro & .DetServicio & .DetPartida & .DetCbu & .DetFechaVencimiento & .DetImporteDebito & .DetIdentificacionDebito & .DetNombreAdherente & .DetFiller & .DetReferenciaEmpresa

                            DetalleArchivo &= Environment.NewLine
                            ' Only rows that produced a line add to the total used in the header.
                            total = total + Math.Round(libro.v_Importe, 2)
                        Else
                            lstLibroDiarioErrores.Add(libro)
                        End If
                    End With
                    prgCarga.Value += 1
                    lblCarga.Text = "Generando Archivo: " & Math.Round((prgCarga.Value * 100) / prgCarga.Maximum, 0) & "%"
                    Application.DoEvents()
                Next
                frmCarga.Close()

                ' The header is built after the loop because its count and total exist only once
                ' every row is processed; it is still placed first in the output.
                Dim c As New ArchivoBcoRioDirecto
                Dim HeaderArchivo As String = ""
                With c
                    .CabTipoRegistro = "10"                                                                             '2
                    ' Presentation date is ClsMain.FechaHoy, not the due date, in the same
                    ' yyyyMMdd form.
                    .CabFechaPresentacion = ClsMain.FechaHoy.Year.ToString() & modFunciones.FuncUtiles.CerosAIzq(ClsMain.FechaHoy.Month.ToString(), 2, "0", True) & modFunciones.FuncUtiles.CerosAIzq(ClsMain.FechaHoy.Day.ToString(), 2, "0", True) '8
                    ' Record count is all rows minus rejects, so it assumes lstLibroDiarioErrores
                    ' held no rows before this run.
                    .CabCantidadRegistros = modFunciones.FuncUtiles.CerosAIzq(lstLibroDiario.Count - lstLibroDiarioErrores.Count, 5, "0", True)      '5
                    ' Header total in cents, fitted to 19 characters.
                    .CabImporteTotal = modFunciones.FuncUtiles.CerosAIzq(CStr(Math.Round(total * 100, 0)).ToString(), 19, "0", True)                             '19
                    HeaderArchivo = .CabTipoRegistro & .CabFechaPresentacion & .CabCantidadRegistros & .CabImporteTotal
                End With

                ' Header first, then the detail block. Each detail line already ends with a
                ' newline, so the file ends with one.
                Dim resultFile As String = HeaderArchivo & Environment.NewLine & DetalleArchivo

                ' WriteAllText is called with append set to False, so choosing an existing file
                ' replaces its content. ASCII encoding turns any non-ASCII
                ' character, such as an accented letter in a name, into "?".
                My.Computer.FileSystem.WriteAllText(objSave.FileName, resultFile, False, System.Text.Encoding.ASCII)

                ' cantErr is replaced by the size of the shared errors list rather than
                ' incremented.
                cantErr = lstLibroDiarioErrores.Count
                MessageBox.Show("Son " & lstLibroDiario.Count - lstLibroDiarioErrores.Count & " registros" & vbCrLf & "Importe total: " & String.Format("{0:c}", total), "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCarga.Close()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the Bco Entre Rios direct-debit file: one header describing the company and batch,
    ''' then one detail line per journal row with a bank account. Unlike the Bco Rio file, the first
    ''' account is always used, and the header carries no record count or total.
    ''' </summary>
    Public Sub ArchivoBcoEntreRios(ByVal fechaVencimiento As Date, ByRef cantErr As Integer, nroLote As String)
        Dim frmCarga As New Form
        Dim prgCarga As New ProgressBar
        Dim lblCarga As New Label
        Try
            Dim s As ArchivoBcoEntreRios
            Dim objSave As New SaveFileDialog
            Dim total As Decimal = 0
            With objSave
                .CheckPathExists = True
                .AddExtension = True
                .ValidateNames = True
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                .Title = "Archivo Bco Entre Rios DD"
                .Filter = "Archivos soportados|*.txt;*.txt;"
                .FileName = "BcoEntreRios" & fechaVencimiento.ToShortDateString.Replace("/", "")
            End With

            If objSave.ShowDialog = DialogResult.OK Then
                frmCarga = modFunciones.FuncUtiles.FormularioProgreso(prgCarga, lblCarga)
                prgCarga.Maximum = lstLibroDiario.Count
                frmCarga.Show()
                Dim DetalleArchivo As String = ""
                For Each libro As libro_diario In lstLibroDiario
                    s = New ArchivoBcoEntreRios
                    With s
                        If libro.Entidad.lstEntidadCuenta.Count > 0 Then
                            Dim lstEntCta As New entidad_cuenta
                            lstEntCta = libro.Entidad.lstEntidadCuenta.First

                            .DetCBU = modFunciones.FuncUtiles.CerosAIzq(lstEntCta.cbu, 22, "0", True)                                                            '22
                            ' Amount in cents fitted to 14 characters; 50.5 becomes 5050 before
                            ' fitting.
                            .DetImporte = modFunciones.FuncUtiles.CerosAIzq(CStr(Math.Round(libro.v_Importe * 100, 0)).ToString(), 14, "0", True)                                    '14
                            .DetRefUnivoca = modFunciones.FuncUtiles.CerosAIzq(libro.Proceso.Factura.id, 15, " ", False)                                         '15
                            .DetIdentCliente = modFunciones.FuncUtiles.CerosAIzq(libro.entidad_id, 22, " ", False)                                               '22
                            .DetLibres = modFunciones.FuncUtiles.CerosAIzq(0, 18, "0", True)                                                                     '18 

                            ' DetIdentificadorRegistro and DetCodClaseTransaccion are not assigned
                            ' here, so they are written with the value a new ArchivoBcoEntreRios
                            ' already holds.
                            DetalleArchivo &= .DetIdentificadorRegistro & .DetCodClaseTransaccion & .DetCBU & .DetImporte
                            DetalleArchivo &= .DetRefUnivoca & .DetIdentCliente & .DetLibres

                            DetalleArchivo &= Environment.NewLine
                            total = total + Math.Round(libro.v_Importe, 2)
                        Else
                            lstLibroDiarioErrores.Add(libro)
                        End If
                    End With
                    prgCarga.Value += 1
                    lblCarga.Text = "Generando Archivo: " & Math.Round((prgCarga.Value * 100) / prgCarga.Maximum, 0) & "%"
                    Application.DoEvents()
                Next
                frmCarga.Close()

                Dim c As New ArchivoBcoEntreRios
                Dim HeaderArchivo As String = ""
                With c
                    ' Company data comes from the session singleton ClsVariablesSesion.Instancia;
                    ' the brand name is fitted to 16 characters.
                    .CabNombreEmpresa = modFunciones.FuncUtiles.CerosAIzq(modEntities.ClsVariablesSesion.Instancia.Empresa.marca, 16, " ", False)                            '16
                    .CabInfoDiscrecional = modFunciones.FuncUtiles.CerosAIzq(" ", 20, " ", True)   '20
                    ' vCuil is an 11-character form of the company CUIT without hyphens, used only
                    ' for the check digit below. The header field itself is fitted to 10.
                    Dim vCuil As String = modFunciones.FuncUtiles.CerosAIzq(modEntities.ClsVariablesSesion.Instancia.Empresa.cuit.Replace("-", ""), 11, 0, True)
                    .CabCuitEmpresa = modFunciones.FuncUtiles.CerosAIzq(modEntities.ClsVariablesSesion.Instancia.Empresa.cuit.Replace("-", ""), 10, 0, True)                                  '10
                    .CabDescripcionTransaccion = modFunciones.FuncUtiles.CerosAIzq("VENTA", 10, " ", False)   '10
                    ' Due date as yyMMdd, six characters, reused below for the lot number.
                    Dim vFecha = fechaVencimiento.ToString("yyMMdd")
                    .CabFechaVencimientoPago = vFecha
                    ' Compensation date is the due date plus 10 calendar days, so a due date late
                    ' in the month rolls into the next month.
                    .CabFechaCompensacion = fechaVencimiento.AddDays(10).ToString("yyMMdd")                                         '6
                    Dim DVCuil As String = " "
                    If Not String.IsNullOrWhiteSpace(vCuil) Then
                        ' Last character of vCuil; when vCuil is blank the digit stays a single
                        ' space.
                        DVCuil = vCuil.Last
                    End If
                    .CabDigitoVerifCuil = DVCuil                                                                                '1
                    .CabIdEntidadOriginante = "00000000"                                                                        '8
                    ' Lot number is the yyMMdd due date fitted to 7 characters.
                    .CabNroLote = modFunciones.FuncUtiles.CerosAIzq(vFecha, 7, "0", True)                                                            '7

                    ' CabIdRegistro, CabCodClaseTransaccion, CabPPD and CabReservado are not
                    ' assigned above and are written as a new ArchivoBcoEntreRios holds them.
                    HeaderArchivo = .CabIdRegistro & .CabCodClaseTransaccion & .CabNombreEmpresa & .CabInfoDiscrecional & .CabCuitEmpresa
                    HeaderArchivo &= .CabPPD & .CabDescripcionTransaccion & .CabFechaVencimientoPago & .CabFechaCompensacion & .CabReservado & .CabDigitoVerifCuil & .CabIdEntidadOriginante & .CabNroLote
                End With

                Dim resultFile As String = HeaderArchivo & Environment.NewLine & DetalleArchivo

                My.Computer.FileSystem.WriteAllText(objSave.FileName, resultFile, False, System.Text.Encoding.ASCII)

                cantErr = lstLibroDiarioErrores.Count
                MessageBox.Show("Son " & lstLibroDiario.Count - lstLibroDiarioErrores.Count & " registros" & vbCrLf & "Importe total: " & String.Format("{0:c}", total), "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCarga.Close()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the Naranja card file with three record types: a "C" header; one "D" line per journal
    ''' row whose invoice has a payment with a PagoCtaCte whose comprobante is non-empty, that
    ''' comprobante being used as the card number; and a "P" footer with count and total. Other rows
    ''' go to lstLibroDiarioErrores.
    ''' </summary>
    Public Sub ArchivoNaranja(ByVal fechaVencimiento As Date, ByRef cantErr As Integer, nroLote As String)
        Dim frmCarga As New Form
        Dim prgCarga As New ProgressBar
        Dim lblCarga As New Label
        Dim s As ArchivoNaranja
        ' Merchant number used both in the default file name, "DAF-" plus this value, and in the
        ' header.
        Dim NroComercio = "000000000"
        Try

            Dim objSave As New SaveFileDialog
            Dim total As Decimal = 0
            Dim Cantidad As Integer = 0

            With objSave
                .CheckPathExists = True
                .AddExtension = True
                .ValidateNames = True
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                .Title = "Archivo Naranja"
                .Filter = "Archivos soportados|*.txt;*.txt;"
                .FileName = "DAF-" & NroComercio
            End With

            If objSave.ShowDialog = DialogResult.OK Then
                frmCarga = modFunciones.FuncUtiles.FormularioProgreso(prgCarga, lblCarga)
                prgCarga.Maximum = lstLibroDiario.Count

                frmCarga.Show()
                Dim DetalleArchivo As String = ""
                For Each libro As libro_diario In lstLibroDiario

                    s = New ArchivoNaranja
                    With s
                        ' AndAlso short-circuits, so payments without PagoCtaCte are passed over
                        ' before comprobante.Length is read.
                        If libro.Proceso.Factura.lst_Pago.Exists(Function(x) x.PagoCtaCte IsNot Nothing AndAlso x.PagoCtaCte.comprobante.Length > 0) Then
                            .DetTipoRegistro = "D"                                                                                '1
                            ' Takes the first matching payment's comprobante; the Exists test
                            ' above guarantees a match, so FirstOrDefault does not return Nothing
                            ' here.
                            Dim NroTarjeta = libro.Proceso.Factura.lst_Pago.Where(Function(x) x.PagoCtaCte IsNot Nothing AndAlso x.PagoCtaCte.comprobante.Length > 0).Select(Function(p) p.PagoCtaCte.comprobante).FirstOrDefault.ToString
                            .DetNroTarjeta = modFunciones.FuncUtiles.CerosAIzq(NroTarjeta, 16, "0", True)                                                   '16
                            .DetImporte = modFunciones.FuncUtiles.CerosAIzq(CStr(Math.Round(libro.v_Importe * 100, 0)).ToString(), 12, "0", True)                                    '12
                            ' Alta date is the invoice date, while the due date field below uses
                            ' the row's own vencimiento, not the fechaVencimiento parameter.
                            .DetFecahAlta = libro.Proceso.Factura.fecha.Year.ToString() & modFunciones.FuncUtiles.CerosAIzq(libro.Proceso.Factura.fecha.Month.ToString(), 2, "0", True) & modFunciones.FuncUtiles.CerosAIzq(libro.Proceso.Factura.fecha.Day.ToString(), 2, "0", True)       '8
                            .DetNroDebitoFACTURAID = libro.Proceso.Factura.id.ToString.PadRight(30)                                           '30
                            .DetFechaVencimiento = libro.vencimiento.Year.ToString() & modFunciones.FuncUtiles.CerosAIzq(libro.vencimiento.Month.ToString(), 2, "0", True) & modFunciones.FuncUtiles.CerosAIzq(libro.vencimiento.Day.ToString(), 2, "0", True)       '8
                            .DetNroCuota = modFunciones.FuncUtiles.CerosAIzq(libro.cuota, 2, "0", True)                                                   '2
                            ' Keeps the last 8 characters of nro_factura. A number shorter than 8
                            ' makes Substring throw, which ends the whole method through the Catch
                            ' and writes no file.
                            .DetNroFactura = libro.Proceso.Factura.nro_factura.Substring(libro.Proceso.Factura.nro_factura.Length - 8)                                                  '8
                            ' Year assigned as is, which is four characters for years from 1000
                            ' on.
                            .DetAnoCuota = libro.vencimiento.Year                                                    '4
                            .DetDatosAdicionalesFACTURAID = modFunciones.FuncUtiles.CerosAIzq(libro.Proceso.Factura.id, 23, " ", True)                                                 '23
                            .DetSinUso = modFunciones.FuncUtiles.CerosAIzq("", 3, " ", True)                                                  '3

                            DetalleArchivo &= .DetTipoRegistro & .DetNroTarjeta & .DetImporte & .DetFecahAlta & .DetNroDebitoFACTURAID & .DetFechaVencimiento & .DetNroCuota _
                                & .DetNroFactura & .DetAnoCuota & .DetDatosAdicionalesFACTURAID & .DetSinUso

                            DetalleArchivo &= Environment.NewLine
                            ' Cantidad counts only written lines and feeds the footer.
                            Cantidad += 1
                            total = total + Math.Round(libro.v_Importe, 2)
                        Else
                            lstLibroDiarioErrores.Add(libro)
                        End If

                    End With

                    prgCarga.Value += 1
                    lblCarga.Text = "Generando Archivo: " & Math.Round((prgCarga.Value * 100) / prgCarga.Maximum, 0) & "%"
                    Application.DoEvents()
                Next
                frmCarga.Close()


                ' Header and footer each use a fresh ArchivoNaranja, so no detail values carry
                ' over.
                s = New ArchivoNaranja
                Dim HeaderArchivo As String = ""
                With s
                    .CabTipoRegistro = "C"                                                                             '1
                    .CabNroComercio = NroComercio
                    .CabSinUso = modFunciones.FuncUtiles.CerosAIzq("", 97, " ", True)   '97
                    .CabFechaPresentacion = ClsMain.FechaHoy.Year.ToString() & modFunciones.FuncUtiles.CerosAIzq(ClsMain.FechaHoy.Month.ToString(), 2, "0", True) & modFunciones.FuncUtiles.CerosAIzq(ClsMain.FechaHoy.Day.ToString(), 2, "0", True) '8
                    HeaderArchivo = .CabTipoRegistro & .CabNroComercio & .CabSinUso & .CabFechaPresentacion
                End With

                s = New ArchivoNaranja
                Dim vPie As String = ""
                With s
                    .PieTipoRegistro = "P"                                                                             '1
                    .PieCantidadRegistros = modFunciones.FuncUtiles.CerosAIzq(Cantidad, 6, "0", True)                                                            '6
                    .PieSinUso1 = modFunciones.FuncUtiles.CerosAIzq("", 88, " ", True)                                                   '88
                    ' Footer total in cents fitted to 12 characters, the same width as each detail
                    ' amount.
                    .PieMontoTotal = modFunciones.FuncUtiles.CerosAIzq(CStr(Math.Round(total * 100, 0)).ToString(), 12, "0", True)                                    '12
                    .PieSinUso2 = modFunciones.FuncUtiles.CerosAIzq("", 8, " ", True)     '8

                    vPie = .PieTipoRegistro & .PieCantidadRegistros & .PieSinUso1 & .PieMontoTotal & .PieSinUso2
                End With

                ' The footer follows the last detail line's newline and has none of its own, so
                ' the file ends on the "P" record.
                Dim resultFile As String = HeaderArchivo & Environment.NewLine & DetalleArchivo & vPie

                My.Computer.FileSystem.WriteAllText(objSave.FileName, resultFile, False, System.Text.Encoding.ASCII)

                cantErr = lstLibroDiarioErrores.Count
                ' The count shown is all rows minus rejects, which equals Cantidad when the errors
                ' list started empty.
                MessageBox.Show("Son " & lstLibroDiario.Count - lstLibroDiarioErrores.Count & " registros" & vbCrLf & "Importe total: " & String.Format("{0:c}", total), "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            frmCarga.Close()
            MessageBox.Show(ex.Message)
        End Try
    End Sub


End Class
