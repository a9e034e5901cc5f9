Namespace Global.modEntities
    ''' <summary>
    ''' A line (dialogue) of a communication: who wrote it, to which entity, its reason, text and
    ''' rating, and the tasks it started.
    ''' </summary>
    Public Class comunicacion_linea
        Inherits EntidadBase

        Public Property id As Integer
        Public Property comunicacion_id As Integer
        Public Property entidad_id As Integer
        Public Property usuario_id As Integer
        Public Property sucursal_id As Integer
        Public Property motivo_id As Integer
        ''' <summary>
        ''' FillListByEntidad in comunicacion checks this date against its range and searches
        ''' observaciones for its text.
        ''' </summary>
        Public Property fechahora As Date
        Public Property observaciones As String = ""
        Public Property valoracion As String = ""

        Private _Comunicacion As comunicacion
        Public Property Comunicacion As comunicacion
            Get
                ' The getter passes the held communication and comunicacion_id to FilaRelacionada.
                Return FilaRelacionada(_Comunicacion, comunicacion_id)
            End Get
            Set(ByVal value As comunicacion)
                _Comunicacion = value
                ' Assigning a communication copies its id into comunicacion_id; Nothing keeps the
                ' old id.
                If value IsNot Nothing Then comunicacion_id = value.id
            End Set
        End Property

        Private _Entidad As entidad
        Public Property Entidad As entidad
            Get
                ' Resolves the entity from entidad_id, which may differ from the communication's
                ' own entity.
                Return FilaRelacionada(_Entidad, entidad_id)
            End Get
            Set(ByVal value As entidad)
                _Entidad = value
            End Set
        End Property

        Private _Usuario As usuario
        Public Property Usuario As usuario
            Get
                ' The getter passes the held user and usuario_id to FilaRelacionada.
                Return FilaRelacionada(_Usuario, usuario_id)
            End Get
            Set(ByVal value As usuario)
                _Usuario = value
            End Set
        End Property

        Private _Motivo As motivo
        Public Property Motivo As motivo
            Get
                Return FilaRelacionada(_Motivo, motivo_id)
            End Get
            Set(ByVal value As motivo)
                _Motivo = value
                ' Keeps motivo_id in step with an assigned reason; Nothing leaves it unchanged.
                If value IsNot Nothing Then motivo_id = value.id
            End Set
        End Property

        Private _lst_Tarea As List(Of tarea)
        Public Property lst_Tarea As List(Of tarea)
            Get
                ' The tasks started by this line, ordered by id; the @p0<>0 test returns none
                ' while the line is unsaved (id 0).
                Return FilasRelacionadas(_lst_Tarea, "SELECT * FROM tarea WHERE comunicacion_linea_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(ByVal value As List(Of tarea))
                ' An assigned list replaces the held one that the getter hands to
                ' FilasRelacionadas.
                _lst_Tarea = value
            End Set
        End Property
    End Class
End Namespace
