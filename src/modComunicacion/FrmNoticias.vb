Namespace Global.modComunicacion
    ''' <summary>
    ''' The active notices of the session's user (the ticker of ClsNotificaciones.MostrarNotificaciones),
    ''' which the main window opens once it shows.
    ''' </summary>
    Public Class FrmNoticias

        Public Sub New(ByVal html As String)
            InitializeComponent()
            Mostrar(webNoticias, html)
        End Sub

        ''' <summary>
        ''' Shows the HTML in the browser. Under Mono the WebBrowser has no engine: the HTML is then
        ''' shown as its text in a read-only box laid over the browser.
        ''' </summary>
        Public Shared Sub Mostrar(ByVal web As WebBrowser, ByVal html As String)
            If Type.GetType("Mono.Runtime") Is Nothing Then
                web.DocumentText = html
                Return
            End If
            Dim caja = web.Parent.Controls.OfType(Of TextBox).FirstOrDefault(Function(t) t.Name = "txt" & web.Name)
            If caja Is Nothing Then
                caja = New TextBox With {.Name = "txt" & web.Name, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill}
                web.Parent.Controls.Add(caja)
                caja.BringToFront()
            End If
            caja.Text = System.Text.RegularExpressions.Regex.Replace(html.Replace("<br>", vbCrLf).Replace("</div>", vbCrLf), "<[^>]*>", "").Trim
        End Sub
    End Class
End Namespace
