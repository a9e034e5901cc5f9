Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Text
Imports ClosedXML.Excel

Namespace Global.modFunciones
    ''' <summary>
    ''' Helpers that every screen uses: padding of fixed-width fields, number checks, keystroke
    ''' filters, images, progress windows and the export and import of files (text, CSV, Excel).
    ''' It is a Module so that files importing modFunciones.FuncUtiles call its members unqualified.
    ''' </summary>
    Public Module FuncUtiles

#Region "Texto"
        ''' <summary>
        ''' Pads valor with caracter up to cantidad characters: on the left when izq is True (a
        ''' number "123" becomes "00000123" with width 8), on the right otherwise ("CUOTA" becomes
        ''' "CUOTA     " with width 10 and a space). A longer value is cut to its first cantidad
        ''' characters (a CUIT in a 10-wide field keeps its first ten digits, its check digit going
        ''' elsewhere), so the field always has its width.
        ''' </summary>
        Public Function CerosAIzq(ByVal valor As String, ByVal cantidad As Integer, Optional ByVal caracter As String = "0", Optional ByVal izq As Boolean = True) As String
            If valor Is Nothing Then valor = ""
            Dim c As Char = If(String.IsNullOrEmpty(caracter), "0"c, caracter(0))
            If valor.Length > cantidad Then Return valor.Substring(0, Math.Max(cantidad, 0))
            If izq Then Return valor.PadLeft(cantidad, c)
            Return valor.PadRight(cantidad, c)
        End Function

        ''' <summary>The text with its accented vowels turned into plain ones (ñ stays).</summary>
        Public Function Sin_Acentos(ByVal texto As String) As String
            If texto Is Nothing Then Return ""
            Dim con = "áéíóúàèìòùäëïöüâêîôûÁÉÍÓÚÀÈÌÒÙÄËÏÖÜÂÊÎÔÛ"
            Dim sin = "aeiouaeiouaeiouaeiouAEIOUAEIOUAEIOUAEIOU"
            Dim sb As New StringBuilder(texto.Length)
            For Each ch In texto
                Dim i = con.IndexOf(ch)
                sb.Append(If(i >= 0, sin(i), ch))
            Next
            Return sb.ToString
        End Function

        ''' <summary>
        ''' True when every word of palabras (separated by spaces) is found in texto, without
        ''' regard to case or accents. No words at all match everything.
        ''' </summary>
        Public Function ContienePalabras(ByVal texto As String, ByVal palabras As String) As Boolean
            Dim t = Sin_Acentos(If(texto, "")).ToUpper
            For Each p In Sin_Acentos(If(palabras, "")).ToUpper.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                If Not t.Contains(p) Then Return False
            Next
            Return True
        End Function
#End Region

#Region "Validaciones"
        ''' <summary>
        ''' Checks a CUIT/CUIL: 11 digits (dashes, dots and spaces are ignored) whose last digit is
        ''' the check digit of the first ten with the weights 5,4,3,2,7,6,5,4,3,2 (modulo 11).
        ''' </summary>
        Public Function CuitValido(ByVal cuit As String) As Boolean
            If cuit Is Nothing Then Return False
            Dim n = cuit.Replace("-", "").Replace(".", "").Replace(" ", "").Trim
            If n.Length <> 11 OrElse Not n.All(Function(ch) Char.IsDigit(ch)) Then Return False
            Dim pesos = {5, 4, 3, 2, 7, 6, 5, 4, 3, 2}
            Dim suma = 0
            For i = 0 To 9
                suma += (AscW(n(i)) - 48) * pesos(i)
            Next
            Dim dv = 11 - (suma Mod 11)
            If dv = 11 Then dv = 0
            If dv = 10 Then Return False
            Return dv = AscW(n(10)) - 48
        End Function

        ''' <summary>
        ''' Checks a card number: 13 to 19 digits (spaces and dashes are ignored) that pass the Luhn
        ''' check of ISO/IEC 7812.
        ''' </summary>
        Public Function EsCCValido(ByVal numero As String) As Boolean
            If numero Is Nothing Then Return False
            Dim n = numero.Replace(" ", "").Replace("-", "").Trim
            If n.Length < 13 OrElse n.Length > 19 OrElse Not n.All(Function(ch) Char.IsDigit(ch)) Then Return False
            Dim suma = 0
            Dim doble = False
            For i = n.Length - 1 To 0 Step -1
                Dim d = AscW(n(i)) - 48
                If doble Then
                    d *= 2
                    If d > 9 Then d -= 9
                End If
                suma += d
                doble = Not doble
            Next
            Return suma Mod 10 = 0
        End Function

        ''' <summary>
        ''' Filters a keystroke of a numeric text box: digits and control keys pass; unless
        ''' soloEnteros, one decimal separator ("," or ".", turned into the culture's) passes and at
        ''' most decimales digits after it. A refused key comes back as Chr(0).
        ''' </summary>
        Public Function contDecimal(ByVal txt As TextBox, ByVal c As Char, ByVal soloEnteros As Boolean, ByVal decimales As Integer) As Char
            If Char.IsControl(c) Then Return c
            Dim sep = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator(0)
            ' The text as it would be without the selected part, which the key replaces.
            Dim texto = txt.Text
            Dim ini = Math.Min(txt.SelectionStart, texto.Length)
            texto = texto.Remove(ini, Math.Min(txt.SelectionLength, texto.Length - ini))
            Dim pos = texto.IndexOf(sep)
            If Char.IsDigit(c) Then
                If pos >= 0 AndAlso ini > pos AndAlso texto.Length - pos - 1 >= decimales Then Return Chr(0)
                Return c
            End If
            If (c = ","c OrElse c = "."c) AndAlso Not soloEnteros AndAlso decimales > 0 AndAlso pos < 0 Then
                If texto.Length - ini > decimales Then Return Chr(0)
                Return sep
            End If
            Return Chr(0)
        End Function
#End Region

#Region "Controles"
        ''' <summary>Widens the drop-down list of the combo so that its longest item fits.</summary>
        Public Sub cbxAjustaAncho(ByVal cbx As ComboBox)
            Dim ancho = cbx.Width
            For Each item In cbx.Items
                ancho = Math.Max(ancho, TextRenderer.MeasureText(cbx.GetItemText(item), cbx.Font).Width + SystemInformation.VerticalScrollBarWidth)
            Next
            cbx.DropDownWidth = ancho
        End Sub

        ''' <summary>
        ''' A small window holding the given bar and label, for the caller to show, advance and
        ''' close. Callers keep their bar and label from one file to the next: those closed (so
        ''' disposed) with an earlier window are replaced by new ones, starting from 0.
        ''' </summary>
        Public Function FormularioProgreso(ByRef pb As ProgressBar, ByRef lbl As Label) As Form
            If pb Is Nothing OrElse pb.IsDisposed Then pb = New ProgressBar
            If lbl Is Nothing OrElse lbl.IsDisposed Then lbl = New Label
            Dim f As New Form
            With f
                .Text = "Procesando..."
                .FormBorderStyle = FormBorderStyle.FixedToolWindow
                .ControlBox = False
                .ShowInTaskbar = False
                .StartPosition = FormStartPosition.CenterScreen
                .TopMost = True
                .ClientSize = New Size(400, 60)
            End With
            lbl.Dock = DockStyle.Top
            lbl.TextAlign = ContentAlignment.MiddleCenter
            lbl.Height = 28
            pb.Dock = DockStyle.Bottom
            pb.Height = 24
            f.Controls.Add(pb)
            f.Controls.Add(lbl)
            Return f
        End Function

        ''' <summary>Shows a waiting window with a running bar; CerrarBarraDeProgreso closes it.</summary>
        Public Function CargarBarraDeProgreso() As Form
            Dim pb As New ProgressBar With {.Style = ProgressBarStyle.Marquee, .MarqueeAnimationSpeed = 30}
            Dim lbl As New Label With {.Text = "Procesando, aguarde por favor..."}
            Dim f = FormularioProgreso(pb, lbl)
            f.Show()
            Application.DoEvents()
            Return f
        End Function

        Public Sub CerrarBarraDeProgreso(ByVal frm As Form)
            If frm IsNot Nothing AndAlso Not frm.IsDisposed Then frm.Close()
        End Sub
#End Region

#Region "Imagenes"
        Public Function Image2Bytes(ByVal img As Image) As Byte()
            If img Is Nothing Then Return Nothing
            Using bmp As New Bitmap(img), ms As New MemoryStream
                bmp.Save(ms, Imaging.ImageFormat.Png)
                Return ms.ToArray
            End Using
        End Function

        Public Function Bytes2Image(ByVal bytes As Byte()) As Image
            If bytes Is Nothing OrElse bytes.Length = 0 Then Return Nothing
            Using ms As New MemoryStream(bytes), img = Image.FromStream(ms)
                Return New Bitmap(img)
            End Using
        End Function

        ''' <summary>The bytes of an .ico (or of an image) as an Icon; Nothing when there are none.</summary>
        <Extension()>
        Public Function Bytes2Icon(ByVal bytes As Byte()) As Icon
            If bytes Is Nothing OrElse bytes.Length = 0 Then Return Nothing
            Try
                Using ms As New MemoryStream(bytes)
                    Return New Icon(ms)
                End Using
            Catch ex As ArgumentException
                Using bmp As New Bitmap(Bytes2Image(bytes))
                    Return Icon.FromHandle(bmp.GetHicon)
                End Using
            End Try
        End Function

        ''' <summary>
        ''' Lets the user pick an image file from disk; with a size, the image is scaled to fit in
        ''' it. Nothing when no file is picked.
        ''' </summary>
        Public Function NewImage(Optional ByVal ancho As Integer = 0, Optional ByVal alto As Integer = 0) As Image
            Using dlg As New OpenFileDialog
                dlg.Title = "Seleccione una imagen"
                dlg.Filter = "Imágenes|*.jpg;*.jpeg;*.png;*.bmp;*.gif|Todos los archivos|*.*"
                If dlg.ShowDialog <> DialogResult.OK Then Return Nothing
                Dim img = Bytes2Image(File.ReadAllBytes(dlg.FileName))
                If ancho <= 0 OrElse alto <= 0 Then Return img
                Dim escala = Math.Min(ancho / img.Width, alto / img.Height)
                Dim r As New Bitmap(Math.Max(1, CInt(img.Width * escala)), Math.Max(1, CInt(img.Height * escala)))
                Using g = Graphics.FromImage(r)
                    g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    g.DrawImage(img, 0, 0, r.Width, r.Height)
                End Using
                img.Dispose()
                Return r
            End Using
        End Function
#End Region

#Region "Archivos de texto"
        ''' <summary>
        ''' Writes texto to a file: the one the user picks when elegirRuta (titulo is the dialog's
        ''' title), else nombreArchivo in ruta; the extension is added when the name lacks it. With
        ''' agregar the text goes at the end of an existing file. With abrir the file is opened
        ''' afterwards. On failure the message comes back in mensajeError and the result is False.
        ''' </summary>
        Public Function CrearArchivoTxt(ByVal elegirRuta As Boolean, ByVal titulo As String, ByVal ruta As String, ByVal texto As String,
                                        ByVal nombreArchivo As String, ByVal extension As String, ByVal codificacion As Encoding,
                                        ByVal abrir As Boolean, ByVal agregar As Boolean, ByRef mensajeError As String) As Boolean
            Try
                Dim nombre = nombreArchivo
                If extension <> "" AndAlso Not nombre.EndsWith(extension, StringComparison.OrdinalIgnoreCase) Then nombre &= extension
                Dim archivo As String
                If elegirRuta Then
                    archivo = ElegirArchivoGuardar(titulo, nombre, extension)
                    If archivo = "" Then Return False
                Else
                    archivo = Path.Combine(ruta, nombre)
                End If
                If codificacion Is Nothing Then codificacion = Encoding.Default
                If agregar Then
                    File.AppendAllText(archivo, texto, codificacion)
                Else
                    File.WriteAllText(archivo, texto, codificacion)
                End If
                If abrir Then Process.Start(archivo)
                Return True
            Catch ex As Exception
                mensajeError = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>The file name the user picks to save to; "" when cancelled.</summary>
        Private Function ElegirArchivoGuardar(ByVal titulo As String, ByVal nombre As String, ByVal extension As String) As String
            Using dlg As New SaveFileDialog
                If titulo <> "" Then dlg.Title = titulo
                dlg.FileName = nombre
                If extension <> "" Then
                    dlg.DefaultExt = extension.TrimStart("."c)
                    dlg.Filter = "Archivo (*" & extension & ")|*" & extension & "|Todos los archivos|*.*"
                End If
                If dlg.ShowDialog <> DialogResult.OK Then Return ""
                Return dlg.FileName
            End Using
        End Function

        ''' <summary>
        ''' Writes the visible columns of the grid to a text file the user picks, one line per row
        ''' with the values joined by separador, after a line of column headers when encabezados.
        ''' </summary>
        Public Function CrearArchivoCsv(ByVal grilla As DataGridView, ByVal separador As String, ByVal encabezados As Boolean, ByVal titulo As String,
                                        ByVal nombreArchivo As String, Optional ByVal abrir As Boolean = False, Optional ByVal extension As String = ".csv") As Boolean
            Dim columnas = grilla.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList
            Dim lineas As New List(Of String)
            If encabezados Then lineas.Add(String.Join(separador, columnas.Select(Function(c) c.HeaderText)))
            For Each fila As DataGridViewRow In grilla.Rows
                If fila.IsNewRow Then Continue For
                lineas.Add(String.Join(separador, columnas.Select(Function(c) If(fila.Cells(c.Index).Value Is Nothing, "", fila.Cells(c.Index).Value.ToString))))
            Next
            Return GuardarLineas(lineas, titulo, nombreArchivo, abrir, extension)
        End Function

        ''' <summary>
        ''' Writes cells given one by one to a text file the user picks: the columns in columnaOrden
        ''' order (headed by their columnaNombre when encabezados), the rows in filaOrden order.
        ''' </summary>
        Public Function CrearArchivoCsv(ByVal filas As List(Of ObjetoFilaCsv), ByVal separador As String, ByVal encabezados As Boolean, ByVal titulo As String,
                                        ByVal nombreArchivo As String) As Boolean
            Dim columnas = filas.GroupBy(Function(f) f.columnaOrden).OrderBy(Function(g) g.Key).Select(Function(g) g.First).ToList
            Dim lineas As New List(Of String)
            If encabezados Then lineas.Add(String.Join(separador, columnas.Select(Function(c) c.columnaNombre)))
            For Each fila In filas.GroupBy(Function(f) f.filaOrden).OrderBy(Function(g) g.Key)
                Dim celdas = fila.ToList
                lineas.Add(String.Join(separador, columnas.Select(Function(c)
                                                                       Dim celda = celdas.Find(Function(x) x.columnaOrden = c.columnaOrden)
                                                                       Return If(celda Is Nothing OrElse celda.valor Is Nothing, "", celda.valor.ToString)
                                                                   End Function)))
            Next
            Return GuardarLineas(lineas, titulo, nombreArchivo, False, ".csv")
        End Function

        Private Function GuardarLineas(ByVal lineas As List(Of String), ByVal titulo As String, ByVal nombreArchivo As String, ByVal abrir As Boolean, ByVal extension As String) As Boolean
            Dim msg = ""
            If CrearArchivoTxt(True, titulo, "", String.Join(vbCrLf, lineas) & vbCrLf, nombreArchivo, extension, Nothing, abrir, False, msg) Then Return True
            If msg <> "" Then MessageBox.Show("No se pudo crear el archivo: " & msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Function
#End Region

#Region "Excel"
        ''' <summary>
        ''' Writes the grid's visible columns to an .xlsx file the user picks: the title and
        ''' subtitle lines (when given) above the headers, the rows, and the pie line below.
        ''' </summary>
        Public Sub DataGridView2Excel(ByVal grilla As DataGridView, Optional ByVal titulo As String = "", Optional ByVal subtitulo As String = "", Optional ByVal pie As String = "")
            DataGridView2Excel(titulo, grilla, Nothing, subtitulo, pie)
        End Sub

        ''' <summary>As the other shape; owner is the window the save dialog belongs to (Nothing: none).</summary>
        Public Sub DataGridView2Excel(ByVal titulo As String, ByVal grilla As DataGridView, ByVal owner As IWin32Window, ByVal subtitulo As String, ByVal pie As String)
            Using dlg As New SaveFileDialog
                dlg.Title = "Exportar a Excel"
                dlg.Filter = "Libro de Excel (*.xlsx)|*.xlsx"
                dlg.DefaultExt = "xlsx"
                Dim nombre = If(titulo, "").Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).FirstOrDefault
                dlg.FileName = If(String.IsNullOrWhiteSpace(nombre), "Exportacion", String.Join("_", nombre.Trim.TrimEnd("."c).Split(Path.GetInvalidFileNameChars)))
                If dlg.ShowDialog(owner) <> DialogResult.OK Then Return
                Try
                    GuardarGrillaExcel(grilla, dlg.FileName, titulo, subtitulo, pie)
                    MessageBox.Show("Se generó el archivo " & dlg.FileName, "Exportar a Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    MessageBox.Show("No se pudo generar el archivo: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End Using
        End Sub

        ''' <summary>Writes the grid to the given .xlsx file (the work of DataGridView2Excel).</summary>
        Friend Sub GuardarGrillaExcel(ByVal grilla As DataGridView, ByVal archivo As String, ByVal titulo As String, ByVal subtitulo As String, ByVal pie As String)
            Dim columnas = grilla.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList
            Using libro As New XLWorkbook
                Dim hoja = libro.Worksheets.Add("Hoja1")
                Dim f = 1
                For Each linea In {titulo, subtitulo}
                    If Not String.IsNullOrEmpty(linea) Then
                        hoja.Cell(f, 1).Value = linea
                        hoja.Cell(f, 1).Style.Font.Bold = True
                        f += 1
                    End If
                Next
                If f > 1 Then f += 1
                For c = 0 To columnas.Count - 1
                    hoja.Cell(f, c + 1).Value = columnas(c).HeaderText
                    hoja.Cell(f, c + 1).Style.Font.Bold = True
                Next
                For Each fila As DataGridViewRow In grilla.Rows
                    If fila.IsNewRow Then Continue For
                    f += 1
                    For c = 0 To columnas.Count - 1
                        Dim v = fila.Cells(columnas(c).Index).Value
                        If v Is Nothing OrElse v Is DBNull.Value Then Continue For
                        If TypeOf v Is Date Then
                            ' A date before 1900 (an unset one) can't be an Excel date: the cell stays empty.
                            If CDate(v).Year >= 1900 Then hoja.Cell(f, c + 1).SetValue(CDate(v))
                        ElseIf TypeOf v Is Boolean OrElse Not (TypeOf v Is String OrElse TypeOf v Is Char) AndAlso IsNumeric(v) Then
                            hoja.Cell(f, c + 1).Value = v
                        Else
                            hoja.Cell(f, c + 1).SetValue(v.ToString)
                        End If
                    Next
                Next
                If Not String.IsNullOrEmpty(pie) Then
                    hoja.Cell(f + 2, 1).Value = pie
                    hoja.Cell(f + 2, 1).Style.Font.Bold = True
                End If
                libro.SaveAs(archivo)
            End Using
        End Sub

        ''' <summary>
        ''' Reads an Excel file the user picks into a DataSet, one table per sheet, the first used
        ''' row giving the column names. Nothing when no file is picked or it can't be read (the
        ''' reason comes back in msg).
        ''' </summary>
        Public Function Imports4Excel(ByRef msg As String) As DataSet
            Using dlg As New OpenFileDialog
                dlg.Title = "Seleccione el archivo de Excel"
                dlg.Filter = "Libro de Excel (*.xlsx)|*.xlsx|Todos los archivos|*.*"
                If dlg.ShowDialog <> DialogResult.OK Then Return Nothing
                Try
                    Return LeerExcel(dlg.FileName)
                Catch ex As Exception
                    msg = ex.Message
                    MessageBox.Show("No se pudo leer el archivo: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return Nothing
                End Try
            End Using
        End Function

        ''' <summary>Reads the given .xlsx file into a DataSet (the work of Imports4Excel).</summary>
        Friend Function LeerExcel(ByVal archivo As String) As DataSet
            Dim ds As New DataSet
            Using fs As New FileStream(archivo, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), libro As New XLWorkbook(fs)
                For Each hoja In libro.Worksheets
                    Dim dt = ds.Tables.Add(hoja.Name)
                    Dim rango = hoja.RangeUsed
                    If rango Is Nothing Then Continue For
                    Dim primera = rango.FirstRow
                    For Each celda In primera.Cells
                        Dim nombre = celda.GetString.Trim
                        If nombre = "" OrElse dt.Columns.Contains(nombre) Then nombre = "Columna" & (dt.Columns.Count + 1)
                        dt.Columns.Add(nombre, GetType(Object))
                    Next
                    For Each fila In rango.Rows.Skip(1)
                        Dim dr = dt.NewRow
                        For c = 0 To dt.Columns.Count - 1
                            Dim celda = fila.Cell(c + 1)
                            dr(c) = If(celda.IsEmpty, DBNull.Value, celda.Value)
                        Next
                        dt.Rows.Add(dr)
                    Next
                Next
            End Using
            Return ds
        End Function
#End Region
    End Module
End Namespace
