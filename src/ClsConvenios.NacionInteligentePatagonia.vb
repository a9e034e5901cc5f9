' Builds two fixed-width ASCII debit files from the shared lstLibroDiario list, one per bank
' layout, after the user picks a save path. Each method writes a header line, body lines for each
' journal entry whose entity has at least one bank account, and a trailer with totals and counts.
' Entries without accounts are added to lstLibroDiarioErrores and left out of the file. Both
' methods show a progress form from FuncUtiles.FormularioProgreso, report the error count through
' cantErr and finish with a summary message box. Fields are padded to fixed widths with
' FuncUtiles.CerosAIzq, directly or through RellenarBlanco.
Imports System.Text
Imports modEntities
Imports modFunciones
Partial Public Class ClsConvenios
    Inherits ClsMain

    ''' <summary>
    ''' Writes the Nacion layout: one header, one body line per entry with an account, and a
    ''' trailer. The trailer and the file itself are only produced when fewer entries failed than
    ''' were listed.
    ''' </summary>
    Public Sub ArchBcoNacionInteligente(fechaVencimiento As Date, ByRef cantErr As Integer, nroSecuencia As String)

        ' Created up front so the Catch block can call Close even when the exception happens
        ' before the progress form is built.
        Dim formlock As New Form
        Dim pb As New ProgressBar
        Dim lbl As New Label

        ' Padded to width 2 so that month plus sequence always fill the 4-character Esec1 field,
        ' e.g. month 7 and sequence 3 give "0703".
        nroSecuencia = FuncUtiles.CerosAIzq(nroSecuencia, 2, "0", True)

        Try
            Dim sfd As New SaveFileDialog

            Dim importeTotal As Decimal = 0
            Dim cantItems As Integer = 0
            With sfd
                .CheckPathExists = True
                .AddExtension = True
                .ValidateNames = True
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                .Title = "Archivo Banco Nacion Inteligente"
                .Filter = "Archivos soportados|*.txt;*.txt;"
                ' ToShortDateString follows the current culture, so the digit order in the
                ' suggested name depends on the machine's short date pattern.
                .FileName = "BcoNacInt" & fechaVencimiento.ToShortDateString.Replace("/", "")

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    formlock = FuncUtiles.FormularioProgreso(pb, lbl)
                    ' One progress step per entry, counting entries that end up in the error list
                    ' too.
                    pb.Maximum = lstLibroDiario.Count
                    formlock.Show()

                    Dim archivoTXT As New ArchivoBcoNacionInteligente
                    With archivoTXT
                        .EtipoRegistro = "1"
                        .Ecasa1 = "1630"
                        .Eproducto1 = "10"
                        .Ecuenta1 = "2210092315"
                        .Emoneda = "P"
                        .Eid1 = "E"
                        .Esec1 = FuncUtiles.CerosAIzq(fechaVencimiento.Month.ToString, 2, "0", True)
                        .Esec1 &= nroSecuencia
                        ' Builds the date as yyyyMMdd from separately padded parts, independent of
                        ' culture.
                        .Efechatop1 = FuncUtiles.CerosAIzq(fechaVencimiento.Year.ToString, 4, "0", True) & FuncUtiles.CerosAIzq(fechaVencimiento.Month.ToString, 2, "0", True) & FuncUtiles.CerosAIzq(fechaVencimiento.Day.ToString, 2, "0", True)
                        .Ebna1 = "REE"
                        .EFiller = FuncUtiles.CerosAIzq("", 94, " ", True)

                        ' The order of this concatenation defines the header layout; the 94-space
                        ' filler fills it out to the fixed record length.
                        Dim fila As String = .EtipoRegistro & .Ecasa1 & .Eproducto1 & .Ecuenta1 & .Emoneda & .Eid1 & .Esec1 & .Efechatop1 & .Ebna1 & .EFiller

                        fila &= Environment.NewLine
                        For Each ld In lstLibroDiario
                            Dim archCuerpo As New ArchivoBcoNacionInteligente
                            Dim valor As String = ""
                            With archCuerpo
                                ' Entities with no accounts get no line and add nothing to
                                ' importeTotal; they are counted later through the error list.
                                If ld.Entidad.lstEntidadCuenta.Count > 0 Then
                                    Dim Entidadcuenta As New entidad_cuenta

                                    ' Account choice: a single account is used as is; otherwise
                                    ' the first with v_cbuBanco "011", falling back to the first
                                    ' account.
                                    If ld.Entidad.lstEntidadCuenta.Count = 1 Then
                                        Entidadcuenta = ld.Entidad.lstEntidadCuenta.First
                                    Else
                                        If Not ld.Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = "011") Is Nothing Then
                                            Entidadcuenta = ld.Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = "011")
                                        Else
                                            Entidadcuenta = ld.Entidad.lstEntidadCuenta.First
                                        End If
                                    End If
                                    .Ctiporeg2 = "2"
                                    .Csubctacl2 = FuncUtiles.CerosAIzq(Entidadcuenta.v_cbuSucursal, 4, "0", True)
                                    ' Any tipo other than exactly "CUENTA CORRIENTE", including a
                                    ' different case or spacing, is written as "CA".
                                    If Entidadcuenta.tipo = "CUENTA CORRIENTE" Then
                                        .Csistctacl2 = "CC"
                                    Else
                                        .Csistctacl2 = "CA"
                                    End If
                                    .Cctacl2 = FuncUtiles.CerosAIzq(Entidadcuenta.v_cbuCuentaNro, 11, "0", True)
                                    ' The amount is written in cents, rounded and padded to 15
                                    ' digits, e.g. 1234.567 becomes 123456.7, then 123457, then
                                    ' "000000000123457". Math.Round uses banker's rounding, so
                                    ' exact half cents go to the even value.
                                    .Cimporte2 = FuncUtiles.CerosAIzq(CStr(Math.Round(ld.v_Importe * 100, 0)).ToString, 15, "0", True)

                                    .Cfechavto2 = FuncUtiles.CerosAIzq("", 8, "0", True)
                                    .Cestado2 = "0"
                                    .Cdescrech2 = FuncUtiles.CerosAIzq("", 30, " ", True)
                                    ' The invoice id is placed in the debit concept field, padded
                                    ' to 10 characters.
                                    .Cconcdeb2NroFactura = FuncUtiles.CerosAIzq(ld.Proceso.Factura.id, 10, "0", True)

                                    .CFiller = FuncUtiles.CerosAIzq("", 46, " ", True)


                                    fila &= .Ctiporeg2 & .Csubctacl2 & .Csistctacl2 & .Cctacl2 & .Cimporte2 & .Cfechavto2 & .Cestado2 & .Cdescrech2 & .Cconcdeb2NroFactura & .CFiller

                                    fila &= Environment.NewLine
                                    ' Only entries that produced a line reach importeTotal, which
                                    ' feeds both the trailer and the final message.
                                    importeTotal += Math.Round(ld.v_Importe, 2)
                                Else
                                    lstLibroDiarioErrores.Add(ld)
                                End If
                            End With
                            pb.Value += 1
                            ' Percentage of entries done, e.g. 3 of 8 gives 37.5, shown as 38.
                            lbl.Text = "Generando Archivo: " & Math.Round((pb.Value * 100) / pb.Maximum, 0) & "%"
                            ' Lets the progress form repaint and process events while the loop
                            ' runs on the UI thread.
                            Application.DoEvents()
                        Next
                        formlock.Close()
                        ' This comparison uses the whole error list, so it also counts any entries
                        ' the list already held before this call.
                        If lstLibroDiario.Count > lstLibroDiarioErrores.Count Then
                            With archivoTXT
                                .Ptiporeg3 = "3"
                                .Ptotdeb3 = FuncUtiles.CerosAIzq(CStr(Math.Round(importeTotal * 100, 0)).ToString, 15, "0", True)
                                ' Record count is entries minus errors, which equals the number of
                                ' body lines because each successful entry writes exactly one.
                                .Pcantregd3 = FuncUtiles.CerosAIzq((lstLibroDiario.Count - lstLibroDiarioErrores.Count), 6, "0", True)
                                .ptotdebbna3 = FuncUtiles.CerosAIzq("", 15, "0", True)
                                .Pcantregbna3 = FuncUtiles.CerosAIzq("", 6, "0", True)
                                .PFiller = FuncUtiles.CerosAIzq("", 85, " ", True)

                                fila &= .Ptiporeg3 & .Ptotdeb3 & .Pcantregd3 & .ptotdebbna3 & .Pcantregbna3 & .PFiller

                                ' Overwrites any existing file; Encoding.ASCII turns characters
                                ' outside ASCII, such as accented letters in names, into "?".
                                My.Computer.FileSystem.WriteAllText(sfd.FileName, fila, False, Encoding.ASCII)
                            End With
                        End If
                    End With

                    cantErr = lstLibroDiarioErrores.Count
                End If
            End With

            ' Runs even when the dialog was cancelled, and then reports counts and a zero total
            ' without writing a file.
            MessageBox.Show("Son " & (lstLibroDiario.Count - lstLibroDiarioErrores.Count) & " registros" & vbNewLine & "Importe total: " & String.Format("{0:c}", importeTotal), "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Information)


        Catch ex As Exception

            formlock.Close()
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Writes the Patagonia layout, splitting each entry's amount into installments of a configured
    ''' size with one body line each. The trailer and message count lines, not entries.
    ''' </summary>
    Public Sub ArchivoBcoPatagonia(fechaVto As Date, ByRef cantErr As Integer, nroSecuencia As Integer)
        Dim formlock As New Form
        Dim pb As New ProgressBar
        Dim lbl As New Label

        ' A sequence of 0 becomes 1; it goes unpadded into the file name.
        If nroSecuencia = 0 Then
            nroSecuencia = 1
        End If

        Try
            Dim sfd As New SaveFileDialog

            Dim importeTotal As Decimal = 0
            Dim cantItems As Integer = 0
            Dim cantItemsProc As Integer = 0
            With sfd
                .CheckPathExists = True
                .AddExtension = True
                .ValidateNames = True
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                .Title = "Archivo Banco Patagonia                        "

                ' Built before the dialog because the suggested file name needs the presentation
                ' date and OrigenComercial.
                Dim archivoTXT As New ArchivoBcoPatagonia
                archivoTXT.FechaVtoDate = fechaVto
                archivoTXT.fechaPresentacionDate = ClsMain.FechaHoy
                ' Day then month, two digits each, taken from the presentation date
                ' (ClsMain.FechaHoy), not from the due date.
                Dim dia As String = FuncUtiles.CerosAIzq(archivoTXT.fechaPresentacionDate.Day, 2, "0", True) & FuncUtiles.CerosAIzq(archivoTXT.fechaPresentacionDate.Month, 2, "0", True)
                .FileName = "ORI" & dia & nroSecuencia & "." & archivoTXT.OrigenComercial

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    formlock = FuncUtiles.FormularioProgreso(pb, lbl)
                    pb.Maximum = lstLibroDiario.Count
                    formlock.Show()

                    With archivoTXT
                        ' Set once; it is also repeated as the last field of every body line.
                        .cuitEmpresa = ClsVariablesSesion.Instancia.Empresa.cuit
                        Dim fila As String = .tipoNovedadEncabezado & .cuitEmpresa & .productoPrestacion & .OrigenComercial & .fechaPresentacion & FuncUtiles.CerosAIzq("", 12, " ", True) & .razonSocial & FuncUtiles.CerosAIzq("", 120, " ", True)

                        fila &= Environment.NewLine


                        For Each ld In lstLibroDiario
                            Dim valor As String = ""
                            ' The same archivoTXT object is reused for every body line, so each
                            ' field written below is overwritten per installment.
                            With archivoTXT
                                If ld.Entidad.lstEntidadCuenta.Count > 0 Then
                                    If ld.Entidad.lstEntidadCuenta.Count = 1 Then
                                        .cbuCliente = ld.Entidad.lstEntidadCuenta.First
                                    Else
                                        ' Same account choice rule as the Nacion file, but
                                        ' matching v_cbuBanco "???".
                                        If Not ld.Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = "???") Is Nothing Then
                                            .cbuCliente = ld.Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = "???")
                                        Else
                                            .cbuCliente = ld.Entidad.lstEntidadCuenta.First
                                        End If
                                    End If


                                    .cuitCliente = ld.Entidad.cuitOdni
                                    .identificadorClientePagador_EntidadID = FuncUtiles.CerosAIzq(ld.Entidad.id, 8, "0", True)
                                    Dim nroCuota As Integer = 0
                                    ' Installment size comes from the parameter store, with "200"
                                    ' as the default, and is read again for each entry.
                                    Dim importeCuota As Decimal = CDec(parametro.GetValor("PATAGONIA IMPORTE CUOTA DIVIDIDO", "200", "Importe de la cuota cuando voy a dividir para el convenio patagonia"))
                                    Dim importeCuotaRest As Decimal = ld.v_Importe
                                    Dim nroFactura As Integer = 1
                                    Dim nroCabecera As String = ""

                                    ' Example: an amount of 450 with an installment size of 200
                                    ' writes 200, 200 and 50, referenced "01-", "02-" and "03-"
                                    ' plus the invoice id. A zero or negative amount writes no
                                    ' line but is still added to importeTotal below.
                                    While importeCuotaRest > 0

                                        If importeCuotaRest > importeCuota Then
                                            .importeDecimal = CDec(CStr(Math.Round(importeCuota, 2)))
                                        Else
                                            .importeDecimal = CDec(CStr(Math.Round(importeCuotaRest, 2)))
                                        End If

                                        nroCabecera = FuncUtiles.CerosAIzq(nroFactura, 2, "0", True) & "-"

                                        .referenciaDebito_FacturaId = nroCabecera & ld.Proceso.Factura.id
                                        ' The order of this concatenation defines the body layout,
                                        ' with blank fillers of 15 and 74 characters.
                                        fila &= .tipoNovedadCuerpo & .cuitCliente & .cbuCliente.cbu & .identificadorClientePagador_EntidadID & .fechaVto & .productoPrestacion & RellenarBlanco("", 15) & .referenciaDebito_FacturaId & .importe & .tipoMoneda & RellenarBlanco("", 74) & .cuitEmpresa & Environment.NewLine

                                        importeCuotaRest = importeCuotaRest - importeCuota

                                        nroFactura += 1
                                        ' Counts written lines; the trailer's cantidadCasos uses
                                        ' this value instead of the number of entries.
                                        cantItemsProc += 1
                                    End While

                                    importeTotal += Math.Round(ld.v_Importe, 2)

                                Else
                                    lstLibroDiarioErrores.Add(ld)
                                End If
                            End With
                            pb.Value += 1
                            lbl.Text = "Generando Archivo: " & Math.Round((pb.Value * 100) / pb.Maximum, 0) & "%"
                            Application.DoEvents()
                        Next
                        formlock.Close()

                        If lstLibroDiario.Count > lstLibroDiarioErrores.Count Then

                            With archivoTXT
                                .cantidadCasos = FuncUtiles.CerosAIzq(cantItemsProc, 7, "0", True)
                                ' The trailer amount is the sum of whole entry amounts in cents,
                                ' which matches the sum of the installment lines that were written
                                ' for them.
                                .importeCasos = FuncUtiles.CerosAIzq(CStr(Math.Round(importeTotal * 100, 0)).ToString, 15, "0", True)
                                fila &= .tipoNovedadPie & .cantidadCasos & .importeCasos & RellenarBlanco("", 177)
                                ' Overwrites the file as ASCII; the trailer ends with 177 blanks
                                ' and no final newline.
                                My.Computer.FileSystem.WriteAllText(sfd.FileName, fila, False, Encoding.ASCII)

                            End With
                        End If
                        cantErr = lstLibroDiarioErrores.Count


                    End With
                End If
            End With

            ' Reports line count, so a split entry contributes several records to the number
            ' shown.
            MessageBox.Show("Son " & cantItemsProc & " registros" & vbNewLine & "Importe total: " & String.Format("{0:c}", importeTotal), "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Information)


        Catch ex As Exception

            formlock.Close()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Pads with spaces, on the left by default. It has no declared return type, so it returns
    ''' Object.
    ''' </summary>
    Private Function RellenarBlanco(valor As String, cantidad As Integer, Optional izq As Boolean = True)
        Return FuncUtiles.CerosAIzq(valor, cantidad, " ", izq)
    End Function
End Class
