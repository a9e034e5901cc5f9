' Queries a REST service for the current day's fleet summary and turns the JSON reply into a list
' of VehiculoSiut. getVehiculosCliente builds the query URL from the configured base address and
' user, then calls getJson, which sends the request with basic credentials. Each property getter
' assigns its field from parametro.GetValor before returning it, so a value assigned through a
' setter is replaced on the next read.
Imports modEntities

Public Class ClsWebServices
    Inherits ClsMain

    Private _urlApi As String

    Public Property urlApi As String
        Get
            _urlApi = parametro.GetValor("URL_API", "http://localhost/ws_siut/1.0/rest/", "Path de la api del SIUT", ClsEnumerados.Acceso.Administrador, "SISTEMA")
            Return _urlApi
        End Get
        Set(value As String)
            _urlApi = value
        End Set
    End Property

    Private _usuarioApi As String

    Public Property usuarioApi As String
        Get
            _usuarioApi = parametro.GetValor("USUARIO_API", "belvitix", "Usuario de la api definido en el servidor en servidor_usuarios.ini", ClsEnumerados.Acceso.Administrador, "SISTEMA")
            Return _usuarioApi
        End Get
        Set(value As String)
            _usuarioApi = value
        End Set
    End Property

    Private _claveApi As String

    Public Property claveApi As String
        Get
            _claveApi = parametro.GetValor("CLAVE_API", "<CLAVE_API>", "Clave de la api definido en el servidor en servidor_usuarios.ini", ClsEnumerados.Acceso.Administrador, "SISTEMA")
            Return _claveApi
        End Get
        Set(value As String)
            _claveApi = value
        End Set
    End Property

    Public Function getVehiculosCliente() As List(Of VehiculoSiut)
        Try

            ' The current date is used as both ends of the range, so only that one day is
            ' queried.
            Dim fecha = Date.Today

            Dim fechaStr = getFormatoFechaWs(fecha)

            Dim Vehiculos As New List(Of VehiculoSiut)

            Dim host = parametro.GetValor("USUARIO_SIUT", "belvitix", "Nombre de usuario del Siut", ClsEnumerados.Acceso.Administrador, "SISTEMA")

            ' Both ends of the range use getFormatoFechaWs, giving year-month-day strings joined
            ' by hyphens.
            Dim url = urlApi & "vehiculos/resumenflota?" &
                "user=es_igual_a;" & host & "&" & ' Nombre de host del ws
                "fecha=entre;" & fechaStr & ";" & fechaStr ' Rango de fechas

            ' Starting from "ZERO_RESULTS" makes the loop body run at least once.
            Dim json = "ZERO_RESULTS"
            Dim intentos = 3

            ' At most three requests are made. If the last attempt is still "ZERO_RESULTS", an
            ' empty list is returned; an empty response deserializes to Nothing.
            While (json.Contains("ZERO_RESULTS") Or json.Length = 0) And intentos > 0
                json = getJson(url)
                ' A "ZERO_RESULTS" status is not deserialized, so the request is retried.
                If Not json.Contains("ZERO_RESULTS") Then
                    Vehiculos = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of VehiculoSiut))(json)
                End If
                intentos -= 1
            End While

            Return Vehiculos

        Catch ex As Exception
            ' On any exception the message goes to the console and the function ends without a
            ' Return, so the caller receives Nothing.
            Console.WriteLine(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' The month and day go through CerosAIzq with width 2 and "0" as fill before being joined to
    ''' the year with hyphens.
    ''' </summary>
    Private Function getFormatoFechaWs(fecha As Date) As String

        Dim year As String = fecha.Year
        Dim month = modFunciones.FuncUtiles.CerosAIzq(fecha.Month, 2, "0", True)
        Dim days = modFunciones.FuncUtiles.CerosAIzq(fecha.Day, 2, "0", True)

        Return (year & "-" & month & "-" & days)

    End Function

    Public Function getJson(url As String) As String
        Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(url)

        With request
            .UserAgent = "Mozilla/5.0"
            .AllowAutoRedirect = True
            ' Both timeouts are 5000 ms, and a timeout ends in the empty Catch below. With three
            ' attempts, one getVehiculosCliente call can wait several times that.
            .ReadWriteTimeout = 5000
            .Timeout = 5000
            .CookieContainer = New System.Net.CookieContainer()
            .Referer = ""
            request.Headers.Set("Accept-Language", "es, es - ES")
            Dim credCache As New Net.CredentialCache()
            ' Credentials are registered for the base URL from urlApi, so they cover request URLs
            ' under it. Reading urlApi, usuarioApi and claveApi here calls GetValor again.
            credCache.Add(New System.Uri(Me.urlApi), "basic", New Net.NetworkCredential(Me.usuarioApi, Me.claveApi))
            .Credentials = credCache
        End With

        Dim response As System.Net.HttpWebResponse
        Dim html As String = ""

        ' Any failure, including HTTP errors and timeouts, leaves html as an empty string.
        ' getVehiculosCliente's loop treats that as a failed attempt and retries.
        Try
            response = request.GetResponse()
            Using response
                Dim reader As New System.IO.StreamReader(response.GetResponseStream())
                html = reader.ReadToEnd()
                reader.Close()
            End Using

        Catch w As Exception

        End Try

        Return html

    End Function

End Class
