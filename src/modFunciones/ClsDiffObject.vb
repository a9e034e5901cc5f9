Imports System.Reflection

Namespace Global.modFunciones
    ''' <summary>
    ''' The differences between two objects of the same class (a stored row and its edited copy):
    ''' every public settable property of a simple type (the columns of an entity) whose value
    ''' differs.
    ''' </summary>
    Public Class ClsDiffObject
        Private ReadOnly _anterior As Object
        Private ReadOnly _nuevo As Object

        Public Sub New(ByVal anterior As Object, ByVal nuevo As Object)
            _anterior = anterior
            _nuevo = nuevo
        End Sub

        ''' <summary>The properties that differ, as name, old value and new value.</summary>
        Public ReadOnly Property vDiferencias As List(Of Tuple(Of String, Object, Object))
            Get
                Dim l As New List(Of Tuple(Of String, Object, Object))
                For Each p In _nuevo.GetType.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                    If Not p.CanRead OrElse Not p.CanWrite OrElse p.GetIndexParameters.Length > 0 Then Continue For
                    If p.DeclaringType Is GetType(modEntities.EntidadBase) Then Continue For
                    Dim t = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
                    If Not (t.IsPrimitive OrElse t.IsEnum OrElse t Is GetType(String) OrElse t Is GetType(Decimal) OrElse t Is GetType(Date)) Then Continue For
                    If Not p.DeclaringType.IsInstanceOfType(_anterior) Then Continue For
                    Dim va = p.GetValue(_anterior, Nothing)
                    Dim vn = p.GetValue(_nuevo, Nothing)
                    If Not Object.Equals(va, vn) Then l.Add(Tuple.Create(p.Name, va, vn))
                Next
                Return l
            End Get
        End Property

        ''' <summary>The differences in one line ("precio: 10 -> 12; nombre: A -> B"); "" when none.</summary>
        Public ReadOnly Property vDiferenciasEnLinea As String
            Get
                Return String.Join("; ", vDiferencias.Select(Function(d) d.Item1 & ": " & Convert.ToString(d.Item2) & " -> " & Convert.ToString(d.Item3)))
            End Get
        End Property
    End Class
End Namespace
