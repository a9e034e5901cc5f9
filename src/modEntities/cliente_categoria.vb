Namespace Global.modEntities
    ''' <summary>
    ''' A customer category, in a tree (padre_id 0 at the top). Two categories are equal when
    ''' they are the same row.
    ''' </summary>
    Public Class cliente_categoria
        Inherits EntidadBase

        Public Property id As Integer
        Public Property categoria As String = ""
        Public Property descripcion As String = ""
        Public Property padre_id As Integer

        ''' <summary>The name as shown in a flattened tree (with the parents' path); not a column.</summary>
        Public Property DescripcionModif As String = ""

        ''' <summary>Whether the category is marked as wholesale (key/value mayorista = 1).</summary>
        Public ReadOnly Property vEsMayoristaAdic As Boolean
            Get
                Return getAdicional("mayorista") = "1"
            End Get
        End Property

        Private _vLstPadres As List(Of cliente_categoria)
        ''' <summary>The parent, grandparent, … of the category (nearest first).</summary>
        Public ReadOnly Property vLstPadres As List(Of cliente_categoria)
            Get
                If _vLstPadres Is Nothing Then
                    _vLstPadres = New List(Of cliente_categoria)
                    Dim p = padre_id
                    While p <> 0 AndAlso _vLstPadres.Count < 50 AndAlso p <> id
                        Dim c As New cliente_categoria
                        If Not c.FillBy(p) Then Exit While
                        _vLstPadres.Add(c)
                        p = c.padre_id
                    End While
                End If
                Return _vLstPadres
            End Get
        End Property

        ''' <summary>Whether the category is the one with that id, or (when asked) one of its descendants.</summary>
        Public Function ContieneId(ByVal idCategoria As Integer, Optional ByVal incluirPadres As Boolean = True) As Boolean
            If id = idCategoria Then Return True
            Return incluirPadres AndAlso vLstPadres.Exists(Function(p) p.id = idCategoria)
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim o = TryCast(obj, cliente_categoria)
            If o Is Nothing Then Return False
            If o Is Me Then Return True
            Return id <> 0 AndAlso o.id = id
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return id.GetHashCode
        End Function

        Public Overrides Function ToString() As String
            Return categoria
        End Function

    End Class
End Namespace
