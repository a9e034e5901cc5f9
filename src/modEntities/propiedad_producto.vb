Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>The value of a property for a product.</summary>
    Public Class propiedad_producto
        Inherits EntidadBase

        Public Property id As Integer
        Public Property producto_id As Integer
        Public Property propiedad_valor_id As Integer
        Public Property valor As String = ""

        Private _Propiedad_valor As propiedad_valor
        Public ReadOnly Property Propiedad_valor As propiedad_valor
            Get
                Return FilaRelacionada(_Propiedad_valor, propiedad_valor_id)
            End Get
        End Property

        ''' <summary>The name of the property the value belongs to.</summary>
        Public ReadOnly Property vNombreProp As String
            Get
                Return Propiedad_valor.Propiedad.nombre
            End Get
        End Property

        ''' <summary>Deletes the row; a row not saved yet (id 0) stands for all the values of its product, which are deleted.</summary>
        Public Overrides Sub Delete(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction)
            If id = 0 Then
                EjecutarSQL(conn, trn, "DELETE FROM propiedad_producto WHERE producto_id=@p0", producto_id)
            Else
                MyBase.Delete(conn, trn)
            End If
        End Sub

        Public Shared Function FillListByProductoIds(ByVal productoIds As List(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of propiedad_producto)
            Return ListaSQL(Of propiedad_producto)(conn, "SELECT * FROM propiedad_producto WHERE producto_id IN (@p0)", productoIds)
        End Function
    End Class
End Namespace
