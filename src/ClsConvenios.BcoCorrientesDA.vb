' Builds the automatic-debit text files for the bank from the entries in lstLibroDiario and saves
' them where the user picks. Each entry becomes one fixed-width ASCII line, or several lines when
' the installment is split. Entries that fail validation go to lstLibroDiarioErrores instead of
' the file. When the total exceeds a configured limit, the entries are spread across several files
' with similar totals. Each file ends with a trailer line that holds the record count and the
' total written. CuerpoCamposDespuesImporte appends the fields after the amount, so both write
' paths produce the same field order.
Imports Telerik.Reporting
Imports Telerik.Reporting.Processing
Imports MySql.Data.MySqlClient
Imports modEntities
Imports modEntities.ClsVariablesSesion
Imports modFunciones
Imports Newtonsoft.Json

Partial Public Class ClsConvenios
    Inherits ClsMain

#Region "ArchivoBco"
    ''' <summary>
    ''' Exportar archivo office de Bco Ctes para debito automatico
    ''' </summary>
    ''' <param name="vencimiento">Fecha que se genera el debito</param>
    Public Function ArchBancoCtesDA(ByVal vencimiento As Date, ByRef cantErr As Integer, ByRef msjError As String) As Integer
        Dim saveFileDialog1 As New SaveFileDialog()


        Dim tipoRegNov = ""
        ' The limit comes back from the parameter store with "99000000" as its default, and the
        ' split check below compares it with the overall total.
        Dim limit = parametro.GetValor("LIMIT ARCHIVO BCO CTES", "99000000", "Importe en millones limite para el banco de Corrientes")
        ' The total covers every entry, including ones later skipped as errors, and it is the
        ' amount shown in the final message.
        Dim importeTotal = lstLibroDiario.Sum(Function(l) l.v_Importe)
        Dim formu As Form = Nothing
        Try
            With saveFileDialog1
                .CheckPathExists = True
                .AddExtension = True
                .ValidateNames = True
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop).ToString
                .Title = "Archivo Banco Corrientes DA"
                .Filter = "Archivos soportados|*.txt;*.txt;"
                .FileName = "EO054 Empresa Ejemplo"
                If (.ShowDialog() = DialogResult.OK) Then
                    'vemos si tenemos que partir en varios archivos
                    Dim partirArch = 1
                    ' A non-numeric limit leaves partirArch at 1. Example: a total of 250,000,000
                    ' with a limit of 99,000,000 gives Ceiling(2.52) = 3 files.
                    If IsNumeric(limit) AndAlso Convert.ToDouble(importeTotal) > limit Then
                        partirArch = Math.Ceiling(Convert.ToDouble(importeTotal) / limit)
                    End If
                    Dim cantReg As Integer = 0

                    'vemos en cuantos partimos la cuota
                    Dim importeDiv As Decimal = parametro.GetValor("IMPORTE CUOTA DIVIDIDO", "100", "Importe de la cuota cuando voy a dividir")
                    Dim mesesCobro As Integer = parametro.GetValor("MESES ULTIMO COBRO", "3", "Cantidad de meses que miro para calcular si debo dividir la cuota")

                    Dim pgBar As New ProgressBar
                    Dim lblAvance As New Label

                    ' The progress form counts one step per entry across all files, so the bar
                    ' reaches its maximum only after the last file.
                    formu = FuncUtiles.FormularioProgreso(pgBar, lblAvance)


                    pgBar.Maximum = lstLibroDiario.Count
                    formu.Show()
                    Dim regTotales As Integer = 0
                    Dim erroresTotales As Integer = 0
                    Dim lstLibroPartidos As New List(Of List(Of libro_diario))
                    If partirArch = 1 Then
                        lstLibroPartidos.Add(lstLibroDiario.ToList)
                    Else
                        For i = 1 To partirArch
                            lstLibroPartidos.Add(New List(Of libro_diario))
                        Next
                        Dim sumatorias As New List(Of Decimal)
                        For i = 1 To partirArch
                            sumatorias.Add(0)
                        Next
                        ' Greedy balancing: entries are taken largest first, and each goes to the
                        ' file with the smallest running sum. Example with two files and amounts
                        ' 50, 40, 30, 20: 50→A, 40→B, 30→B (70), 20→A (70).
                        Dim libroOrdenado = lstLibroDiario.OrderByDescending(Function(l) l.v_Importe).ToList

                        ' Partimos en partes cercanas
                        For Each ld In libroOrdenado
                            ' IndexOf returns the first match, so ties go to the lowest-numbered
                            ' file.
                            Dim minimoENdex As Integer = sumatorias.IndexOf(sumatorias.Min)
                            lstLibroPartidos(minimoENdex).Add(ld)
                            sumatorias(minimoENdex) += ld.v_Importe
                        Next
                    End If
                    Dim contArch As Integer = 1
                    For Each ldp In lstLibroPartidos
                        Dim contRegsTemp As Integer = 0
                        Dim archivoInd As String
                        If partirArch > 1 Then
                            ' With the .txt extension added by the dialog, a file named "EO054
                            ' Empresa Ejemplo.txt" becomes "EO054 Empresa Ejemplo_2.txt" for the
                            ' second part.
                            archivoInd = saveFileDialog1.FileName.Replace(".txt", String.Format("_{0}.txt", contArch))
                        Else
                            archivoInd = saveFileDialog1.FileName
                        End If
                        ' Creates or empties the file so the appends below start from a blank
                        ' file.
                        My.Computer.FileSystem.WriteAllText(archivoInd, "", False, System.Text.Encoding.ASCII)
                        ' The total counts only amounts of lines actually written, and it feeds
                        ' this file's trailer.
                        Dim tot As Decimal = 0
                        Dim regError As Integer = 0
                        Dim contCuotas = 1
                        For Each ld In ldp



                            Dim archBc As New ArchivoBcoCtes
                            Dim strArchivo = ""
                            ' estadoReg stays 0 for a writable line; 1 or 255 diverts the entry to
                            ' the error list further down.
                            Dim estadoReg As Byte = 0 'Siempre el de proceso
                            tipoRegNov = archBc.Tipo_NovedadD

                            strArchivo &= archBc.Tipo_NovedadD
                            ' When the default originating CUIT equals eleven zeros, the entry is
                            ' marked as an error and the CUIT field is not appended; otherwise the
                            ' company CUIT, zero-padded to 11, replaces it.
                            If archBc.CUIT_Emp_Orig = FuncUtiles.CerosAIzq("0", 11, "0", True) Then
                                estadoReg = 1
                                msjError = "Falta definir CUIT Emp. Orig"
                            Else
                                archBc.CUIT_Emp_Orig = FuncUtiles.CerosAIzq(Instancia.Empresa.cuit, 11, "0", True)
                                strArchivo &= archBc.CUIT_Emp_Orig

                            End If

                            strArchivo &= archBc.Sector

                            strArchivo &= archBc.Prestacion

                            ' Due date formatted as ddMMyyyy, for example day 5 of month 3 gives
                            ' "0503" followed by the four-digit year.
                            archBc.FVencimiento = vencimiento.Day.ToString.PadLeft(2, "0") & vencimiento.Month.ToString.PadLeft(2, "0") & vencimiento.Year.ToString.PadLeft(4, "0")
                            strArchivo &= archBc.FVencimiento
                            If ld.Entidad.lstEntidadCuenta.Count > 0 Then
                                If ld.Entidad.lstEntidadCuenta.Count = 1 Then
                                    ' The CBU is right-padded with zeros to 22 characters and
                                    ' split 8 + 14. For example "123" becomes "12300000" and
                                    ' fourteen zeros.
                                    archBc.CBU1 = ld.Entidad.lstEntidadCuenta.First.cbu.Trim.PadRight(22, "0").Substring(0, 8)
                                    archBc.CBU2 = ld.Entidad.lstEntidadCuenta.First.cbu.Trim.PadRight(22, "0").Substring(8, 22 - 8)
                                Else
                                    ' With several accounts, the one whose v_cbuBanco is "094" is
                                    ' preferred, and otherwise the first account is used.
                                    If ld.Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = "094") IsNot Nothing Then
                                        archBc.CBU1 = ld.Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = "094").cbu.Trim.PadRight(22, "0").Substring(0, 8)
                                        archBc.CBU2 = ld.Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = "094").cbu.Trim.PadRight(22, "0").Substring(8, 22 - 8)
                                    Else
                                        archBc.CBU1 = ld.Entidad.lstEntidadCuenta.First.cbu.Trim.PadRight(22, "0").Substring(0, 8)
                                        archBc.CBU2 = ld.Entidad.lstEntidadCuenta.First.cbu.Trim.PadRight(22, "0").Substring(8, 22 - 8)

                                    End If
                                End If

                            Else
                                ' No account at all: CBU1 and CBU2 keep their defaults, and the
                                ' entry ends up in the error list.
                                estadoReg = 255 'Error CBU

                            End If

                            strArchivo &= archBc.CBU1
                            strArchivo &= archBc.FillerCBU
                            strArchivo &= archBc.CBU2
                            'Fin Bloque CBU
                            archBc.Cliente = FuncUtiles.CerosAIzq(ld.Proceso.Factura.id, 22, "0", True)

                            strArchivo &= archBc.Cliente

                            strArchivo &= archBc.Vto_Debito_Orig

                            ' Splits the installment only when cuota > 1, a last-payment date
                            ' exists (1900-01-01 means none), and that date is more than
                            ' mesesCobro months before FirstDay's result.
                            If ld.cuota > 1 AndAlso ld.vUltCobro <> CDate("1900-01-01") AndAlso ld.vUltCobro < Me.FirstDay(Date.MinValue).AddMonths(-mesesCobro) Then
                                Dim totCuotaDiv = ld.v_Importe
                                Dim contDiv = 1
                                ' Each pass writes at most importeDiv. Example: 250 with
                                ' importeDiv 100 gives chunks of 100, 100 and 50; totCuotaDiv goes
                                ' 250→150→50→-50 and the loop stops.
                                Do While totCuotaDiv > 0
                                    ' Each chunk starts from the same shared prefix, so the
                                    ' reference, amount and trailing fields are rebuilt per chunk.
                                    Dim strArchivoImp = strArchivo 'le piso la ultima parte
                                    If totCuotaDiv > importeDiv Then
                                        ' The amount is written in cents, zero-padded to 10
                                        ' digits: 123.45 becomes "0000012345".
                                        archBc.Importe = Math.Round(importeDiv * 100, 0).ToString.ToString.PadLeft(10, "0")
                                        If estadoReg = 0 Then tot += Math.Round(importeDiv, 2)
                                    Else
                                        archBc.Importe = Math.Round(totCuotaDiv * 100, 0).ToString.ToString.PadLeft(10, "0")
                                        If estadoReg = 0 Then tot += Math.Round(totCuotaDiv, 2)

                                    End If

                                    totCuotaDiv -= importeDiv
                                    ' The last two characters of the debit reference are replaced
                                    ' with the chunk number, 01, 02, 03 and so on, so the chunks
                                    ' differ from one another.
                                    strArchivoImp &= archBc.Ref_Debito.Substring(0, archBc.Ref_Debito.Length - 2) & FuncUtiles.CerosAIzq(contDiv, 2, "0", True)


                                    strArchivoImp &= archBc.Importe


                                    ' ByRef: the trailing fields are appended straight into
                                    ' strArchivoImp.
                                    Me.CuerpoCamposDespuesImporte(strArchivoImp, archBc)

                                    If estadoReg = 0 Then
                                        strArchivoImp &= Environment.NewLine
                                        ' Each line is appended to the file as soon as it is
                                        ' built, so a file is only partly written if an exception
                                        ' occurs mid-loop.
                                        My.Computer.FileSystem.WriteAllText(archivoInd, strArchivoImp, True, System.Text.Encoding.ASCII)
                                        contRegsTemp += 1
                                        Application.DoEvents()
                                    Else
                                        ' A split entry is set aside only once, on its
                                        ' first chunk.
                                        If contDiv = 1 Then
                                            lstLibroDiarioErrores.Add(ld)
                                            erroresTotales += 1
                                        End If

                                    End If

                                    contDiv += 1
                                Loop
                            Else

                                ' Unsplit path: the reference is kept whole and the full amount
                                ' goes on one line.
                                strArchivo &= archBc.Ref_Debito

                                archBc.Importe = Math.Round(ld.v_Importe * 100, 0).ToString.ToString.PadLeft(10, "0")
                                strArchivo &= archBc.Importe

                                ' Using the same helper as the split path keeps the column layout
                                ' identical.
                                Me.CuerpoCamposDespuesImporte(strArchivo, archBc)

                                If estadoReg = 0 Then
                                    strArchivo &= Environment.NewLine
                                    My.Computer.FileSystem.WriteAllText(archivoInd, strArchivo, True, System.Text.Encoding.ASCII)
                                    contRegsTemp += 1
                                    tot += Math.Round(ld.v_Importe, 2)

                                    Application.DoEvents()
                                Else
                                    ' Unsplit entries that fail validation are counted once each.
                                    lstLibroDiarioErrores.Add(ld)
                                    erroresTotales += 1

                                End If

                            End If

                            pgBar.Value += 1
                            ' Progress is reported per entry, not per line. For example 50 of 200
                            ' entries shows 25%.
                            lblAvance.Text = "Generando Archivo " & contArch & " de " & partirArch & ": " & Math.Round((pgBar.Value * 100) / pgBar.Maximum, 0) & "%"
                            Application.DoEvents()
                        Next

                        'Nuevo proceso, ya como yo genero las cuotas divididas, ya tengo la cantidad de lineas finales
                        If contRegsTemp > 0 Then

                            ' The trailer is written only when this part got at least one line, so
                            ' a part made entirely of errors leaves an empty file.
                            Dim archBc As New ArchivoBcoCtes
                            Dim strArchivo = ""

                            tipoRegNov = archBc.Tipo_NovedadT
                            strArchivo &= tipoRegNov

                            ' The line count appears twice, at widths 10 and 7, followed by seven
                            ' zeros.
                            strArchivo &= contRegsTemp.ToString.PadLeft(10, "0")

                            strArchivo &= contRegsTemp.ToString.PadLeft(7, "0")

                            strArchivo &= "0".PadLeft(7, "0")

                            ' Generation date in ddMMyyyy, taken from ClsMain.FechaHoy rather than
                            ' the due date.
                            strArchivo &= ClsMain.FechaHoy.Day.ToString.PadLeft(2, "0") & ClsMain.FechaHoy.Month.ToString.PadLeft(2, "0") & ClsMain.FechaHoy.Year.ToString.PadLeft(4, "0")

                            strArchivo &= "".PadRight(70)
                            ' The sum of the written amounts in cents, padded to 10 digits, placed
                            ' between fixed blank fillers of 70 and 137 characters. The trailer
                            ' ends the file without a trailing newline.
                            strArchivo &= Math.Round(tot * 100, 0).ToString.PadLeft(10, "0")

                            strArchivo &= "".PadRight(137)

                            'Escribe linea
                            My.Computer.FileSystem.WriteAllText(archivoInd, strArchivo, True, System.Text.Encoding.ASCII)

                        End If
                        ' The running count of written lines across all files gives the return
                        ' value and the total shown in the message.
                        regTotales += contRegsTemp
                        contArch += 1

                    Next

                    formu.Close()
                    cantErr = erroresTotales
                    If partirArch > 1 Then
                        MessageBox.Show("Se generaron " & partirArch & " archivos" & vbNewLine &
                                        "Total de registros: " & regTotales & vbNewLine & "Importe total: " & String.Format("{0:c}", importeTotal) _
                                        , "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Son " & regTotales & " registros" & vbNewLine & "Importe total: " & String.Format("{0:c}", importeTotal) _
                                        , "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                    Return regTotales
                End If

            End With
        Catch ex As Exception
            ' The progress form may be null if the failure happened before it was created, or
            ' already closed.
            If formu IsNot Nothing AndAlso Not formu.IsDisposed Then formu.Close()
            MessageBox.Show(ex.Message)
        End Try

        Return 0
    End Function


    ''' <summary>
    ''' Appends the fields that follow the amount in a fixed order. The caller's string is extended
    ''' through ByRef, and the ArchivoBcoCtes instance supplies the values.
    ''' </summary>
    Private Sub CuerpoCamposDespuesImporte(ByRef texto As String, arch As ArchivoBcoCtes)

        texto &= arch.Moneda

        texto &= arch.FVenci2

        texto &= arch.Importe2

        texto &= arch.FVenci3

        texto &= arch.Importe3

        texto &= arch.Iden_Pag_Nuv

        texto &= arch.Cod_Rechazo

        texto &= arch.Orden

        texto &= arch.Movim

        texto &= arch.Fillter

    End Sub


#End Region
End Class
