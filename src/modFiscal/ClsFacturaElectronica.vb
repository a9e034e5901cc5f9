Namespace Global.modFiscal
    ''' <summary>
    ''' STAND-IN for the electronic-invoice web service, which is not rebuilt here: it authorises a
    ''' voucher locally (a CAE of 14 digits made from the date and the number, due in 10 days,
    ''' kept in the voucher's adicionales fe_cae / fe_vto_cae, with the request and answer in
    ''' fe_request / fe_response) and saves the vouchers as plain PDF files. Nothing is sent to
    ''' any host.
    ''' </summary>
    Public Class ClsFacturaElectronica

        ''' <summary>The last error (Nothing when there is none).</summary>
        Public Property Errmensaje As String

        Public Sub AutorizarComprobante(ByVal fac As factura, ByVal nro As String)
            Dim digitos = New String(nro.Where(Function(c) Char.IsDigit(c)).ToArray)
            Dim cae = (ClsMain.FechaHoy.ToString("yyMMdd") & digitos.PadLeft(8, "0"c)).Substring(0, 14)
            Dim vto = ClsMain.FechaHoy.AddDays(10)
            fac.fe_request = String.Format("{{""tipo"":""{0}"",""nro"":""{1}"",""total"":{2}}}", fac.tipo, nro, fac.v_TotalFactura.ToString(Globalization.CultureInfo.InvariantCulture))
            fac.fe_response = String.Format("{{""resultado"":""A"",""cae"":""{0}"",""vto"":""{1:yyyyMMdd}""}}", cae, vto)
            fac.setAdicional("fe_cae", cae)
            fac.setAdicional("fe_vto_cae", vto.ToString("yyyy-MM-dd"))
        End Sub

        ''' <summary>
        ''' Saves each voucher as a PDF (its number, customer, lines, total and CAE) in the folder
        ''' of the parametro CARPETA PDF FACTURAS (the user's documents when empty).
        ''' </summary>
        Public Sub GuardarPDF(ByVal lst As List(Of factura), ByVal pto As pto_vta)
            Errmensaje = Nothing
            Dim carpeta = parametro.GetValor("CARPETA PDF FACTURAS", "", "Carpeta donde se guardan los PDF de las facturas electrónicas", ClsEnumerados.Acceso.Administrador, "VENTA")
            If carpeta = "" Then carpeta = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            IO.Directory.CreateDirectory(carpeta)
            For Each f In lst
                Dim txt As New List(Of String) From {
                    "Factura " & f.tipo & " " & f.nro_factura & "   Fecha: " & f.fecha.ToString("dd/MM/yyyy"),
                    "Cliente: " & f.Entidad.AyN & "   " & f.Entidad.cuitOdni, ""}
                For Each l In f.lst_FacturaLinea
                    txt.Add(String.Format("{0,6:0.##}  {1,-50} {2,12:N2}", l.cantidad, Left(l.descripcion, 50), l.v_Subtotal))
                Next
                txt.Add("")
                txt.Add(String.Format("Total: {0:N2}", f.v_TotalFactura))
                txt.Add("CAE: " & f.v_CAE & "   Vto. CAE: " & f.getAdicional("fe_vto_cae"))
                EscribirPdf(IO.Path.Combine(carpeta, f.tipo & "_" & f.nro_factura & ".pdf"), txt)
            Next
        End Sub

        ''' <summary>A one-page PDF with the lines of text in a fixed-width font.</summary>
        Private Shared Sub EscribirPdf(ByVal ruta As String, ByVal lineas As List(Of String))
            Dim contenido As New Text.StringBuilder("BT /F1 10 Tf 40 800 Td 12 TL" & vbLf)
            For Each l In lineas
                contenido.Append("(" & l.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") Tj T*" & vbLf)
            Next
            contenido.Append("ET")
            Dim objetos = {"<< /Type /Catalog /Pages 2 0 R >>",
                           "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
                           "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 4 0 R >> >> /Contents 5 0 R >>",
                           "<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>",
                           "<< /Length " & Text.Encoding.GetEncoding(1252).GetByteCount(contenido.ToString) & " >>" & vbLf & "stream" & vbLf & contenido.ToString & vbLf & "endstream"}
            Dim enc = Text.Encoding.GetEncoding(1252)
            Using ms As New IO.MemoryStream
                Dim escribir = Sub(s As String)
                                   Dim b = enc.GetBytes(s)
                                   ms.Write(b, 0, b.Length)
                               End Sub
                escribir("%PDF-1.4" & vbLf)
                Dim offsets As New List(Of Long)
                For i = 0 To objetos.Length - 1
                    offsets.Add(ms.Position)
                    escribir((i + 1) & " 0 obj" & vbLf & objetos(i) & vbLf & "endobj" & vbLf)
                Next
                Dim xref = ms.Position
                escribir("xref" & vbLf & "0 " & (objetos.Length + 1) & vbLf & "0000000000 65535 f " & vbLf)
                For Each o In offsets
                    escribir(o.ToString("0000000000") & " 00000 n " & vbLf)
                Next
                escribir("trailer << /Size " & (objetos.Length + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF")
                IO.File.WriteAllBytes(ruta, ms.ToArray)
            End Using
        End Sub
    End Class
End Namespace
