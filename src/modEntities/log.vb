Namespace Global.modEntities
    ''' <summary>A line of the audit log, written by the caller inside its own transaction.</summary>
    Public Class log
        Inherits EntidadBase

        Public Property id As Integer
        Public Property fechahora As Date
        Public Property log As String = ""
        Public Property tabla As String = ""
        Public Property clave As Integer
        Public Property log_categoria_id As Integer
        Public Property usuario_id As Integer

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Records clave as 0 and otherwise builds the entry exactly as the four-argument
        ''' constructor does.
        ''' </summary>
        Public Sub New(ByVal categoria As String, ByVal tabla As String, ByVal texto As String)
            Me.New(categoria, tabla, 0, texto)
        End Sub

        Public Sub New(ByVal categoria As String, ByVal tabla As String, ByVal clave As Integer, ByVal texto As String)
            Me.fechahora = ClsMain.FechaHora
            ' Resolving the category can insert a new log_categoria row before this entry is
            ' saved. That insert passes Nothing for both connection and transaction.
            Me.log_categoria_id = log_categoria.getLogCategoriaId(categoria)
            Me.tabla = tabla
            Me.clave = clave
            Me.log = texto
            ' The session must already have a user. If Usuario is Nothing, this line throws
            ' NullReferenceException.
            Me.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
            Me.EstadoFila = "N"
        End Sub

        Private _Usuario As usuario
        ''' <summary>The user of the entry (usuario_id follows it).</summary>
        Public Property Usuario As usuario
            Get
                Return FilaRelacionada(_Usuario, usuario_id)
            End Get
            Set(ByVal value As usuario)
                _Usuario = value
                ' As with the other relations, only a non-Nothing user updates usuario_id.
                If value IsNot Nothing Then usuario_id = value.id
            End Set
        End Property
    End Class

    Public Class log_categoria
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""

        ''' <summary>The id of the category with that name, created when it is new.</summary>
        Public Shared Function getLogCategoriaId(ByVal nombre As String) As Integer
            ' Looks up the category by exact name. A Nothing result means no row matched.
            Dim id = EscalarSQL(Nothing, Nothing, "SELECT id FROM log_categoria WHERE nombre=@p0", nombre)
            If id IsNot Nothing Then Return CInt(id)
            ' For a new name, the category is inserted and the value Insert returns is used as the
            ' id. Later calls with the same name then find that row.
            Return New log_categoria With {.nombre = nombre}.Insert(Nothing, Nothing)
        End Function
    End Class
End Namespace
