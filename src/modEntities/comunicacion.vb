Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A communication with an entity (a thread in its agenda): its category, state and the
    ''' lines (dialogues) written on it.
    ''' </summary>
    Public Class comunicacion
        Inherits EntidadBase

        Public Property id As Integer
        Public Property entidad_id As Integer
        Public Property comunicacion_cat_id As Integer
        Public Property comunicacion_estado_id As Integer
        Public Property fecha_hora As Date
        Public Property sucursal_id As Integer
        Public Property usuario_id As Integer

        Private _Entidad As entidad
        Public Property Entidad As entidad
            Get
                Return FilaRelacionada(_Entidad, entidad_id)
            End Get
            Set(ByVal value As entidad)
                _Entidad = value
                ' Assigning an entity copies its id into entidad_id; assigning Nothing keeps the
                ' old id.
                If value IsNot Nothing Then entidad_id = value.id
            End Set
        End Property

        Private _Comunicacion_cat As comunicacion_cat
        Public Property Comunicacion_cat As comunicacion_cat
            Get
                Return FilaRelacionada(_Comunicacion_cat, comunicacion_cat_id)
            End Get
            Set(ByVal value As comunicacion_cat)
                _Comunicacion_cat = value
                ' Keeps comunicacion_cat_id in step with an assigned category; Nothing leaves it
                ' unchanged.
                If value IsNot Nothing Then comunicacion_cat_id = value.id
            End Set
        End Property

        Private _Comunicacion_estado As comunicacion_estado
        Public Property Comunicacion_estado As comunicacion_estado
            Get
                Return FilaRelacionada(_Comunicacion_estado, comunicacion_estado_id)
            End Get
            Set(ByVal value As comunicacion_estado)
                _Comunicacion_estado = value
                ' Keeps comunicacion_estado_id in step with an assigned state; Nothing leaves it
                ' unchanged.
                If value IsNot Nothing Then comunicacion_estado_id = value.id
            End Set
        End Property

        Private _lst_ComunicacionLinea As List(Of comunicacion_linea)
        Public Property lst_ComunicacionLinea As List(Of comunicacion_linea)
            Get
                ' Lines come in the order they were written (fechahora), with id breaking ties;
                ' the @p0<>0 test returns no lines while the communication is unsaved (id 0).
                Return FilasRelacionadas(_lst_ComunicacionLinea, "SELECT * FROM comunicacion_linea WHERE comunicacion_id=@p0 AND @p0<>0 ORDER BY fechahora, id", id)
            End Get
            Set(ByVal value As List(Of comunicacion_linea))
                ' A list assigned here replaces the held one that the getter passes to
                ' FilasRelacionadas.
                _lst_ComunicacionLinea = value
            End Set
        End Property

        Public ReadOnly Property vCategoria As String
            Get
                ' Reads descripcion from whatever row Comunicacion_cat gives for
                ' comunicacion_cat_id.
                Return Comunicacion_cat.descripcion
            End Get
        End Property

        Public ReadOnly Property vEstado As String
            Get
                ' Reads nombre from whatever row Comunicacion_estado gives for
                ' comunicacion_estado_id.
                Return Comunicacion_estado.nombre
            End Get
        End Property

        ''' <summary>
        ''' The communications of an entity with a line between the dates, optionally of one
        ''' category (0 all) and whose lines contain the text; newest first.
        ''' </summary>
        Public Shared Function FillListByEntidad(ByVal entidad_id As Integer, ByVal desde As Date, ByVal hasta As Date, Optional ByVal texto As String = "",
                                                 Optional ByVal comunicacion_cat_id As Integer = 0, Optional ByVal conn As MySqlConnection = Nothing) As List(Of comunicacion)
            ' Parameters by position: @p0 entity, @p1 desde, @p2 hasta, @p3 category, @p4 text. A
            ' category of 0 matches all of them. A communication is kept when its own fecha_hora
            ' or any of its lines' fechahora falls in the range. DATE() drops the time, so both
            ' ends count as whole days: with desde and hasta on the same day, any hour of that day
            ' matches. An empty text matches all; otherwise some line's observaciones must contain
            ' it, and Nothing is turned into "". Rows run newest first, with the higher id first
            ' on equal times.
            Return ListaSQL(Of comunicacion)(conn, "SELECT c.* FROM comunicacion c WHERE c.entidad_id=@p0 AND (@p3=0 OR c.comunicacion_cat_id=@p3) AND " &
                                             "(DATE(c.fecha_hora) BETWEEN DATE(@p1) AND DATE(@p2) OR EXISTS (SELECT 1 FROM comunicacion_linea l WHERE l.comunicacion_id=c.id " &
                                             "AND DATE(l.fechahora) BETWEEN DATE(@p1) AND DATE(@p2))) AND (@p4='' OR EXISTS (SELECT 1 FROM comunicacion_linea l WHERE " &
                                             "l.comunicacion_id=c.id AND l.observaciones LIKE CONCAT('%',@p4,'%'))) ORDER BY c.fecha_hora DESC, c.id DESC",
                                             entidad_id, desde, hasta, comunicacion_cat_id, If(texto, ""))
        End Function
    End Class
End Namespace
