Namespace Global.modReportes
    ''' <summary>
    ''' A stock transfer remito: its number, date, branches and remarks on top and its lines, one
    ''' per unit (id, product, origin and destination deposits) or grouped per product and
    ''' deposits with the units counted. The lines are the remito's own (loaded when it has none).
    ''' </summary>
    Public Class rptRemitoReposicion
        Inherits ReporteBase

        Public Sub New()
            MyBase.New()
            Title = "Remito de Reposición"
        End Sub

        ''' <summary>The remito grouped by product, read with the session given.</summary>
        Public Sub CargarDatos(ByVal remi As remito, ByVal sesion As ClsVariablesSesion)
            Me.Sesion = sesion
            CargarDatos(remi, True)
        End Sub

        Public Sub CargarDatos(ByVal remi As remito, ByVal agrupado As Boolean)
            Dim depositos As New Dictionary(Of Integer, String)
            ' Loads every deposit name once into a dictionary, so each remito line is resolved in
            ' memory rather than by a query per line; a NULL name becomes an empty string through
            ' the & "" concatenation.
            For Each d In EntidadBase.LeerSQL(Conn, "SELECT id, nombre FROM deposito")
                depositos(CInt(d("id"))) = CStr(d("nombre") & "")
            Next
            ' Deposit ids with no matching row, such as 0, yield an empty name instead of a
            ' KeyNotFoundException.
            Dim nombreDep = Function(id As Integer) If(depositos.ContainsKey(id), depositos(id), "")

            Dim t As New DataTable
            ' Unidad exists only in the ungrouped layout, so the Rows.Add calls below must match
            ' column order: four values when grouped, five otherwise.
            If Not agrupado Then t.Columns.Add("Unidad", GetType(Integer))
            t.Columns.Add("Producto", GetType(String))
            t.Columns.Add("Origen", GetType(String))
            t.Columns.Add("Destino", GetType(String))
            t.Columns.Add("Cantidad", GetType(Decimal))
            If agrupado Then
                ' Key fields make the anonymous type compare by value, so three lines of product 5
                ' from deposit 1 to 2 with cantidad 1 each become one row of 3; the description is
                ' taken from the group's first line.
                For Each g In remi.lst_RemitoLinea.GroupBy(Function(l) New With {Key .p = l.producto_id, Key .o = l.deposito_origen_id, Key .d = l.deposito_destino_id})
                    t.Rows.Add(g.First.descripcion, nombreDep(g.Key.o), nombreDep(g.Key.d), g.Sum(Function(l) l.cantidad))
                Next
            Else
                For Each l In remi.lst_RemitoLinea
                    t.Rows.Add(l.producto_stk_id, l.descripcion, nombreDep(l.deposito_origen_id), nombreDep(l.deposito_destino_id), l.cantidad)
                Next
            End If

            Dim cab As New List(Of String)
            cab.Add(Sesion.Empresa.razonsocial)
            cab.Add("Remito Nro: " & remi.num_remito & "    Fecha: " & remi.fechahora.ToString("dd/MM/yyyy HH:mm"))
            ' A single-row query with two scalar subqueries; a missing sucursal yields NULL,
            ' printed as an empty name.
            Dim sucs = EntidadBase.LeerSQL(Conn, "SELECT (SELECT nombre FROM sucursal WHERE id = @p0) AS origen, (SELECT nombre FROM sucursal WHERE id = @p1) AS destino",
                                          remi.sucursal_origen_id, remi.sucursal_destino_id)
            cab.Add("Sucursal origen: " & CStr(sucs(0)("origen") & "") & "    Sucursal destino: " & CStr(sucs(0)("destino") & ""))
            Dim usr = EntidadBase.EscalarSQL(Conn, Nothing, "SELECT usuario FROM usuario WHERE id = @p0", remi.usuario_id)
            ' The user line is left out when the lookup returns Nothing.
            If usr IsNot Nothing Then cab.Add("Usuario: " & CStr(usr))
            If remi.observaciones <> "" Then cab.Add("Observaciones: " & remi.observaciones)
            Subtitle = String.Join(vbCrLf, cab)
            DataSource = t
            ' Sums Cantidad in both layouts, so the unit total is the same grouped or not.
            Footer = "Unidades: " & FuncReportes.Suma(t, "Cantidad").ToString("N0")
        End Sub
    End Class
End Namespace
