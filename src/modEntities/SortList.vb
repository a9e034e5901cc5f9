Imports System.ComponentModel

Namespace Global.modEntities
    ''' <summary>
    ''' A binding list over the given list that a grid can sort by clicking a column header: it
    ''' sorts by the value of the bound property, ascending or descending.
    ''' </summary>
    Public Class SortList(Of T)
        Inherits BindingList(Of T)

        ''' <summary>
        ''' Set by ApplySortCore and cleared by RemoveSortCore; IsSortedCore reports it, so a bound
        ''' grid can show the sort glyph.
        ''' </summary>
        Private _ordenada As Boolean
        ''' <summary>
        ''' RemoveSortCore does not reset this field, so SortDirectionCore keeps returning the last
        ''' direction after the sort is removed.
        ''' </summary>
        Private _direccion As ListSortDirection
        Private _propiedad As PropertyDescriptor

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal lista As IList(Of T))
            MyBase.New(lista)
        End Sub

        ''' <summary>
        ''' Returning True lets a bound grid call ApplySort when a column header is clicked.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportsSortingCore As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property IsSortedCore As Boolean
            Get
                Return _ordenada
            End Get
        End Property

        Protected Overrides ReadOnly Property SortDirectionCore As ListSortDirection
            Get
                Return _direccion
            End Get
        End Property

        Protected Overrides ReadOnly Property SortPropertyCore As PropertyDescriptor
            Get
                Return _propiedad
            End Get
        End Property

        ''' <summary>
        ''' Nothing sorts before any value, and the sort direction only flips the comparison result,
        ''' so Nothing ends up last in descending order. For example, values 3, Nothing, 1 sort to
        ''' Nothing, 1, 3 ascending and to 3, 1, Nothing descending.
        ''' </summary>
        Protected Overrides Sub ApplySortCore(ByVal prop As PropertyDescriptor, ByVal direction As ListSortDirection)
            ' The items are copied so that writing them back into Items does not disturb the
            ' sequence being sorted.
            Dim elementos = Items.ToList
            Dim comparar As Comparison(Of T) =
                Function(a, b)
                    Dim va = prop.GetValue(a)
                    Dim vb = prop.GetValue(b)
                    If va Is Nothing Then Return If(vb Is Nothing, 0, -1)
                    If vb Is Nothing Then Return 1
                    If TypeOf va Is IComparable Then Return DirectCast(va, IComparable).CompareTo(vb)
                    Return String.Compare(va.ToString, vb.ToString)
                End Function
            ' A stable sort, so that rows with equal values keep their relative order.
            Dim ordenados = elementos.Select(Function(x, i) New With {x, i}).ToList
            ordenados.Sort(Function(a, b)
                               Dim r = comparar(a.x, b.x)
                               ' The result is negated before the index tie-break, so rows with
                               ' equal values keep their original order in descending order too.
                               If direction = ListSortDirection.Descending Then r = -r
                               Return If(r <> 0, r, a.i.CompareTo(b.i))
                           End Function)
            ' Writing through Items raises no per-item ListChanged events; the single Reset below
            ' tells the grid to reread the whole list.
            For i = 0 To ordenados.Count - 1
                Items(i) = ordenados(i).x
            Next
            _propiedad = prop
            _direccion = direction
            _ordenada = True
            OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, -1))
        End Sub

        ''' <summary>
        ''' The rows stay where the last sort put them; only the flags are cleared.
        ''' </summary>
        Protected Overrides Sub RemoveSortCore()
            _ordenada = False
            _propiedad = Nothing
        End Sub
    End Class
End Namespace
