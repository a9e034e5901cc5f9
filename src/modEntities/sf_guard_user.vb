Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' The web-site login of a customer (entidad_id): user name, salt and the salted SHA-1 of
    ''' the password.
    ''' </summary>
    Public Class sf_guard_user
        Inherits EntidadBase

        Public Property id As Integer
        Public Property entidad_id As Integer
        Public Property username As String = ""
        Public Property salt As String = ""
        Public Property password As String = ""

        Public Function FillByCliente(ByVal cliente_id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            Return CargarSQL(conn, "SELECT * FROM sf_guard_user WHERE entidad_id=@p0 ORDER BY id DESC LIMIT 1", cliente_id)
        End Function

        Private Shared Function Hex(ByVal hash As Byte()) As String
            Return String.Concat(hash.Select(Function(b) b.ToString("x2")))
        End Function

        ''' <summary>The MD5 of the text, in lower-case hexadecimal.</summary>
        Public Function getMd5(ByVal texto As String) As String
            Using h = System.Security.Cryptography.MD5.Create
                Return Hex(h.ComputeHash(Text.Encoding.UTF8.GetBytes(If(texto, ""))))
            End Using
        End Function

        ''' <summary>The SHA-1 of the text, in lower-case hexadecimal.</summary>
        Public Function getSha1(ByVal texto As String) As String
            Using h = System.Security.Cryptography.SHA1.Create
                Return Hex(h.ComputeHash(Text.Encoding.UTF8.GetBytes(If(texto, ""))))
            End Using
        End Function
    End Class
End Namespace
