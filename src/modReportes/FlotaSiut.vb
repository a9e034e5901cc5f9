Namespace Global.modReportes
    ''' <summary>
    ''' The kilometres the fleet drove in a period, from the SIUT fleet summary
    ''' (vehiculos/resumenflota of URL_API, the session's SIUT user, Basic credentials USUARIO_API
    ''' and CLAVE_API, as ClsWebServices calls it): each vehicle's cliente_id is the nro_deposito of
    ''' the deposit it belongs to, and a seller's vehicles are those of the deposits of its entity.
    ''' </summary>
    Friend Class FlotaSiut

        ''' <summary>The distance driven between the dates per deposit number (the vehicles' cliente_id); empty when the service does not answer.</summary>
        Public Shared Function KmsPorDeposito(ByVal desde As Date, ByVal hasta As Date) As Dictionary(Of String, Decimal)
            Dim kms As New Dictionary(Of String, Decimal)
            Try
                Dim url = CStr(parametro.GetValor("URL_API", "http://localhost/ws_siut/1.0/rest/", "Path de la api del SIUT", ClsEnumerados.Acceso.Administrador, "SISTEMA"))
                Dim usuario = CStr(parametro.GetValor("USUARIO_API", "belvitix", "Usuario de la api definido en el servidor en servidor_usuarios.ini", ClsEnumerados.Acceso.Administrador, "SISTEMA"))
                Dim clave = CStr(parametro.GetValor("CLAVE_API", "<CLAVE_API>", "Clave de la api definido en el servidor en servidor_usuarios.ini", ClsEnumerados.Acceso.Administrador, "SISTEMA"))
                Dim host = CStr(parametro.GetValor("USUARIO_SIUT", "belvitix", "Nombre de usuario del Siut", ClsEnumerados.Acceso.Administrador, "SISTEMA"))
                Dim pedido = url & "vehiculos/resumenflota?user=es_igual_a;" & host & "&fecha=entre;" & desde.ToString("yyyy-MM-dd") & ";" & hasta.ToString("yyyy-MM-dd")
                Dim json As String
                Using wc As New System.Net.WebClient
                    wc.Credentials = New System.Net.NetworkCredential(usuario, clave)
                    wc.Encoding = System.Text.Encoding.UTF8
                    json = wc.DownloadString(pedido)
                End Using
                If String.IsNullOrWhiteSpace(json) OrElse json.Contains("ZERO_RESULTS") Then Return kms
                For Each v In Newtonsoft.Json.Linq.JArray.Parse(json)
                    Dim nro = CStr(v("cliente_id")).Trim
                    Dim distancia As Decimal
                    If Decimal.TryParse(CStr(v("distancia_conducida")).Replace(",", "."), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, distancia) Then
                        kms(nro) = If(kms.ContainsKey(nro), kms(nro), 0D) + distancia
                    End If
                Next
            Catch ex As Exception
                ' No answer from the service leaves every seller without kilometres.
            End Try
            Return kms
        End Function

        ''' <summary>
        ''' Adds the column Kms to the table of a report per seller (its column usuario_id): the
        ''' kilometres of the vehicles that are the deposits of the seller's entity.
        ''' </summary>
        Public Shared Sub AgregarKms(ByVal conn As MySql.Data.MySqlClient.MySqlConnection, ByVal t As DataTable, ByVal desde As Date, ByVal hasta As Date)
            t.Columns.Add("Kms", GetType(Decimal))
            Dim kms = KmsPorDeposito(desde, hasta)
            Dim depositos = EntidadBase.LeerSQL(conn, "SELECT u.id AS usuario_id, d.nro_deposito FROM usuario u JOIN deposito_entidad de ON de.entidad_id = u.entidad_id " &
                                                "JOIN deposito d ON d.id = de.deposito_id")
            For Each f As DataRow In t.Rows
                Dim total As Decimal = 0
                For Each d In depositos.Where(Function(x) Not f.IsNull("usuario_id") AndAlso CInt(x("usuario_id")) = CInt(f("usuario_id")))
                    Dim nro = CStr(d("nro_deposito") & "").Trim
                    If kms.ContainsKey(nro) Then total += kms(nro)
                Next
                f("Kms") = total
            Next
        End Sub
    End Class
End Namespace
