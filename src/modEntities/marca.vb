Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>A brand of products.</summary>
    Public Class marca
        Inherits EntidadBase

        Public Property id As Integer
        Public Property descripcion As String = ""

        ''' <summary>Writes through the connection given (no transaction of its own).</summary>
        Public Overloads Function Insert(ByVal conn As MySqlConnection) As Integer
            ' Passes Nothing as the transaction to the base two-argument Insert, so the write goes
            ' only through conn.
            Return Insert(conn, Nothing)
        End Function

        Public Overloads Sub Update(ByVal conn As MySqlConnection)
            ' Same as Insert: the base Update is called with conn and no transaction.
            Update(conn, Nothing)
        End Sub

        Public Overloads Sub Delete(ByVal conn As MySqlConnection)
            ' Same as Insert: the base Delete is called with conn and no transaction.
            Delete(conn, Nothing)
        End Sub

        Public Overrides Function ToString() As String
            Return descripcion
        End Function
    End Class
End Namespace
