Namespace Global.modSiut
    ''' <summary>
    ''' The vehicles of a deposit (a delivery truck is a deposit) with where they are now, as the
    ''' SIUT fleet web service reports them: GET {URL_API}vehiculos/ubicacion with the SIUT user
    ''' and the deposit number as filters, Basic authentication with the user and password given.
    ''' Choosing one hands its position back in Tag as a punto (Nothing when the window is closed
    ''' without choosing). When the service cannot be reached the list stays empty.
    ''' </summary>
    Public Class FrmUbicacionVehiculo
        Private ReadOnly nroDeposito As Integer
        Private ReadOnly usuario As String
        Private ReadOnly clave As String

        ''' <summary>A vehicle and its position as the service sends it.</summary>
        Public Class UbicacionVehiculo
            Public Property chapa As String
            Public Property marca As String
            Public Property latitud As Double
            Public Property longitud As Double
            Public Property direccion As String
            Public Property fechahora As String
        End Class

        Public Sub New(ByVal nroDeposito As Integer, ByVal usuario As String, ByVal clave As String)
            InitializeComponent()
            Me.nroDeposito = nroDeposito
            Me.usuario = usuario
            Me.clave = clave
        End Sub

        Private Sub FrmUbicacionVehiculo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            dgvVehiculos.AutoGenerateColumns = False
            Dim lista = ConsultarUbicaciones()
            dgvVehiculos.DataSource = lista
            lblEstado.Text = If(lista.Count = 0, "No hay vehículos para el depósito " & nroDeposito & ".", lista.Count & " vehículo(s) del depósito " & nroDeposito & ".")
        End Sub

        ''' <summary>The vehicles of the deposit with their positions; an empty list when the service does not answer.</summary>
        Public Function ConsultarUbicaciones() As List(Of UbicacionVehiculo)
            Try
                Dim urlApi = parametro.GetValor("URL_API", "http://localhost/ws_siut/1.0/rest/", "Path de la api del SIUT", ClsEnumerados.Acceso.Administrador, "SISTEMA")
                Dim url = urlApi & "vehiculos/ubicacion?user=es_igual_a;" & Uri.EscapeDataString(usuario) & "&deposito=es_igual_a;" & nroDeposito
                Dim request = CType(Net.WebRequest.Create(url), Net.HttpWebRequest)
                request.Timeout = 5000
                request.ReadWriteTimeout = 5000
                request.Headers.Set("Authorization", "Basic " & Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(usuario & ":" & clave)))
                Using response = request.GetResponse, reader As New IO.StreamReader(response.GetResponseStream)
                    Dim json = reader.ReadToEnd
                    Return If(Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of UbicacionVehiculo))(json), New List(Of UbicacionVehiculo))
                End Using
            Catch ex As Exception
                lblEstado.Text = "No se pudo consultar el SIUT: " & ex.Message
                Return New List(Of UbicacionVehiculo)
            End Try
        End Function

        Private Sub Elegir()
            If dgvVehiculos.CurrentRow Is Nothing Then Return
            Dim v = CType(dgvVehiculos.CurrentRow.DataBoundItem, UbicacionVehiculo)
            Tag = New punto With {.latitud = v.latitud, .longitud = v.longitud, .descripcion = (v.chapa & " " & v.direccion).Trim}
            Close()
        End Sub

        Private Sub btnElegir_Click(sender As Object, e As EventArgs) Handles btnElegir.Click
            Elegir()
        End Sub

        Private Sub dgvVehiculos_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVehiculos.CellDoubleClick
            If e.RowIndex >= 0 Then Elegir()
        End Sub
    End Class
End Namespace
