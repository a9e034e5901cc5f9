Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>An e-mail address of an entity.</summary>
    Public Class mail
        Inherits EntidadBase

        Public Property id As Integer
        Public Property entidad_id As Integer
        Public Property email As String = ""
        Public Property tipo As String = ""

        Public ReadOnly Property v_email As String
            Get
                Return email & If(tipo <> "", " (" & tipo & ")", "")
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return v_email
        End Function

        Public Shared Function FillListByEntidad(ByVal entidad_id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As List(Of mail)
            ' Returns one entity's addresses ordered by id. conn is passed straight through, and
            ' it defaults to Nothing.
            Return ListaSQL(Of mail)(conn, "SELECT * FROM mail WHERE entidad_id=@p0 ORDER BY id", entidad_id)
        End Function
    End Class
End Namespace
