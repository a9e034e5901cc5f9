' Reads bank and card settlement answer files from a folder the user picks, turns them into
' ArchivoRespBco records held in lstArchivoRespBco, then posts those records to the ledger.
' ImportarArchivo chooses a reader by extension, by file name and, for plain text, by marker
' characters at the start of lines. It passes each line or sheet to an ImportarArchivo* parser,
' which finds the client and invoice and sets Confirmado to "SI" or "NO". ProcesarRptaBco then
' runs on the same instance: it groups records by convenio account and settlement date into one
' proceso each and posts payments, reversals and a balancing entry. CargarTablaMigracion fills the
' same list from a database query instead of files.
Imports modEntities
Imports modFunciones
Imports System.IO
''' <summary>
''' The three lists below are the only state shared between the import methods and ProcesarRptaBco,
''' so importing and posting must run on the same instance, in that order.
''' </summary>
Friend Class ClsRendiciones
    Inherits ClsMain
#Region "propiedades"
    ''' <summary>
    ''' Backing field for lstArchivoRespBco. The getter creates an empty list whenever the field is
    ''' Nothing, so reading the property never returns Nothing. Assigning Nothing, as
    ''' ImportarArchivo and CargarTablaMigracion do, clears the results.
    ''' </summary>
    Private _lstArchivoRepBco As List(Of ArchivoRespBco)
    Public Property lstArchivoRespBco As List(Of ArchivoRespBco)
        Get
            If _lstArchivoRepBco Is Nothing Then
                _lstArchivoRepBco = New List(Of ArchivoRespBco)
            End If
            Return _lstArchivoRepBco
        End Get
        Set(value As List(Of ArchivoRespBco))
            _lstArchivoRepBco = value
        End Set
    End Property

    ''' <summary>
    ''' Entries of the proceso that ProcesarRptaBco is posting. That method assigns Nothing before
    ''' each group, so the lazy getter supplies a new empty list and no entries carry over from one
    ''' proceso to the next.
    ''' </summary>
    Private _lstLibroDiario As List(Of libro_diario)
    Public Property lstLibroDiario As List(Of libro_diario)
        Get
            If _lstLibroDiario Is Nothing Then
                _lstLibroDiario = New List(Of libro_diario)
            End If
            Return _lstLibroDiario
        End Get
        Set(value As List(Of libro_diario))
            _lstLibroDiario = value
        End Set
    End Property

    ''' <summary>
    ''' Credit balances collected by CargarListaSaldoFavor during posting. Nothing in this class
    ''' resets it, so it keeps growing across ProcesarRptaBco calls until a caller assigns a new
    ''' list or Nothing.
    ''' </summary>
    Private _lstSaldoAFavor As List(Of ArchivoRespBco)
    Public Property lstSaldoAFavor As List(Of ArchivoRespBco)
        Get
            If _lstSaldoAFavor Is Nothing Then
                _lstSaldoAFavor = New List(Of ArchivoRespBco)
            End If
            Return _lstSaldoAFavor
        End Get
        Set(value As List(Of ArchivoRespBco))
            _lstSaldoAFavor = value
        End Set
    End Property

    ''' <summary>
    ''' Both properties are declared without a type, so they hold Object. ImportarArchivo stores the
    ''' chosen folder's top-level file list in ArchivosAProcesar and the folder path in
    ''' DirectorioProcesar.
    ''' </summary>
    Public Property ArchivosAProcesar
    Public Property DirectorioProcesar

#End Region

