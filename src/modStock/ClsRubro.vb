Imports modEntities

Namespace Global.modStock
    ''' <summary>The rubro tree of a TreeView: each node holds its rubro in Tag.</summary>
    Public Class ClsRubro

        ''' <summary>
        ''' Fills the tree with the rubros of the list: the roots (rubro_padre_id 0, or a parent that
        ''' is not in the list) at the top and each child under its parent, in the list's order.
        ''' </summary>
        Public Shared Sub ArmarArbolRubros(ByVal tv As TreeView, ByVal lstRubros As List(Of rubro))
            tv.BeginUpdate()
            tv.Nodes.Clear()
            Dim ids = New HashSet(Of Integer)(lstRubros.Select(Function(r) r.id))
            For Each r In lstRubros.Where(Function(x) x.rubro_padre_id = 0 OrElse Not ids.Contains(x.rubro_padre_id))
                tv.Nodes.Add(Nodo(r, lstRubros, 0))
            Next
            tv.EndUpdate()
        End Sub

        Private Shared Function Nodo(ByVal r As rubro, ByVal lstRubros As List(Of rubro), ByVal nivel As Integer) As TreeNode
            Dim n As New TreeNode(r.descripcion) With {.Tag = r, .Name = "rubro" & r.id, .ToolTipText = r.descripcion}
            ' The level cap guards against a rubro that is its own ancestor.
            If nivel < 50 Then
                For Each hijo In lstRubros.Where(Function(x) x.rubro_padre_id = r.id AndAlso x.id <> r.id)
                    n.Nodes.Add(Nodo(hijo, lstRubros, nivel + 1))
                Next
            End If
            Return n
        End Function

        ''' <summary>The rubros of the checked nodes, at any level (none when the tree is Nothing).</summary>
        Public Shared Function getRubrosSeleccionados(ByVal tv As TreeView) As List(Of rubro)
            Dim l As New List(Of rubro)
            If tv IsNot Nothing Then Recorrer(tv.Nodes, l)
            Return l
        End Function

        Private Shared Sub Recorrer(ByVal nodos As TreeNodeCollection, ByVal l As List(Of rubro))
            For Each n As TreeNode In nodos
                If n.Checked AndAlso TypeOf n.Tag Is rubro Then l.Add(DirectCast(n.Tag, rubro))
                Recorrer(n.Nodes, l)
            Next
        End Sub
    End Class
End Namespace
