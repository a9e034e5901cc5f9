Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A task about an entity, started from a communication line: what to do (descripcion), by
    ''' when (fecha_hora_fin), who registered it and who is responsible, its category and state
    ''' (INICIADA, PROCESANDO, CONFLICTO, FINALIZADA).
    ''' </summary>
    Public Class tarea
        Inherits EntidadBase

        Public Property id As Integer
        Public Property entidad_id As Integer
        Public Property comunicacion_linea_id As Integer
        Public Property tarea_categoria_id As Integer
        Public Property descripcion As String = ""
        Public Property estado As String = ""
        ''' <summary>When the task was registered.</summary>
        Public Property fecha_hora As Date
        ''' <summary>When the task is due.</summary>
        Public Property fecha_hora_fin As Date
        ''' <summary>When the task is to be done.</summary>
        Public Property fecha_hora_tarea As Date
        Public Property telefono_contacto As String = ""
        Public Property usuario_id_registro As Integer
        Public Property usuario_id_responsable As Integer

        Private _Entidad As entidad
        Public Property Entidad As entidad
            Get
                Return FilaRelacionada(_Entidad, entidad_id)
            End Get
            Set(ByVal value As entidad)
                _Entidad = value
            End Set
        End Property

        Private _Comunicacion_linea As comunicacion_linea
        Public Property Comunicacion_linea As comunicacion_linea
            Get
                Return FilaRelacionada(_Comunicacion_linea, comunicacion_linea_id)
            End Get
            Set(ByVal value As comunicacion_linea)
                _Comunicacion_linea = value
                If value IsNot Nothing Then comunicacion_linea_id = value.id
            End Set
        End Property

        Private _UsuarioRegistro As usuario
        Public ReadOnly Property UsuarioRegistro As usuario
            Get
                Return FilaRelacionada(_UsuarioRegistro, usuario_id_registro)
            End Get
        End Property

        Private _vSucursal As sucursal
        ''' <summary>The branch where the task's communication line was written.</summary>
        Public ReadOnly Property vSucursal As sucursal
            Get
                Return FilaRelacionada(_vSucursal, If(comunicacion_linea_id = 0, 0, Comunicacion_linea.sucursal_id))
            End Get
        End Property

        Public ReadOnly Property SucursalNombre As String
            Get
                Return vSucursal.nombre
            End Get
        End Property

        Public ReadOnly Property vEntidadAyN As String
            Get
                Return If(entidad_id = 0, "", Entidad.AyN)
            End Get
        End Property

        ''' <summary>Who registered the task and when.</summary>
        Public ReadOnly Property vUsuarioFechaRegistra As String
            Get
                Return (If(usuario_id_registro = 0, "", UsuarioRegistro.ApeyNom) & " " & If(fecha_hora = Date.MinValue, "", fecha_hora.ToString("dd/MM/yyyy HH:mm"))).Trim
            End Get
        End Property

        ''' <summary>
        ''' Who changed the pre-sale of the task's communication line and when (the MODIFICACION
        ''' PREVENTA log lines, which keep the pre-sale's id in their key/value "id"), one per line.
        ''' </summary>
        Public ReadOnly Property vModificacionesUsuarioFecha As String
            Get
                If comunicacion_linea_id = 0 Then Return ""
                Dim l As New List(Of String)
                For Each f In LeerSQL(Nothing, "SELECT g.fechahora, g.usuario_id FROM log g JOIN adicional a ON a.tabla='log' AND a.registro_id=g.id AND a.nombre='id' " &
                                      "JOIN prefactura p ON p.id=a.valor WHERE g.tabla='prefactura' AND p.comunicacion_linea_id=@p0 ORDER BY g.fechahora", comunicacion_linea_id)
                    Dim u As New usuario
                    If f("usuario_id") IsNot DBNull.Value Then u.FillBy(CInt(f("usuario_id")))
                    l.Add((u.ApeyNom & " " & If(f("fechahora") Is DBNull.Value, "", CDate(f("fechahora")).ToString("dd/MM/yyyy HH:mm"))).Trim)
                Next
                Return String.Join(vbCrLf, l)
            End Get
        End Property

        ''' <summary>
        ''' The tasks in the states listed, those of category tarea_categoria_id (0 any), of the
        ''' entity and responsible user when given (0 any); finished tasks only when due between
        ''' the dates.
        ''' </summary>
        Public Shared Function FillListByFiltro(ByVal estados As List(Of String), ByVal desde As Date, ByVal hasta As Date, ByVal entidad_id As Integer,
                                                ByVal usuario_id As Integer, ByVal tarea_categoria_id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As List(Of tarea)
            If estados.Count = 0 Then Return New List(Of tarea)
            Return ListaSQL(Of tarea)(conn, "SELECT * FROM tarea WHERE estado IN (@p0) AND (estado<>'FINALIZADA' OR DATE(fecha_hora_fin) BETWEEN DATE(@p1) AND DATE(@p2))" &
                                      " AND (@p3=0 OR entidad_id=@p3) AND (@p4=0 OR usuario_id_responsable=@p4) AND (@p5=0 OR tarea_categoria_id=@p5) ORDER BY fecha_hora_fin, id",
                                      estados, desde, hasta, entidad_id, usuario_id, tarea_categoria_id)
        End Function

    End Class
End Namespace