#Region "metodos"

    ''' <summary>
    ''' Procesado only affects the .txt and .rendi branch. With False, files whose path contains
    ''' "procesado" are skipped there; with True, only those files are read. The other branches read
    ''' every matching file, whatever its path.
    ''' </summary>
    Public Sub ImportarArchivo(Optional Procesado As Boolean = False)
        Dim dlgDir As New FolderBrowserDialog()
        ' Every import starts from an empty list. Records from an earlier import are dropped
        ' before the dialog is shown, so they are lost even when the user cancels.
        lstArchivoRespBco = Nothing
        With dlgDir
            .Description = "Rendcion"
            .RootFolder = Environment.SpecialFolder.Desktop
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim frm As Form
                Dim pb As ProgressBar
                Dim lb As Label
                ' These placeholder objects let the outer Catch call frm.Close() even when an
                ' error happens before any progress form exists. Each text branch later replaces
                ' frm with the form that FuncUtiles.FormularioProgreso returns.
                frm = New Form
                pb = New ProgressBar
                lb = New Label
                Try
                    DirectorioProcesar = .SelectedPath
                    ' Only files directly inside the folder are listed; subfolders are ignored.
                    ' Files are handled one at a time, in the order GetFiles returns them.
                    ArchivosAProcesar = My.Computer.FileSystem.GetFiles(.SelectedPath, FileIO.SearchOption.SearchTopLevelOnly)
                    For Each archivo As String In ArchivosAProcesar
                        Dim ext As String
                        ext = System.IO.Path.GetExtension(archivo)
                        Dim strNombreArchivo As String
                        strNombreArchivo = System.IO.Path.GetFileName(archivo)

                        ' Branch order matters. This first test takes every .txt file, whatever
                        ' its name, and every .rendi file except those whose name starts DCURU,
                        ' which fall through to the later DCURU branch. A .rendi file whose name
                        ' is shorter than five characters makes Substring throw, and the outer
                        ' Catch then ends the whole import.
                        If ext.ToLower.Contains(".txt") OrElse (ext.ToLower.Contains(".rendi") AndAlso Not strNombreArchivo.Substring(0, 5).ToUpper = "DCURU") Then
                            Dim strCuit As String
                            Dim strNbchId, strBcoCte, strBcoCteRechazo, chaco_srl_id As String
                            ' The company CUIT, padded to 11 characters by FuncUtiles.CerosAIzq,
                            ' keys the per-company parameters. The default markers are "D" or "R"
                            ' followed by those 11 characters, 12 characters in all, the same
                            ' width as the line prefix str_cuit they are compared with.
                            strCuit = FuncUtiles.CerosAIzq(ClsVariablesSesion.Instancia.Empresa.cuit, 11, "0", True)
                            strBcoCte = parametro.GetValor("BcoCtes_ID_" & strCuit, "D" & strCuit, "PARA PODER IDENTIFICAR SI ES UN ARCHIVO BANCO DE CORRIENTES")
                            strBcoCteRechazo = parametro.GetValor("BcoCtes_Rechazo_ID_" & strCuit, "R" & strCuit, "PARA PODER IDENTIFICAR SI ES UN ARCHIVO CON UN RECHAZO BANCO DE CORRIENTES")
                            strNbchId = parametro.GetValor("NBCH_ID", "000000000081", "PARA PODER IDENTIFICAR SI ES UN ARCHIVO NUEVO BANCO DEL CHACO")
                            chaco_srl_id = parametro.GetValor("CHSRL", "000000001125", "PARA PODER IDENTIFICAR SI ES UN DEL CONVENIO BANCO DEL CHACO SRL")
                            ' Leading zeros are removed here and also from the six-character line
                            ' prefix, so both sides compare without padding. With the defaults,
                            ' "000000000081" becomes "81", and a line starting "000081" also
                            ' yields "81".
                            strNbchId = strNbchId.TrimStart("0")
                            chaco_srl_id = chaco_srl_id.TrimStart("0")


                            ' The "procesado" test looks at the full path, so a folder whose name
                            ' contains that word makes every file in it count as processed. The
                            ' file is read when Procesado is False and the path lacks the word, or
                            ' when Procesado is True and the path has it.
                            If (Not Procesado And Not archivo.ToLower.Contains("procesado")) Or (Procesado And archivo.ToLower.Contains("procesado")) Then
                                Dim objReader As StreamReader
                                Dim line As String
                                Dim TextoArchivosSap As String
                                ' The reader supplies the lines, while ReadAllText reads the whole
                                ' file a second time only to size the progress bar in characters.
                                ' pb.Value grows by each line's length without its line break, so
                                ' the percentage shown ends a little under 100.
                                objReader = New StreamReader(archivo, System.Text.Encoding.Default)
                                Try
                                line = ""
                                TextoArchivosSap = My.Computer.FileSystem.ReadAllText(archivo)
                                frm = FuncUtiles.FormularioProgreso(pb, lb)
                                pb.Maximum = TextoArchivosSap.Length
                                frm.Show()

                                ' These flags hold the format state for this file. While all four
                                ' are False, each line is tested for markers. The first header
                                ' marker found sets exactly one flag, and from then on each line
                                ' is dispatched only by its first character. Lines for
                                ' ImportarArchivoNbch and ImportarArchivoBcoCtes never set a flag,
                                ' so those formats are recognised line by line.
                                Dim inicio_archivo, eof_archivo As Boolean
                                Dim linea_bcba_nac_directo, linea_bco_nacion_inteligente As Boolean
                                inicio_archivo = False
                                linea_bcba_nac_directo = False
                                linea_bco_nacion_inteligente = False
                                eof_archivo = False

                                ' line starts as an empty string so that the loop is entered. The
                                ' length test skips that first pass and any line of one character
                                ' or less. The loop ends when ReadLine returns Nothing at end of
                                ' file.
                                While (line IsNot Nothing)
                                    If line.Length > 1 Then
                                        If Not (inicio_archivo Or linea_bcba_nac_directo Or linea_bco_nacion_inteligente Or eof_archivo) Then
                                            Dim str_cuit, str_codigo_patagonia As String

                                            ' A line of 2 to 11 characters makes Substring(0, 12)
                                            ' throw before any test runs. The Finally closes the
                                            ' reader, and the exception reaches the outer Catch,
                                            ' which ends the whole import.
                                            str_cuit = line.Substring(0, 12)
                                            str_cuit = str_cuit.Trim()
                                            str_codigo_patagonia = line.Substring(0, 6).TrimStart("0").Trim

                                            ' The NBCH_ID value is tested before the CHSRL value.
                                            ' Lines matching either go to ImportarArchivoNbch, and
                                            ' the Boolean only chooses which convenio account
                                            ' parameter it reads.
                                            If str_codigo_patagonia = strNbchId Then
                                                ImportarArchivoNbch(line, True, archivo)
                                            ElseIf str_codigo_patagonia = chaco_srl_id Then
                                                ImportarArchivoNbch(line, False, archivo)
                                            ElseIf str_cuit = strBcoCte Or str_cuit = strBcoCteRechazo Then
                                                ImportarArchivoBcoCtes(line, archivo)
                                            ElseIf line.Substring(0, 1) = "1" AndAlso line.Substring(2, 11) = "00000000011" Then
                                                inicio_archivo = True
                                            ElseIf line.Substring(0, 1) = "1" AndAlso (line.Substring(1, 4) = "1630" And line.Substring(18, 1) = "D") Then
                                                linea_bcba_nac_directo = True
                                            ElseIf line.Substring(0, 1) = "C" AndAlso line.Substring(1, 9) = "114018199" Then
                                                linea_bco_nacion_inteligente = True
                                            ElseIf line.Substring(0, 4) = "5200" Then 'entre rios
                                                eof_archivo = True
                                            End If
                                        Else
                                            ' Each flag accepts only lines that start with its
                                            ' record character; headers, trailers and other lines
                                            ' are skipped. The pairing is: inicio_archivo with
                                            ' ImportarArchivoBcoNacionDirecto,
                                            ' linea_bcba_nac_directo with
                                            ' ImportarArchivoBcoNacionInteligente,
                                            ' linea_bco_nacion_inteligente with
                                            ' ImportarArchivoNaranja, and eof_archivo with
                                            ' ImportarArchivoBancoEntreRios.
                                            If inicio_archivo And line.Substring(0, 1) = "6" Then
                                                ImportarArchivoBcoNacionDirecto(line, archivo)
                                            ElseIf linea_bcba_nac_directo And line.Substring(0, 1) = "2" Then
                                                ImportarArchivoBcoNacionInteligente(line, archivo)
                                            ElseIf linea_bco_nacion_inteligente And line.Substring(0, 1) = "D" Then
                                                ImportarArchivoNaranja(line, archivo)
                                            ElseIf eof_archivo AndAlso line.Substring(0, 1) = "6" Then
                                                ImportarArchivoBancoEntreRios(line, archivo)
                                            End If
                                        End If
                                    End If

                                    pb.Value += line.Length
                                    lb.Text = "Cargando Archivo:" & Math.Round(((pb.Value * 100) / pb.Maximum), 2) & "%"
                                    ' DoEvents lets the progress form repaint during the read. It
                                    ' also processes any other pending UI events while the import
                                    ' is still running.
                                    Application.DoEvents()
                                    line = objReader.ReadLine()
                                End While
                                Finally
                                    ' Closing the reader in Finally releases the file even when a
                                    ' parser throws; the exception still goes on to the outer
                                    ' Catch.
                                    objReader.Close()
                                End Try
                                ' The dialog's path was already copied into DirectorioProcesar and
                                ' ArchivosAProcesar, so disposing the dialog here, once per file
                                ' read, does not affect the files still to come.
                                dlgDir.Dispose()
                                frm.Close()
                            End If
                        ElseIf ext.ToLower.Contains(".xls") Then
                            ' Spreadsheets are told apart by name. A name ending exactly in
                            ' "02833.xls" is read from sheet "pagpa" by ImportarArchivoExcelMACRO.
                            ' A name containing "compania" or "financiera" is read from "Hoja1" by
                            ' ImportarArchivoCompaniaFinanciera. Any other name is read from
                            ' CargarExcel's default sheet by ImportarArchivoTarjeta. The extension
                            ' test also accepts .xlsx, but the suffix test does not.
                            Dim ExcelMAcro, Financiera As Boolean
                            ExcelMAcro = False
                            Financiera = False
                            If Right(strNombreArchivo, 9) = "02833.xls" Then 'exceso MACRO
                                ExcelMAcro = True
                            End If

                            Dim dt As New DataTable
                            Dim ds As New DataSet
                            If ExcelMAcro Then
                                ds = CargarExcel(archivo, "pagpa")
                            ElseIf strNombreArchivo.Contains("compania") Or strNombreArchivo.Contains("financiera") Then
                                Financiera = True
                                ds = CargarExcel(archivo, "Hoja1")
                            Else
                                ds = CargarExcel(archivo)
                            End If

                            Try
                                ' When the workbook or sheet could not be read, CargarExcel has
                                ' already shown its own message and returned Nothing, so the file
                                ' is skipped silently here. A parser exception is shown here and
                                ' the loop moves on to the next file, unlike in the text branches.
                                If ds IsNot Nothing Then
                                    dt = ds.Tables(0)

                                    If ExcelMAcro Then
                                        ImportarArchivoExcelMACRO(dt, archivo)
                                    ElseIf Financiera Then
                                        ImportarArchivoCompaniaFinanciera(dt, archivo)
                                    Else
                                        ImportarArchivoTarjeta(dt, archivo)
                                    End If
                                End If
                            Catch ex As Exception
                                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try

                        ElseIf (ext.Contains(".lis") OrElse ext.Contains(".txt")) AndAlso (strNombreArchivo.Substring(0, 5).ToLower = "pagpa" OrElse strNombreArchivo.Substring(0, 3).ToLower = "rev") Then
                            Dim arrArchivoMacro As String() = File.ReadAllLines(archivo)
                            Try
                                If strNombreArchivo.Substring(0, 5).ToLower = "pagpa" Then
                                    ImportarArchivoExcelMACRO(Nothing, archivo, arrArchivoMacro)
                                ElseIf strNombreArchivo.Substring(0, 3).ToLower = "rev" Then
                                    ImportarArchivoReversionMacro(archivo, arrArchivoMacro)
                                Else
                                    MessageBox.Show(String.Format("El archivo {0} no se corresponde con un archivo de cobranza (pagna) o de reversion (rev)", strNombreArchivo), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End If

                            Catch ex As Exception
                                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try

                        ElseIf (ext.Contains(".246") Or ext.Contains(".023")) AndAlso strNombreArchivo.Substring(0, 3).ToUpper = "ORI" Then 'patagonia
                            Dim objReader As StreamReader
                            Dim line As String
                            Dim TextoArchivosSap As String
                            objReader = New StreamReader(archivo, System.Text.Encoding.Default)
                            line = ""
                            TextoArchivosSap = My.Computer.FileSystem.ReadAllText(archivo)
                            frm = FuncUtiles.FormularioProgreso(pb, lb)
                            pb.Maximum = TextoArchivosSap.Length
                            frm.Show()

                            While (line IsNot Nothing)
                                If line.Length > 1 Then
                                    Dim CodigoLinea As String
                                    CodigoLinea = line.Substring(0, 1)

                                    If CodigoLinea = "D" Then 'insc. DEBITOS PAGO FACTURAS FIJO
                                        ImportarArchivoPatagonia(line, archivo)
                                    End If

                                End If

                                pb.Value += line.Length
                                lb.Text = "Cargando Archivo: " & Math.Round(((pb.Value * 100) / pb.Maximum), 2) & "%"
                                Application.DoEvents()
                                line = objReader.ReadLine()
                            End While
                            dlgDir.Dispose()
                            frm.Close()
                        ElseIf ext.Contains(".deb") Then 'rio
                            Dim objReader As StreamReader
                            Dim line As String
                            Dim TextoArchivosSap As String
                            objReader = New StreamReader(archivo, System.Text.Encoding.Default)
                            line = ""
                            TextoArchivosSap = My.Computer.FileSystem.ReadAllText(archivo)
                            frm = FuncUtiles.FormularioProgreso(pb, lb)
                            pb.Maximum = TextoArchivosSap.Length
                            frm.Show()
                            While (line IsNot Nothing)
                                If line.Length > 1 Then
                                    Dim CodigoLinea As String
                                    CodigoLinea = line.Substring(0, 2)
                                    If CodigoLinea = "21" Then
                                        ImportarArchivoBcoRioDebitoDirecto(line, archivo)
                                    End If

                                End If

                                pb.Value += line.Length
                                lb.Text = "Cargando Archivo:" & Math.Round(((pb.Value * 100) / pb.Maximum), 2) & "%"
                                Application.DoEvents()
                                line = objReader.ReadLine()
                            End While
                            dlgDir.Dispose()
                            frm.Close()
                        ElseIf ext.ToLower.Contains(".rendi") AndAlso strNombreArchivo.Substring(0, 5).ToUpper = "DCURU" Then
                            Dim objReader As StreamReader
                            Dim line As String
                            Dim TextoArchivosSap As String
                            objReader = New StreamReader(archivo, System.Text.Encoding.Default)
                            line = ""
                            TextoArchivosSap = My.Computer.FileSystem.ReadAllText(archivo)
                            frm = FuncUtiles.FormularioProgreso(pb, lb)
                            pb.Maximum = TextoArchivosSap.Length
                            frm.Show()

                            While (line IsNot Nothing)
                                If line.Length > 1 Then
                                    Dim CodigoLinea As String
                                    CodigoLinea = line.Substring(0, 1)
                                    If CodigoLinea = "D" Then
                                        ImportarArchivoSuperville(line, archivo)
                                    End If

                                End If

                                pb.Value += line.Length
                                lb.Text = "Cargando Archivo:" & Math.Round(((pb.Value * 100) / pb.Maximum), 2) & "%"
                                Application.DoEvents()
                                line = objReader.ReadLine()
                            End While
                            dlgDir.Dispose()
                            frm.Close()
                        End If

                    Next archivo
                Catch ex As Exception
                    frm.Close()
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reads one worksheet through the ACE OLEDB provider into a DataSet; the spreadsheet parsers
    ''' use its first table. HDR=YES makes the first row supply the column names, which is why the
    ''' parsers can read columns such as "ID User" or "abonado" by name. If opening or reading
    ''' fails, the error is shown in a message box and Nothing is returned, so callers must test for
    ''' Nothing.
    ''' </summary>
    Public Shared Function CargarExcel(archivo As String, Optional Sheet As String = "Sheet1") As DataSet
        Dim oledbConn As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection
        With oledbConn
            .ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & archivo & ";Extended Properties=""Excel 8.0;HDR=YES"";"
            Try
                .Open()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Return Nothing
            End Try
        End With

        Dim Cadena As String = Sheet
        Dim oledbcmd As New OleDb.OleDbCommand()
        With oledbcmd
            .Connection = oledbConn
            .CommandType = CommandType.Text
            ' A worksheet is addressed by its name plus "$" in brackets; for example, Sheet
            ' "Hoja1" gives SELECT * FROM [Hoja1$]. A sheet name that does not exist makes Fill
            ' throw, which leads to the Nothing return below.
            .CommandText = "SELECT * FROM [" & Cadena & "$]"
        End With
        Dim oleAdpt As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter(oledbcmd)
        Dim ds As New DataSet

        Try
            oleAdpt.Fill(ds)
            Return ds
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        Finally
            ' The connection is closed in Finally on both the success and failure paths. This
            ' point is only reached after a successful Open, because a failed Open returns
            ' earlier.
            oledbConn.Close()
        End Try

    End Function
    ''' <summary>
    ''' Parses a wide fixed-width answer line. The three-character code at 128 must be "638" or
    ''' "822". The client document is at 82, the amount at 346, the CBU at 428, the date as DDMMYYYY
    ''' at 275, and the confirmation code at 526, where "001" means confirmed. Returns True only
    ''' when a record was added; an unknown client is logged to a desktop file and gives False.
    ''' </summary>
    Private Function ImportarArchivoNbch_odl(linea As String, nbch As Boolean, archivoNombre As String) As Boolean
        Dim ArchivoRespBco As New ArchivoRespBco
        Dim codigo_rendicion As String
        codigo_rendicion = linea.Substring(128, 3)
        If codigo_rendicion = "638" Or codigo_rendicion = "822" Then
            Dim dni_cuil As Long
            Dim dni_cuil_otros_digitos As Integer
            With ArchivoRespBco
                .NombreArchivo = archivoNombre
                ' The 15 characters are converted to Long, so leading zeros disappear and text
                ' that is not a number throws. An 11-digit CUIL keeps its middle 8 digits as the
                ' document: for example, "000020123456783" gives 20123456783 and then 12345678. A
                ' shorter number is used whole, and a longer one leaves the document at 0.
                dni_cuil = linea.Substring(82, 15)

                If dni_cuil.ToString.Length = 11 Then
                    dni_cuil_otros_digitos = dni_cuil.ToString.Substring(2, 8)
                ElseIf dni_cuil.ToString.Length < 11 Then
                    dni_cuil_otros_digitos = dni_cuil
                End If

                Dim lstEntidades As List(Of entidad)
                ' The document is looked up with entidad.FillListByFilter. When a client is found,
                ' the same query runs a second time below, and its first result becomes the
                ' record's client.
                lstEntidades = entidad.FillListByFilter(ClsVariablesSesion.Instancia.getConn, "", "", dni_cuil_otros_digitos, "", "TODOS", False, "")
                If lstEntidades.Count > 0 Then
                    .CuentaCredito = parametro.GetValor("CTA_CREDITO_NBCH", "11210001", "CUENTA CREDITO BANCO NUEVO BANCO DEL CHACO PARA LA RENDICION")
                    If nbch Then
                        .CuentaConvenio = parametro.GetValor("CTA_CONVENIO_NBCH", "11410003", "CUENTA CONVENIO BANCO NUEVO BANCO DEL CHACO PARA LA RENDICION")
                    Else
                        .CuentaConvenio = parametro.GetValor("CTA_CONVENIO_SRLCHACO", "11410014", "CUENTA CONVENIO SRL CHACOPARA LA RENDICION")
                    End If
                    .Entidad = entidad.FillListByFilter(ClsVariablesSesion.Instancia.getConn, "", "", dni_cuil_otros_digitos, "", "TODOS", False, "").First
                    ' The amount carries two implied decimals: for example, the text
                    ' "000000000012345" becomes 12345 and then 123.45.
                    .Importe = linea.Substring(346, 15)
                    .Importe = .Importe / 100
                    .Cbu = linea.Substring(428, 23)
                    .CodigoConfirmacion = linea.Substring(526, 3)
                    .DescripcionConfirmacion = linea.Substring(529, 30)
                    .FechaRendicion = DateSerial(linea.Substring(279, 4), linea.Substring(277, 2), linea.Substring(275, 2))
                    If .CodigoConfirmacion = "001" Then
                        .Confirmado = "SI"
                    Else
                        .Confirmado = "NO"
                    End If
                    lstArchivoRespBco.Add(ArchivoRespBco)
                    Return True
                Else
                    Dim strMsg As String
                    strMsg = "No se encontro DNI Nº: " & dni_cuil_otros_digitos.ToString
                    .ErrorEntidad = "SI"
                    Dim str As String
                    ' A client that is not found goes to a desktop file named from FechaHoy's
                    ' date, with "/" replaced by "-" and ":" removed. The file is opened in append
                    ' mode, so every miss with the same name accumulates in one file. The line is
                    ' not added to lstArchivoRespBco.
                    str = "ErrorImportacion_NBCH_" & FechaHoy.Date.ToString.Replace("/", "-").ToString.Replace(":", "") & ".txt"
                    My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.SpecialDirectories.Desktop & "/" & str, strMsg & vbCrLf & linea & vbCrLf & vbCrLf, True)
                    Return False
                End If

            End With
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Parses an answer line and returns True only when a record was added; ImportarArchivo ignores
    ''' the result. Positions: code at 95–97, document at 80–94, amount at 98–112, date as YYYYMMDD
    ''' at 113, one-character confirmation at 121, and its text from 122. The Boolean selects the
    ''' convenio account; the credit account is the same in both cases.
    ''' </summary>
    Private Function ImportarArchivoNbch(linea As String, nbch As Boolean, archivoNombre As String) As Boolean
        Dim ArchivoRespBco As New ArchivoRespBco
        Dim codigo_rendicion As String
        codigo_rendicion = linea.Substring(95, 3)
        ' Leading zeros and spaces are removed, so "001" and "  1" both compare as "1". Codes
        ' other than "1" and "2" give False, with no record and no log entry.
        codigo_rendicion = codigo_rendicion.TrimStart("0")
        codigo_rendicion = codigo_rendicion.Trim
        If codigo_rendicion = "1" Or codigo_rendicion = "2" Then
            Dim dni_cuil As Long
            Dim dni_cuil_otros_digitos As Integer
            With ArchivoRespBco
                .NombreArchivo = archivoNombre
                ' The document follows the same rule as in ImportarArchivoNbch_odl: an 11-digit
                ' CUIL keeps its middle eight digits, a shorter number is used whole, and a longer
                ' one leaves 0.
                dni_cuil = linea.Substring(80, 15)

                If dni_cuil.ToString.Length = 11 Then
                    dni_cuil_otros_digitos = dni_cuil.ToString.Substring(2, 8)
                ElseIf dni_cuil.ToString.Length < 11 Then
                    dni_cuil_otros_digitos = dni_cuil
                End If

                Dim lstEntidades As List(Of entidad)
                lstEntidades = entidad.FillListByFilter(ClsVariablesSesion.Instancia.getConn, "", "", dni_cuil_otros_digitos, "", "TODOS", False, "")
                If lstEntidades.Count > 0 Then
                    .CuentaCredito = parametro.GetValor("CTA_CREDITO_NBCH", "11210001", "CUENTA CREDITO BANCO NUEVO BANCO DEL CHACO PARA LA RENDICION")
                    If nbch Then
                        .CuentaConvenio = parametro.GetValor("CTA_CONVENIO_NBCH", "11410003", "CUENTA CONVENIO BANCO NUEVO BANCO DEL CHACO PARA LA RENDICION")
                    Else
                        .CuentaConvenio = parametro.GetValor("CTA_CONVENIO_SRLCHACO", "11410014", "CUENTA CONVENIO SRL CHACOPARA LA RENDICION")
                    End If

                    .Entidad = entidad.FillListByFilter(ClsVariablesSesion.Instancia.getConn, "", "", dni_cuil_otros_digitos, "", "TODOS", False, "").First
                    .Importe = linea.Substring(98, 15)
                    .Importe = .Importe / 100
                    ' This layout carries no CBU, so the record's Cbu is empty and the
                    ' rendicion_proceso row written later gets an empty cbu.
                    .Cbu = ""
                    .CodigoConfirmacion = linea.Substring(121, 1)
                    ' Substring(122, 30) needs at least 152 characters. A line of exactly 152
                    ' characters or fewer takes whatever follows position 122, and a line shorter
                    ' than 122 characters throws.
                    If linea.Length > 152 Then
                        .DescripcionConfirmacion = linea.Substring(122, 30)
                    Else
                        .DescripcionConfirmacion = linea.Substring(122)
                    End If

                    .FechaRendicion = DateSerial(linea.Substring(113, 4), linea.Substring(117, 2), linea.Substring(119, 2))
                    ' Only "P" counts as confirmed. Any other character gives Confirmado "NO", and
                    ' the description is whatever text the file carries.
                    If .CodigoConfirmacion = "P" Then
                        .Confirmado = "SI"
                    Else
                        .Confirmado = "NO"
                    End If
                    lstArchivoRespBco.Add(ArchivoRespBco)
                    Return True
                Else
                    Dim strMsg As String
                    strMsg = "No se encontro DNI Nº: " & dni_cuil_otros_digitos.ToString
                    .ErrorEntidad = "SI"
                    Dim str As String
                    str = "ErrorImportacion_NBCH_" & FechaHoy.Date.ToString.Replace("/", "-").ToString.Replace(":", "") & ".txt"
                    My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.SpecialDirectories.Desktop & "/" & str, strMsg & vbCrLf & linea & vbCrLf & vbCrLf, True)
                    Return False
                End If

            End With
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Parses a debit or rejection line for ImportarArchivoBcoCtes. The CUIT at 1–11 must equal the
    ''' company's CUIT without dashes; otherwise an exception ends the whole import. The client is
    ''' found by a CBU built from the line, and the presentation code at 15–24 selects the convenio
    ''' account. A code that matches neither parameter still adds the record, flagged with
    ''' ErrorPresentacion "SI" and no convenio account.
    ''' </summary>
    Private Sub ImportarArchivoBcoCtes(linea As String, archivoNombre As String)
        Dim cuit As String
        cuit = linea.Substring(1, 11)
        If cuit <> ClsVariablesSesion.Instancia.Empresa.cuit.Replace("-", "").Trim() Then
            Throw New Exception("El Cuit del Archivo NO coincide con el del la Empresa")
        End If
        Dim archBco As New ArchivoRespBco
        With archBco
            .NombreArchivo = archivoNombre
            ' The 22-character CBU is joined from 8 characters at 33 and 14 characters at 44,
            ' skipping the three characters in between.
            .Cbu = linea.Substring(33, 8) & linea.Substring(44, 14)
            ' FillListByCBU is called twice: once to test for a match and once to take the first
            ' client.
            If entidad.FillListByCBU(.Cbu, ClsVariablesSesion.Instancia.getConn, False).Count > 0 Then
                .Entidad = entidad.FillListByCBU(.Cbu, ClsVariablesSesion.Instancia.getConn, False).First
                Dim CodigoPresentacionDebDauto As String
                Dim CodigoPresentacionDebDirec As String
                Dim CodigoPresentacion As String
                CodigoPresentacionDebDauto = parametro.GetValor("PRESENTACION_BCSA_DA", "DISTCURUZU", "CODIGO DE PRESENTACION DEL ARCHIVO DEL BANCO DE CORRIENTES DEBITO AUTOMATICO")
                CodigoPresentacionDebDirec = parametro.GetValor("PRESENTACION_BCSA_DD", "VENTALIBRO", "CODIGO DE PRESENTACION DEL ARCHIVO DEL BANCO DE CORRIENTES DEBITO DIRECTO")
                ' Both default codes are ten characters long, the width read here, so a stored
                ' parameter of any other length can never match.
                CodigoPresentacion = linea.Substring(15, 10)
                If CodigoPresentacion = CodigoPresentacionDebDauto Then
                    Dim id_parametro As String
                    id_parametro = "CTA_CONVENIO_BCSA_DebitoAutomatico_" & ClsVariablesSesion.Instancia.Empresa.cuit
                    .CuentaConvenio = parametro.GetValor(id_parametro, "11410001", "CUENTA CONVENIO DEBITO AUTOMATICO BANCO DE CORRIENTES PARA LA RENDICION")
                ElseIf CodigoPresentacion = CodigoPresentacionDebDirec Then
                    Dim id_parametro As String
                    id_parametro = "CTA_CONVENIO_BCSA_DebitoDirecto_" & ClsVariablesSesion.Instancia.Empresa.cuit
                    .CuentaConvenio = parametro.GetValor(id_parametro, "11410002", "CUENTA CONVENIO DEBITO DIRECTO BANCO DE CORRIENTES PARA LA RENDICION")
                Else
                    .ErrorPresentacion = "SI"
                End If

                .CuentaCredito = parametro.GetValor("CTA_CREDITO_BCSA", "11210002", "CUENTA CREDITO BANCO DE CORRIENTES PARA LA RENDICION")
                .DescripcionConvenio = linea.Substring(15, 10).Trim()
                ' Ten digits with two implied decimals: for example, "0000012345" gives 123.45.
                .Importe = linea.Substring(103, 10)
                .Importe = .Importe / 100
                .FacturaId = linea.Substring(58, 22)
                Dim id_factura As Integer
                ' TryParse accepts the field with its leading zeros, so "0000000000000000012345"
                ' gives 12345. Text that is not a number, or a value outside the Integer range,
                ' leaves FacturaId empty. An invoice whose client differs from the CBU's client is
                ' also dropped, leaving FacturaId empty and Factura unset.
                If Integer.TryParse(.FacturaId, id_factura) Then
                    .FacturaId = id_factura
                    Dim fact As New factura
                    fact.FillByfactura(CInt(.FacturaId), getConn)
                    If fact.entidad_id = .Entidad.id Then
                        .Factura = fact
                    Else
                        .FacturaId = ""
                    End If
                Else
                    .FacturaId = ""
                End If

                ' Lines starting with "R", the first character of the default rejection marker,
                ' get a negative amount. ProcesarRptaBco only applies confirmed totals above zero,
                ' so such a line posts nothing by itself. It is netted, though, against other
                ' lines with the same invoice, client and Confirmado when they are grouped.
                If linea.Substring(0, 1) = "R" Then
                    .Importe *= -1
                End If

                .CodigoConfirmacion = linea.Substring(173, 3)

                ' The date is stored as day, month and year at 25–32 and is passed to DateSerial
                ' in year, month, day order.
                .FechaRendicion = DateSerial(linea.Substring(29, 4), linea.Substring(27, 2), linea.Substring(25, 2))

                ' Only "ACE" counts as confirmed. Other codes are translated by
                ' SeleccionarErrorBcos, which returns "OTRO" for codes it does not list.
                If .CodigoConfirmacion = "ACE" Then ' aplicado
                    .Confirmado = "SI"
                Else
                    .Confirmado = "NO"
                    .DescripcionConfirmacion = SeleccionarErrorBcos(.CodigoConfirmacion)
                End If
                lstArchivoRespBco.Add(archBco)
            Else
                ' A line without a client is only appended to the desktop error file; no record is
                ' added, so the line never reaches ProcesarRptaBco.
                Dim strMsg As String
                strMsg = "Falta dar de alta el cliente CBU Nº: " & .Cbu
                .ErrorEntidad = "SI"
                Dim str As String
                str = "Errores_" & FechaHoy.ToString.Replace("/", "-").ToString.Replace(":", "") & ".txt"
                My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.SpecialDirectories.Desktop & "/" & str, strMsg & vbCrLf & linea & vbCrLf & vbCrLf, True)
            End If
        End With

    End Sub


    ''' <summary>
    ''' Parses a detail line that follows the inicio_archivo header. The client is found from three
    ''' CBU pieces at 4–6, 7–10 and 16–28, and the record's Cbu is the client's first stored
    ''' account, not the CBU in the line. The invoice is looked up by number; a line whose invoice
    ''' is not found is dropped without any log entry.
    ''' </summary>
    Private Sub ImportarArchivoBcoNacionDirecto(linea As String, archivoNombre As String)
        'NACION DEBITO DIRECTO
        Dim archBco As New ArchivoRespBco
        With archBco
            .NombreArchivo = archivoNombre
            Dim lstEntidades As List(Of entidad)
            lstEntidades = entidad.FillListByCBUSeparado(linea.Substring(4, 3), linea.Substring(7, 4), linea.Substring(16, 13))
            If lstEntidades.Count > 0 Then
                .Entidad = lstEntidades.First
                .Cbu = .Entidad.lstEntidadCuenta.First.cbu
                .CuentaConvenio = parametro.GetValor("CTA_CONVENIO_BCONACION_DIRECTO", "11410015", "CUENTA CONVENIO BCO NACION DEBITO DIRECTO PARA CTA CTE")
                .CuentaCredito = parametro.GetValor("CTA_CREDITO_BCONACION", "11210003", "CUENTA CREDITO BANCO NACION PARA LA RENDICION")
                .DescripcionConvenio = "NACION DIRECTO"
                .Importe = linea.Substring(29, 10)
                .Importe = .Importe / 100

                Dim lstFacturas As New List(Of factura)
                ' The invoice number is rebuilt as four characters, a dash and eight characters:
                ' for example, "0001" and "00001234" give "0001-00001234". The other filter
                ' arguments are fixed, and only the first match is kept.
                lstFacturas = factura.FillListByParameters(ClsVariablesSesion.Instancia.getConn, linea.Substring(42, 4) & "-" & linea.Substring(46, 8), Nothing, Nothing, 0, False, "", 0, "AMBOS", True, 0, 0, Nothing, 0, 0, False, 0, 0, Nothing, 0, False, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                If lstFacturas.Count > 0 Then
                    Dim fact As New factura
                    fact = lstFacturas.First

                    .FacturaId = fact.id
                    .Factura = fact
                    .CodigoConfirmacion = linea.Substring(76, 3)

                    Dim fech_ren As String

                    ' The line stores only a two-digit year, so the first two digits of FechaHoy's
                    ' year are put in front of it. The month and day follow at 87 and 89.
                    fech_ren = FechaHoy.Year.ToString.Substring(0, 2) & linea.Substring(85, 2)

                    .FechaRendicion = DateSerial(fech_ren, linea.Substring(87, 2), linea.Substring(89, 2))

                    ' Any confirmation code that contains "R" counts as rejected and gets its text
                    ' from SeleccionarErrorBcos; every other code counts as confirmed.
                    If .CodigoConfirmacion.Contains("R") Then
                        .Confirmado = "NO"
                        .DescripcionConfirmacion = SeleccionarErrorBcos(.CodigoConfirmacion)
                    Else
                        .Confirmado = "SI"
                    End If
                    lstArchivoRespBco.Add(archBco)
                End If

            Else
                Dim strMsg As String
                strMsg = "Falta dar de alta el cliente CBU Nº: " & .Cbu
                .ErrorEntidad = "SI"
                Dim str As String
                str = "Errores_" & FechaHoy.ToString.Replace("/", "-").ToString.Replace(":", "") & ".txt"
                My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.SpecialDirectories.Desktop & "/" & str, strMsg & vbCrLf & linea & vbCrLf & vbCrLf, True)
            End If
        End With
    End Sub


    ''' <summary>
    ''' Parses a detail line that follows the linea_bcba_nac_directo header. The invoice id at 72–81
    ''' is the key. The invoice is kept only if one of its payments uses a form of payment whose
    ''' account is this convenio account, so an invoice paid some other way is reported as not
    ''' found. The client is taken from the invoice.
    ''' </summary>
    Private Sub ImportarArchivoBcoNacionInteligente(linea As String, archivoNombre As String)
        ' NACION INTELIGENTE
        Dim cta_convenio, cta_credito As Integer
        ' Both accounts are held as Integer, so the parameter values must be numeric; a
        ' non-numeric value throws on assignment.
        cta_convenio = parametro.GetValor("CTA_CONVENIO_BCONACION_INTELIGENTE", "11410016", "CUENTA CONVENIO BCO NACION DEBITO INTELIGENTE PARA CTA CTE")
        cta_credito = parametro.GetValor("CTA_CREDITO_BCONACION", "11210003", "CUENTA CREDITO BANCO NACION PARA LA RENDICION")
        Dim archBco As New ArchivoRespBco
        With archBco
            .NombreArchivo = archivoNombre

            Dim lstFacturas As List(Of factura)
            Dim lst_Id As New List(Of Integer)
            ' The ten characters are converted to Integer when they are added, so a non-numeric id
            ' throws and ends the import.
            lst_Id.Add(linea.Substring(72, 10))
            lstFacturas = factura.FillListByIds(lst_Id, ClsVariablesSesion.Instancia.getConn)
            ' An invoice with no payments, or none on this convenio account, makes Find return
            ' Nothing, and the invoice is filtered out.
            lstFacturas = lstFacturas.Where(Function(f) f.lst_Pago.Find(Function(x) x.Forma_pago.cuenta_id = cta_convenio) IsNot Nothing).ToList
            If lstFacturas.Count > 0 Then
                Dim fact As New factura
                fact = lstFacturas.First

                .FacturaId = fact.id
                .Factura = fact
                .Entidad = fact.Entidad
                .Cbu = .Entidad.lstEntidadCuenta.First.cbu
                .CuentaConvenio = cta_convenio
                .CuentaCredito = cta_credito
                .DescripcionConvenio = "NACION INTELIGENTE"
                .Importe = linea.Substring(18, 15)
                .Importe = .Importe / 100
                .CodigoConfirmacion = linea.Substring(41, 1)

                .FechaRendicion = DateSerial(linea.Substring(33, 4), linea.Substring(37, 2), linea.Substring(39, 2))

                ' Code "9" marks a rejection, and its reason is the 30 characters after the code;
                ' every other code counts as confirmed.
                If .CodigoConfirmacion = "9" Then
                    .Confirmado = "NO"
                    .DescripcionConfirmacion = linea.Substring(42, 30)
                Else
                    .Confirmado = "SI"
                End If

                lstArchivoRespBco.Add(archBco)
            Else
                Dim strMsg As String
                ' The message shows the id as "00", then the id's first two characters, a dash and
                ' the next eight: for example, id "0100001234" is written "0001-00001234".
                strMsg = "No se encontro la factura Nº: 00" & linea.Substring(72, 2) & "-" & linea.Substring(74, 8)
                .ErrorEntidad = "SI"
                Dim str As String
                str = "Errores_" & FechaHoy.ToString.Replace("/", "-").ToString.Replace(":", "") & ".txt"
                My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.SpecialDirectories.Desktop & "/" & str, strMsg & vbCrLf & linea & vbCrLf & vbCrLf, True)

            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds one record per row of the card spreadsheet. Every "ID User" value is checked as
    ''' numeric before any row is read, so one bad cell rejects the whole sheet. Each row's invoice
    ''' is loaded by id, and a missing invoice throws and stops the sheet, leaving rows already
    ''' added in the list. Every row is dated FechaHoy, so all rows fall into one settlement date.
    ''' </summary>
    Private Sub ImportarArchivoTarjeta(T As DataTable, archivoNombre As String)
        Dim lstIds As New List(Of Integer)
        Dim lstFacturas As New List(Of factura)
        If T.Rows.Cast(Of DataRow).Where(Function(fila) Not IsNumeric(fila("ID User"))).Select(Function(fila) fila("ID User")).Any = True Then
            Throw New Exception("Se encontraron caracteres no numericos en ID User")
        End If
        lstIds.AddRange(T.Rows.Cast(Of DataRow).Select(Function(fila) CInt(fila("ID User"))).ToList)
        lstFacturas = factura.FillListByIds(lstIds, getConn)
        For Each linea As DataRow In T.Rows
            Dim archRespBco As New ArchivoRespBco
            With archRespBco
                .NombreArchivo = archivoNombre
                Dim nuevafact As New factura

                .FechaRendicion = FechaHoy
                .NroFila = linea("Numero Fila")
                .Opcional1 = linea("Dato Opcional")
                .Opcional2 = linea("Dato Opcional 2")
                .FacturaId = linea("ID User")
                Dim id_factura As Integer
                If Integer.TryParse(.FacturaId, id_factura) Then
                    .FacturaId = id_factura
                    nuevafact.FillByfactura(CInt(.FacturaId), getConn)
                    If nuevafact.id = 0 Then
                        .FacturaId = ""
                        Throw New Exception("No se encontro la factura con id=" & id_factura)
                    End If
                    .Factura = nuevafact
                Else
                    .FacturaId = ""
                End If

                ' The convenio account is the account of the form of payment on the invoice's
                ' first payment.
                .CuentaConvenio = nuevafact.lst_Pago.First.Forma_pago.cuenta_id
                .CuentaCredito = parametro.GetValor("CTA_CREDITO_TARJETA", "11210002", "CUENTA CREDITO DONDE LE DEPOSITAN LAS RENDICIONES DE LAS TARJETAS")
                .NroTarjeta = linea("Nro Tarjeta")
                .Importe = linea("Importe")
                If Not linea("Observaciones") Is DBNull.Value Then
                    .DescripcionConfirmacion = linea("Observaciones")
                Else
                    .DescripcionConfirmacion = ""
                End If

                ' Only the text "Yes" in "Aplicado" makes the row confirmed; any other value gives
                ' "NO".
                .Confirmado = IIf(linea("Aplicado") = "Yes", "SI", "NO")

                ' The client is filled from the invoice's entidad_id into the record's existing
                ' Entidad object, rather than assigned a new one.
                .Entidad.FillByEntidad(.Factura.entidad_id, ClsVariablesSesion.Instancia.getConn)

            End With
            lstArchivoRespBco.Add(archRespBco)

        Next


    End Sub

    ''' <summary>
    ''' Builds one record per row of the financiera spreadsheet, keyed by "IDENTIFICADOR DEBITO".
    ''' Unlike ImportarArchivoTarjeta, the invoices are loaded once as a batch and matched in
    ''' memory. A row whose id has no invoice throws and stops the sheet. "DEBITADO" is copied as
    ''' the Confirmado value, so ProcesarRptaBco applies a row only when that cell reads exactly
    ''' "SI".
    ''' </summary>
    Private Sub ImportarArchivoCompaniaFinanciera(T As DataTable, archivoNombre As String)
        Dim lstIds As New List(Of Integer)
        Dim lstFacturas As New List(Of factura)
        If T.Rows.Cast(Of DataRow).Where(Function(fila) Not IsNumeric(fila("IDENTIFICADOR DEBITO"))).Select(Function(fila) fila("IDENTIFICADOR DEBITO")).Any = True Then
            Throw New Exception("Se encontraron caracteres no numericos en IDENTIFICADOR DEBITO")
        End If
        lstIds.AddRange(T.Rows.Cast(Of DataRow).Select(Function(fila) CInt(fila("IDENTIFICADOR DEBITO"))).ToList)
        lstFacturas = factura.FillListByIds(lstIds, getConn)

        For Each fila As DataRow In T.Rows
            Dim archRespBco As New ArchivoRespBco
            With archRespBco
                .NombreArchivo = archivoNombre
                .FacturaId = fila("IDENTIFICADOR DEBITO")
                If Not lstFacturas.Exists(Function(x) x.id = .FacturaId) Then
                    .FacturaId = ""
                    Throw New Exception("No se encontro la factura con id=" & CStr(fila("IDENTIFICADOR DEBITO")))
                Else
                    .Factura = lstFacturas.Find(Function(x) x.id = .FacturaId)
                End If
                .Entidad.FillByEntidad(.Factura.entidad_id, ClsVariablesSesion.Instancia.getConn)
                .Importe = fila("MONTO")
                .FechaRendicion = FechaHoy
                .Confirmado = fila("DEBITADO")
                .CuentaConvenio = .Factura.lst_Pago.First.Forma_pago.cuenta_id
                ' The credit account comes from cfg_Configuracion, rather than from
                ' parametro.GetValor as in the other parsers.
                .CuentaCredito = cfg_Configuracion.Param_CTA_CREDITO_COMPANIA_FINANCIERA
                If Not fila("COMENTARIO") Is DBNull.Value Then
                    .DescripcionConfirmacion = fila("COMENTARIO")
                Else
                    .DescripcionConfirmacion = ""
                End If
            End With
            lstArchivoRespBco.Add(archRespBco)
        Next
    End Sub

    ''' <summary>
    ''' Parses collection data from either source: a DataTable from the spreadsheet or, when T is
    ''' Nothing, the raw lines of a pagpa text file. Each entry is matched to a client by document
    ''' through entidad.FillByCUIDNI. An unknown client still produces a record, with Confirmado
    ''' "NO". Any exception is re-thrown with the document being read, which ends the rest of the
    ''' file.
    ''' </summary>
    Private Sub ImportarArchivoExcelMACRO(T As DataTable, archivoNombre As String, Optional DatosArchivo() As String = Nothing)
        Dim dni As String
        If Not T Is Nothing Then
            If T.Rows.Cast(Of DataRow).Where(Function(fila) Not IsNumeric(fila("abonado"))).Select(Function(fila) fila("abonado")).Any = True Then
                Throw New Exception("NO SE ENCONTRO LA COLUMNA ABONADO O ALGUNO DE LOS DATOS DE LA COLUMNA NO ES NUMERICO")
            End If

            dni = ""
            For Each linea As DataRow In T.Rows

                Try
                    Dim archRespBco As New ArchivoRespBco
                    With archRespBco
                        .NombreArchivo = archivoNombre
                        .FechaRendicion = FechaHoy
                        ' The convenio account is the account of the form of payment matched by
                        ' name in this Find. If no form of payment has that name, Find returns
                        ' Nothing and reading cuenta_id throws.
                        .CuentaConvenio = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.nombre = "MACRO").cuenta_id
                        .CuentaCredito = parametro.GetValor("CTA_CREDITO_MACRO", "11210028", "CUENTA CREDITO DONDE LE DEPOSITAN LAS RENDICIONES DE MACRO")
                        .Cbu = linea("cuenta")
                        .Importe = linea("imp_aplic")
                        ' NroFila takes the "titular" column here, not a row number.
                        .NroFila = linea("titular")

                        .Entidad = New entidad
                        dni = ""
                        dni = linea("abonado")
                        .Entidad = entidad.FillByCUIDNI(dni)
                        If .Entidad Is Nothing OrElse .Entidad.id = 0 Then
                            .Confirmado = "NO"
                            .DescripcionConfirmacion = "No se encontro el Cliente"
                        Else
                            ' On the spreadsheet path, the applied amount is the only test: above
                            ' zero counts as confirmed, and zero or less is reported as rejected,
                            ' with the three amount columns in the text.
                            If .Importe > 0 Then
                                .Confirmado = "SI"
                                .DescripcionConfirmacion = "Aplicado: (mov) " & linea("imp_mov") & " - (aplicado) " & linea("imp_aplic") & " = (rechazado) " & linea("imp_recha")
                            Else
                                .Confirmado = "NO"
                                .DescripcionConfirmacion = "Rechazado: (mov) " & linea("imp_mov") & " - (aplicado) " & linea("imp_aplic") & " = (rechazado) " & linea("imp_recha")
                            End If

                        End If
                    End With
                    lstArchivoRespBco.Add(archRespBco)
                Catch ex As Exception
                    Throw New Exception(String.Format("Error con dni {0}. {1} {2}", dni, vbCrLf, ex.Message))
                End Try

            Next
        Else
            ' On the text path, every line of the array is parsed at fixed positions, with no
            ' header or trailer skipped. A line too short for the positions read makes Substring
            ' throw.
            If Not DatosArchivo Is Nothing AndAlso DatosArchivo.Length > 0 Then

                dni = ""
                For Each linea In DatosArchivo

                    Try

                        Dim archRespBco As New ArchivoRespBco
                        With archRespBco
                            .NombreArchivo = archivoNombre
                            .FechaRendicion = FechaHoy
                            .CuentaConvenio = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.nombre = "MACRO").cuenta_id
                            .CuentaCredito = parametro.GetValor("CTA_CREDITO_MACRO", "11210028", "CUENTA CREDITO DONDE LE DEPOSITAN LAS RENDICIONES DE MACRO")
                            .Cbu = linea.Substring(67, 15) 'cuenta

                            Dim imp_mov As Decimal
                            Dim imp_aplic As Decimal
                            Dim imp_recha As Decimal
                            ' The amounts are eleven digits with two implied decimals, converted
                            ' by ConvertirADecimal. The rejected amount is derived as moved minus
                            ' applied: for example, 150.00 moved and 100.00 applied give 50.00
                            ' rejected.
                            imp_mov = ConvertirADecimal(linea.Substring(49, 11))
                            imp_aplic = ConvertirADecimal(linea.Substring(108, 11))
                            imp_recha = imp_mov - imp_aplic

                            .Importe = imp_aplic

                            .Entidad = New entidad
                            dni = ""
                            dni = linea.Substring(21, 11).Trim
                            .Entidad = entidad.FillByCUIDNI(dni)
                            If .Entidad Is Nothing OrElse .Entidad.id = 0 Then
                                .Confirmado = "NO"
                                .DescripcionConfirmacion = "No se encontro el Cliente"
                            Else
                                ' The status character at 87 decides the outcome. "P" counts as
                                ' confirmed when the applied amount is above zero, "R" always
                                ' counts as rejected, and any other character is rejected with
                                ' that character quoted in the text.
                                Select Case linea.Substring(87, 1).Trim.ToUpper()
                                    Case "P"
                                        If .Importe > 0 Then
                                            .Confirmado = "SI"
                                            .DescripcionConfirmacion = String.Format("Aplicado: (mov) {0} - (aplicado) {1}  = (rechazado) {2}", imp_mov, imp_aplic, imp_recha)
                                        Else
                                            .Confirmado = "NO"
                                            .DescripcionConfirmacion = String.Format("Rechazado: (mov) {0} - (aplicado)  {1} = (rechazado) {2} ", imp_mov, imp_aplic, imp_recha)
                                        End If
                                    Case "R"
                                        .Confirmado = "NO"
                                        .DescripcionConfirmacion = "Rechazado: devolvio un codigo de estado R"
                                    Case Else
                                        .Confirmado = "NO"
                                        .DescripcionConfirmacion = String.Format("No se pudo identificar el codido de estado {0}", linea.Substring(87, 1).Trim.ToUpper())
                                End Select

                            End If
                        End With
                        lstArchivoRespBco.Add(archRespBco)
                    Catch ex As Exception
                        Throw New Exception(String.Format("Error con dni {0}. {1} {2}", dni, vbCrLf, ex.Message))
                    End Try

                Next
            End If

        End If


    End Sub


    ''' <summary>
    ''' Parses a rev text file and skips its first line. Each record is marked EsUnaReversion and
    ''' dated from the file. It is confirmed only when both the client, by document at 44–65, and
    ''' the invoice, by id at 66–80, are found. ProcesarRptaBco sends every EsUnaReversion record
    ''' down its reversal path, whatever its Confirmado value.
    ''' </summary>
    Private Sub ImportarArchivoReversionMacro(archivoNombre As String, Optional DatosArchivo() As String = Nothing)
        If Not DatosArchivo Is Nothing AndAlso DatosArchivo.Length > 0 Then
            Dim dni As String = ""
            Dim nroLinea As Integer = 0
            For Each linea In DatosArchivo
                Try
                    nroLinea += 1
                    ' The first line is skipped by count, whatever it contains; nroLinea is used
                    ' only for this test.
                    If nroLinea = 1 Then Continue For
                    Dim archRespBco As New ArchivoRespBco
                    With archRespBco
                        .NombreArchivo = archivoNombre
                        .CuentaConvenio = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.nombre = "MACRO").cuenta_id
                        .CuentaCredito = parametro.GetValor("CTA_CREDITO_MACRO", "11210028", "CUENTA CREDITO DONDE LE DEPOSITAN LAS RENDICIONES DE MACRO")

                        Dim anio, mes, dia As String
                        anio = linea.Substring(87, 4)
                        mes = linea.Substring(91, 2)
                        dia = linea.Substring(93, 2)
                        ' The date fields are stored as YYYYMMDD at 87–94 and converted to Integer
                        ' for the DateTime constructor. An impossible date, such as month 13,
                        ' throws here, unlike with DateSerial.
                        Dim fechaRend As New DateTime(anio, mes, dia)
                        .FechaRendicion = fechaRend
                        ' Thirteen digits with two implied decimals, converted by
                        ' ConvertirADecimal: for example, "0000000012345" gives 123.45 when the
                        ' culture's decimal separator is a comma.
                        .Importe = ConvertirADecimal(linea.Substring(98, 13))
                        .Entidad = New entidad
                        dni = ""
                        dni = linea.Substring(44, 22).Trim
                        .Entidad = entidad.FillByCUIDNI(dni)

                        .EsUnaReversion = True
                        .FacturaId = linea.Substring(66, 15).Trim()

                        ' The invoice is loaded only when the id field is non-blank and numeric;
                        ' otherwise no invoice is loaded into the record.
                        If Not String.IsNullOrWhiteSpace(.FacturaId) AndAlso IsNumeric(.FacturaId) Then
                            .Factura.FillByfactura(CInt(.FacturaId), ClsVariablesSesion.Instancia.getConn)
                        End If


                        If .Entidad Is Nothing OrElse .Entidad.id = 0 Then
                            .Confirmado = "NO"
                            .DescripcionConfirmacion = "No se encontro el Cliente"
                        ElseIf .Factura.id = 0 Then
                            .Confirmado = "NO"
                            .DescripcionConfirmacion = String.Format("No se encontro la factura con Id: {0}", .FacturaId)
                        Else
                            .Confirmado = "SI"
                            .DescripcionConfirmacion = "REVERSION DE COBRANZA"
                        End If


                    End With
                    lstArchivoRespBco.Add(archRespBco)
                Catch ex As Exception
                    Throw New Exception(String.Format("Error con dni {0}. {1} {2}", dni, vbCrLf, ex.Message))
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Parses a "D" line of an ORI file. The client is loaded by the id at 34–55, and the record's
    ''' Cbu is the client's first stored account. The invoice is found from the comprobante at
    ''' 89–103, taking the part after its first dash. A missing invoice still adds a record, with
    ''' code "R999", Confirmado "NO" and no settlement date; a missing client is only logged to the
    ''' desktop.
    ''' </summary>
    Private Sub ImportarArchivoPatagonia(linea As String, archivoNombre As String)
        'insc. DEBITOS PAGO FACTURAS FIJO
        Dim archBco As New ArchivoRespBco
        With archBco
            .NombreArchivo = archivoNombre
            Dim entidad_id As String = linea.Substring(34, 22).Trim
            Dim ent As New entidad

            ent.FillByEntidad(entidad_id, getConn)
            If Not ent Is Nothing AndAlso ent.id > 0 Then
                .Entidad = ent
                .Cbu = .Entidad.lstEntidadCuenta.First.cbu
                .CuentaConvenio = parametro.GetValor("CTA_CONVENIO_BCO_PATAGONIA", "11410020", "CUENTA CONVENIO BCO PATAGONIA PARA CTA CTE")
                .CuentaCredito = parametro.GetValor("CTA_CREDITO_BCONACION", "11210020", "CUENTA CREDITO BCO PATAGONIA PARA LA RENDICION")
                .DescripcionConvenio = "BCO PATAGONIA"
                .Importe = linea.Substring(104, 10)
                .Importe = .Importe / 100
                Dim NroComprobante As String = linea.Substring(89, 15)
                ' Everything after the first "-" is kept: for example, "0001-00001234" gives
                ' "00001234". Without a dash, IndexOf returns -1, so the whole field is used.
                NroComprobante = NroComprobante.Substring(NroComprobante.IndexOf("-") + 1)

                Dim fact As New factura
                fact.FillByfactura(NroComprobante, getConn)

                If Not fact Is Nothing AndAlso fact.id > 0 Then
                    .FacturaId = fact.id
                    .Factura = fact
                    .CodigoConfirmacion = linea.Substring(151, 3)
                    Dim dia, mes, anio As String
                    dia = linea.Substring(172, 2)
                    mes = linea.Substring(174, 2)
                    anio = linea.Substring(176, 4)
                    If dia.Length > 0 And mes.Length > 0 And anio.Length > 0 Then
                        ' The date is stored as day, month and year at 172–179 and is passed to
                        ' DateSerial in year, month, day order.
                        .FechaRendicion = DateSerial(linea.Substring(176, 4), linea.Substring(174, 2), linea.Substring(172, 2))
                    Else
                        .FechaRendicion = FechaHoy
                    End If

                    ' Only "R00" counts as confirmed; other codes are translated by
                    ' SeleccionarErrorBcos.
                    If .CodigoConfirmacion = "R00" Then
                        .Confirmado = "SI"
                    Else
                        .Confirmado = "NO"
                        .DescripcionConfirmacion = SeleccionarErrorBcos(.CodigoConfirmacion)
                    End If
                Else
                    .CodigoConfirmacion = "R999"
                    .Confirmado = "NO"
                    .DescripcionConfirmacion = SeleccionarErrorBcos(.CodigoConfirmacion) & " (" & NroComprobante & ")"

                End If

                lstArchivoRespBco.Add(archBco)
            Else
                Dim strMsg As String
                strMsg = "Falta dar de alta el cliente CBU Nº: " & .Cbu
                .ErrorEntidad = "SI"
                Dim str As String
                str = "Errores_" & FechaHoy.ToString.Replace("/", "-").ToString.Replace(":", "") & ".txt"
                My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.SpecialDirectories.Desktop & "/" & str, strMsg & vbCrLf & linea & vbCrLf & vbCrLf, True)
            End If

        End With
    End Sub

    ''' <summary>
    ''' Parses a "6" line that follows the eof_archivo header. The client is loaded by the id at
    ''' 54–75; a client with no stored account is logged as missing its CBU and gets no record. The
    ''' invoice comes from the comprobante at 39–52, after its first dash, and the amount from 25–38
    ''' with two implied decimals. Code "000" means confirmed.
    ''' </summary>
    Private Sub ImportarArchivoBancoEntreRios(linea As String, archivoNombre As String)
        Dim archBco As New ArchivoRespBco
        With archBco
            .NombreArchivo = archivoNombre
            Dim entidad_id As String = linea.Substring(54, 22).Trim
            Dim ent As New entidad

            ent.FillByEntidad(entidad_id, getConn)
            If Not ent Is Nothing AndAlso ent.id > 0 Then
                .Entidad = ent
                If .Entidad.lstEntidadCuenta.Any Then
                    .Cbu = .Entidad.lstEntidadCuenta.First.cbu
                    .CuentaConvenio = parametro.GetValor("CTA_CONVENIO_BCO_ENTRERIOS", "11410037", "CUENTA CONVENIO BCO ENTRE RIOS PARA CTA CTE")
                    .CuentaCredito = parametro.GetValor("CTA_CREDITO_BCO_ENTRERIOS", "11210037", "CUENTA CREDITO BCO ENTRE RIOS PARA LA RENDICION")
                    .DescripcionConvenio = "BCO ENTRE RIOS"
                    .Importe = linea.Substring(25, 14)
                    .Importe = .Importe / 100
                    Dim NroComprobante As String = linea.Substring(39, 14)
                    NroComprobante = NroComprobante.Trim
                    NroComprobante = NroComprobante.Substring(NroComprobante.IndexOf("-") + 1)

                    Dim fact As New factura
                    fact.FillByfactura(NroComprobante, getConn)

                    If Not fact Is Nothing AndAlso fact.id > 0 Then
                        .FacturaId = fact.id
                        .Factura = fact
                        .CodigoConfirmacion = linea.Substring(76, 3)
                        If .CodigoConfirmacion = "000" Then
                            Dim dia, mes, anio As String
                            anio = linea.Substring(86, 4)
                            mes = linea.Substring(90, 2)
                            dia = linea.Substring(92, 2)

                            If dia.Length > 0 And mes.Length > 0 And anio.Length > 0 Then
                                Try
                                    ' CInt throws on non-numeric text, which makes the date fall
                                    ' back to FechaHoy. Out-of-range numbers do not throw here,
                                    ' because DateSerial rolls them over: month 13, for example,
                                    ' becomes January of the following year.
                                    .FechaRendicion = DateSerial(CInt(anio), CInt(mes), CInt(dia))
                                Catch ex As Exception
                                    .FechaRendicion = FechaHoy
                                End Try
                            Else
                                .FechaRendicion = FechaHoy
                            End If
                            .Confirmado = "SI"
                        Else
                            .Confirmado = "NO"
                            .DescripcionConfirmacion = SeleccionarErrorBcos(.CodigoConfirmacion)
                            ' Rejected lines are dated FechaHoy rather than with a date from the
                            ' file.
                            .FechaRendicion = FechaHoy
                        End If
                    Else
                        .CodigoConfirmacion = "R999"
                        .Confirmado = "NO"
                        .DescripcionConfirmacion = SeleccionarErrorBcos(.CodigoConfirmacion) & " (" & NroComprobante & ")"
                    End If

                    lstArchivoRespBco.Add(archBco)
                Else
                    Dim strMsg As String
                    strMsg = String.Format("Falta configurar el CBU del cliente {0}", ent.AyN)
                    .ErrorEntidad = "SI"
                    Dim str As String
                    str = "Errores_" & FechaHoy.ToString.Replace("/", "-").ToString.Replace(":", "") & ".txt"
                    My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.SpecialDirectories.Desktop & "/" & str, strMsg & vbCrLf & linea & vbCrLf & vbCrLf, True)
                End If
            Else
                Dim strMsg As String
                strMsg = "Falta dar de alta el cliente CBU Nº: " & .Cbu
                .ErrorEntidad = "SI"
                Dim str As String
                str = "Errores_" & FechaHoy.ToString.Replace("/", "-").ToString.Replace(":", "") & ".txt"
                My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.SpecialDirectories.Desktop & "/" & str, strMsg & vbCrLf & linea & vbCrLf & vbCrLf, True)
            End If

        End With
    End Sub

    ''' <summary>
    ''' Parses a "21" line of a .deb file. Both the invoice id at 80–94 and the CBU at 34–55 are
    ''' looked up, and the record is filled as a match only when both exist and belong to the same
    ''' client. A record is always added. Failures get a local code, checked in this order: "R999"
    ''' for no invoice, "R998" for no account with that CBU, "R997" when the invoice and the CBU
    ''' belong to different clients. Such failure records carry no convenio account or date.
    ''' </summary>
    Private Sub ImportarArchivoBcoRioDebitoDirecto(linea As String, archivoNombre As String)
        Dim archBco As New ArchivoRespBco
        With archBco
            .NombreArchivo = archivoNombre
            Dim fact As New factura
            Dim nroFacturaId As String = linea.Substring(80, 15)

            nroFacturaId = nroFacturaId.Trim
            fact.FillByfactura(nroFacturaId, getConn)
            Dim cbu As String = linea.Substring(34, 22)
            Dim ent_cta As New entidad_cuenta
            ent_cta = entidad_cuenta.FillByCBU(cbu)

            If Not fact Is Nothing AndAlso fact.id > 0 AndAlso Not ent_cta Is Nothing AndAlso ent_cta.id > 0 AndAlso fact.entidad_id = ent_cta.entidad_id Then
                .FacturaId = fact.id
                .Factura = fact
                .Entidad = fact.Entidad
                .Cbu = ent_cta.cbu
                .CuentaConvenio = parametro.GetValor("CTA_CONVENIO_BCO_RIO_DD", "11410025", "CUENTA CONVENIO BCO RIO DEBITO DIRECTO PARA CTA CTE")
                .CuentaCredito = parametro.GetValor("CTA_CREDITO_BCO_RIO_DD", "11210025", "CUENTA CREDITO BCO RIO DEBITO DIRECTO PARA LA RENDICION")
                .DescripcionConvenio = "BCO RIO DEBITO DIRECTO"
                .Importe = linea.Substring(64, 16)
                .Importe = .Importe / 100
                .CodigoConfirmacion = linea.Substring(95, 3)
                Dim dia, mes, anio As String
                ' The date is read as year at 56, month at 60 and day at 62. The amount follows at
                ' 64 as sixteen digits with two implied decimals.
                dia = linea.Substring(62, 2)
                mes = linea.Substring(60, 2)
                anio = linea.Substring(56, 4)
                If dia.Length > 0 And mes.Length > 0 And anio.Length > 0 Then
                    .FechaRendicion = DateSerial(linea.Substring(56, 4), linea.Substring(60, 2), linea.Substring(62, 2))
                Else
                    .FechaRendicion = FechaHoy
                End If

                If .CodigoConfirmacion = "000" Then 'aplicado
                    .Confirmado = "SI"
                Else
                    .Confirmado = "NO"
                    .DescripcionConfirmacion = SeleccionarErrorBcos(.CodigoConfirmacion)
                End If
            Else
                If fact Is Nothing Or fact.id = 0 Then
                    .CodigoConfirmacion = "R999"
                    .Confirmado = "NO"
                    .DescripcionConfirmacion = SeleccionarErrorBcos(.CodigoConfirmacion) & " (" & nroFacturaId & ")"
                ElseIf ent_cta Is Nothing Or ent_cta.id = 0 Then
                    .CodigoConfirmacion = "R998"
                    .Confirmado = "NO"
                    .DescripcionConfirmacion = SeleccionarErrorBcos(.CodigoConfirmacion) & " (" & cbu & ")"
                ElseIf ent_cta.entidad_id <> fact.entidad_id Then
                    .CodigoConfirmacion = "R997"
                    .Confirmado = "NO"
                    .DescripcionConfirmacion = SeleccionarErrorBcos(.CodigoConfirmacion) & " (" & nroFacturaId & "/ " & cbu & ")"
                End If
            End If
            lstArchivoRespBco.Add(archBco)
        End With
    End Sub

    ''' <summary>
    ''' Parses a "D" line that follows the linea_bco_nacion_inteligente header. Positions: card
    ''' number at 1–16, amount at 17–28 with two implied decimals, invoice id at 37–66, and code at
    ''' 112–114, where "000" means confirmed and other codes are translated. Records whose invoice
    ''' is found are dated FechaHoy. A missing invoice still adds a record, with code "R999" and no
    ''' date.
    ''' </summary>
    Private Sub ImportarArchivoNaranja(linea As String, archivoNombre As String)
        Dim archBco As New ArchivoRespBco
        With archBco
            .NombreArchivo = archivoNombre
            Dim fact As New factura
            Dim nroFacturaId As String = linea.Substring(37, 30)

            nroFacturaId = nroFacturaId.Trim
            fact.FillByfactura(nroFacturaId, getConn)
            Dim NroTarjeta As String = linea.Substring(1, 16)

            If Not fact Is Nothing AndAlso fact.id > 0 Then
                .FacturaId = fact.id
                .Factura = fact
                .Entidad = fact.Entidad
                .NroTarjeta = NroTarjeta
                .CuentaConvenio = parametro.GetValor("CTA_CONVENIO_NARANJA_DEBITO", "11410029", "CUENTA CONVENIO NARANJA DEBITO PARA CTA CTE")
                .CuentaCredito = parametro.GetValor("CTA_CREDITO_NARANJA_DEBITO", "11210029", "CUENTA CREDITO NARANJA DEBITO PARA LA RENDICION")
                .DescripcionConvenio = "NARANJA DEBITO"
                .Importe = linea.Substring(17, 12)
                .Importe = .Importe / 100
                .CodigoConfirmacion = linea.Substring(112, 3)
                .FechaRendicion = FechaHoy
                If .CodigoConfirmacion = "000" Then 'aplicado
                    .Confirmado = "SI"
                Else
                    .Confirmado = "NO"
                    .DescripcionConfirmacion = SeleccionarErrorBcos(.CodigoConfirmacion)
                End If
            Else
                If fact Is Nothing Or fact.id = 0 Then
                    .CodigoConfirmacion = "R999"
                    .Confirmado = "NO"
                    .DescripcionConfirmacion = SeleccionarErrorBcos(.CodigoConfirmacion) & " (" & nroFacturaId & ")"
                End If
            End If
            lstArchivoRespBco.Add(archBco)
        End With
    End Sub

    ''' <summary>
    ''' Inserts a comma before the last two characters and converts with CDec: for example,
    ''' "00000012345" becomes "000000123,45" and then 123.45. CDec follows the current culture, so
    ''' the comma is read as the decimal point only where the culture uses it. A string shorter than
    ''' two characters makes Insert throw. The parameter is untyped, so calls are late-bound.
    ''' </summary>
    Private Function ConvertirADecimal(strImporte) As Decimal
        Dim cantCaracteres
        cantCaracteres = strImporte.Length - 2
        Dim importeConComa = strImporte.Insert(cantCaracteres, ",")
        Return CDec(importeConComa)
    End Function

    ''' <summary>
    ''' Turns a confirmation code into readable text by exact match; codes not listed, including
    ''' ones padded differently, give "OTRO". "R999", "R998" and "R997" are not read from files: the
    ''' parsers in this class set them for a missing invoice, a missing CBU account and a client
    ''' mismatch.
    ''' </summary>
    Private Function SeleccionarErrorBcos(codigo As String) As String
        Select Case codigo
            Case "R02"
                Return "Cta. Cerrada por Orden Judicial"
            Case "R03"
                Return "Cta. Inexistente"
            Case "R04"
                Return "Nro. Cta Inválido-Digito Verif. CBU Incorrecto"
            Case "R07"
                Return "Solicitiud Ent. Originante"
            Case "R08"
                Return "Orden de No Pagar"
            Case "R10"
                Return "Falta de Fondos"
            Case "R13"
                Return "Sucursal Destino Inexistente"
            Case "R14"
                Return "Id Cliente Erroneo"
            Case "R15"
                Return "Baja de Servicio"
            Case "R17"
                Return "Error de Formato"
            Case "R19"
                Return "Importe Erroneo"
            Case "R20"
                Return "Moneda distinta a la cuenta de debito"
            Case "R22"
                Return "Devolucion por Solicitud del Beneficiario"
            Case "R23"
                Return "Sucursal no habilitada"
            Case "R24"
                Return "Transacción Duplicada"
            Case "R25"
                Return "Error en Registro Adicional"
            Case "R26"
                Return "Error por Campo Obligatorio"
            Case "R27"
                Return "Error en Contador de Registro"
            Case "R28"
                Return "Rechazo primer vencimiento"
            Case "R29"
                Return "Reversion ya Efectuada"
            Case "R31"
                Return "Veulta Atras de Camara"
            Case "R75"
                Return "Fecha Invalida"
            Case "R76"
                Return "Error en CUIT o Dig. Verif."
            Case "R77"
                Return "Error en Campo 4 Reg.Individ."
            Case "R78"
                Return "Error en Campo 5 Reg.Individ."
            Case "R79"
                Return "Error en campo 7. Registo Individual (ref. univoca debito)"
            Case "R80"
                Return "Error en campo 3 Reg. Adic. Concepto"
            Case "R87"
                Return "Moneda Invalida"
            Case "R88"
                Return "Error en campo 2 Reg. Individual"
            Case "R89"
                Return "Errores en Adhesion"
            Case "R90"
                Return "Transacc. no corresp. No existe Original"
            Case "R91"
                Return "Cod. Entidad Incompatible con moneda"
            Case "R93"
                Return "Día NO laborable"
            Case "R98"
                Return "Solicitud entidad originante"
            Case "R999"
                Return "Zentanix NO se encontro la factura_id"
            Case "R998"
                Return "CBU No coincide con el que tiene el cliente en la BD"
            Case "R997"
                Return "No Coincide los Datos del Cliente de la Factura con los Datos del Cliente del CBU"

            Case "008"
                Return "Rechazada - Tarjeta Inexistente. El NRO DE TARJETA no pertenece a ninguna cuenta de Tarjeta Naranja S.A."
            Case "035"
                Return "Rechazada - Tarjeta Rechazada. El NRO DE TARJETA pertenece a una cuenta no aprobada."
            Case "081"
                Return "Rechazada - Cliente dado de baja. La cuenta se encuentra en estado de baja."
            Case "102"
                Return "Rechazada - Crédito con datos en Cero. El campo IMPORTE esta en cero."
            Case "145"
                Return "Rechazada - Error en Longitud de numero de referencia. La longitud del nro de debito enviado no coincide con la longitud acordada con la empresa"
            Case Else
                Return "OTRO"
        End Select
    End Function

    ''' <summary>
    ''' Posts lstArchivoRespBco to the ledger. For each convenio account with at least one confirmed
    ''' record, and for each distinct settlement date, it creates a proceso and groups that
    ''' account's records for that date. It applies confirmed positive totals to pending
    ''' installments, or reverses earlier payments for reversal records, and writes one
    ''' rendicion_proceso row per group. It then adds a balancing entry on the credit account, posts
    ''' everything through libro_diario.AsientoContable, and adds each proceso's net amount to
    ''' TotalCobrado.
    ''' </summary>
    Public Sub ProcesarRptaBco(ByRef TotalCobrado As Decimal, Optional ByRef strErroresReversion As String = "")
        Dim frm As Form
        Dim pb As ProgressBar
        Dim lb As Label
        Dim FormaDePago As String
        frm = New Form
        pb = New ProgressBar
        lb = New Label
        Try

            ' A convenio account whose records are all unconfirmed is never visited, so those
            ' records get neither ledger entries nor rendicion_proceso rows.
            For Each cuentaConvenio As String In lstArchivoRespBco.Where(Function(l) l.Confirmado = "SI").Select(Function(l) l.CuentaConvenio).Distinct
                ' The form of payment is looked up by account only for the proceso's text. If no
                ' form of payment has this account, Find returns Nothing and reading nombre
                ' throws, which aborts the posting.
                FormaDePago = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.cuenta_id = cuentaConvenio).nombre
                ' On the first pass this closes the blank placeholder form; on later passes it
                ' closes the previous account's progress form.
                frm.Close() ' the window of the previous agreement
                frm = FuncUtiles.FormularioProgreso(pb, lb)
                ' The bar is scaled to 31 and later set to the day of month of each date
                ' processed, so it shows the position within a month, not overall progress.
                pb.Maximum = 31
                frm.Show()
                pb.Value = 1
                ' Dates are taken from every record, in ascending order. Dates with no record for
                ' the current account are skipped by the count test below.
                For Each FechaRend In lstArchivoRespBco.OrderBy(Function(l) l.FechaRendicion).Select(Function(l) l.FechaRendicion).Distinct.ToList

                    Dim lstArchRespRend As New List(Of ArchivoRespBco)
                    lstArchRespRend = lstArchivoRespBco.Where(Function(l) l.CuentaConvenio = cuentaConvenio And FechaRend = l.FechaRendicion).ToList

                    If lstArchRespRend.Count <> 0 Then

                        ' There is one proceso per account and date. It is inserted before any
                        ' entry is built, because every entry and every rendicion_proceso row
                        ' carries Proceso.id. Its fechahora is the group's settlement date.
                        Dim Proceso As New proceso("LIQUIDACION BANCARIA", "", Nothing, "")
                        Proceso.fechahora = lstArchRespRend.First.FechaRendicion
                        Proceso.observacion = "Liquidación bancaria correspondiente a la forma de pago " & FormaDePago & " Procesado: " & FechaHora.ToString
                        Proceso.InsertConFecha(getConn, gettrn)
                        lstLibroDiario = Nothing


                        ' Lines with the same invoice number, client and Confirmado collapse into
                        ' one: their amounts are summed and the other fields come from the first
                        ' line. For example, two confirmed lines of 100 and 50 for one invoice
                        ' become a single total of 150. A confirmed line and an unconfirmed line
                        ' for the same invoice stay separate. Every record here must have Factura
                        ' and Entidad set, because their members form the key.
                        Dim lstArchResp = From l In lstArchRespRend
                                          Group By l.Factura.nro_factura, l.Entidad.id, l.Confirmado Into Group
                                          Select TotalImporte = Group.Sum(Function(x) x.Importe), Group.First.Entidad, Group.First.Factura, Group.First.NombreArchivo, Group.First.FechaRendicion, Group.First.Cbu, Group.First.NroTarjeta, Group.First.DescripcionConfirmacion, CtaConvenio = Group.First.CuentaConvenio, Group.First.Confirmado, Group.First.EsUnaReversion

                        For Each ArchRespRend In lstArchResp
                            ' Reversal records take the Else path, whatever their Confirmado
                            ' value.
                            If Not ArchRespRend.EsUnaReversion Then
                                ' Only confirmed totals above zero are applied. Unconfirmed
                                ' totals, and totals of zero or less, post no entry here but still
                                ' get a rendicion_proceso row below.
                                If ArchRespRend.Confirmado = "SI" AndAlso ArchRespRend.TotalImporte > 0 Then 'CONFIRMADO Y APLICADO
                                    Dim Importe As Decimal
                                    Dim lstDeudaCliente As New List(Of libro_diario)
                                    Importe = ArchRespRend.TotalImporte
                                    'obtenemos las cuotas del cliente
                                    lstDeudaCliente = libro_diario.FillListByCuotasCliente(ClsVariablesSesion.Instancia.getConn, ArchRespRend.Entidad.id, Nothing, False, ArchRespRend.Factura.nro_factura, ClsEnumerados.Instancia.lst_Sucursal, Nothing, Nothing, Nothing, 0, False, True)
                                    'obtenemos las cuotas del cliente correspondientes a la forma de pago del archivo

                                    lstDeudaCliente = lstDeudaCliente.FindAll(Function(x) x.cuenta_id = cuentaConvenio And x.v_Importe > 0)
                                    ' Pending installments are this client's installments for this
                                    ' invoice on the convenio account with v_Importe above zero.
                                    ' When there are none, the whole amount becomes a credit
                                    ' balance.
                                    If lstDeudaCliente.Count > 0 Then
                                        'recorremos las cuotas del cliente 
                                        For Each d As libro_diario In lstDeudaCliente
                                            ' Installments are paid in the order the query returns
                                            ' them, until the amount runs out. Example: 150
                                            ' against installments owing 100 and 80 (debe minus
                                            ' haber) posts haber 100 on the first and 50 on the
                                            ' second, leaving 0, so the next pass exits.
                                            If Importe > 0 Then
                                                Dim asiento As New libro_diario
                                                With asiento
                                                    .proceso_id = Proceso.id
                                                    .cuenta_id = d.cuenta_id
                                                    .debe = 0
                                                    ' An amount at least equal to what is owed closes
                                                    ' the installment. A smaller amount pays part of it
                                                    ' and brings Importe to zero.
                                                    If Importe >= (d.debe - d.haber) Then
                                                        'primero pagamos la cuota mas vieja
                                                        .haber = (d.debe - d.haber)
                                                        Importe -= (d.debe - d.haber)
                                                    Else
                                                        .haber = Importe
                                                        Importe -= Importe
                                                    End If
                                                    ' Copying comprobante, cuota and vencimiento ties
                                                    ' the payment entry to the installment it pays.
                                                    .entidad_id = d.entidad_id
                                                    .vencimiento = d.vencimiento
                                                    .comprobante = d.comprobante
                                                    .cuota = d.cuota
                                                    .cuotas = d.cuotas
                                                    .moneda_id = d.moneda_id
                                                    .sucursal_id = d.sucursal_id
                                                    .conciliado = d.conciliado
                                                End With
                                                lstLibroDiario.Add(asiento)
                                            Else
                                                Exit For
                                            End If
                                        Next
                                        ' Money left after all pending installments becomes a
                                        ' credit balance. For example, 250 against 100 and 80
                                        ' leaves 70, which GeneraSaldoFavor posts as a haber on
                                        ' the convenio account and CargarListaSaldoFavor copies
                                        ' into lstSaldoAFavor.
                                        If Importe > 0 Then
                                            'Guardamos el saldo a favor
                                            GeneraSaldoFavor(lstLibroDiario, Proceso, ArchRespRend.Entidad, Importe, FechaHoy, cuentaConvenio)
                                            Me.CargarListaSaldoFavor(ArchRespRend.Entidad, ArchRespRend.Factura, Importe)
                                        End If

                                    Else
                                        'Guardamos el saldo a favor
                                        GeneraSaldoFavor(lstLibroDiario, Proceso, ArchRespRend.Entidad, Importe, FechaHoy, cuentaConvenio)
                                        Me.CargarListaSaldoFavor(ArchRespRend.Entidad, ArchRespRend.Factura, Importe)
                                    End If


                                End If
                            Else

                                ' The search window runs from this group's date to the first
                                ' record's date plus 20 days. Because every record here shares
                                ' FechaRend, the window is the twenty days after the settlement
                                ' date.
                                Dim FechaDesdeReversion As Date = ArchRespRend.FechaRendicion
                                Dim FechaHastaReversion As Date = lstArchRespRend.First.FechaRendicion.AddDays(20)
                                Dim lstDiario As List(Of libro_diario)

                                lstDiario = libro_diario.GetAsientoPagoParaProcesoRevercion(ClsVariablesSesion.Instancia.getConn, ArchRespRend.Entidad.id, 63, cuentaConvenio, ArchRespRend.Factura.nro_factura, FechaDesdeReversion, FechaHastaReversion)

                                If lstDiario.Count > 0 Then
                                    ' Each payment entry found is mirrored: its haber becomes a
                                    ' debe on the same account, installment and comprobante, which
                                    ' puts the paid amount back on the client's debt. reg_real is
                                    ' copied too.
                                    For Each ld In lstDiario
                                        Dim asiento As New libro_diario
                                        With asiento
                                            .proceso_id = Proceso.id
                                            .cuenta_id = ld.cuenta_id
                                            .debe = ld.haber
                                            .haber = 0
                                            .entidad_id = ld.entidad_id
                                            .vencimiento = ld.vencimiento
                                            .comprobante = ld.comprobante
                                            .cuota = ld.cuota
                                            .cuotas = ld.cuotas
                                            .moneda_id = ld.moneda_id
                                            .sucursal_id = ld.sucursal_id
                                            .conciliado = ld.conciliado
                                            .reg_real = ld.reg_real
                                        End With
                                        lstLibroDiario.Add(asiento)
                                    Next
                                Else
                                    ' An unmatched reversal adds a line to strErroresReversion,
                                    ' which can be written out with GuardarArchivoLog. Continue
                                    ' For then skips its rendicion_proceso row, so it leaves no
                                    ' database record.
                                    strErroresReversion &= String.Format("- No se pudo encontrar la cuota a revertir del cliente {0} - comprobante: {1} (Id. Fac.: {2}){3}", ArchRespRend.Entidad.AyN, ArchRespRend.Factura.nro_factura, ArchRespRend.Factura.id, vbCrLf)
                                    Continue For
                                End If
                            End If

                            ' One rendicion_proceso row per group is inserted on gettrn. It holds
                            ' the group's total amount, plus the answer text, CBU or card, file
                            ' name, Confirmado and reversal flag taken from the group's first
                            ' line.
                            Dim rp As New rendicion_proceso

                            With rp
                                .factura_id = ArchRespRend.Factura.id
                                .entidad_id = ArchRespRend.Entidad.id
                                .fecha_hora = FechaHora
                                .respuesta = ArchRespRend.DescripcionConfirmacion
                                .fecha_rendicion = ArchRespRend.FechaRendicion
                                .cbu = ArchRespRend.Cbu
                                .nro_tarjeta = ArchRespRend.NroTarjeta
                                .cuenta_id = ArchRespRend.CtaConvenio
                                .setAdicional("archivo_nombre", ArchRespRend.NombreArchivo)
                                .setAdicional("confirmado", ArchRespRend.Confirmado)
                                .setAdicional("es_reversion", IIf(ArchRespRend.EsUnaReversion, 1, 0))

                                .importe = ArchRespRend.TotalImporte
                                .proceso_id = Proceso.id
                                .Insert(gettrn)
                            End With


                        Next
                        ' The balancing entry equals the sum of haber minus debe over this
                        ' proceso's entries. Payments and credit balances make the sum positive,
                        ' and it is posted as a debe on the credit account; reversals make it
                        ' negative, and the absolute value is posted as a haber. Example: 150
                        ' applied plus a 70 credit balance give debe 220; a reversed 100 gives
                        ' haber 100.
                        Dim TotalAsientoCuentaConvenio As Decimal
                        TotalAsientoCuentaConvenio = lstLibroDiario.Sum(Function(l) l.haber - l.debe)
                        'cargamos débito en la cuenta convenio
                        Dim asiento_cta_convenio As New libro_diario
                        With asiento_cta_convenio
                            .proceso_id = Proceso.id
                            ' The credit account of the group's first record is used for the whole
                            ' group, so records sharing a convenio account are assumed to share
                            ' the credit account.
                            .cuenta_id = lstArchRespRend.First.CuentaCredito
                            If TotalAsientoCuentaConvenio > 0 Then
                                .debe = TotalAsientoCuentaConvenio
                            Else
                                .haber = Math.Abs(TotalAsientoCuentaConvenio)
                            End If

                            ' The balancing entry belongs to the current branch's entity, not to a
                            ' client, and is marked conciliado.
                            .entidad_id = ClsVariablesSesion.Instancia.Sucursal.entidad_id
                            .vencimiento = FechaHoy
                            .moneda_id = ClsEnumerados.Instancia.lst_Moneda.First.id
                            .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                            .conciliado = True
                        End With
                        lstLibroDiario.Add(asiento_cta_convenio)
                        ' All entries of the proceso, including the balancing one, go together to
                        ' AsientoContable on gettrn. TotalCobrado then grows by the net amount, so
                        ' reversals lower it.
                        libro_diario.AsientoContable(lstLibroDiario, getConn, gettrn)
                        TotalCobrado += TotalAsientoCuentaConvenio
                    End If
                    ' The label shows the day of month plus one, while the bar shows the day
                    ' itself.
                    lb.Text = "Procesando dia:" & FechaRend.Day + 1
                    pb.Value = FechaRend.Day
                    Application.DoEvents()
                Next
            Next

            frm.Close()

        Catch ex As Exception
            ' The progress form is closed and the error is raised again with only its message, so
            ' the original exception type and stack trace do not reach the caller.
            frm.Close()
            Throw New Exception(ex.Message)
        End Try


    End Sub


    ''' <summary>
    ''' Builds a haber entry of Importe on the convenio account for the client, with no comprobante
    ''' or installment, dated Vencimiento and marked conciliado. It is appended to the list passed
    ''' in; callers pass lstLibroDiario, so the entry counts in the balancing total.
    ''' </summary>
    Private Sub GeneraSaldoFavor(lstDiario As List(Of libro_diario), Proc As proceso, Entidad As entidad, Importe As Decimal, Vencimiento As Date, ctaconvenio As Integer)
        Dim asiento As New libro_diario
        With asiento
            .proceso_id = Proc.id
            .cuenta_id = ctaconvenio
            .debe = 0
            .haber = Importe
            .entidad_id = Entidad.id
            .vencimiento = Vencimiento
            .moneda_id = ClsEnumerados.Instancia.lst_Moneda.First.id
            .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            .conciliado = True
        End With
        lstDiario.Add(asiento)
    End Sub

    ''' <summary>
    ''' Records a credit balance in lstSaldoAFavor with only client, invoice and amount set, so that
    ''' callers can read the credit balances the posting produced.
    ''' </summary>
    Private Sub CargarListaSaldoFavor(Entidad As entidad, Factura As factura, importe As Decimal)
        Dim archRespBco As New ArchivoRespBco
        archRespBco.Entidad = Entidad
        archRespBco.Factura = Factura
        archRespBco.Importe = importe
        lstSaldoAFavor.Add(archRespBco)
    End Sub

    ''' <summary>
    ''' Returns True when libro_diario.FillListByCuentaFecha finds any entry for the account and
    ''' date. Ctabco is compared with the account ids by implicit conversion, and an id that matches
    ''' no account makes First throw.
    ''' </summary>
    Public Function Arch_procesado(Vencimiento As Date, Ctabco As String) As Boolean
        Dim Cuenta As cuenta = ClsEnumerados.Instancia.Cuentas.Where(Function(c) c.id = Ctabco).ToList.First
        Dim lstAsientos As List(Of libro_diario)
        lstAsientos = libro_diario.FillListByCuentaFecha(Cuenta.id, Vencimiento)
        If lstAsientos.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Parses a "D" line of a DCURU .rendi file. Positions: client id at 58–79, amount at 103–112
    ''' with two implied decimals, comprobante at 88–102 (the part after its first dash is used),
    ''' and code at 173–175, where "ACE" means confirmed. Records with a found invoice are dated
    ''' FechaHoy. A missing invoice still adds a record with "R999"; a missing client is only
    ''' logged.
    ''' </summary>
    Private Sub ImportarArchivoSuperville(linea As String, archivoNombre As String)
        Dim archBco As New ArchivoRespBco
        With archBco
            .NombreArchivo = archivoNombre
            Dim entidad_id As String = linea.Substring(58, 22).Trim
            Dim ent As New entidad
            ent.FillByEntidad(entidad_id, getConn)
            If Not ent Is Nothing AndAlso ent.id > 0 Then
                .Entidad = ent
                ' A stored account whose v_cbuBanco is "027" is preferred; otherwise the client's
                ' first account is used, and a client with no account makes First throw.
                If .Entidad.lstEntidadCuenta.Exists(Function(x) x.v_cbuBanco = "027") Then
                    .Cbu = .Entidad.lstEntidadCuenta.Find(Function(x) x.v_cbuBanco = "027").cbu
                Else
                    .Cbu = .Entidad.lstEntidadCuenta.First.cbu
                End If

                .CuentaConvenio = parametro.GetValor("CTA_CONVENIO_BCO_SUPERVILLE", "11410036", "CUENTA CONVENIO BCO PATAGONIA PARA CTA CTE")
                .CuentaCredito = parametro.GetValor("CTA_CREDITO_BCONACION", "11210020", "CUENTA CREDITO BCO PATAGONIA PARA LA RENDICION")
                .DescripcionConvenio = "BCO SUPERVILLE"
                .Importe = linea.Substring(103, 10)
                .Importe = .Importe / 100
                Dim NroComprobante As String = linea.Substring(88, 15)
                NroComprobante = NroComprobante.Substring(NroComprobante.IndexOf("-") + 1)

                Dim fact As New factura
                fact.FillByfactura(NroComprobante, getConn)

                If Not fact Is Nothing AndAlso fact.id > 0 Then
                    .FacturaId = fact.id
                    .Factura = fact
                    .CodigoConfirmacion = linea.Substring(173, 3)
                    .FechaRendicion = FechaHoy
                    If .CodigoConfirmacion = "ACE" Then
                        .Confirmado = "SI"
                    Else
                        .Confirmado = "NO"
                        .DescripcionConfirmacion = SeleccionarErrorBcos(.CodigoConfirmacion)
                    End If
                Else
                    .CodigoConfirmacion = "R999"
                    .Confirmado = "NO"
                    .DescripcionConfirmacion = SeleccionarErrorBcos(.CodigoConfirmacion) & " (" & NroComprobante & ")"

                End If

                lstArchivoRespBco.Add(archBco)
            Else
                Dim strMsg As String
                strMsg = "Falta dar de alta el cliente CBU Nº: " & .Cbu
                .ErrorEntidad = "SI"
                Dim str As String
                str = "Errores_" & FechaHoy.ToString.Replace("/", "-").ToString.Replace(":", "") & ".txt"
                My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.SpecialDirectories.Desktop & "/" & str, strMsg & vbCrLf & linea & vbCrLf & vbCrLf, True)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Passes the text, followed by a line break, to FuncUtiles.CrearArchivoTxt for a desktop file
    ''' named with today's date as dd-MM-yyyy followed by " REVERSIONES_NO_REALIZADAS.txt", so each
    ''' day has its own file name.
    ''' </summary>
    Public Sub GuardarArchivoLog(ByVal strLog As String)
        Dim directorio, nombreArchivo As String
        directorio = My.Computer.FileSystem.SpecialDirectories.Desktop
        nombreArchivo = String.Format("{0} REVERSIONES_NO_REALIZADAS.txt", DateTime.Now.ToString("dd-MM-yyyy"))
        FuncUtiles.CrearArchivoTxt(False, "", directorio, String.Format("{0} {1}", strLog, vbCrLf), nombreArchivo, ".txt", Nothing, False, True, "")
    End Sub


    ''' <summary>
    ''' Replaces lstArchivoRespBco with records built from a database query instead of a file. The
    ''' column aliases match the card spreadsheet that ImportarArchivoTarjeta reads, so
    ''' ProcesarRptaBco posts these records the same way. Empty cells become 0, "" or Decimal.Zero.
    ''' A missing "Aplicado" leaves Confirmado empty, which posting never treats as confirmed.
    ''' </summary>
    Public Sub CargarTablaMigracion()
        lstArchivoRespBco = Nothing

        Using cmd As New MySql.Data.MySqlClient.MySqlCommand
            With cmd
                ' Rows are kept only when the card amount multiplied by DatoOpcional2 equals the
                ' payment amount.
                .CommandText = "SELECT v.DatoOpcional as 'Dato Opcional',v.DatoOpcional2 as 'Dato Opcional 2',f.id as 'ID User',v.NroTarjeta as 'Nro Tarjeta',v.Importe, v.Aplicado as Aplicado,Observaciones  FROM factura f JOIN pago pg ON pg.factura_id = f.id JOIN forma_pago fp ON fp.id = pg.forma_pago_id JOIN pago_ctacte pc ON pc.pago_id = pg.id JOIN entidad e on e.id = f.entidad_id LEFT JOIN tarjetaclientes t ON t.DNI = e.nro_documento left join tarjetavisa v on v.IDUSER = IFNULL(t.Folio,f.ticket_proforma) WHERE pg.forma_pago_id IN (10,11,20,21,22,24,23)  AND v.Importe * v.DatoOpcional2 = pg.importe AND f.id <> 13193 AND ISNULL(f.anulado)"
                .Connection = ClsVariablesSesion.Instancia.getConn
                Dim adp As New MySql.Data.MySqlClient.MySqlDataAdapter(cmd)
                Dim dt As New DataTable
                adp.Fill(dt)
                ' NroFila gets a running count starting at 1, rather than a column value.
                Dim nroLinea As Integer = 1

                If dt.Rows.Count > 0 Then
                    For Each linea As DataRow In dt.Rows
                        Dim archRespBco As New ArchivoRespBco
                        With archRespBco
                            Dim nuevafact As New factura
                            .FechaRendicion = FechaHoy
                            .NroFila = nroLinea
                            If Not linea("Dato Opcional") Is DBNull.Value Then
                                .Opcional1 = linea("Dato Opcional")
                            Else
                                .Opcional1 = 0
                            End If
                            If Not linea("Dato Opcional 2") Is DBNull.Value Then
                                .Opcional2 = linea("Dato Opcional 2")
                            Else
                                .Opcional2 = 0
                            End If
                            .FacturaId = linea("ID User")
                            nuevafact.FillByfactura(CInt(.FacturaId), ClsVariablesSesion.Instancia.getConn)
                            .Factura = nuevafact
                            ' As in ImportarArchivoTarjeta, the convenio account is the account of
                            ' the form of payment on the invoice's first payment; an invoice with
                            ' no payment makes First throw.
                            .CuentaConvenio = nuevafact.lst_Pago.First.Forma_pago.cuenta_id
                            If Not linea("Nro Tarjeta") Is DBNull.Value Then
                                .NroTarjeta = linea("Nro Tarjeta")
                            Else
                                .NroTarjeta = ""
                            End If
                            If Not linea("Importe") Is DBNull.Value Then
                                .Importe = linea("Importe")
                            Else
                                .Importe = Decimal.Zero
                            End If

                            If Not linea("Observaciones") Is DBNull.Value Then
                                .DescripcionConfirmacion = linea("Observaciones")
                            Else
                                .DescripcionConfirmacion = ""
                            End If

                            If Not linea("Aplicado") Is DBNull.Value Then
                                .Confirmado = IIf(linea("Aplicado") = "Yes", "SI", "NO")
                            Else
                                .Confirmado = ""
                            End If

                            .Entidad.FillByEntidad(.Factura.entidad_id, ClsVariablesSesion.Instancia.getConn)

                        End With
                        lstArchivoRespBco.Add(archRespBco)
                        nroLinea += 1
                    Next
                End If
            End With
        End Using


    End Sub


#End Region

End Class
