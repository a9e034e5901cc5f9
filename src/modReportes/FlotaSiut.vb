Namespace Global.modReportes
    ''' <summary>
    ''' The kilometres the fleet drove in a period, from the SIUT fleet summary
    ''' (vehiculos/resumenflota of the session's SIUT user, read through ClsWebServices): each
    ''' vehicle's cliente_id is the nro_deposito of the deposit it belongs to, and a seller's
    ''' vehicles are those of the deposits of its entity.
    ''' </summary>
    Friend Class FlotaSiut

        ''' <summary>The distance driven between the dates per deposit number (the vehicles' cliente_id); empty when the service does not answer.</summary>
        Public Shared Function KmsPorDeposito(ByVal desde As Date, ByVal hasta As Date) As Dictionary(Of String, Decimal)
            Dim kms As New Dictionary(Of String, Decimal)
            Dim ws As New base.ClsWebServices
            Dim host = parametro.GetValor("USUARIO_SIUT", "belvitix", "Nombre de usuario del Siut", ClsEnumerados.Acceso.Administrador, "SISTEMA")
            Dim json = ws.getJson(ws.urlApi & "vehiculos/resumenflota?user=es_igual_a;" & host & "&fecha=entre;" & desde.ToString("yyyy-MM-dd") & ";" & hasta.ToString("yyyy-MM-dd"))
            If json = "" OrElse json.Contains("ZERO_RESULTS") Then Return kms
            For Each v In Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of base.VehiculoSiut))(json)
                Dim nro = CStr(v.cliente_id)
                Dim distancia As Decimal
                If Decimal.TryParse(If(v.distancia_conducida, "").Replace(",", "."), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, distancia) Then
                    kms(nro) = If(kms.ContainsKey(nro), kms(nro), 0D) + distancia
                End If
            Next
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
