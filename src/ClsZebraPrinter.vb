Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports modEntities

''' <summary>
''' Sends raw printer command text through the Windows spooler instead of drawing through a driver.
''' </summary>
Public Class ClsZebraPrinter

#Region "Declaraciones para maneja la impresora de etiquetas"
    ''' <summary>
    ''' The ANSI entry points are used, so string arguments are marshalled as ANSI.
    ''' </summary>
    Public Declare Function OpenPrinter Lib "winspool.Drv" Alias "OpenPrinterA" (ByVal szPrinter As String, ByRef hPrinter As IntPtr, ByVal pd As Int32) As Boolean

    Public Declare Function ClosePrinter Lib "winspool.Drv" (ByVal hPrinter As IntPtr) As Boolean

    Public Declare Function StartDocPrinter Lib "winspool.Drv" Alias "StartDocPrinterA" (ByVal hPrinter As IntPtr, ByVal level As Int32, <MarshalAs(UnmanagedType.LPStruct)> ByVal di As DOCINFOA) As Boolean

    Public Declare Function EndDocPrinter Lib "winspool.Drv" (ByVal hPrinter As IntPtr) As Boolean

    Public Declare Function StartPagePrinter Lib "winspool.Drv" (ByVal hPrinter As IntPtr) As Boolean

    Public Declare Function EndPagePrinter Lib "winspool.Drv" (ByVal hPrinter As IntPtr) As Boolean

    Public Declare Function WritePrinter Lib "winspool.Drv" (ByVal hPrinter As IntPtr, ByVal pBytes As IntPtr, ByVal dwCount As Int32, ByRef dwWritten As Int32) As Boolean

    ''' <summary>The DOC_INFO_1 structure that StartDocPrinter takes: document name, output file and data type.</summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)>
    Public Class DOCINFOA
        <MarshalAs(UnmanagedType.LPStr)> Public pDocName As String
        <MarshalAs(UnmanagedType.LPStr)> Public pOutputFile As String
        <MarshalAs(UnmanagedType.LPStr)> Public pDataType As String
    End Class
#End Region
    'CODIGO PARA LA IMPRESORA ZEBRA
    Public Shared Sub ImprimirEtiquetaBelvitix(productoStk As producto_stk, cantidad As Int32)
        Dim etiqueta As String

        ' Double quotes in the description become apostrophes because quotes delimit the text
        ' field. A description over 40 characters is split, and everything after the 40th
        ' character goes on the second line.
        If VerificarImpresora() Then
            etiqueta = "N" & vbCrLf
            If productoStk.descripcion.Length <= 40 Then
                etiqueta = etiqueta & "A95,50,0,1,1,1,N,""" & productoStk.descripcion.Replace("""", "'") & """" & vbCrLf
            Else
                etiqueta = etiqueta & "A95,50,0,1,1,1,N,""" & productoStk.descripcion.Substring(0, 40).Replace("""", "'") & """" & vbCrLf
                etiqueta = etiqueta & "A95,70,0,1,1,1,N,""" & productoStk.descripcion.Substring(40, productoStk.descripcion.Length - 40).Replace("""", "'") & """" & vbCrLf
            End If

            etiqueta = etiqueta & "B150,110,0,1,3,7,150,B,""" & productoStk.cod_bar & """" & vbCrLf
            ' cantidad is appended to the closing P command.
            etiqueta = etiqueta & "P" & cantidad & vbCrLf

            SendStringToPrinter(My.Settings.ImpresoraEtiqueta, etiqueta)
        End If

    End Sub

    ''' <summary>
    ''' One label per stock unit with its ID as the barcode, so that the unit can be scanned by
    ''' its id. All the labels go to the label printer as one job.
    ''' </summary>
    Public Shared Sub ImprimirEtiquetaBelvitixIds(lstProductoStk As List(Of producto_stk))
        If lstProductoStk Is Nothing OrElse lstProductoStk.Count = 0 Then Exit Sub
        If VerificarImpresora() Then
            SendStringToPrinter(My.Settings.ImpresoraEtiqueta, TextoEtiquetasIds(lstProductoStk))
        End If
    End Sub

    ''' <summary>
    ''' The printer commands of the ID labels: for each unit its description (split after 40
    ''' characters, quotes turned into apostrophes as in ImprimirEtiquetaBelvitix), its barcode
    ''' text and its ID as a barcode, one copy each.
    ''' </summary>
    Public Shared Function TextoEtiquetasIds(lstProductoStk As List(Of producto_stk)) As String
        Dim etiqueta As New System.Text.StringBuilder
        For Each ps In lstProductoStk
            Dim descripcion = If(ps.descripcion, "").Replace("""", "'")
            etiqueta.Append("N" & vbCrLf)
            If descripcion.Length <= 40 Then
                etiqueta.Append("A95,30,0,1,1,1,N,""" & descripcion & """" & vbCrLf)
            Else
                etiqueta.Append("A95,30,0,1,1,1,N,""" & descripcion.Substring(0, 40) & """" & vbCrLf)
                etiqueta.Append("A95,50,0,1,1,1,N,""" & descripcion.Substring(40) & """" & vbCrLf)
            End If
            etiqueta.Append("A95,70,0,1,1,1,N,""" & If(ps.cod_bar, "").Replace("""", "'") & """" & vbCrLf)
            etiqueta.Append("B150,100,0,1,3,7,120,B,""" & ps.id & """" & vbCrLf)
            etiqueta.Append("P1" & vbCrLf)
        Next
        Return etiqueta.ToString
    End Function

    ''' <summary>
    ''' The lines printed on the label of a unit by a common printer: description, barcode, ID and
    ''' price.
    ''' </summary>
    Public Shared Function LineasEtiqueta(ps As producto_stk) As List(Of String)
        Return New List(Of String) From {If(ps.descripcion, ""), "Cód.: " & If(ps.cod_bar, ""), "ID: " & ps.id, "Precio: " & FormatCurrency(ps.vPrecioVta, 2)}
    End Function

    ''' <summary>
    ''' Prints the labels of the units: with tipo COMUN through the printer driver of the label
    ''' printer (one label after another down the page), with any other tipo as printer commands
    ''' (the ID labels).
    ''' </summary>
    Public Shared Sub ImprimirEtiquetas(tipo As String, lstProductoStk As List(Of producto_stk))
        If lstProductoStk Is Nothing OrElse lstProductoStk.Count = 0 Then Exit Sub
        If tipo <> "COMUN" Then
            ImprimirEtiquetaBelvitixIds(lstProductoStk)
            Exit Sub
        End If
        If My.Settings.ImpresoraEtiqueta.Length = 0 AndAlso Not configurarImpresora("ImpresoraEtiqueta") Then Exit Sub
        Dim pendientes As New Queue(Of producto_stk)(lstProductoStk)
        Using doc As New PrintDocument
            doc.PrinterSettings.PrinterName = My.Settings.ImpresoraEtiqueta
            doc.DocumentName = "Etiquetas"
            AddHandler doc.PrintPage, Sub(sender As Object, e As PrintPageEventArgs)
                                          Using fuente As New Font("Arial", 9), fuenteId As New Font("Arial", 14, FontStyle.Bold)
                                              Dim y As Single = e.MarginBounds.Top
                                              While pendientes.Count > 0
                                                  Dim lineas = LineasEtiqueta(pendientes.Peek)
                                                  Dim alto = fuente.GetHeight(e.Graphics) * lineas.Count + fuenteId.GetHeight(e.Graphics)
                                                  If y + alto > e.MarginBounds.Bottom AndAlso y > e.MarginBounds.Top Then Exit While
                                                  pendientes.Dequeue()
                                                  For Each l In lineas
                                                      e.Graphics.DrawString(l, If(l.StartsWith("ID: "), fuenteId, fuente), Brushes.Black, e.MarginBounds.Left, y)
                                                      y += If(l.StartsWith("ID: "), fuenteId, fuente).GetHeight(e.Graphics)
                                                  Next
                                                  y += fuente.GetHeight(e.Graphics)
                                              End While
                                          End Using
                                          e.HasMorePages = pendientes.Count > 0
                                      End Sub
            doc.Print()
        End Using
    End Sub

    ''' <summary>
    ''' Lets the user choose the printer kept in the named setting (ImpresoraEtiqueta…) and saves
    ''' it. False when the user cancels.
    ''' </summary>
    Public Shared Function configurarImpresora(nombreConfiguracion As String) As Boolean
        Dim printerDlg As New PrintDialog()
        With printerDlg
            .AllowCurrentPage = False
            .AllowSelection = False
            .AllowSomePages = False
            .AllowPrintToFile = False
            .ShowHelp = False
            .ShowNetwork = True
            .UseEXDialog = True
        End With
        printerDlg.PrinterSettings.PrinterName = CStr(My.Settings.Item(nombreConfiguracion))
        If printerDlg.ShowDialog() = DialogResult.OK Then
            My.Settings.Item(nombreConfiguracion) = printerDlg.PrinterSettings.PrinterName
            My.Settings.Save()
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Without a configured printer the user is asked to choose one, and cancelling prints nothing.
    ''' Otherwise the defaults are sent once per run of the flag; the flag is set here but Save is
    ''' not called.
    ''' </summary>
    Private Shared Function VerificarImpresora() As Boolean

        If My.Settings.ImpresoraEtiqueta.Length = 0 Then
            Return ConfigurarImpresoraPorDefecto()
        Else
            If Not My.Settings.ImpresoraDefaults Then
                setParametrosDefecto()
                My.Settings.ImpresoraDefaults = True
            End If
            Return True
        End If
    End Function

    Public Shared Function ConfigurarImpresoraPorDefecto() As Boolean

        ' Configurar Impresora por defecto para etiquetas de productos
        Dim printerDlg = New PrintDialog()
        With printerDlg
            .AllowCurrentPage = False
            .AllowPrintToFile = True
            .AllowSelection = False
            .AllowSomePages = False
            .AllowPrintToFile = False
            .ShowHelp = False
            .ShowNetwork = True
            .UseEXDialog = True
        End With

        printerDlg.PrinterSettings.PrinterName = My.Settings.ImpresoraEtiqueta

        If printerDlg.ShowDialog() = DialogResult.OK Then
            Dim vp As New PrintDocument()
            vp.PrinterSettings.PrinterName = printerDlg.PrinterSettings.PrinterName
            My.Settings.ImpresoraEtiqueta = printerDlg.PrinterSettings.PrinterName
            My.Settings.Save()
            ' ImpresoraDefaults is not set here, so VerificarImpresora sends the defaults again on
            ' the next label.
            setParametrosDefecto()
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Each command goes out as its own print job.
    ''' </summary>
    Private Shared Sub setParametrosDefecto()
        '' Setear valores de calibracion de la impresora Zebra
        SendStringToPrinter(My.Settings.ImpresoraEtiqueta, "~SD20")
        'UNIT OF MESURE EN UNIDAD -STANDARD 
        SendStringToPrinter(My.Settings.ImpresoraEtiqueta, "^JUS")
    End Sub

    ''' <summary>
    ''' dwCount is the character count, which equals the ANSI byte count only when every character
    ''' is single-byte. This returns the send result. The unmanaged buffer is
    ''' allocated and freed here.
    ''' </summary>
    Public Shared Function SendStringToPrinter(szPrinterName As String, szString As String) As Boolean

        Dim pBytes As IntPtr
        Dim dwCount As Int32
        ' How many characters are in the string?
        dwCount = szString.Length()
        ' Assume that the printer is expecting ANSI text, and then convert
        ' the string to ANSI text.
        pBytes = Marshal.StringToCoTaskMemAnsi(szString)
        ' Send the converted ANSI string to the printer.
        Dim bResult As Boolean = SendBytesToPrinter(szPrinterName, pBytes, dwCount)
        Marshal.FreeCoTaskMem(pBytes)
        Return bResult
    End Function

    ''' <summary>
    ''' Each step is nested so only what was opened gets closed; page, document and handle are
    ''' closed even when the write fails. The result is WritePrinter's return value.
    ''' </summary>
    Public Shared Function SendBytesToPrinter(szPrinterName As String, pBytes As IntPtr, dwCount As Int32) As Boolean

        ' The printer handle.
        Dim hPrinter As IntPtr

        ' Last error - in case there was trouble.
        Dim dwError As Int32

        ' Describes your document (name, port, data type).
        Dim di As New DOCINFOA()
        Dim dwWritten As Int32 = 0
        ' Assume failure unless you specifically succeed.
        Dim bSuccess As Boolean = False

        hPrinter = New System.IntPtr(0)
        ' The RAW data type makes the spooler pass the bytes to the printer unchanged.
        di.pDocName = "RAW Document"
        di.pDataType = "RAW"

        ' Open the printer.
        If OpenPrinter(szPrinterName, hPrinter, 0) Then
            ' Start a document.
            If StartDocPrinter(hPrinter, 1, di) Then
                ' Start a page.
                If StartPagePrinter(hPrinter) Then
                    ' Write your printer-specific bytes to the printer.
                    bSuccess = WritePrinter(hPrinter, pBytes, dwCount, dwWritten)
                    EndPagePrinter(hPrinter)
                End If
                EndDocPrinter(hPrinter)
            End If
            ClosePrinter(hPrinter)
        End If

        ' If you did not succeed, GetLastError may give more information
        ' about why not.
        If bSuccess = False Then
            dwError = Marshal.GetLastWin32Error()
        End If
        ' Return the value
        SendBytesToPrinter = bSuccess
    End Function
End Class
