' Builds two fixed-width ASCII direct-debit files from the daily-ledger entries in lstLibroDiario:
' one for Banco de Corrientes and one for Banco Nación. Both routines ask for a path with a
' SaveFileDialog, show a progress form and turn each entry's entity account, due date and amount
' into one text line. Entries whose entity has no account are added to the shared
' lstLibroDiarioErrores list instead of being written. ArchBancoCtesDD can split its output across
' several files and writes line by line. ArchBcoNacionDirecto builds header, details and footer in
' memory and writes them in a single call.
Imports System.Linq.Enumerable
Imports modEntities
Imports modFunciones
Imports modFunciones.FuncUtiles


Partial Public Class ClsConvenios
    Inherits ClsMain

    ''' <summary>
    ''' Returns the number of detail lines written across all output files, or 0 if the dialog is
    ''' cancelled or an exception is caught. cantErr counts entries rejected for a missing account
    ''' or company CUIT, and msjError only carries the CUIT message.
    ''' </summary>
    Public Function ArchBancoCtesDD(fechaGeneracion As Date, ByRef cantErr As Integer, ByRef msjError As String) As Integer

        ' The per-file amount limit is read from a stored parameter, with "99000000" as the
        ' default. A non-numeric value disables splitting.
        Dim limArchBcoCtes = parametro.GetValor("LIMIT ARCHIVO BCO CTES", "99000000",
                           "Importe en millones limite para el banco de Corrientes")

        ' This total covers every entry, including ones later rejected, and it is what the final
        ' message box reports.
        Dim importeTotal As Decimal = lstLibroDiario.Sum(Function(l) l.v_Importe)
        ' Declared outside the Try so the Catch can close the progress form if it was opened.
        Dim fProgreso As Form = Nothing

        Try
            Dim sfd As New SaveFileDialog
            Dim registro As String
            With sfd
                .CheckPathExists = True
                .AddExtension = True
                .ValidateNames = True
                .InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                .Title = "Archivo Banco Corrientes DD"
                .Filter = "Archivos soportados|*.txt;*.txt;"
                .FileName = "EO054 Debito Directo"
                If .ShowDialog = Windows.Forms.DialogResult.OK Then

                    Dim cantArchivos As Integer = 1

                    ' The file count is the total divided by the limit, rounded up. For example, a
                    ' total of 250,000,000 with a limit of 99,000,000 gives 2.53, so 3 files.
                    If IsNumeric(limArchBcoCtes) AndAlso importeTotal > CDbl(limArchBcoCtes) Then
                        cantArchivos = Math.Ceiling(importeTotal / CDbl(limArchBcoCtes))
                    End If

                    Dim pbProgreso As New ProgressBar
                    Dim lblProgreso As New Label
                    fProgreso = FormularioProgreso(pbProgreso, lblProgreso)
                    ' The maximum is the count of all entries, not of one file, so a single bar
                    ' tracks progress across every output file.
                    pbProgreso.Maximum = lstLibroDiario.Count
                    fProgreso.Show()

                    Dim cantReg = 0
                    Dim cantRegError = 0

                    'Dividir la cantidad de registros
                    Dim lstLibroDiariosDiv As New List(Of List(Of libro_diario))
                    If cantArchivos = 1 Then
                        lstLibroDiariosDiv.Add(lstLibroDiario.ToList())
                    Else
                        'Agregar el numero de divisiones
                        For i = 1 To cantArchivos
                            lstLibroDiariosDiv.Add(New List(Of libro_diario))
                        Next

                        'Inicializar el array de sumas de libro diario por archivo de salida
                        Dim importesPorSalida As New List(Of Decimal)
                        For i = 1 To cantArchivos
                            importesPorSalida.Add(0)
                        Next

                        'Saco la lista ordenada por importe
                        Dim lstLibroDiarioImpDesc As List(Of libro_diario) = lstLibroDiario.OrderByDescending(Function(l) l.v_Importe).ToList()

                        ' Greedy balancing: entries in descending amount order each go to the file
                        ' with the smallest running total, and IndexOf picks the first file on
                        ' ties. For example, 50, 40 and 30 into two files go 50→file 1, 40→file 2,
                        ' 30→file 2, giving totals of 50 and 70.
                        For Each l In lstLibroDiarioImpDesc
                            'Va al archivo de menor importe acumulado
                            Dim nroLote = importesPorSalida.IndexOf(importesPorSalida.Min())
                            lstLibroDiariosDiv(nroLote).Add(l)
                            importesPorSalida(nroLote) += l.v_Importe
                        Next

                    End If

                    For ix = 0 To lstLibroDiariosDiv.Count - 1
                        Dim lstLibroDiar = lstLibroDiariosDiv(ix)

                        Dim nombreSalida As String
                        ' The suffix is inserted before ".txt", so "EO054 Debito Directo.txt"
                        ' becomes "EO054 Debito Directo_2.txt" for the second file.
                        If cantArchivos > 1 Then
                            'Agregar un _ix
                            nombreSalida = sfd.FileName.Replace(".txt", $"_{ix + 1}.txt")
                        Else
                            nombreSalida = sfd.FileName
                        End If

                        ' Writing an empty string without append creates or truncates the file, so
                        ' the appends below never add to an earlier run's content.
                        My.Computer.FileSystem.WriteAllText(nombreSalida, "", False, System.Text.Encoding.ASCII)

                        Dim importeReg As Decimal = 0
                        Dim registros = 0

                        ' These track runs of consecutive entries for the same entity, which shape
                        ' the debit reference below. In the split case, entries are in amount
                        ' order, so one entity's entries may not be adjacent.
                        Dim entidadAnterior = 0
                        Dim cantDeudaPorEntidad = 1

                        For Each ld In lstLibroDiar

                            Dim arch As New ArchivoBcoCtes
                            ' Any non-zero value rejects the line: 1 means the company CUIT is
                            ' missing and 255 means the entity has no account. The line is still
                            ' assembled but then discarded.
                            Dim errores As Byte = 0

                            'Armar el registro
                            registro = arch.Tipo_NovedadD

                            ' The new record's default CUIT is compared with "0" padded to 11
                            ' characters. If they match, the line is flagged; otherwise the
                            ' session company's CUIT is used.
                            If arch.CUIT_Emp_Orig = CerosAIzq("0", 11) Then
                                errores = 1
                                msjError = "Falta definir CUIT Emp. Orig"
                            Else
                                arch.CUIT_Emp_Orig = CerosAIzq(ClsVariablesSesion.Instancia.Empresa.cuit, 11)
                                registro += arch.CUIT_Emp_Orig
                            End If

                            registro += arch.Sector
                            registro += "VENTALIBRO"

                            Dim vtoCorregido = fechaGeneracion
                            ' DateSerial with day 0 of the next month gives the last day of the
                            ' generation month. If the entry's due day is below that, the due date
                            ' moves to the next month; otherwise it stays in this month. For
                            ' example, generating on 15/03 with due day 10 gives 10/04, while due
                            ' day 31 gives 31/03.
                            If DateSerial(vtoCorregido.Year, vtoCorregido.Month + 1, 0).Day > ld.vencimiento.Day Then
                                vtoCorregido = DateSerial(vtoCorregido.Year, vtoCorregido.Month + 1, ld.vencimiento.Day)
                            Else
                                'EJ: SET DATE de 28/02/2021 QUEDA IGUAL
                                vtoCorregido = DateSerial(vtoCorregido.Year, vtoCorregido.Month, ld.vencimiento.Day)
                            End If

                            ' Weekend due dates move to the following Monday.
                            If vtoCorregido.DayOfWeek = DayOfWeek.Saturday Then
                                vtoCorregido = vtoCorregido.AddDays(2)
                            ElseIf vtoCorregido.DayOfWeek = DayOfWeek.Sunday Then
                                vtoCorregido = vtoCorregido.AddDays(1)
                            End If

                            ' Formatted as ddMMyyyy.
                            arch.FVencimiento = vtoCorregido.Day.ToString.PadLeft(2, "0") & vtoCorregido.Month.ToString.PadLeft(2, "0") & vtoCorregido.Year.ToString.PadLeft(4, "0")
                            registro += arch.FVencimiento

                            ' The CBU is right-padded with zeros to 22 characters and split 8/14
                            ' around FillerCBU. An entity with several accounts prefers the one
                            ' whose bank code is "094" and otherwise uses the first account.
                            If ld.Entidad.lstEntidadCuenta.Count > 0 Then
                                If ld.Entidad.lstEntidadCuenta.Count = 1 Then
                                    arch.CBU1 = ld.Entidad.lstEntidadCuenta.First.cbu.Trim.PadRight(22, "0").Substring(0, 8)
                                    arch.CBU2 = ld.Entidad.lstEntidadCuenta.First.cbu.Trim.PadRight(22, "0").Substring(8, 14)
                                Else
                                    If ld.Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = "094") IsNot Nothing Then
                                        arch.CBU1 = ld.Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = "094").cbu.Trim.PadRight(22, "0").Substring(0, 8)
                                        arch.CBU2 = ld.Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = "094").cbu.Trim.PadRight(22, "0").Substring(8, 14)
                                    Else
                                        arch.CBU1 = ld.Entidad.lstEntidadCuenta.First.cbu.Trim.PadRight(22, "0").Substring(0, 8)
                                        arch.CBU2 = ld.Entidad.lstEntidadCuenta.First.cbu.Trim.PadRight(22, "0").Substring(8, 14)
                                    End If
                                End If
                            Else
                                errores = 255
                            End If

                            registro += arch.CBU1
                            registro += arch.FillerCBU
                            registro += arch.CBU2
                            arch.Cliente = CerosAIzq(ld.Proceso.Factura.id, 22)
                            registro += arch.Cliente
                            registro += arch.Vto_Debito_Orig

                            ' The first entry in a run gets the name without commas or spaces, cut
                            ' or padded to 15 characters and uppercased. Later consecutive entries
                            ' of the same entity get 14 characters plus a counter starting at 1,
                            ' for example "PEREZJUAN     " & "1".
                            If entidadAnterior = ld.entidad_id Then
                                arch.Ref_Debito = ld.Entidad.ApeyNom.Replace(",", "").Replace(" ", "").PadRight(14).Substring(0, 14).ToUpper & cantDeudaPorEntidad
                                cantDeudaPorEntidad += 1
                            Else
                                arch.Ref_Debito = ld.Entidad.ApeyNom.Replace(",", "").Replace(" ", "").PadRight(15).Substring(0, 15).ToUpper
                                cantDeudaPorEntidad = 1
                                entidadAnterior = ld.entidad_id
                            End If

                            registro += arch.Ref_Debito

                            'Analizar datos
                            arch.Importe = Math.Round((ld.v_Importe * 100), 0).ToString.PadLeft(10, "0")
                            registro += arch.Importe
                            registro += arch.Moneda
                            registro += arch.FVenci2
                            registro += arch.Importe2
                            registro += arch.FVenci3
                            registro += arch.Importe3
                            registro += arch.Iden_Pag_Nuv
                            registro += arch.Cod_Rechazo
                            registro += arch.Orden
                            registro += arch.Movim
                            registro += arch.Fillter

                            ' Only error-free lines are appended to the file and counted in
                            ' registros and importeReg, which feed this file's trailer.
                            If errores = 0 Then
                                'Guardar el renglon
                                registro += Environment.NewLine
                                My.Computer.FileSystem.WriteAllText(nombreSalida, registro, True, System.Text.Encoding.ASCII)
                                registros += 1
                                importeReg += Math.Round(ld.v_Importe, 2)
                                Application.DoEvents()
                            Else
                                lstLibroDiarioErrores.Add(ld)
                                cantRegError += 1
                            End If

                            ' The bar advances for every entry, written or rejected, so it reaches
                            ' its maximum after the last file.
                            pbProgreso.Value += 1
                            lblProgreso.Text = "Generando Archivo " & ix + 1 & " de " & cantArchivos & ": " & Math.Round(pbProgreso.Value * 100 / pbProgreso.Maximum, 0) & "%"
                            Application.DoEvents()

                        Next

                        'Agrego los trailers
                        If registros > 0 Then
                            Dim trailer As New ArchivoBcoCtes
                            registro = trailer.Tipo_NovedadT
                            registro += registros.ToString.PadLeft(10, "0")

                            registro += registros.ToString.PadLeft(7, "0")
                            registro += "0".PadLeft(7, "0")
                            registro += ClsMain.FechaHoy.Day.ToString.PadLeft(2, "0") & ClsMain.FechaHoy.Month.ToString.PadLeft(2, "0") & ClsMain.FechaHoy.Year.ToString.PadLeft(4, "0")
                            registro += "".PadRight(70)
                            registro += Math.Round((importeReg * 100), 0).ToString.PadLeft(10, "0")
                            registro += "".PadRight(137) 'Aca va el registro Mitad de Mes
                            My.Computer.FileSystem.WriteAllText(nombreSalida, registro, True, System.Text.Encoding.ASCII)

                        End If

                        cantReg += registros

                    Next

                    fProgreso.Close()

                    cantErr = cantRegError

                    If cantArchivos > 1 Then
                        MessageBox.Show("Se generaron " & cantArchivos & " archivos" & vbCrLf & "Total de registros: " & cantReg & vbCrLf & "Importe total: " &
                                        String.Format("{0:c}", importeTotal),
                                        "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Son " & cantReg & " registros" & vbCrLf & "Importe total: " & String.Format("{0:c}", importeTotal), "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                    Return cantReg

                End If
            End With
        Catch ex As Exception
            If fProgreso IsNot Nothing Then fProgreso.Close()
            MessageBox.Show(ex.Message)
        End Try
        Return 0
    End Function


    ''' <summary>
    ''' Writes one file with a header, one detail line per entry that has an account and a footer.
    ''' cantErr receives the size of lstLibroDiarioErrores, and nroLote is padded to 5 characters by
    ''' CerosAIzq before use in every record.
    ''' </summary>
    Public Sub ArchBcoNacionDirecto(fechaVencimiento As Date, ByRef cantErr As Integer, nroLote As String)
        ' Created up front so the Close in the Catch always has a form to call.
        Dim fProgreso As New Form
        Dim pbProgreso As New ProgressBar
        Dim lblProgreso As New Label
        ' This fixed name goes into the header, every detail line and the footer.
        Dim nomEmp As String = "DEMO"
        nroLote = CerosAIzq(nroLote, 5)

        Try
            Dim sfd As New SaveFileDialog
            Dim registro As String
            Dim importeTotal As Decimal = 0
            Dim regGenerados As Integer = 0

            With sfd
                .CheckPathExists = True
                .AddExtension = True
                .ValidateNames = True
                .InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                .Title = "Archivo Banco Nacion DD"
                .Filter = "Archivos soportados|*.txt;*.txt;"
                .FileName = "BcoNacDD" & fechaVencimiento.ToShortDateString.Replace("/", "")
                If .ShowDialog = Windows.Forms.DialogResult.OK Then

                    fProgreso = FormularioProgreso(pbProgreso, lblProgreso)
                    pbProgreso.Maximum = lstLibroDiario.Count
                    fProgreso.Show()

                    'Tengo que hacer primero el registro de cabecera
                    Dim cabecBC = New ArchivoBcoNacionDirecto
                    With cabecBC
                        .EIdRegistro = "1"
                        .EIdArchivo = "D"
                        .EDestino = "00000000011"
                        .EOrigen = CerosAIzq(ClsVariablesSesion.Instancia.Empresa.cuit, 11)
                        ' Presentation date is yyMMdd and time is HHmm. The due date below uses
                        ' the same yyMMdd layout.
                        .EFechaPresentacion = Right(ClsMain.FechaHoy.Year.ToString, 2) & CerosAIzq(ClsMain.FechaHoy.Month.ToString, 2) & CerosAIzq(ClsMain.FechaHoy.Day.ToString, 2)
                        .EHoraPresentacion = CerosAIzq(ClsMain.FechaHora.Hour.ToString, 2) & CerosAIzq(ClsMain.FechaHora.Minute.ToString, 2)
                        .EMoneda = "0"
                        .EPrestacion = "CUOTAS" & CerosAIzq("", 4, " ")
                        .EFiller1 = CerosAIzq("", 34, " ")
                        .EFechaVto = Right(fechaVencimiento.Year.ToString, 2) & CerosAIzq(fechaVencimiento.Month.ToString, 2) & CerosAIzq(fechaVencimiento.Day.ToString, 2)
                        .EFiller2 = CerosAIzq("", 106, " ")
                        .ENombreEmpresa = nomEmp
                        .ENroLote = nroLote
                        registro = .EIdRegistro & .EIdArchivo & .EDestino & .EOrigen & .EFechaPresentacion & .EHoraPresentacion & .EMoneda & .EPrestacion & .EFiller1 & .EFechaVto & .EFiller2 & .ENombreEmpresa & .ENroLote
                        'Grabar el registro
                        registro += Environment.NewLine
                    End With

                    For Each ld In lstLibroDiario
                        'Ahora tengo que hacer el registro del detallte
                        Dim registroDet = New ArchivoBcoNacionDirecto()
                        With registroDet
                            'Analizar la cantidad de cuentas que tiene la entidad
                            Dim ctaNacion As entidad_cuenta
                            ' With several accounts, the one whose bank code is "011" is
                            ' preferred; otherwise the first account is used. An entity with no
                            ' accounts is sent to the error list.
                            If ld.Entidad.lstEntidadCuenta.Count > 0 Then
                                ctaNacion = New entidad_cuenta

                                'Tomo la cuenta del Banco Nacion
                                If ld.Entidad.lstEntidadCuenta.Count = 1 Then
                                    ctaNacion = ld.Entidad.lstEntidadCuenta.First
                                Else
                                    If ld.Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = "011") IsNot Nothing Then
                                        ctaNacion = ld.Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = "011")
                                    Else
                                        ctaNacion = ld.Entidad.lstEntidadCuenta.First
                                    End If
                                End If

                                .CIdReg = "6"
                                .CFiller1CodTransaccion = CerosAIzq("", 2, "0")
                                ' Unlike the Corrientes file, the account is built from separate
                                ' bank, branch and account fields rather than the full CBU, and
                                ' its check digit is the fixed value "1".
                                .CCbuBco = CerosAIzq(ctaNacion.v_cbuBanco, 4, "0")
                                .CCbuSucursal = CerosAIzq(ctaNacion.v_cbuSucursal, 4, "0")
                                .CCbuDigVerif = "1"
                                .CCbuNroCuenta = CerosAIzq(ctaNacion.v_cbuCuenta, 17, "0")


                                ' Amount in cents, padded to 10 characters. The debit reference is
                                ' the voucher number without hyphens, and the client reference is
                                ' the document number without dots.
                                .CImporte = CerosAIzq(Math.Round((ld.v_Importe * 100), 0).ToString, 10)
                                .CRefDebitoNroFactura = CerosAIzq(ld.comprobante.Replace("-", ""), 15, "0")
                                .CRefClienteDniCliente = CerosAIzq(ld.Entidad.nro_documento.ToString.Replace(".", ""), 22)
                                .CFiller2CodRechazo = CerosAIzq("", 3, " ")
                                .CFechaVto = Right(fechaVencimiento.Year.ToString, 2) & CerosAIzq(fechaVencimiento.Month.ToString, 2) & CerosAIzq(fechaVencimiento.Day.ToString, 2)
                                ' The compensation date is the same as the due date.
                                .CFechaCompensacion = .CFechaVto
                                .CFiller3 = CerosAIzq("", 100, " ")
                                .CNombreEmpresa = nomEmp
                                .CNroLote = nroLote


                                'Concatenar los registros
                                registro += .CIdReg & .CFiller1CodTransaccion & .CCbuBco & .CCbuSucursal & .CCbuDigVerif & .CCbuNroCuenta & .CImporte & .CRefDebitoNroFactura & .CRefClienteDniCliente & .CFiller2CodRechazo & .CFechaVto & .CFechaCompensacion & .CFiller3 & .CNombreEmpresa & .CNroLote
                                registro += Environment.NewLine

                                ' The rounded amount is summed only for written lines, so the
                                ' footer total matches the details.
                                importeTotal += Math.Round(ld.v_Importe, 2)

                            Else
                                lstLibroDiarioErrores.Add(ld)
                            End If

                        End With

                        pbProgreso.Value += 1
                        lblProgreso.Text = "Generando Archivo: " & Math.Round(pbProgreso.Value * 100 / pbProgreso.Maximum, 0) & "%"
                        Application.DoEvents()

                    Next

                    fProgreso.Close()

                    'Grabo el pie de archivo
                    Dim pieBC = New ArchivoBcoNacionDirecto()

                    ' The file is written only when at least one entry produced a detail line.
                    ' Writing without append replaces any existing file with the whole header,
                    ' details and footer at once.
                    If lstLibroDiario.Count > lstLibroDiarioErrores.Count Then
                        With pieBC
                            .PIDRegistro = "9"
                            ' Line count is the entries minus the error list, padded to 6
                            ' characters. The sum is in cents, padded to 12 characters.
                            .PCantRegistro = CerosAIzq(lstLibroDiario.Count - lstLibroDiarioErrores.Count, 6, "0")
                            .PSumaTotal = CerosAIzq(Math.Round((importeTotal * 100), 0).ToString, 12)
                            .PFiller1 = CerosAIzq("", 60, " ")
                            .PFechaVto = Right(fechaVencimiento.Year.ToString, 2) & CerosAIzq(fechaVencimiento.Month.ToString, 2) & CerosAIzq(fechaVencimiento.Day.ToString, 2)
                            .PFiller2 = CerosAIzq("", 106, " ")
                            .PNombreEmpresa = nomEmp
                            .PNroLote = nroLote
                            registro += .PIDRegistro & .PCantRegistro & .PSumaTotal & .PFiller1 & .PFechaVto & .PFiller2 & .PNombreEmpresa & .PNroLote
                        End With

                        'Grabar el registro
                        My.Computer.FileSystem.WriteAllText(sfd.FileName, registro, False, System.Text.Encoding.ASCII)
                    End If

                    cantErr = lstLibroDiarioErrores.Count

                    ' The message is shown even when no file was written.
                    MessageBox.Show("Son " & lstLibroDiario.Count - lstLibroDiarioErrores.Count & " registros" & vbCrLf & "Importe total: " & String.Format("{0:c}", importeTotal), "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If

            End With

        Catch ex As Exception
            fProgreso.Close()
            MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
