' Defines fixed-width record layouts as string properties with preset defaults, and builds a CABAL
' debit file from the ledger entries in lstLibroDiario. GenerarArchivoCABAL loads the invoice
' behind each entry, fills an ArchivoCABAL record with sized fields and collects accepted records
' in lstArchivoCABAL. Rejected entries go to lstLibroDiarioErrores. The accepted list is then
' bound to the supplied grid, and the grid, not the list, is what CrearArchivoCsv writes out as a
' .txt file.
Imports modEntities
Imports modEntities.ClsMain
Imports modFunciones.FuncUtiles
Imports modFunciones.modEncriptador
Imports MySql.Data.MySqlClient

Partial Public Class ClsConvenios
    Inherits modEntities.ClsMain

    ''' <summary>
    ''' Each property starts as a literal or as a CerosAIzq call whose width argument gives the
    ''' field length; no method in this file reads this class.
    ''' </summary>
    Public Class ArchivoBcoCtes
        Public Property Tipo_NovedadD As String = "D"
        Public Property CUIT_Emp_Orig As String = "20123456786"
        Public Property Sector As String = "001"
        Public Property Prestacion As String = "COMERCIOEJ"
        Public Property FVencimiento As String = CerosAIzq("0", 8, "0", True)
        Public Property CBU1 As String = "094"
        Public Property FillerCBU As String = CerosAIzq("0", 3, "0", True)
        Public Property CBU2 As String = CerosAIzq("0", 14, "0", True)
        Public Property Cliente As String = "".PadRight(22)
        Public Property Vto_Debito_Orig As String = CerosAIzq("0", 8, "0", True)
        Public Property Ref_Debito As String = "COMERCIOEJEMPLO"
        Public Property Importe As String = CerosAIzq("0", 10, "0", True)
        Public Property Moneda As String = "80"
        Public Property FVenci2 As String = CerosAIzq("0", 8, "0", True)
        Public Property Importe2 As String = CerosAIzq("0", 10, "0", True)
        Public Property FVenci3 As String = CerosAIzq("0", 8, "0", True)
        Public Property Importe3 As String = CerosAIzq("0", 10, "0", True)
        Public Property Iden_Pag_Nuv As String = "".PadRight(22)
        Public Property Cod_Rechazo As String = "".PadRight(3)
        Public Property Orden As String = CerosAIzq("0", 10, "0", True)
        Public Property Movim As String = CerosAIzq("0", 10, "0", True)
        Public Property Fillter As String = "".PadRight(54)
        Public Property Tipo_NovedadT As String = "T"

    End Class

    ''' <summary>
    ''' Same pattern as ArchivoBcoCtes: string fields whose CerosAIzq width arguments fix each
    ''' column's size.
    ''' </summary>
    Public Class ArchivoNBCH
        Public Property Convenio As String = "000081"
        Public Property Producto As String = "RC"
        Public Property Tipo_Cta_Des As String = "AC"
        Public Property Suc_Des As String = CerosAIzq("0", 5, "0", True)
        Public Property Cta_Des As String = CerosAIzq("0", 11, "0", True)
        Public Property Forma_Rec As String = "AP"
        Public Property Tipo_Rec As String = "000313"
        Public Property NPoliza As String = CerosAIzq("0", 7, "0", True)
        Public Property Periodo As String = CerosAIzq("0", 6, "0", True)
        Public Property Moneda As String = "001"
        Public Property NDoc As String = CerosAIzq("0", 15, "0", True)
        Public Property Tipo_Mov_D As String = "001"
        Public Property Tipo_Mov_T As String = "999"
        Public Property Importe As String = CerosAIzq("0", 15, "0", True)
    End Class

    ''' <summary>
    ''' Unlike the layouts above, these fields are typed values rather than preformatted strings.
    ''' </summary>
    Public Class ArchTarjCredito
        Public Property Dato_Opcional As Integer
        Public Property Dato_Opcional_2 As Integer
        Public Property ID_User As Integer
        Public Property Nro_Tarjeta As String
        Public Property Importe As Decimal
        Public Property Dni As String
    End Class


    ''' <summary>
    ''' cantErr is only incremented, never reset here, so the caller must start it at zero. msjError
    ''' is overwritten only when a card number is missing.
    ''' </summary>
    Public Sub GenerarArchivoCABAL(ByVal vencimiento As Date, ByRef cantErr As Integer, ByRef msjError As String, grilla As DataGridView)
        ' Per-record status flag: 0 accepts the record, 255 rejects it; it is reset to 0 at the
        ' start of each entry.
        Dim i As Byte
        Dim totalProg As Decimal = 0
        Dim total As Integer = 0
        lstArchivoCABAL = New List(Of ArchivoCABAL)
        Dim frmProgreso As New Form
        Dim Barra_de_Progreso As New ProgressBar
        Dim Barra_lbl As Label = New Label
        Try
            frmProgreso = FormularioProgreso(Barra_de_Progreso, Barra_lbl)
            Barra_de_Progreso.Maximum = lstLibroDiario.Count
            frmProgreso.Show()

            For Each reg In lstLibroDiario
                Dim ArchCABAL = New ArchivoCABAL
                i = 0
                Dim f = New factura
                f.FillFacturaByProceso(reg.proceso_id, getConn)
                ' An entry whose invoice id is not positive is skipped silently. It is neither
                ' counted in cantErr nor added to lstLibroDiarioErrores, though the progress bar
                ' still advances.
                If f.id > 0 Then
                    With ArchCABAL
                        .IdentificacionSocio = CerosAIzq(f.id, 9, "0", True)
                        ' Only the loaded invoice's id is used from f. The card number comes from
                        ' the first payment of reg.Proceso.Factura that has a PagoCtaCte, taken
                        ' from its comprobante and sized to 16 with spaces.
                        If reg.Proceso.Factura.lst_Pago.Select(Function(p) p.PagoCtaCte).Any(Function(c) c IsNot Nothing) Then
                            .NroTarjeta = CerosAIzq(reg.Proceso.Factura.lst_Pago.Where(Function(p) p.PagoCtaCte IsNot Nothing).Select(Function(p) p.PagoCtaCte.comprobante).First, 16, " ", True)
                        Else
                            i = 255
                            msjError = "Falta Nº Tarjeta del Cliente"
                        End If
                        ' With a comma decimal separator, 123.456 rounds to 123,46 and removing
                        ' the comma gives "12346"; that string is then sized to 11 with '0'.
                        Dim importe As String = Math.Round(reg.v_Importe, 2).ToString.Replace(",", "")
                        .ImporteDebito = CerosAIzq(importe, 11, "0", True)
                        .Filler1 = CerosAIzq(.Filler1, 82, " ", True)
                        .ResumenUsuario = CerosAIzq(.ResumenUsuario, 25, " ", True)
                        .FechaPresentacion = Format(FechaHora, "ddMMyy")
                        .Filler2 = CerosAIzq(.Filler2, 27, " ", True)
                        .NroComercio = .NroComercio
                        .CodMoneda = "P"
                        .Filler3 = CerosAIzq(.Filler3, 21, " ", True)
                        .NroCupon = CerosAIzq(.NroCupon, 4, 0, True)
                        .Filler4 = CerosAIzq(.Filler4, 10, " ", True)
                        .CodOperacion = "51"
                        .IdentificacionSocio2 = CerosAIzq(.IdentificacionSocio2, 20, "0", True)
                        ' Reuses the already sized 11-character ImporteDebito, widened to 17.
                        .ImporteDebito2 = CerosAIzq(.ImporteDebito, 17, "0", True)
                        .Libre = CerosAIzq(.Libre, 38, " ", True)
                    End With

                    ' Only records with the flag still 0 reach the file and the totals shown in
                    ' the summary.
                    If i = 0 Then
                        lstArchivoCABAL.Add(ArchCABAL)
                        total += 1
                        totalProg += Math.Round(reg.v_Importe, 2)
                        Application.DoEvents()
                    Else
                        cantErr += 1
                        lstLibroDiarioErrores.Add(reg)
                    End If
                End If

                ' Advances for every entry, skipped or rejected ones included, so the bar ends
                ' exactly at Maximum.
                Barra_de_Progreso.Value += 1
                Barra_lbl.Text = "Generando Archivo: " & Math.Round(Barra_de_Progreso.Value * 100 / Barra_de_Progreso.Maximum, 0) & "%"
                Application.DoEvents()
            Next
            frmProgreso.Close()

            MessageBox.Show("Son " & total & " registros" & vbNewLine & "Importe total: " & String.Format("{0:c}", totalProg), "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Information)

            'GRILLA
            grilla.AutoGenerateColumns = True
            ' Columns are generated from ArchivoCABAL's public properties. The export below reads
            ' the grid, so this binding must happen before CrearArchivoCsv.
            grilla.DataSource = lstArchivoCABAL

            For Each col As DataGridViewColumn In grilla.Columns
                ' Headers are shown with spaces instead of the property names' underscores.
                col.HeaderText = col.HeaderText.Replace("_", " ")
            Next

            'ARCHIVO
            Dim nomArchivo = String.Format("COM_001_{0}_{1}", cfg_Configuracion.Param_NRO_COMERCIO_CONVENIO, vencimiento.ToShortDateString.Replace("/", ""))
            ' The file name joins the configured merchant number with the short-date form of
            ' vencimiento after its slashes are removed.
            CrearArchivoCsv(grilla, "", True, "", nomArchivo, False, ".txt")

        Catch ex As Exception
            ' Errors close the progress form if it is still open and are only shown in a message
            ' box, not rethrown. The caller therefore receives cantErr and msjError as they stood
            ' when the failure happened.
            If Not frmProgreso.IsDisposed Then frmProgreso.Close()
            MessageBox.Show(ex.Message)
        End Try
    End Sub


End Class
