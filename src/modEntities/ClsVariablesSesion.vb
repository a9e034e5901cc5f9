Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' The session: who works (Usuario), where (Sucursal, Empresa) and the one connection and
    ''' transaction that the program's writes share.
    ''' </summary>
    Public Class ClsVariablesSesion
        Public Shared Property Instancia As ClsVariablesSesion

        Private _conn As MySqlConnection
        Private _trn As MySqlTransaction

        Public Property CadenaConexion As String
        Public Property Usuario As usuario
        Public Property Sucursal As sucursal

        Public Sub New(ByVal cadenaConexion As String)
            Me.CadenaConexion = cadenaConexion
        End Sub

        ''' <summary>Opens the session for the given user and branch ids.</summary>
        Public Sub New(ByVal cadenaConexion As String, ByVal usuarioId As Integer, ByVal sucursalId As Integer)
            Me.New(cadenaConexion)
            ' Instancia is set before the lookups because loading a row reads Instancia.getTrn
            ' when no transaction is passed; without it the FillBy calls would fail on Nothing.
            Instancia = Me
            Usuario = New usuario
            ' FillBy returns False when no row has that id, so a missing user stops the session
            ' from opening.
            If Not Usuario.FillBy(usuarioId, getConn) Then Throw New Exception("No existe el usuario " & usuarioId)
            Sucursal = New sucursal
            If Not Sucursal.FillBy(sucursalId, getConn) Then Throw New Exception("No existe la sucursal " & sucursalId)
        End Sub

        Public ReadOnly Property Empresa As empresa
            Get
                ' With the one-argument constructor Sucursal stays Nothing, so reading Empresa
                ' then throws.
                Return Sucursal.Empresa
            End Get
        End Property

        Public Function getConn() As MySqlConnection
            ' Created once and reused, so every command without its own connection shares this
            ' one.
            If _conn Is Nothing Then _conn = New MySqlConnection(CadenaConexion)
            If _conn.State <> ConnectionState.Open Then
                ' A connection in any state other than Open or Closed (such as Broken) is closed
                ' first, since Open only works from Closed.
                If _conn.State <> ConnectionState.Closed Then _conn.Close()
                _conn.Open()
            End If
            Return _conn
        End Function

        ''' <summary>The transaction begun by IniciarTrn, Nothing once committed or rolled back.</summary>
        Public Function getTrn() As MySqlTransaction
            ' A committed or rolled-back transaction reports no connection, so it is dropped and
            ' later commands run without one.
            If _trn IsNot Nothing AndAlso _trn.Connection Is Nothing Then _trn = Nothing
            Return _trn
        End Function

        Public Function IniciarTrn() As MySqlTransaction
            ' Begun on the shared connection, so Comando attaches it to every command that uses
            ' that same connection.
            _trn = getConn.BeginTransaction
            Return _trn
        End Function

        Public Function FechaHoy() As Date
            Return ClsMain.FechaHoy
        End Function

        Public Function FechaHora() As Date
            Return ClsMain.FechaHora
        End Function
    End Class
End Namespace
