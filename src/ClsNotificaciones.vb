' Manages notifications: it loads them by state, fills TreeViews with users and roles to pick
' recipients, saves a notification and its recipients through the inherited connection and
' transaction, renders messages as a scrolling HTML marquee, and opens a form as a single MDI
' child. A shared, lazily created instance holds the current Notificacion, which the tree builders
' read and PersistirNotificacion writes. Entities and lists are created on first read, so getters
' do not return Nothing. The usual order is: set Notificacion, build both trees, let the user
' check nodes, then call PersistirNotificacion.
Imports MySql.Data.MySqlClient
Imports modEntities

Public Class ClsNotificaciones
    Inherits ClsMain

    Private Shared _Instancia As ClsNotificaciones
    ''' <summary>
    ''' Creates the instance on the first Get. Setting Nothing makes the next Get build a fresh one.
    ''' </summary>
    Public Shared Property Instancia() As ClsNotificaciones
        Get
            If _Instancia Is Nothing Then

                _Instancia = New ClsNotificaciones()
            End If


            Return _Instancia
        End Get
        Set(ByVal value As ClsNotificaciones)
            _Instancia = value
        End Set
    End Property

    Private _tope As Integer

    Private Property tope As Integer
        Get
            ' In VB an Integer compared with Nothing tests for zero. A stored 0 therefore rereads
            ' the parameter on every Get.
            If Me._tope = Nothing Then Me._tope = parametro.GetValor("Cantidad de Notificaciones")
            Return Me._tope
        End Get
        Set(value As Integer)
            Me._tope = value
        End Set
    End Property


    Private _diasNotificaciones As Integer

    Public Property diasNotificaciones As Integer
        Get
            ' Same zero test as tope, so a value of 0 here is never kept and the parameter is read
            ' again.
            If (Me._diasNotificaciones = Nothing) Then Me._diasNotificaciones = parametro.GetValor("Dias de Notificaciones")

            Return _diasNotificaciones
        End Get
        Set(value As Integer)
            _diasNotificaciones = value
        End Set
    End Property
    Private _tarea As tarea
    Public Property tarea As tarea
        Get
            If Me._tarea Is Nothing Then Me._tarea = New tarea
            Return Me._tarea
        End Get
        Set(value As tarea)
            Me._tarea = value
        End Set
    End Property

    Private _gasto As gasto
    Public Property gasto As gasto
        Get
            If Me._gasto Is Nothing Then Me._gasto = New gasto
            Return Me._gasto
        End Get
        Set(value As gasto)
            Me._gasto = value
        End Set
    End Property

    Private _lst_Tarea As List(Of tarea)
    Public Property lst_Tarea As List(Of tarea)
        Get
            If Me._lst_Tarea Is Nothing Then Me._lst_Tarea = New List(Of tarea)
            Return Me._lst_Tarea
        End Get
        Set(value As List(Of tarea))
            Me._lst_Tarea = value
        End Set
    End Property

    Private _lst_Tarea_Anterior As New List(Of tarea)


    Private _lst_Gasto As List(Of gasto)
    Public Property lst_Gasto As List(Of gasto)
        Get
            If Me._lst_Gasto Is Nothing Then Me._lst_Gasto = New List(Of gasto)
            Return Me._lst_Gasto
        End Get
        Set(value As List(Of gasto))
            Me._lst_Gasto = value
        End Set
    End Property

    Private _lst_Gasto_Anterior As New List(Of gasto)

    Private _lstNotificaciones As List(Of notificacion)
    Public Property lstNotificaciones As List(Of notificacion)
        Get
            If Me._lstNotificaciones Is Nothing Then Me._lstNotificaciones = New List(Of notificacion)
            Return Me._lstNotificaciones
        End Get
        Set(value As List(Of notificacion))
            Me._lstNotificaciones = value
        End Set
    End Property


    Private _Notificacion As notificacion
    Public Property Notificacion As notificacion
        Get
            If Me._Notificacion Is Nothing Then Me._Notificacion = New notificacion
            Return Me._Notificacion
        End Get
        Set(value As notificacion)
            Me._Notificacion = value
        End Set
    End Property


    ''' <summary>
    ''' Replaces lstNotificaciones with the query result and returns that same list.
    ''' </summary>
    Public Function CargarNotificaciones(activas As Boolean) As List(Of notificacion)
        lstNotificaciones = notificacion.FillListByEstado(activas)
        Return lstNotificaciones
    End Function


    ''' <summary>
    ''' Each node's Tag holds the usuario object, which PersistirNotificacion casts back to read its
    ''' id.
    ''' </summary>
    Public Sub ArmarArbolUsuarios(TrV As TreeView, asignados As Boolean)
        TrV.Nodes.Clear()
        Dim nodo As TreeNode
        Dim lstUsuarios As New List(Of usuario)
        If asignados Then
            ' Receptors with usuario_id > 0 are user recipients of the current notification. Role
            ' receptors are skipped here and shown by ArmarArbolRoles.
            lstUsuarios = Notificacion.lstNotificacionReceptor.Where(Function(r) r.usuario_id > 0).OrderBy(Function(r) r.Usuario.ApeyNom).Select(Function(r) r.Usuario).ToList
        Else
            ' Keeps branch users whose superusuario equals its type's default value, sorted by
            ' name.
            lstUsuarios = ClsEnumerados.Instancia.lst_UsuariosSucursal.Where(Function(u) u.superusuario = Nothing).OrderBy(Function(u) u.ApeyNom).ToList
        End If
        For Each u In lstUsuarios
            nodo = New TreeNode
            nodo.Tag = u
            nodo.Text = u.ApeyNom
            TrV.Nodes.Add(nodo)
        Next
    End Sub

    Public Sub ArmarArbolRoles(TrV As TreeView, asignados As Boolean)
        TrV.Nodes.Clear()
        Dim nodo As TreeNode
        Dim lstRoles As New List(Of rol)
        If asignados Then
            ' Receptors with rol_id > 0 are the role recipients. Each node Tag holds the rol
            ' object.
            lstRoles = Notificacion.lstNotificacionReceptor.Where(Function(r) r.rol_id > 0).OrderBy(Function(r) r.Rol.nombre).Select(Function(r) r.Rol).ToList
        Else
            lstRoles = ClsEnumerados.Instancia.Roles.OrderBy(Function(r) r.nombre).ToList
        End If
        For Each r In lstRoles
            nodo = New TreeNode
            nodo.Tag = r
            nodo.Text = r.nombre
            TrV.Nodes.Add(nodo)
        Next
    End Sub

    Public Sub PersistirNotificacion(trvUsuarios As TreeView, trvRoles As TreeView)
        Try
            ' "N" inserts and "U" updates. For an update, every stored receptor is deleted and the
            ' list cleared, so the checked nodes fully replace the recipient set. Any other state
            ' skips both steps.
            If Notificacion.EstadoFila = "N" Then
                Notificacion.Insert(getConn, gettrn)
            ElseIf Notificacion.EstadoFila = "U" Then
                Notificacion.Update(getConn, gettrn)

                For Each nm In Notificacion.lstNotificacionReceptor
                    nm.Delete(getConn, gettrn)
                Next
                Notificacion.lstNotificacionReceptor.Clear()
            End If

            ' Only top-level checked nodes count. Each one yields a receptor with just usuario_id
            ' set, which matches the usuario_id > 0 filter used when rebuilding the tree.
            For Each nUsuario As TreeNode In trvUsuarios.Nodes.Cast(Of TreeNode).Where(Function(t) t.Checked).ToList
                Dim usu As New notificacion_receptor
                usu.usuario_id = CType(nUsuario.Tag, usuario).id
                ' Notificacion.id is read after the Insert or Update step above, so it holds
                ' whatever id that step left on the entity.
                usu.notificacion_id = Notificacion.id
                Notificacion.lstNotificacionReceptor.Add(usu)
            Next

            ' Role receptors carry only rol_id, mirroring the user loop.
            For Each nRol As TreeNode In trvRoles.Nodes.Cast(Of TreeNode).Where(Function(t) t.Checked).ToList
                Dim ro As New notificacion_receptor
                ro.rol_id = CType(nRol.Tag, rol).id
                ro.notificacion_id = Notificacion.id
                Notificacion.lstNotificacionReceptor.Add(ro)
            Next


            ' All receptors are written on the same connection and transaction as the notification
            ' itself.
            For Each rec In Notificacion.lstNotificacionReceptor
                rec.Insert(getConn, gettrn)
            Next

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Renders only the given notification if one is passed; otherwise it loads the list with
    ''' FillListByCondicionReceptor. An empty list returns an empty string.
    ''' </summary>
    Public Shared Function MostrarNotificaciones(Optional Notif As notificacion = Nothing) As String
        Dim LstNotificaciones As New List(Of notificacion)

        If Notif IsNot Nothing Then
            LstNotificaciones.Add(Notif)
        Else
            LstNotificaciones = notificacion.FillListByCondicionReceptor()
        End If

        Dim text As String = ""

        If LstNotificaciones.Count > 0 Then
            ' ChrW(34) inserts double quotes. The marquee scrolls up at speed 2, stops on
            ' mouse-over and resumes on mouse-out.
            text = "<marquee onMouseover=" & ChrW(34) & "this.scrollAmount=0" & ChrW(34) & " onMouseout=" & ChrW(34) & "this.scrollAmount=2" & ChrW(34) & " bgcolor=" & ChrW(34) & "#FFFFFF" & ChrW(34) & " scrollamount=" & ChrW(34) & "2" & ChrW(34) & " direction=" & ChrW(34) & "up" & ChrW(34) & " loop=" & ChrW(34) & "true" & ChrW(34) & " width=" & ChrW(34) & "100%" & ChrW(34) & " height=" & ChrW(34) & "100%" & ChrW(34) & ">"

            For Each notif1 In LstNotificaciones

                text += "<div align=" & ChrW(34) & "center" & ChrW(34) & ">"
                ' The message text is inserted into the HTML unchanged.
                text += notif1.mensaje
                text += "<ul><br>"
                text += "</div>"
            Next

            text += "</marquee>"
        End If


        Return text
    End Function

    ''' <summary>
    ''' Looks for an open MDI child that is an instance of FormHijo's type. If found, it selects
    ''' that child, disposes FormHijo and returns Nothing. Otherwise FormHijo becomes a child of
    ''' FormMdi, is shown and returned.
    ''' </summary>
    Public Shared Function MostrarFormularioNoticias(ByVal FormHijo As Form, ByVal FormMdi As Form) As Form
        Dim objChildForm As Form

        Try
            objChildForm = Nothing
            Dim MDIForm As Form = FormMdi

            For Each objChildForm In MDIForm.MdiChildren

                If FormHijo.GetType().IsInstanceOfType(objChildForm) Then
                    objChildForm.Select()
                    FormHijo.Dispose()

                    Return Nothing
                End If

            Next

            FormHijo.MdiParent = MDIForm
            FormHijo.Show()

            Return FormHijo

        Catch ex As Exception
            ' On error the message box is shown and the function falls through to return Nothing.
            MessageBox.Show("Atencion el sistema se cerrara" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        Return Nothing
    End Function
End Class
