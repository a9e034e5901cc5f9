' Turns each entry of lstLibroDiario into a debit file in one of three layouts, driven by a
' Windows Forms save dialog, a progress form and a closing message box. Two subs write fixed-width
' text: detail lines are built in a loop first, then the header (and in the second sub a trailer)
' is built from totals gathered during that loop, and the whole text is written in one call.
' Entries whose entity has no account are not written; they are added to lstLibroDiarioErrores,
' whose count is returned through cantErr. The third sub emits one set of named cells per entry
' and passes them all to FuncUtiles.CrearArchivoCsv. Any exception closes the progress form and
' shows only its message.
Imports base.modConstantes
Imports modFunciones
Imports modEntities
Imports System.Text
Imports Newtonsoft.Json.Linq
Imports System.Web
Imports Newtonsoft.Json

Partial Public Class ClsConvenios
    Inherits modEntities.ClsMain

    'Genera Archivo del banco Macro
    Public Sub GenerarArchivoMacro(fechaVencimiento As Date, ByRef cantErr As Integer, nroLote As String)
        ' These three locals are created before the Try so the Catch block can still call
        ' frm.Close. The Form made here is only a placeholder; frm is replaced by the form
        ' returned from FuncUtiles.FormularioProgreso once the user confirms a file name.
        Dim frm = New Form
        Dim prog = New ProgressBar
        Dim lbl = New Label
        Try

            ' A fresh ArchivoMacro is made for each detail line and again for the header, so no
            ' field value carries over from one record to the next.
            Dim macro As ArchivoMacro
            Dim saveFileDialog = New SaveFileDialog
            Dim txt, txtaux As String
            ' Running total of the amounts on written lines only, each rounded to two decimals. It
            ' feeds the header amount and the final message box.
            Dim importeArchivo As Decimal = 0

            With saveFileDialog
                .CheckPathExists = True
                .AddExtension = True
                .ValidateNames = True
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                .Title = "Archivo Macro"
                .Filter = "Archivos soportados|*.txt;*.txt;"
                ' The default name is built from ToShortDateString, which follows the current
                ' culture's short date pattern; only "/" is removed, so any other separator in
                ' that pattern stays in the name.
                .FileName = "Macro" & fechaVencimiento.ToShortDateString.Replace("/", "")
            End With

            ' Nothing is generated, written or counted if the dialog is cancelled, and cantErr
            ' keeps whatever value the caller passed in.
            If saveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

                frm = FuncUtiles.FormularioProgreso(prog, lbl)
                ' Maximum is the number of entries, including those that end up in the error list,
                ' because the bar advances once per entry either way.
                prog.Maximum = lstLibroDiario.Count
                frm.Show()

                txt = ""
                For Each asiento In lstLibroDiario
                    macro = New ArchivoMacro()
                    With macro
                        ' The account check decides the line's fate: an entity with an empty
                        ' lstEntidadCuenta gets no line and adds nothing to importeArchivo.
                        If asiento.Entidad.lstEntidadCuenta.Count > 0 Then
                            Dim cuentaTmp As New entidad_cuenta
                            ' Account choice: a single account is used as is; with several, the
                            ' first whose v_cbuBanco is "285" is preferred, and the list's first
                            ' account is used otherwise. List.Find returns Nothing when nothing
                            ' matches, which is what the test on the next lines checks.
                            If asiento.Entidad.lstEntidadCuenta.Count = 1 Then
                                cuentaTmp = asiento.Entidad.lstEntidadCuenta.First
                            Else
                                If Not asiento.Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = "285") Is Nothing Then
                                    cuentaTmp = asiento.Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = "285")
                                Else
                                    cuentaTmp = asiento.Entidad.lstEntidadCuenta.First
                                End If
                            End If
                            .DetFiller1 = "0"
                            ' Each field is passed to FuncUtiles.CerosAIzq with a fixed width and
                            ' fill character. The line is the plain concatenation of these fields,
                            ' so every width here sets the column positions of every field after
                            ' it.
                            .DetNroConvenio = FuncUtiles.CerosAIzq("2833", 5, "0", True)
                            .DetNroServicio = FuncUtiles.CerosAIzq("", 10, " ", True)
                            .DetNroEmpresaSuledo = FuncUtiles.CerosAIzq("", 5, "0", True)
                            .DetCodigoBancoAdherente = FuncUtiles.CerosAIzq(cuentaTmp.v_cbuBanco, 3, "0", True)
                            .DetCodigoSucursalCuenta = FuncUtiles.CerosAIzq(cuentaTmp.v_cbuSucursal, 4, "0", True)
                            ' The account type is inserted exactly as stored, with no width
                            ' applied, so its length shifts all later fields on the line.
                            .DetTipoCuenta = cuentaTmp.v_cbuTipoCuenta
                            .DetCuentaBancariaAdherente = FuncUtiles.CerosAIzq(cuentaTmp.v_cbuNroCuentaMacro, 15, "0", True)
                            ' Dashes and dots are stripped from the CUIT or DNI before it goes
                            ' into the 22-character, space-filled field.
                            .DetIdentificacionActualAdherente_DNICUIT = FuncUtiles.CerosAIzq(asiento.Entidad.cuitOdni.Replace("-", "").Replace(".", ""), 22, " ", True)
                            .DetIdentificacionDebito_FACTURAID = FuncUtiles.CerosAIzq(asiento.Proceso.Factura.id, 15, " ", True)
                            .DetUsoMovimiento = FuncUtiles.CerosAIzq("", 2, " ", True)
                            .DetCodigoMotivoRechazo = FuncUtiles.CerosAIzq("", 4, " ", True)
                            ' The due date is built as year, then month and day each passed with
                            ' width 2 and fill "0". A month of 3 becomes the two characters "03"
                            ' between the year and the day.
                            .DetFechaVencimiento = fechaVencimiento.Year.ToString & FuncUtiles.CerosAIzq(fechaVencimiento.Month.ToString, 2, "0", True) & FuncUtiles.CerosAIzq(fechaVencimiento.Day.ToString, 2, "0", True)
                            .DetMonedaDebito = "080"
                            ' The amount goes into the field as whole cents: an amount of 1234.567
                            ' times 100 is 123456.7, and Math.Round gives 123457. Math.Round's
                            ' default rounds exact halves to the even number.
                            .DetImporteDebitar = FuncUtiles.CerosAIzq(CStr(Math.Round(asiento.v_Importe * 100, 0)).ToString, 13, "0", True)
                            .DetFechaReintento = FuncUtiles.CerosAIzq("", 8, "0", True)
                            .DetImporteDebitado = FuncUtiles.CerosAIzq("", 13, "0", True)
                            .DetNuevaSucBancaria = FuncUtiles.CerosAIzq("", 4, "0", True)
                            .DetTipoCuentaCobis = "0"
                            .DetNuevaCuentaBancariaCobis = FuncUtiles.CerosAIzq("", 15, "0", True)
                            .DetNuevaIdentificacionAdherenteCobis = FuncUtiles.CerosAIzq("", 22, " ", True)
                            ' The invoice id appears twice on the line: in the 15-character field
                            ' above and again in this 40-character field.
                            .DetDatosRetorno = FuncUtiles.CerosAIzq(asiento.Proceso.Factura.id, 40, " ", True)
                            .DetSinUso = FuncUtiles.CerosAIzq("", 5, " ", True)
                            .DetFiller2 = FuncUtiles.CerosAIzq("", 1, "0", True)

                            'Acumulo linea al txt
                            txt &=
                                        .DetFiller1 &
                                        .DetNroConvenio &
                                        .DetNroServicio &
                                        .DetNroEmpresaSuledo &
                                        .DetCodigoBancoAdherente &
                                        .DetCodigoSucursalCuenta &
                                        .DetTipoCuenta &
                                        .DetCuentaBancariaAdherente &
                                        .DetIdentificacionActualAdherente_DNICUIT &
                                        .DetIdentificacionDebito_FACTURAID &
                                        .DetUsoMovimiento &
                                        .DetCodigoMotivoRechazo &
                                        .DetFechaVencimiento &
                                        .DetMonedaDebito &
                                        .DetImporteDebitar &
                                        .DetFechaReintento &
                                        .DetImporteDebitado &
                                        .DetNuevaSucBancaria &
                                        .DetTipoCuentaCobis &
                                        .DetNuevaCuentaBancariaCobis &
                                        .DetNuevaIdentificacionAdherenteCobis &
                                        .DetDatosRetorno &
                                        .DetSinUso &
                                        .DetFiller2

                            ' Each detail line ends in a newline, including the last one, so the
                            ' written file ends with a line break.
                            txt &= Environment.NewLine


                            'Sumo importe de linea al importe total del archivo
                            importeArchivo += Math.Round(asiento.v_Importe, 2)

                        Else
                            ' Entries are only added here, never removed. cantErr and the count in
                            ' the message box are taken from this list after the loop.
                            lstLibroDiarioErrores.Add(asiento)
                        End If
                    End With
                    ' Percentage example: after 3 of 8 entries, 3 * 100 / 8 is 37.5, which
                    ' Math.Round turns into 38. An empty lstLibroDiario never enters the loop, so
                    ' the division by a zero Maximum never happens.
                    prog.Value += 1
                    lbl.Text = "Generando Archivo: " & Math.Round(prog.Value * 100 / prog.Maximum, 0) & "%"
                    ' DoEvents lets the progress form repaint during the loop, and it also
                    ' processes any other pending window messages at this point.
                    Application.DoEvents()
                Next
                ' The header is built only after the loop because it needs the final
                ' importeArchivo, even though it is written first in the file.
                frm.Close()

                'Elemento archivo
                macro = New ArchivoMacro()
                txtaux = ""
                With macro
                    .CabFiller1 = "1"
                    .CabNroConvenio = FuncUtiles.CerosAIzq("2833", 5, "0", True)
                    .CabNroServicio = FuncUtiles.CerosAIzq("", 10, " ", True)
                    .CabNroEmpresaSueldo = FuncUtiles.CerosAIzq("", 5, "0", True)
                    .CabFechaGeneracion = FechaHoy.Year.ToString & FuncUtiles.CerosAIzq(FechaHoy.Month.ToString, 2, "0", True) & FuncUtiles.CerosAIzq(FechaHoy.Day.ToString, 2, "0", True)
                    ' The header total is the rounded sum times 100 in an 18-character field,
                    ' wider than the 13 used for each detail amount.
                    .CabImporteTotalMov = FuncUtiles.CerosAIzq(CStr(Math.Round(importeArchivo * 100, 0)).ToString, 18, "0", True)
                    .CabMonedaEmpresa = "080"
                    .CabTipoMovimientoArchivo = "01"
                    .CabInformacionMonetaria = FuncUtiles.CerosAIzq("", 98, "0", True)
                    .CabSinUso = FuncUtiles.CerosAIzq("", 69, " ", True)
                    .CabFiller2 = "0"

                    'Acumulo cabecera en texto txta
                    txtaux =
                    .CabFiller1 &
                    .CabNroConvenio &
                    .CabNroServicio &
                    .CabNroEmpresaSueldo &
                    .CabFechaGeneracion &
                    .CabImporteTotalMov &
                    .CabMonedaEmpresa &
                    .CabTipoMovimientoArchivo &
                    .CabInformacionMonetaria &
                    .CabSinUso &
                    .CabFiller2
                End With

                ' Escribe el archivo
                Dim txtFinal = txtaux & Environment.NewLine & txt
                ' The third argument False replaces the content of an existing file. Encoding.ASCII
                ' turns any character outside
                ' ASCII into "?", which keeps one byte per character but alters such text.
                My.Computer.FileSystem.WriteAllText(saveFileDialog.FileName, txtFinal, False, Encoding.ASCII)

                ' cantErr gets the full count of lstLibroDiarioErrores as it is at this point, not
                ' just the entries added by this call.
                cantErr = lstLibroDiarioErrores.Count

                ' The record count shown is lstLibroDiario.Count minus the error count. "{0:c}"
                ' formats the total with the current culture's currency format.
                MessageBox.Show("Son " & (lstLibroDiario.Count - lstLibroDiarioErrores.Count) & " registros" & vbNewLine & "Importe total: " & String.Format("{0:c}", importeArchivo), "Atención", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If

        Catch ex As Exception
            ' On any exception, including a failed file write, the form is closed and only
            ' ex.Message is shown. cantErr is then left unassigned by this call.
            frm.Close()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    'Genera Archivo del banco Galicia
    Public Sub GenerarArchivoGalicia(fechaVencimiento As Date, ByRef cantErr As Integer, nroLote As String)
        ' As in the first sub, these locals are declared outside the Try so the Catch can close
        ' frm.
        Dim frm = New Form
        Dim prog = New ProgressBar
        Dim lbl = New Label

        Try

            Dim galicia As ArchivoGalicia
            Dim saveFileDialog = New SaveFileDialog
            ' The file has three parts, each built into its own string: header, detail lines, and
            ' trailer. txtaux is declared but not used in this sub.
            Dim txtH, txtD, txtT, txtaux As String
            Dim importeTotal As Decimal = 0
            ' r counts only the detail lines actually written, and it becomes the record count in
            ' both the header and the trailer.
            Dim r = 0

            With saveFileDialog
                .CheckPathExists = True
                .AddExtension = True
                .ValidateNames = True
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                .Title = "Archivo Galicia"
                .Filter = "Archivos soportados|*.txt;*.txt;"
                .FileName = "DIST BELVITIX GALICIA " & fechaVencimiento.ToShortDateString.Replace("/", "")
            End With

            ' If the dialog is cancelled, no file is written and cantErr is not assigned.
            If saveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

                frm = FuncUtiles.FormularioProgreso(prog, lbl)
                prog.Maximum = lstLibroDiario.Count
                frm.Show()

                txtD = ""
                For Each asiento In lstLibroDiario
                    galicia = New ArchivoGalicia()

                    With galicia
                        ' Same account choice as in the first sub: an entity with no account is
                        ' moved to the error list, a single account is used directly, and
                        ' otherwise the "285" account is preferred over the first one.
                        If asiento.Entidad.lstEntidadCuenta.Count > 0 Then
                            Dim cuentaTmp As New entidad_cuenta
                            If asiento.Entidad.lstEntidadCuenta.Count = 1 Then
                                cuentaTmp = asiento.Entidad.lstEntidadCuenta.First
                            Else
                                If Not asiento.Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = "285") Is Nothing Then
                                    cuentaTmp = asiento.Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = "285")
                                Else
                                    cuentaTmp = asiento.Entidad.lstEntidadCuenta.First
                                End If
                            End If
                            .D01TipoRegistro = "0370"
                            ' String.PadRight(22) adds spaces on the right to reach 22 characters
                            ' but does not cut a longer value, so an identifier over 22 characters
                            ' would push every later field to the right.
                            .D02IdentificacionCliente_DNICUIT = asiento.Entidad.cuitOdni.Replace("-", "").Replace(".", "").PadRight(22)
                            ' The CBU is inserted as stored, with no width or fill applied, so its
                            ' length directly sets the position of the fields that follow.
                            .D03cbu = cuentaTmp.v_cbuGalicia
                            .D04ReferenciaUnivoca_IDFACTURA = FuncUtiles.CerosAIzq(asiento.Proceso.Factura.id, 15, " ", True)
                            .D05FechaPrimerVto = fechaVencimiento.Year.ToString & FuncUtiles.CerosAIzq(fechaVencimiento.Month.ToString, 2, "0", True) & FuncUtiles.CerosAIzq(fechaVencimiento.Day.ToString, 2, "0", True)
                            ' Amount in whole cents in a 14-character field: 1234.567 becomes
                            ' 123457 after multiplying by 100 and rounding.
                            .D06ImportePrimerVto = FuncUtiles.CerosAIzq(CStr(Math.Round(asiento.v_Importe * 100, 0)).ToString, 14, "0", True)
                            ' The second and third due dates and amounts are passed the integer 0
                            ' rather than a string, with "0" as the fill.
                            .D07FechaSegundoVto = FuncUtiles.CerosAIzq(0, 8, "0", True)
                            .D08ImporteSegundoVto = FuncUtiles.CerosAIzq(0, 14, "0", True)
                            .D09FechaTercerVto = FuncUtiles.CerosAIzq(0, 8, "0", True)
                            .D10ImporteTercerVto = FuncUtiles.CerosAIzq(0, 14, "0", True)
                            ' The currency is the integer 0; when the line is built with &, it
                            ' becomes the single character "0".
                            .D11MonedaFactura = 0
                            .D12MotivoRechazo = FuncUtiles.CerosAIzq(" ", 3, " ", True)
                            ' Length is an Integer used as the If condition, so any non-empty cuil
                            ' takes the CUIL branch; an empty one falls back to the entity's own
                            ' document type and number.
                            If asiento.Entidad.cuil.Length Then
                                .D13TipoDoc = ArchivoGalicia.GetTipoDocumentoCodigo("C.U.I.L.")
                                ' The fill argument here is the integer 0 rather than the string
                                ' "0" used elsewhere.
                                .D14NroDoc = FuncUtiles.CerosAIzq(asiento.Entidad.cuil, 11, 0, True)
                            Else
                                .D13TipoDoc = ArchivoGalicia.GetTipoDocumentoCodigo(asiento.Entidad.tipo_documento)
                                .D14NroDoc = FuncUtiles.CerosAIzq(asiento.Entidad.nro_documento, 11, 0, True)
                            End If

                            .D15NuevaIDCliente = FuncUtiles.CerosAIzq(" ", 22, " ", True)
                            .D16NuevaCbu = FuncUtiles.CerosAIzq("", 26, "0", True)
                            .D17ImporteMinimo = FuncUtiles.CerosAIzq(0, 14, "0", True)
                            .D18FechaProximoVto = FuncUtiles.CerosAIzq(" ", 8, " ", True)
                            .D19IdentificacionCuentaAnterior = FuncUtiles.CerosAIzq(" ", 22, " ", True)
                            .D20MensajeAtm = FuncUtiles.CerosAIzq(" ", 40, " ", True)
                            .D21ConceptoFactura = FuncUtiles.CerosAIzq(" ", 10, " ", True)
                            .D22FechaCobro = FuncUtiles.CerosAIzq("", 8, "0", True)
                            .D23ImporteCobrado = FuncUtiles.CerosAIzq("", 14, "0", True)
                            .D24FecahAcreditamiento = FuncUtiles.CerosAIzq("", 8, "0", True)
                            .D25Libre = FuncUtiles.CerosAIzq(" ", 26, " ", True)

                            'Acumulo linea al txt
                            txtD &=
                                        .D01TipoRegistro &
                                        .D02IdentificacionCliente_DNICUIT &
                                        .D03cbu &
                                        .D04ReferenciaUnivoca_IDFACTURA &
                                        .D05FechaPrimerVto &
                                        .D06ImportePrimerVto &
                                        .D07FechaSegundoVto &
                                        .D08ImporteSegundoVto &
                                        .D09FechaTercerVto &
                                        .D10ImporteTercerVto &
                                        .D11MonedaFactura &
                                        .D12MotivoRechazo &
                                        .D13TipoDoc &
                                        .D14NroDoc &
                                        .D15NuevaIDCliente &
                                        .D16NuevaCbu &
                                        .D17ImporteMinimo &
                                        .D18FechaProximoVto &
                                        .D19IdentificacionCuentaAnterior &
                                        .D20MensajeAtm &
                                        .D21ConceptoFactura &
                                        .D22FechaCobro &
                                        .D23ImporteCobrado &
                                        .D24FecahAcreditamiento &
                                        .D25Libre

                            ' Every detail line ends with a newline, so the trailer, added
                            ' directly after txtD, starts on its own line.
                            txtD &= Environment.NewLine


                            'Sumo importe de linea al importe total del archivo
                            importeTotal += Math.Round(asiento.v_Importe, 2)

                            'Avanzo puntero
                            r += 1
                        Else
                            lstLibroDiarioErrores.Add(asiento)
                        End If
                    End With

                    ' The progress and DoEvents steps are the same as in the first sub: the bar
                    ' advances once per entry, whether or not a line was written.
                    prog.Value += 1
                    lbl.Text = "Generando Archivo: " & Math.Round(prog.Value * 100 / prog.Maximum, 0) & "%"
                    Application.DoEvents()
                Next

                ' The header and trailer are built after the loop because both depend on the final
                ' importeTotal and on r.
                frm.Close()

                'Elemento archivo
                galicia = New ArchivoGalicia()
                txtH = ""
                With galicia
                    ' Header and trailer carry the same presentation number, service letter, date,
                    ' lot, origin, total and count. Only the record type differs: "00" here and
                    ' "99" in the trailer.
                    .H1TipoRegistro = "00"
                    .H2NroPresentacion = "020002"
                    .H3Servicio = "C"
                    .H4FechaGeneracion = FechaHoy.Year.ToString & FuncUtiles.CerosAIzq(FechaHoy.Month.ToString, 2, "0", True) & FuncUtiles.CerosAIzq(FechaHoy.Day.ToString, 2, "0", True)
                    ' nroLote is inserted as given, with no width applied, so its length affects
                    ' the total length of both the header and the trailer.
                    .H5IdentificacionArchivo = nroLote
                    .H6Origen = "EMPRESA"
                    .H7ImporteTotal = FuncUtiles.CerosAIzq(CStr(Math.Round(importeTotal * 100, 0)).ToString, 14, "0", True)
                    ' r is passed as an integer with a width of 7 and fill "0". Entries sent to
                    ' the error list are not included in this count.
                    .H8CantidadRegistros = FuncUtiles.CerosAIzq(r, 7, "0", True)
                    .H9Libre = FuncUtiles.CerosAIzq(" ", 304, " ", True)

                    'Acumulo cabecera en texto txta
                    txtH =
                                    .H1TipoRegistro &
                                    .H2NroPresentacion &
                                    .H3Servicio &
                                    .H4FechaGeneracion &
                                    .H5IdentificacionArchivo &
                                    .H6Origen &
                                    .H7ImporteTotal &
                                    .H8CantidadRegistros &
                                    .H9Libre
                End With

                'Elemento archivo
                galicia = New ArchivoGalicia()
                txtT = ""
                With galicia
                    .T1TipoRegistro = "99"
                    .T2NroPresentacion = "020002"
                    .T3Servicio = "C"
                    .T4FechaGeneracion = FechaHoy.Year.ToString & FuncUtiles.CerosAIzq(FechaHoy.Month.ToString, 2, "0", True) & FuncUtiles.CerosAIzq(FechaHoy.Day.ToString, 2, "0", True)
                    .T5IdentificacionArchivo = nroLote
                    .T6Origen = "EMPRESA"
                    .T7ImporteTotal = FuncUtiles.CerosAIzq(CStr(Math.Round(importeTotal * 100, 0)).ToString, 14, "0", True)
                    .T8CantidadRegistros = FuncUtiles.CerosAIzq(r, 7, "0", True)
                    .T9Libre = FuncUtiles.CerosAIzq(" ", 304, " ", True)

                    'Acumulo cabecera en texto txta
                    txtT =
                                    .T1TipoRegistro &
                                    .T2NroPresentacion &
                                    .T3Servicio &
                                    .T4FechaGeneracion &
                                    .T5IdentificacionArchivo &
                                    .T6Origen &
                                    .T7ImporteTotal &
                                    .T8CantidadRegistros &
                                    .T9Libre
                End With

                ' Escribe el archivo
                Dim txtFinal = txtH & Environment.NewLine & txtD & txtT

                ' The file is header, newline, then detail lines each ending in a newline, then
                ' the trailer with no final newline. As in the Macro file, False replaces an
                ' existing file and Encoding.ASCII replaces characters outside ASCII with "?".
                My.Computer.FileSystem.WriteAllText(saveFileDialog.FileName, txtFinal, False, Encoding.ASCII)
                ' As in the first sub, cantErr takes the whole current count of
                ' lstLibroDiarioErrores, and the message shows the entries that were not diverted
                ' plus the currency-formatted total.
                cantErr = lstLibroDiarioErrores.Count
                MessageBox.Show("Son " & (lstLibroDiario.Count - lstLibroDiarioErrores.Count) & " registros" & vbNewLine & "Importe total: " & String.Format("{0:c}", importeTotal), "Atención", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If

        Catch ex As Exception
            ' On any exception the form is closed and only the message is shown, with no partial
            ' file written by this sub.
            frm.Close()
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    'Genera Archivo del banco Comafi
    Public Sub GenerarArchivoComafi(fechaVencimiento As Date, ByRef cantErr As Integer, nroLote As String)
        ' In this sub, frm stays the placeholder Form created here and is never shown. The closing
        ' calls only act on that placeholder.
        Dim frm = New Form
        Dim prog = New ProgressBar
        Dim lbl = New Label
        Dim o = 0
        Dim fila As ObjetoFilaCsv
        ' filas collects every cell of every row: eleven entries per lstLibroDiario item, told
        ' apart by filaOrden (row) and columnaOrden (column 0 to 10).
        Dim filas As List(Of ObjetoFilaCsv) = New List(Of ObjetoFilaCsv)
        Try

            Dim columnas As ObjetoFilaCsv

            'Agrego encabezados al archivo
            columnas = New ObjetoFilaCsv
            With columnas
                .columnaOrden = 0
                .valor = ""
            End With

            Dim txtAgregar As String = ""
            ' i is the row index, starting at 0. It advances once per entry, so filaOrden matches
            ' the entry's position in lstLibroDiario.
            Dim i = 0

            prog.Maximum = lstLibroDiario.Count

            ' Unlike the other two subs, there is no account check here. Every entry produces a
            ' row, nothing is added to lstLibroDiarioErrores, and cantErr is never assigned.
            For Each asiento In lstLibroDiario
                fila = New ObjetoFilaCsv()
                With fila
                    .columnaNombre = "first_name"
                    .columnaOrden = 0
                    .filaOrden = i
                    .valor = asiento.Entidad.apellido
                    ' The same fila object is refilled for each column, and the result of
                    ' fila.Clone is what gets added to filas after each assignment.
                    filas.Add(fila.Clone)

                    .columnaNombre = "last_name"
                    .columnaOrden = 1
                    .filaOrden = i
                    .valor = asiento.Entidad.nombre
                    filas.Add(fila.Clone)

                    .columnaNombre = "email"
                    .columnaOrden = 2
                    .filaOrden = i
                    .valor = asiento.Entidad.v_FirstMail
                    filas.Add(fila.Clone)

                    .columnaNombre = "external_id"
                    .columnaOrden = 3
                    .filaOrden = i
                    .valor = asiento.Proceso.Factura.id
                    filas.Add(fila.Clone)

                    .columnaNombre = "tax_id"
                    .columnaOrden = 4
                    .filaOrden = i
                    ' Dashes and dots are removed from the tax id, as in the fixed-width files.
                    .valor = asiento.Entidad.cuitOdni.Replace("-", "").Replace(".", "")
                    filas.Add(fila.Clone)

                    .columnaNombre = "address_line_1"
                    .columnaOrden = 5
                    .filaOrden = i
                    .valor = asiento.Entidad.domicilio
                    filas.Add(fila.Clone)

                    .columnaNombre = "country"
                    .columnaOrden = 6
                    .filaOrden = i
                    ' The country column is the same constant for every row, whatever the entity's
                    ' data.
                    .valor = "ARG"
                    filas.Add(fila.Clone)

                    .columnaNombre = "city"
                    .columnaOrden = 7
                    .filaOrden = i
                    .valor = asiento.Entidad.vLocalidad
                    filas.Add(fila.Clone)

                    .columnaNombre = "state"
                    .columnaOrden = 8
                    .filaOrden = i
                    .valor = asiento.Entidad.vProvincia
                    filas.Add(fila.Clone)

                    .columnaNombre = "zip_code"
                    .columnaOrden = 9
                    .filaOrden = i
                    ' This reads the postal code through asiento.Entidad.Localidad, a different
                    ' path from vLocalidad used for the city column.
                    .valor = asiento.Entidad.Localidad.cp
                    filas.Add(fila.Clone)

                    .columnaNombre = "phone"
                    .columnaOrden = 10
                    .filaOrden = i
                    .valor = asiento.Entidad.v_FirstTelefono
                    filas.Add(fila.Clone)
                End With

                ' The bar is updated and DoEvents is called as in the other subs, even though no
                ' progress form is shown in this one.
                prog.Value += 1
                lbl.Text = "Generando Archivo: " & Math.Round(prog.Value * 100 / prog.Maximum, 0) & "%"
                Application.DoEvents()

                i += 1
            Next

            'Cargo encabezados
            FuncUtiles.CrearArchivoCsv(filas, ";", True, "Guardar Arvhivo COMAFI", "COMAFI")
            frm.Close()
        Catch ex As Exception
            ' Any exception, including one raised inside CrearArchivoCsv, ends with frm closed and
            ' only the message shown.
            frm.Close()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
