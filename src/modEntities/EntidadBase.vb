Imports System.Reflection
Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' Base of the entities: the class is its table and its lower-case properties are its columns
    ''' (v_/v-prefixed ones are computed and capitalised ones are related rows, so neither is a
    ''' column). Each level declares its own id; an entity that inherits another one (cliente from
    ''' entidad) keeps its own table, linked to the parent's by the column &lt;parent&gt;_id, and
    ''' Shadows the parent's id.
    ''' EstadoFila marks the row in memory: "N" new, "U" changed, "D" to delete.
    ''' SQL parameters are written @p0, @p1, … in the order the values are given; a list value
    ''' expands to as many parameters (for IN (…)). A missing connection or transaction is the
    ''' session's.
    ''' </summary>
    Public MustInherit Class EntidadBase
        Implements ICloneable

        Public Property EstadoFila As String = ""

        Private _adicionales As Dictionary(Of String, String)

        Private Shared ReadOnly _columnas As New Dictionary(Of Type, List(Of PropertyInfo))

        ''' <summary>The columns that the given level of the hierarchy declares itself.</summary>
        Friend Shared Function ColumnasDe(t As Type) As List(Of PropertyInfo)
            SyncLock _columnas
                If Not _columnas.ContainsKey(t) Then
                    Dim l As New List(Of PropertyInfo)
                    For Each p In t.GetProperties(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                        If EsColumna(p) Then l.Add(p)
                    Next
                    _columnas(t) = l
                End If
                Return _columnas(t)
            End SyncLock
        End Function

        Private Shared Function EsColumna(p As PropertyInfo) As Boolean
            If Not p.CanRead OrElse Not p.CanWrite OrElse p.GetIndexParameters.Length > 0 Then Return False
            If Not Char.IsLower(p.Name(0)) Then Return False
            If p.Name.StartsWith("v_") OrElse (p.Name.Length > 1 AndAlso p.Name(0) = "v"c AndAlso Char.IsUpper(p.Name(1))) Then Return False
            Dim t = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
            Return t.IsPrimitive OrElse t.IsEnum OrElse t Is GetType(String) OrElse t Is GetType(Decimal) OrElse t Is GetType(Date) OrElse t Is GetType(Byte())
        End Function

        ''' <summary>The levels of the hierarchy from the top entity down to this one.</summary>
        Private Function Niveles() As List(Of Type)
            Dim l As New List(Of Type)
            Dim t = Me.GetType
            While t IsNot Nothing AndAlso t IsNot GetType(EntidadBase)
                l.Insert(0, t)
                t = t.BaseType
            End While
            Return l
        End Function

        Private Shared Function PropId(t As Type) As PropertyInfo
            Return t.GetProperty("id", BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
        End Function

        ''' <summary>The id of this level's row.</summary>
        Public ReadOnly Property IdFila As Integer
            Get
                Return CInt(PropId(Me.GetType).GetValue(Me, Nothing))
            End Get
        End Property

        Private Shared Function ValorSQL(v As Object) As Object
            If v Is Nothing Then Return DBNull.Value
            If TypeOf v Is Date AndAlso CDate(v) = Date.MinValue Then Return DBNull.Value
            If TypeOf v Is Char Then Return v.ToString
            If TypeOf v Is [Enum] Then Return Convert.ToInt32(v)
            Return v
        End Function

        ''' <summary>
        ''' Inserts this level's row and returns its id. A parent level (entidad of a cliente) is
        ''' inserted when its id is 0 and updated otherwise, and its id goes into &lt;parent&gt;_id.
        ''' </summary>
        Public Overridable Function Insert(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction) As Integer
            Dim niveles = Me.Niveles
            For i = 0 To niveles.Count - 1
                Dim t = niveles(i)
                If i > 0 Then
                    Dim fk = Me.GetType.GetProperty(niveles(i - 1).Name & "_id")
                    If fk IsNot Nothing Then fk.SetValue(Me, PropId(niveles(i - 1)).GetValue(Me, Nothing), Nothing)
                End If
                If i < niveles.Count - 1 AndAlso CInt(PropId(t).GetValue(Me, Nothing)) <> 0 Then
                    ActualizarNivel(t, conn, trn)
                Else
                    Dim cols = ColumnasDe(t).Where(Function(c) c.Name <> "id").ToList
                    Dim sql = "INSERT INTO `" & t.Name & "` (" & String.Join(",", cols.Select(Function(c) "`" & c.Name & "`")) &
                              ") VALUES (" & String.Join(",", cols.Select(Function(c, n) "@p" & n)) & ")"
                    EjecutarSQL(conn, trn, sql, cols.Select(Function(c) c.GetValue(Me, Nothing)).ToArray)
                    PropId(t).SetValue(Me, CInt(EscalarSQL(conn, trn, "SELECT LAST_INSERT_ID()")), Nothing)
                End If
            Next
            GuardarAdicionales(conn, trn)
            EstadoFila = ""
            Return IdFila
        End Function

        Public Function Insert(ByVal trn As MySqlTransaction) As Integer
            Return Insert(Nothing, trn)
        End Function

        Private Sub ActualizarNivel(t As Type, conn As MySqlConnection, trn As MySqlTransaction)
            Dim cols = ColumnasDe(t).Where(Function(c) c.Name <> "id").ToList
            Dim vals = cols.Select(Function(c) c.GetValue(Me, Nothing)).ToList
            vals.Add(PropId(t).GetValue(Me, Nothing))
            EjecutarSQL(conn, trn, "UPDATE `" & t.Name & "` SET " & String.Join(",", cols.Select(Function(c, n) "`" & c.Name & "`=@p" & n)) &
                     " WHERE id=@p" & cols.Count, vals.ToArray)
        End Sub

        Public Overridable Sub Update(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction)
            For Each t In Niveles()
                ActualizarNivel(t, conn, trn)
            Next
            GuardarAdicionales(conn, trn)
            EstadoFila = ""
        End Sub

        ''' <summary>Deletes this level's row; a parent row (the entidad of a cliente) stays.</summary>
        Public Overridable Sub Delete(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction)
            EjecutarSQL(conn, trn, "DELETE FROM `" & Me.GetType.Name & "` WHERE id=@p0", IdFila)
            EjecutarSQL(conn, trn, "DELETE FROM adicional WHERE tabla=@p0 AND registro_id=@p1", Me.GetType.Name, IdFila)
        End Sub

        ''' <summary>Inserts when any level is new, else updates; returns the id.</summary>
        Public Overridable Function InsertUpdate(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction) As Integer
            For Each t In Niveles()
                If CInt(PropId(t).GetValue(Me, Nothing)) = 0 Then Return Insert(conn, trn)
            Next
            Update(conn, trn)
            Return IdFila
        End Function

        ''' <summary>Loads this object from its row with the given id; False when there is none.</summary>
        Public Function FillBy(ByVal id As Integer, Optional ByVal conn As MySqlConnection = Nothing) As Boolean
            Return CargarSQL(conn, "SELECT * FROM `" & Me.GetType.Name & "` WHERE id=@p0", id)
        End Function

        ''' <summary>Loads this object from the first row of the query; False when there is none.</summary>
        Protected Function CargarSQL(ByVal conn As MySqlConnection, ByVal sql As String, ByVal ParamArray p() As Object) As Boolean
            Dim filas = LeerSQL(conn, sql, p)
            If filas.Count = 0 Then Return False
            Asignar(Me, filas(0), conn)
            _adicionales = Nothing
            Return True
        End Function

        ''' <summary>The rows of the query as entities of type T (the query reads T's own table).</summary>
        Public Shared Function ListaSQL(Of T As {EntidadBase, New})(ByVal conn As MySqlConnection, ByVal sql As String, ByVal ParamArray p() As Object) As List(Of T)
            Dim l As New List(Of T)
            For Each f In LeerSQL(conn, sql, p)
                Dim o As New T
                Asignar(o, f, conn)
                l.Add(o)
            Next
            Return l
        End Function

        Private Shared Sub Asignar(o As EntidadBase, fila As Dictionary(Of String, Object), conn As MySqlConnection)
            Dim niveles = o.Niveles
            AsignarNivel(o, niveles.Last, fila)
            ' The parent levels come from their own tables through the <parent>_id link.
            For i = niveles.Count - 2 To 0 Step -1
                Dim fk = o.GetType.GetProperty(niveles(i).Name & "_id")
                If fk Is Nothing Then Continue For
                Dim filas = LeerSQL(conn, "SELECT * FROM `" & niveles(i).Name & "` WHERE id=@p0", fk.GetValue(o, Nothing))
                If filas.Count > 0 Then AsignarNivel(o, niveles(i), filas(0))
            Next
        End Sub

        Private Shared Sub AsignarNivel(o As EntidadBase, t As Type, fila As Dictionary(Of String, Object))
            For Each c In ColumnasDe(t)
                Dim v As Object = Nothing
                If fila.TryGetValue(c.Name.ToLower, v) AndAlso v IsNot DBNull.Value Then c.SetValue(o, Convertir(v, c.PropertyType), Nothing)
            Next
        End Sub

        Friend Shared Function Convertir(v As Object, t As Type) As Object
            Dim b = If(Nullable.GetUnderlyingType(t), t)
            If b Is GetType(Byte()) OrElse b.IsInstanceOfType(v) Then Return v
            If b Is GetType(Boolean) Then Return Convert.ToInt64(v) <> 0
            If b Is GetType(Char) Then Return CStr(v & " ")(0)
            If b.IsEnum Then Return [Enum].ToObject(b, Convert.ToInt32(v))
            Return Convert.ChangeType(v, b, Globalization.CultureInfo.InvariantCulture)
        End Function

        Private Shared Function Comando(conn As MySqlConnection, trn As MySqlTransaction, sql As String, p() As Object) As MySqlCommand
            If conn Is Nothing Then conn = ClsVariablesSesion.Instancia.getConn
            If trn Is Nothing Then trn = ClsVariablesSesion.Instancia.getTrn
            Dim cmd As New MySqlCommand(sql, conn)
            If trn IsNot Nothing AndAlso trn.Connection Is conn Then cmd.Transaction = trn
            If p Is Nothing Then p = {Nothing}
            For i = p.Length - 1 To 0 Step -1
                Dim v = p(i)
                If TypeOf v Is IEnumerable AndAlso Not TypeOf v Is String AndAlso Not TypeOf v Is Byte() Then
                    Dim nombres As New List(Of String)
                    For Each elemento In CType(v, IEnumerable)
                        nombres.Add("@p" & i & "_" & nombres.Count)
                        cmd.Parameters.AddWithValue(nombres.Last, ValorSQL(elemento))
                    Next
                    If nombres.Count = 0 Then nombres.Add("NULL")
                    cmd.CommandText = Text.RegularExpressions.Regex.Replace(cmd.CommandText, "@p" & i & "\b", String.Join(",", nombres))
                Else
                    cmd.Parameters.AddWithValue("@p" & i, ValorSQL(v))
                End If
            Next
            Return cmd
        End Function

        Public Shared Function EjecutarSQL(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction, ByVal sql As String, ByVal ParamArray p() As Object) As Integer
            Return Comando(conn, trn, sql, p).ExecuteNonQuery
        End Function

        Public Shared Function EscalarSQL(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction, ByVal sql As String, ByVal ParamArray p() As Object) As Object
            Dim v = Comando(conn, trn, sql, p).ExecuteScalar
            Return If(v Is DBNull.Value, Nothing, v)
        End Function

        ''' <summary>The rows of a query as maps from the column name (lower case) to its value.</summary>
        Public Shared Function LeerSQL(ByVal conn As MySqlConnection, ByVal sql As String, ByVal ParamArray p() As Object) As List(Of Dictionary(Of String, Object))
            Dim l As New List(Of Dictionary(Of String, Object))
            Using r = Comando(conn, Nothing, sql, p).ExecuteReader
                While r.Read
                    Dim f As New Dictionary(Of String, Object)
                    For i = 0 To r.FieldCount - 1
                        f(r.GetName(i).ToLower) = r.GetValue(i)
                    Next
                    l.Add(f)
                End While
            End Using
            Return l
        End Function

        ''' <summary>The query's result as a DataTable, for grids and reports.</summary>
        Public Shared Function TablaSQL(ByVal conn As MySqlConnection, ByVal sql As String, ByVal ParamArray p() As Object) As DataTable
            ' A data adapter, not DataTable.Load: Load keys the table on its primary-key column and
            ' merges the rows that repeat it.
            Dim dt As New DataTable
            Using da As New MySqlDataAdapter(Comando(conn, Nothing, sql, p))
                da.Fill(dt)
            End Using
            Return dt
        End Function

#Region "adicionales"
        ''' <summary>Key/value pairs of the row, kept in the table adicional and written with it.</summary>
        Public Property adicionales As Dictionary(Of String, String)
            Set(ByVal value As Dictionary(Of String, String))
                _adicionales = If(value Is Nothing, Nothing, New Dictionary(Of String, String)(value))
            End Set
            Get
                If _adicionales Is Nothing Then
                    _adicionales = New Dictionary(Of String, String)
                    If IdFila <> 0 Then
                        For Each f In LeerSQL(Nothing, "SELECT nombre, valor FROM adicional WHERE tabla=@p0 AND registro_id=@p1", Me.GetType.Name, IdFila)
                            _adicionales(CStr(f("nombre"))) = If(f("valor") Is DBNull.Value, "", CStr(f("valor")))
                        Next
                    End If
                End If
                Return _adicionales
            End Get
        End Property

        Public Function getAdicional(ByVal nombre As String) As String
            Dim v As String = Nothing
            If adicionales.TryGetValue(nombre, v) Then Return v
            Return ""
        End Function

        Public Sub setAdicional(ByVal nombre As String, ByVal valor As Object)
            adicionales(nombre) = If(valor Is Nothing, "", CStr(valor))
        End Sub

        Public Function hasAdicional(ByVal nombre As String, Optional ByVal valor As String = Nothing) As Boolean
            Return adicionales.ContainsKey(nombre) AndAlso (valor Is Nothing OrElse adicionales(nombre) = valor)
        End Function

        Private Sub GuardarAdicionales(conn As MySqlConnection, trn As MySqlTransaction)
            If _adicionales Is Nothing Then Return
            EjecutarSQL(conn, trn, "DELETE FROM adicional WHERE tabla=@p0 AND registro_id=@p1", Me.GetType.Name, IdFila)
            For Each a In _adicionales
                EjecutarSQL(conn, trn, "INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES (@p0,@p1,@p2,@p3)", Me.GetType.Name, IdFila, a.Key, a.Value)
            Next
        End Sub
#End Region

        ''' <summary>
        ''' A related row, loaded on first use and again when its id changes. A row the caller set
        ''' stays while the id is 0: a row linked before it was saved is still the one linked once
        ''' it gets its id.
        ''' </summary>
        Protected Shared Function FilaRelacionada(Of T As {EntidadBase, New})(ByRef cache As T, ByVal id As Integer) As T
            If cache Is Nothing OrElse (id <> 0 AndAlso cache.IdFila <> id) Then
                cache = New T
                If id <> 0 Then cache.FillBy(id)
            End If
            Return cache
        End Function

        ''' <summary>Related rows, read by the query on first use.</summary>
        Protected Shared Function FilasRelacionadas(Of T As {EntidadBase, New})(ByRef cache As List(Of T), ByVal sql As String, ByVal ParamArray p() As Object) As List(Of T)
            If cache Is Nothing Then cache = ListaSQL(Of T)(Nothing, sql, p)
            Return cache
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim c = DirectCast(Me.MemberwiseClone, EntidadBase)
            If _adicionales IsNot Nothing Then c._adicionales = New Dictionary(Of String, String)(_adicionales)
            Return c
        End Function
    End Class
End Namespace
