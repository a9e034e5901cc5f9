' STAND-IN for the SIUT fleet web service: its data and how it answers (see Program.vb).
Imports System.Globalization

''' <summary>A vehicle of a fleet as flota.csv holds it.</summary>
Public Class Vehiculo
    Public Property Usuario As String = ""
    Public Property Id As Integer
    Public Property Marca As String = ""
    Public Property Chapa As String = ""
    Public Property Codigo As String = ""
    Public Property Deposito As Integer
    Public Property KmDia As Double
    Public Property VelocidadPromedio As Double
    Public Property VelocidadMaxima As Double
    Public Property Latitud As Double
    Public Property Longitud As Double
    Public Property Zona As String = ""
End Class

Public Module Flota
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    Public Function Leer(ruta As String) As List(Of Vehiculo)
        Dim l As New List(Of Vehiculo)
        For Each linea In IO.File.ReadAllLines(ruta)
            If linea.Trim = "" OrElse linea.StartsWith("#") Then Continue For
            Dim c = linea.Split(";"c)
            l.Add(New Vehiculo With {.Usuario = c(0), .Id = CInt(c(1)), .Marca = c(2), .Chapa = c(3), .Codigo = c(4), .Deposito = CInt(c(5)),
                                     .KmDia = Double.Parse(c(6), Inv), .VelocidadPromedio = Double.Parse(c(7), Inv), .VelocidadMaxima = Double.Parse(c(8), Inv),
                                     .Latitud = Double.Parse(c(9), Inv), .Longitud = Double.Parse(c(10), Inv), .Zona = c(11)})
        Next
        Return l
    End Function

    Public Function LeerUsuarios(ruta As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For Each linea In IO.File.ReadAllLines(ruta)
            If linea.Trim = "" OrElse linea.StartsWith(";") OrElse Not linea.Contains("=") Then Continue For
            d(linea.Substring(0, linea.IndexOf("="c)).Trim) = linea.Substring(linea.IndexOf("="c) + 1).Trim
        Next
        Return d
    End Function

    ''' <summary>The filters of a query: name -> its values after the operator ("user=es_igual_a;x" gives user -> {x}).</summary>
    Public Function Filtros(query As String) As Dictionary(Of String, String())
        Dim d As New Dictionary(Of String, String())
        For Each par In query.TrimStart("?"c).Split("&"c)
            If Not par.Contains("=") Then Continue For
            Dim nombre = Uri.UnescapeDataString(par.Substring(0, par.IndexOf("="c)))
            Dim partes = Uri.UnescapeDataString(par.Substring(par.IndexOf("="c) + 1)).Split(";"c)
            ' The operator before the first semicolon is dropped and never checked, so
            ' "es_igual_a" and "entre" act alike; each caller reads the values by position.
            d(nombre) = partes.Skip(1).ToArray
        Next
        Return d
    End Function

    Private Function Valor(f As Dictionary(Of String, String()), nombre As String) As String
        Dim v As String() = Nothing
        If f.TryGetValue(nombre, v) AndAlso v.Length > 0 Then Return v(0)
        Return ""
    End Function

    ''' <summary>The distance a vehicle drove on a day: its daily kilometres, varied by the date.</summary>
    Public Function KmDelDia(v As Vehiculo, dia As Date) As Double
        ' The distance is made up, not recorded: the factor runs from 0.70 to 1.30 by date and
        ' vehicle. For example, KmDia 100 on day 1 with Id 1 gives (7+13) Mod 61 = 20, so a factor
        ' of 0.90 and 90.0 km.
        Return Math.Round(v.KmDia * (0.7 + ((dia.DayOfYear * 7 + v.Id * 13) Mod 61) / 100.0), 1)
    End Function

    ''' <summary>The fleet's summary over the dates of the filter fecha=entre;desde;hasta.</summary>
    Public Function ResumenFlota(flota As List(Of Vehiculo), f As Dictionary(Of String, String())) As String
        Dim usuario = Valor(f, "user")
        Dim desde = Date.Today, hasta = Date.Today
        Dim fechas As String() = Nothing
        If f.TryGetValue("fecha", fechas) AndAlso fechas.Length >= 2 Then
            desde = Date.ParseExact(fechas(0), "yyyy-MM-dd", Inv)
            hasta = Date.ParseExact(fechas(1), "yyyy-MM-dd", Inv)
        End If
        Dim vehiculos = flota.Where(Function(x) x.Usuario = usuario).ToList
        If vehiculos.Count = 0 OrElse hasta < desde Then Return "{""status"":""ZERO_RESULTS""}"
        Dim items As New List(Of String)
        For Each v In vehiculos
            Dim km As Double = 0
            Dim dias = 0
            Dim d = desde
            While d <= hasta
                km += KmDelDia(v, d)
                dias += 1
                d = d.AddDays(1)
            End While
            Dim prom = Math.Round(v.VelocidadPromedio * (0.9 + (dias Mod 5) / 50.0), 1)
            items.Add(String.Format(Inv, "{{""id"":{0},""marca"":""{1}"",""chapa"":""{2}"",""cliente_id"":{3},""codigo"":""{4}"",""distancia_conducida"":""{5:0.0}"",""velocidad_promedio"":""{6:0.0}"",""velocidad_maxima"":""{7:0.0}""}}",
                                    v.Id, Json(v.Marca), Json(v.Chapa), v.Deposito, Json(v.Codigo), km, prom, v.VelocidadMaxima))
        Next
        Return "[" & String.Join(",", items) & "]"
    End Function

    ''' <summary>Where the fleet's vehicles of a deposit are at the given moment (they move around their zone during the day).</summary>
    Public Function Ubicacion(flota As List(Of Vehiculo), f As Dictionary(Of String, String()), ahora As DateTime) As String
        Dim usuario = Valor(f, "user")
        Dim deposito = 0
        Integer.TryParse(Valor(f, "deposito"), deposito)
        Dim items As New List(Of String)
        For Each v In flota.Where(Function(x) x.Usuario = usuario AndAlso (deposito = 0 OrElse x.Deposito = deposito))
            ' The position is invented: each vehicle circles 0.01 degrees around its stored point
            ' once a day. For example, Id 0 at 06:00 gives angle π/2, so latitude +0.01 and
            ' longitude unchanged.
            Dim angulo = (ahora.Hour * 60 + ahora.Minute + v.Id * 37) / 720.0 * Math.PI
            Dim lat = v.Latitud + 0.01 * Math.Sin(angulo)
            Dim lon = v.Longitud + 0.01 * Math.Cos(angulo)
            items.Add(String.Format(Inv, "{{""id"":{0},""chapa"":""{1}"",""marca"":""{2}"",""deposito"":{3},""latitud"":{4:0.000000},""longitud"":{5:0.000000},""direccion"":""{6}"",""fechahora"":""{7:yyyy-MM-dd HH:mm}""}}",
                                    v.Id, Json(v.Chapa), Json(v.Marca), v.Deposito, lat, lon, Json(v.Zona), ahora))
        Next
        Return "[" & String.Join(",", items) & "]"
    End Function

    Public Function Json(s As String) As String
        Return (If(s, "")).Replace("\", "\\").Replace("""", "\""")
    End Function
End Module
