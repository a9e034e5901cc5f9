Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>A product category; rubros form a tree through rubro_padre_id (0 for a root).</summary>
    Public Class rubro
        Inherits EntidadBase

        Public Property id As Integer
        Public Property descripcion As String = ""
        Public Property rubro_padre_id As Integer

        ''' <summary>The text shown for the rubro in a tree list ("Bebidas -> Gaseosas"), set by who builds the list.</summary>
        Public Property DescripcionModif As String = ""

        Private _Rubro_padre As rubro
        Public ReadOnly Property Rubro_padre As rubro
            Get
                Return FilaRelacionada(_Rubro_padre, rubro_padre_id)
            End Get
        End Property

        ''' <summary>The ancestors of the rubro, its parent first and the root last.</summary>
        Public ReadOnly Property RubrosPadres As List(Of rubro)
            Get
                Dim l As New List(Of rubro)
                Dim r = Me
                While r.rubro_padre_id > 0 AndAlso l.Count < 100
                    r = r.Rubro_padre
                    If r.id = 0 Then Exit While
                    l.Add(r)
                End While
                Return l
            End Get
        End Property

        Private _lst_Propiedad As List(Of propiedad)
        Public Property lst_Propiedad As List(Of propiedad)
            Get
                Return FilasRelacionadas(_lst_Propiedad, "SELECT * FROM propiedad WHERE rubro_id=@p0 ORDER BY orden, id", id)
            End Get
            Set(value As List(Of propiedad))
                _lst_Propiedad = value
            End Set
        End Property

        ''' <summary>The direct children of the rubro.</summary>
        Public ReadOnly Property v_lst_Hijos As List(Of rubro)
            Get
                If id = 0 Then Return New List(Of rubro)
                Return ListaSQL(Of rubro)(Nothing, "SELECT * FROM rubro WHERE rubro_padre_id=@p0 ORDER BY descripcion", id)
            End Get
        End Property

        ''' <summary>The ids of the rubro and of all its descendants, as "7,12,13".</summary>
        Public ReadOnly Property v_lstIdRubroHijos As String
            Get
                Dim todos = ListaSQL(Of rubro)(Nothing, "SELECT * FROM rubro")
                Dim ids As New List(Of Integer) From {id}
                Dim i = 0
                While i < ids.Count
                    Dim padre = ids(i)
                    ids.AddRange(todos.Where(Function(r) r.rubro_padre_id = padre AndAlso r.id <> padre AndAlso Not ids.Contains(r.id)).Select(Function(r) r.id))
                    i += 1
                End While
                Return String.Join(",", ids)
            End Get
        End Property

        Public Function FillByrubro(ByVal id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            Return FillBy(id, conn)
        End Function

        Public Overrides Function ToString() As String
            Return If(DescripcionModif <> "", DescripcionModif, descripcion)
        End Function
    End Class
End Namespace
