' STAND-IN for the SIUT fleet web service (the REST API that reports a fleet's vehicles),
' which is not reached from here. A small HTTP server on 127.0.0.1 that answers the calls the
' program makes, computing the answers from its own data (flota.csv) and the request:
'   GET {base}vehiculos/resumenflota?user=es_igual_a;<fleet user>&fecha=entre;<yyyy-MM-dd>;<yyyy-MM-dd>
'       -> a JSON array of the fleet's vehicles with the distance driven and the average and
'          top speeds over the dates (or {"status":"ZERO_RESULTS"} when the fleet has none);
'   GET {base}vehiculos/ubicacion?user=es_igual_a;<fleet user>&deposito=es_igual_a;<nro>
'       -> a JSON array of the fleet's vehicles of that deposit with where they are now.
' Every call needs HTTP Basic authentication with an account of usuarios.ini; a call without
' credentials or with wrong ones gets 401. {base} is http://127.0.0.1:<port>/ws_siut/1.0/rest/
' (port 8085 unless given as the first argument), what the parametro URL_API points at.
' Start: dotnet build stubs/SiutServer && mono stubs/SiutServer/bin/Debug/net48/SiutServer.exe [port]
Imports System.Net

Module Program
    Sub Main(args As String())
        Dim puerto = If(args.Length > 0, CInt(args(0)), 8085)
        Dim carpeta = AppDomain.CurrentDomain.BaseDirectory
        Dim servidor As New ServidorSiut(Flota.Leer(IO.Path.Combine(carpeta, "flota.csv")), Flota.LeerUsuarios(IO.Path.Combine(carpeta, "usuarios.ini")))
        servidor.Iniciar(puerto)
        Console.WriteLine("SIUT stand-in listening on " & servidor.Base)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module

''' <summary>The HTTP side: listens, checks the Basic credentials and routes the two calls.</summary>
Public Class ServidorSiut
    Private ReadOnly _flota As List(Of Vehiculo)
    Private ReadOnly _usuarios As Dictionary(Of String, String)
    Private _listener As HttpListener

    Public Property Base As String = ""

    Public Sub New(flota As List(Of Vehiculo), usuarios As Dictionary(Of String, String))
        _flota = flota
        _usuarios = usuarios
    End Sub

    Public Sub Iniciar(puerto As Integer)
        Base = "http://127.0.0.1:" & puerto & "/ws_siut/1.0/rest/"
        _listener = New HttpListener()
        _listener.Prefixes.Add(Base)
        _listener.AuthenticationSchemes = AuthenticationSchemes.Basic
        _listener.Realm = "SIUT"
        _listener.Start()
        Dim hilo As New Threading.Thread(AddressOf Atender) With {.IsBackground = True}
        hilo.Start()
    End Sub

    Public Sub Detener()
        If _listener IsNot Nothing Then _listener.Close()
    End Sub

    Private Sub Atender()
        While _listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = _listener.GetContext()
            Catch
                Exit While
            End Try
            Try
                Responder(ctx)
            Catch ex As Exception
                Escribir(ctx, 500, "{""error"":""" & Flota.Json(ex.Message) & """}")
            End Try
        End While
    End Sub

    Private Sub Responder(ctx As HttpListenerContext)
        Dim id = TryCast(If(ctx.User Is Nothing, Nothing, ctx.User.Identity), HttpListenerBasicIdentity)
        Dim clave As String = Nothing
        If id Is Nothing OrElse Not _usuarios.TryGetValue(id.Name, clave) OrElse clave <> id.Password Then
            ctx.Response.AddHeader("WWW-Authenticate", "Basic realm=""SIUT""")
            Escribir(ctx, 401, "{""error"":""credenciales incorrectas""}")
            Return
        End If
        Dim ruta = ctx.Request.Url.AbsolutePath.TrimEnd("/"c)
        Dim filtros = Flota.Filtros(ctx.Request.Url.Query)
        If ruta.EndsWith("/vehiculos/resumenflota") Then
            Escribir(ctx, 200, Flota.ResumenFlota(_flota, filtros))
        ElseIf ruta.EndsWith("/vehiculos/ubicacion") Then
            Escribir(ctx, 200, Flota.Ubicacion(_flota, filtros, DateTime.Now))
        Else
            Escribir(ctx, 404, "{""error"":""no existe""}")
        End If
    End Sub

    Private Shared Sub Escribir(ctx As HttpListenerContext, estado As Integer, json As String)
        Dim b = Text.Encoding.UTF8.GetBytes(json)
        ctx.Response.StatusCode = estado
        ctx.Response.ContentType = "application/json; charset=utf-8"
        ctx.Response.ContentLength64 = b.Length
        ctx.Response.OutputStream.Write(b, 0, b.Length)
        ctx.Response.OutputStream.Close()
    End Sub
End Class
