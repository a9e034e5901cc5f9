' Imports fixed-width text files of amounts to discount into ArchivoEcom rows, links each row to a
' client by document number, and posts the amounts as one accounting entry. ImportarArchivo or
' ImportarArchivoBcoCtes fills lstArchivoEcom, and both append to it. ProcesarDisco must run
' afterwards, because it reads that list and the Asociado values set during import. ProcesarDisco
' rebuilds lstLibroDiario on every call, spreads each row's amount over the client's open balances
' and ends with one balancing debit line.
Imports modEntities
Imports MySql.Data.MySqlClient
Imports modFunciones
Class ClsProcesoEcom : Inherits ClsMain
    Property lstLibroDiario As List(Of libro_diario)
    ''' <summary>
    ''' Backing field for a list created on first read, so callers can Add to it without checking
    ''' for Nothing.
    ''' </summary>
    Private _lstArchivoEcom As List(Of ArchivoEcom)
    Property lstArchivoEcom As List(Of ArchivoEcom)
        Get
            If _lstArchivoEcom Is Nothing Then _lstArchivoEcom = New List(Of ArchivoEcom)
            Return _lstArchivoEcom
        End Get
        Set(value As List(Of ArchivoEcom))
            _lstArchivoEcom = value
        End Set
    End Property
    ''' <summary>
    ''' Reads the chosen file line by line at fixed column offsets, so a non-empty line needs at
    ''' least 79 characters or Substring throws. The progress bar is scaled to the file's character
    ''' count and moves forward by each line's length.
    ''' </summary>
    Sub ImportarArchivo(Progress As ProgressBar, Lba As Label)
        Dim ofDialog As New OpenFileDialog() With {
     .Title = "Archivo de Convenio",
     .Filter = "Archivos soportados|*.txt;*.txt;",
     .FileName = ""}

        Dim lines As String()
        If ofDialog.ShowDialog() = vbOK Then
            Using reader As New IO.StreamReader(ofDialog.FileName, System.Text.Encoding.Default)
            Dim str As String = ""
            Dim contents As String = My.Computer.FileSystem.ReadAllText(ofDialog.FileName)
            Progress.Minimum = 0
            Progress.Maximum = contents.Length


            ' str starts as "", so the loop is entered and the length check skips the first pass;
            ' ReadLine returns Nothing at end of file, which ends the loop.
            While Not str Is Nothing


                Dim ecom As New ArchivoEcom
                If str.Length > 0 Then
                    With ecom
                        .jurisdiccion = CInt(str.Substring(0, 2))
                        .clave_pres = str.Substring(2, 13)
                        .nombre = str.Substring(15, 23)
                        .tipo_doc = CInt(str.Substring(38, 1))
                        .documento = CUInt(str.Substring(39, 8))
                        ' Amounts carry two implied decimals, so "00012345" becomes 12345 and then
                        ' 123.45.
                        .cuota_soc = CDec(str.Substring(47, 8))
                        .cuota_soc /= 100
                        .signo = CInt(str.Substring(55, 1))
                        .importe_servicio = CDec(str.Substring(56, 8))
                        .importe_servicio /= 100
                        .asociacion = CInt(str.Substring(64, 3))
                        .relleno = str.Substring(67, 11)
                        .situ_revis = str.Substring(78, 1)
                    End With
                    lstArchivoEcom.Add(ecom)
                    Progress.Value += str.Length
                    Lba.Text = Math.Round(((Progress.Value * 100) / Progress.Maximum), 2) & "%"
                    ' Lets the form repaint the progress bar and label during a long import.
                    Application.DoEvents()
                End If
                str = reader.ReadLine()
            End While
            End Using

            Dim customer = New List(Of cliente)
            ' Distinct document numbers let a single call fetch every matching client.
            Dim lstClientesDocu = lstArchivoEcom.Select(Function(ae) ae.documento).Distinct().ToList
            customer = cliente.FillListByClienteDnis(lstClientesDocu, getConn)

            For Each fila In lstArchivoEcom
                ' Find returns Nothing for a row with no matching client, and the Asociado getter
                ' then returns a new empty cliente for that row.
                fila.Asociado = customer.Find(Function(c) CType(c, entidad).nro_documento = fila.documento)
            Next

            Progress.Value = Progress.Maximum
            Lba.Text = 100 & "%"

        End If

    End Sub

    ''' <summary>
    ''' Same flow as ImportarArchivo but with a different layout. Document, name, jurisdiction and
    ''' amount come from columns 82, 234, 298 and 346, so each non-empty line needs at least 361
    ''' characters. Fields this layout lacks get fixed defaults, with signo set to 1.
    ''' </summary>
    Sub ImportarArchivoBcoCtes(Progress As ProgressBar, Lba As Label)
        Dim ofDialog As New OpenFileDialog() With {
     .Title = "Archivo de Convenio",
     .Filter = "Archivos soportados|*.txt;*.txt;",
     .FileName = ""}

        Dim lines As String()
        If ofDialog.ShowDialog() = vbOK Then
            Using reader As New IO.StreamReader(ofDialog.FileName, System.Text.Encoding.Default)
            Dim str As String = ""
            Dim contents As String = My.Computer.FileSystem.ReadAllText(ofDialog.FileName)
            Progress.Minimum = 0
            Progress.Maximum = contents.Length


            While Not str Is Nothing


                Dim ecom As New ArchivoEcom
                If str.Length > 0 Then
                    With ecom
                        .jurisdiccion = CInt(str.Substring(298, 2))
                        .clave_pres = ""
                        .nombre = str.Substring(234, 30)
                        .tipo_doc = 0
                        ' Eleven digits are read here, which is why documento is a ULong and not
                        ' the UInteger the other layout would fit in.
                        .documento = CULng(str.Substring(82, 11))
                        .cuota_soc = 0
                        .signo = 1
                        .importe_servicio = CDec(str.Substring(346, 15))
                        .importe_servicio /= 100
                        .asociacion = 0
                        .relleno = ""
                        .situ_revis = ""
                    End With
                    lstArchivoEcom.Add(ecom)
                    Progress.Value += str.Length
                    Lba.Text = Math.Round(((Progress.Value * 100) / Progress.Maximum), 2) & "%"
                    Application.DoEvents()
                End If
                str = reader.ReadLine()
            End While
            End Using

            Dim customer = New List(Of cliente)
            Dim lstClientesDocu = lstArchivoEcom.Select(Function(ae) ae.documento).Distinct().ToList
            customer = cliente.FillListByClienteDnis(lstClientesDocu, getConn)

            For Each fila In lstArchivoEcom
                fila.Asociado = customer.Find(Function(c) CType(c, entidad).nro_documento = fila.documento)
            Next

            Progress.Value = Progress.Maximum
            Lba.Text = 100 & "%"

        End If
    End Sub

    ''' <summary>
    ''' Inside the current transaction, inserts a process record first so its id can tag every
    ''' journal line, then posts all lines together at the end.
    ''' </summary>
    Sub ProcesarDisco(Vencimiento As Date)
        Dim fpcbte = parametro.GetValor("ORDEN_PRIORIDAD_COBRO", "11410004,11410002,11410005,11410003,11410001", "Se espesifica el orden al momento del cobro de la cuenta corriente")
        Dim madre_cta_ctes = CInt(parametro.GetValor("MADRE_CTAS_CTES", "11410000", "Cuenta madre de las cuentas corrientes"))
        Dim prnts = ""

        ' Builds a comma list of the ids of the accounts whose parent is the configured parent
        ' account, such as "4,7,9,". The following line removes the trailing comma.
        For Each cta In ClsEnumerados.Instancia.Cuentas.Where(Function(cu) cu.madre_id = madre_cta_ctes).ToList
            prnts &= cta.id & ","
        Next
        prnts = prnts.Remove(prnts.Length - 1)

        Dim prc = New proceso("DESCUENTO ECOM", "", Nothing, "")
        prc.Insert(getConn, gettrn)
        lstLibroDiario = New List(Of libro_diario)
        For Each fila In lstArchivoEcom
            Dim monto_a_desc = fila.importe_servicio + fila.cuota_soc
            Dim ch As New List(Of libro_diario)
            ' The priority list and ",l.vencimiento" are passed with the query, and the loop below
            ' uses the balances in the order they are returned.
            ch = libro_diario.FillSaldosClienteAlFechaCuentas(fila.Asociado, Vencimiento, prnts, fpcbte & ",l.vencimiento")
            If ch.Count > 0 Then
                For Each z In ch
                    ' Each balance is credited with at most what is still left to discount. For a
                    ' total of 150 against balances of 100 and 80, the lines credit 100 and then
                    ' 50. Once the remainder reaches zero, any later balances get no line.
                    If monto_a_desc > 0 Then
                        Dim ld As New libro_diario
                        With ld
                            .proceso_id = prc.id
                            .cuenta_id = z.cuenta_id
                            .debe = 0
                            If monto_a_desc >= z.saldo Then
                                .haber = z.saldo
                                monto_a_desc -= z.saldo
                            Else
                                .haber = monto_a_desc
                                monto_a_desc -= monto_a_desc
                            End If
                            .entidad_id = z.entidad_id
                            .vencimiento = z.vencimiento
                            .comprobante = z.comprobante
                            .cuota = z.cuota
                            .cuotas = z.cuotas
                            .moneda_id = z.moneda_id
                            .sucursal_id = z.sucursal_id
                            .conciliado = z.conciliado
                        End With
                        lstLibroDiario.Add(ld)
                    End If

                Next
            Else

            End If
        Next

        Dim cta_descuento = CInt(parametro.GetValor("CUENTA_DESCUENTO_ECOM", "11430201", "Cuenta contable para el proceso descuentos de haberes"))
        ' Adds up only the credit lines built so far, so the debit to the discount account makes
        ' the entry balance.
        Dim imptd = lstLibroDiario.Sum(Function(l) l.haber)

        Dim ld1 As New libro_diario
        With ld1
            .proceso_id = prc.id
            .cuenta_id = cta_descuento
            .debe = imptd
            .haber = 0
            ' The balancing line is charged to the session branch's entity, dated at the given
            ' Vencimiento, and uses the first currency in the list.
            .entidad_id = ClsVariablesSesion.Instancia.Sucursal.entidad_id
            .vencimiento = Vencimiento
            .moneda_id = ClsEnumerados.Instancia.lst_Moneda.First.id
            .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            .conciliado = True
        End With
        lstLibroDiario.Add(ld1)

        libro_diario.AsientoContable(lstLibroDiario, getConn, gettrn)
    End Sub
End Class
''' <summary>
''' One row of an imported file, with fields that cover both layouts; its amounts are already
''' divided by 100.
''' </summary>
Class ArchivoEcom
    Property jurisdiccion As Integer = 0
    Property clave_pres As String = ""
    Property nombre As String = ""
    Property tipo_doc As Integer = 0
    Property documento As ULong = 0
    Property cuota_soc As Decimal = 0.00
    Property signo As Integer = 0
    Property importe_servicio As Decimal = 0.00
    Property asociacion As Integer = 0
    Property relleno As String = ""
    Property situ_revis As String = ""
    Private _Asociado As cliente
    ''' <summary>
    ''' The getter never returns Nothing, because it replaces a missing client with a new empty
    ''' cliente, and vAsociado depends on that.
    ''' </summary>
    Property Asociado As cliente
        Get
            If _Asociado Is Nothing Then _Asociado = New cliente
            Return _Asociado
        End Get
        Set(value As cliente)
            _Asociado = value
        End Set
    End Property
    ReadOnly Property vAsociado As String
        Get
            Return Asociado.AyN
        End Get
    End Property

End Class
