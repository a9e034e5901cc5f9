Namespace Global.modEntities
    ''' <summary>
    ''' A deposit that a person (a user, a salesperson) works with, and what that person may do with
    ''' its stock (permiso, a ClsEnumerados.PermisoDeposito).
    ''' </summary>
    Public Class deposito_entidad
        Inherits EntidadBase

        Public Property id As Integer
        Public Property deposito_id As Integer
        Public Property entidad_id As Integer
        Public Property permiso As ClsEnumerados.PermisoDeposito = ClsEnumerados.PermisoDeposito.Todos

        Private _Deposito As deposito
        Public ReadOnly Property Deposito As deposito
            Get
                Return FilaRelacionada(_Deposito, deposito_id)
            End Get
        End Property

        Private _Entidad As entidad
        Public ReadOnly Property Entidad As entidad
            Get
                Return FilaRelacionada(_Entidad, entidad_id)
            End Get
        End Property

        ''' <summary>The rows of the given persons, read in one query.</summary>
        Public Shared Function FillListByEntidadIds(ByVal entidadIds As List(Of Integer), Optional ByVal conn As MySql.Data.MySqlClient.MySqlConnection = Nothing) As List(Of deposito_entidad)
            Return ListaSQL(Of deposito_entidad)(conn, "SELECT * FROM deposito_entidad WHERE entidad_id IN (@p0) ORDER BY id", entidadIds)
        End Function

        ''' <summary>Whether the deposits offered must be filtered by the user's rights: whenever a right is required.</summary>
        Public Shared Function FiltrarPermisoDepositos(ByVal permiso As ClsEnumerados.PermisoDeposito) As Boolean
            Return permiso <> ClsEnumerados.PermisoDeposito.Ninguno
        End Function

        ''' <summary>
        ''' The deposits of the list on which the user (through its person) has at least the
        ''' given right.
        ''' </summary>
        Public Shared Function DepositosFiltrados(ByVal depositos As List(Of deposito), ByVal permiso As ClsEnumerados.PermisoDeposito, ByVal usuario_id As Integer) As List(Of deposito)
            Dim u As New usuario
            If Not u.FillBy(usuario_id) Then Return New List(Of deposito)
            Dim ids = ListaSQL(Of deposito_entidad)(Nothing, "SELECT * FROM deposito_entidad WHERE entidad_id=@p0 AND permiso>=@p1", u.entidad_id, CInt(permiso)).Select(Function(de) de.deposito_id).ToList
            Return depositos.FindAll(Function(d) ids.Contains(d.id))
        End Function
    End Class
End Namespace
