Imports base

''' <summary>Tasks (the two task screens, both ClsTarea) and notifications.</summary>
Public Class TareasTests

    ''' <summary>
    ''' Projects tasks to their ids in sequence order, so assertions can use Contains,
    ''' DoesNotContain and Equal on plain integers.
    ''' </summary>
    Private Shared Function Ids(ByVal l As IEnumerable(Of tarea)) As List(Of Integer)
        Return l.Select(Function(t) t.id).ToList
    End Function

    ''' <summary>
    ''' Reads the tasks bound to the grid's rows in display order. The result reflects whatever
    ''' filter the form has applied, not the class's underlying list. Every row must be bound to a
    ''' tarea.
    ''' </summary>
    Private Shared Function Filas(ByVal g As DataGridView) As List(Of tarea)
        Return g.Rows.Cast(Of DataGridViewRow).Select(Function(r) DirectCast(r.DataBoundItem, tarea)).ToList
    End Function

    ''' <summary>Selects the row of the task in the grid.</summary>
    Private Shared Sub Elegir(ByVal g As DataGridView, ByVal tarea_id As Integer)
        ' Setting CurrentCell moves the grid's selection, which the screens' buttons then act on.
        ' First throws if no row carries the id, so the task must be visible under the current
        ' filter. Cell 1 is used, so the grid needs at least two columns.
        g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) DirectCast(r.DataBoundItem, tarea).id = tarea_id).Cells(1)
    End Sub

    ''' <summary>
    ''' Calls CargarTareas directly. The first flag brings INICIADA tasks and the fourth brings
    ''' FINALIZADA tasks only when they are due inside the date range. The seventh argument filters
    ''' by entity and the ninth by category; zero means no filter.
    ''' </summary>
    <Fact>
    Public Sub LasTareasSeFiltranPorEstadoVencimientoEntidadYCategoria()
        Sesion.Abrir()
        ' Seeded: 1 INICIADA and 2 PROCESANDO of 1001, 3 FINALIZADA of 1002 due 18 days ago.
        Dim c As New modComunicacion.ClsTarea, hoy = Date.Today
        ' With only the first flag set, Assert.All checks that every returned task is INICIADA,
        ' not just task 1.
        c.CargarTareas(True, False, False, False, hoy, hoy, 0, 0, 0)
        Assert.Contains(1, Ids(c.lst_Tarea))
        Assert.All(c.lst_Tarea, Sub(t) Assert.Equal("INICIADA", t.estado))
        ' With the other three flags and a 30-day window, task 3 (due 18 days ago) falls inside
        ' the range. Task 1 stays out because the first flag is off.
        c.CargarTareas(False, True, True, True, hoy.AddDays(-30), hoy, 0, 0, 0)
        Assert.Contains(2, Ids(c.lst_Tarea))
        Assert.Contains(3, Ids(c.lst_Tarea))
        Assert.DoesNotContain(1, Ids(c.lst_Tarea))
        ' Finished tasks only when due between the dates.
        c.CargarTareas(False, False, False, True, hoy.AddDays(-10), hoy, 0, 0, 0)
        ' A 10-day window ends before the 18-days-ago due date of task 3, so the FINALIZADA flag
        ' alone does not bring it.
        Assert.DoesNotContain(3, Ids(c.lst_Tarea))
        c.CargarTareas(True, True, True, True, hoy.AddDays(-30), hoy, 1002, 0, 0)
        ' Entity 1002 with every state on: Equal against an array also proves no other task comes
        ' back.
        Assert.Equal({3}, Ids(c.lst_Tarea))
        ' Category 2 must leave task 1 out even with every state and the full window.
        c.CargarTareas(True, True, True, True, hoy.AddDays(-30), hoy, 0, 0, 2)
        Assert.DoesNotContain(1, Ids(c.lst_Tarea))
        c.CargarTareas(False, False, False, False, hoy.AddDays(-30), hoy, 0, 0, 0)
        ' With no state flag set nothing matches, whatever the dates; the flags are not read as
        ' "no filter".
        Assert.Empty(c.lst_Tarea)
    End Sub

    <Fact>
    Public Sub ElAdministradorFiltraPorTextoYMarcaLasVencidas()
        Sesion.Abrir()
        ' The administrator is opened as an MDI child through AbrirHijo. DoEvents lets its load
        ' handlers fill the grid before any field is read.
        Using pr As New FrmPrincipal
            pr.Show()
            Dim f As New FrmAdministradorTareas
            pr.AbrirHijo(f)
            Application.DoEvents()
            Dim g = Campo(Of DataGridView)(f, "dgvTareas"), buscar = Campo(Of TextBox)(f, "txtBuscar")
            ' Only ids up to 3 are compared because tasks inserted elsewhere get higher ids. By
            ' default tasks 1 and 2 are listed and the finished task 3 is not.
            Assert.Equal({1, 2}, Ids(Filas(g)).Where(Function(i) i <= 3).ToArray)
            ' Setting Text re-filters the grid at once. "domicilio entrega" matches task 2, whose
            ' description reads "domicilio de entrega", so the words are matched separately rather
            ' than as one phrase.
            buscar.Text = "domicilio entrega"
            Assert.Equal({2}, Ids(Filas(g)).ToArray)
            ' Clearing the search lists every task again before the row colours are read.
            buscar.Text = ""
            ' The overdue task (1) is red, also after a new filter; the other is not.
            Dim vencida = g.Rows.Cast(Of DataGridViewRow).First(Function(r) DirectCast(r.DataBoundItem, tarea).id = 1)
            Dim alDia = g.Rows.Cast(Of DataGridViewRow).First(Function(r) DirectCast(r.DataBoundItem, tarea).id = 2)
            ' Row colours are compared with lblVencidas's BackColor, so the legend label and the
            ' overdue rows must share one colour.
            Assert.Equal(Campo(Of Label)(f, "lblVencidas").BackColor, vencida.DefaultCellStyle.BackColor)
            Assert.NotEqual(Campo(Of Label)(f, "lblVencidas").BackColor, alDia.DefaultCellStyle.BackColor)
            ' FINALIZADA (its link turned on) brings the finished task due within the dates.
            Campo(Of DateTimePicker)(f, "dtpdesde").Value = Date.Today.AddDays(-30)
            Dim lkl = Campo(Of LinkLabel)(f, "lklFinalizada")
            ' The handler is private, so it is invoked by reflection with the FINALIZADA link as
            ' sender and empty click arguments. The handler works out the state from that sender,
            ' shows gbxfin and reloads the grid.
            f.GetType.GetMethod("lklEstado_LinkClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {lkl, New LinkLabelLinkClickedEventArgs(Nothing)})
            Assert.True(Campo(Of GroupBox)(f, "gbxfin").Visible)
            Assert.Contains(3, Ids(Filas(g)))
        End Using
    End Sub

    <Fact>
    Public Sub UnaTareaSeEditaYSeGuarda()
        Dim s = Sesion.Abrir()
        Dim t As New tarea
        ' FillBy returns whether the task was found; task 2 must exist in the seed.
        Assert.True(t.FillBy(2))
        Using f As New modComunicacion.FrmTarea(s, t, True)
            f.Show()
            ' DoEvents lets the form's load code fill the controls before they are overwritten.
            Application.DoEvents()
            ' No description, no save.
            Campo(Of TextBox)(f, "txtDescripcion").Text = " "
            Campo(Of Button)(f, "btnAceptar").PerformClick()
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
            Assert.Equal("Confirmar domicilio de entrega con el cliente.", Escalar("SELECT descripcion FROM tarea WHERE id=2"))
            Campo(Of TextBox)(f, "txtDescripcion").Text = "Confirmar domicilio y horario de entrega."
            Campo(Of ComboBox)(f, "cbxEstado").Text = "CONFLICTO"
            Campo(Of Button)(f, "btnAceptar").PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        ' Values are read back from the database after the form is disposed, which shows that
        ' Aceptar itself wrote them.
        Assert.Equal("CONFLICTO", Escalar("SELECT estado FROM tarea WHERE id=2"))
        Assert.Equal("Confirmar domicilio y horario de entrega.", Escalar("SELECT descripcion FROM tarea WHERE id=2"))
        ' One log row for table tarea, key 2: the accepted edit is logged once and the rejected
        ' attempt adds nothing.
        Assert.Equal(1L, CLng(Escalar("SELECT COUNT(*) FROM log WHERE tabla='tarea' AND clave=2")))
    End Sub

    <Fact>
    Public Sub LaGestionDelClienteSeAbreUnaVezDesdeCadaPantallaDeTareas()
        Sesion.Abrir()
        Using pr As New FrmPrincipal
            pr.Show()
            Dim porCliente As New FrmAdmTareasBelvitix
            pr.AbrirHijo(porCliente)
            Application.DoEvents()
            ' FrmAdmTareasBelvitix exposes its controls, so they are used directly. Finished task
            ' 3 is hidden until chkFinalizada is checked, which re-filters at once.
            Assert.DoesNotContain(3, Ids(Filas(porCliente.dgvTareas)))
            porCliente.chkFinalizada.Checked = True
            Elegir(porCliente.dgvTareas, 3)
            ' The button opens a single FrmGestionCliente child for the selected task's customer,
            ' with 25111222 in its title.
            porCliente.btnGestionCliente.PerformClick()
            Dim hubs = pr.MdiChildren.OfType(Of FrmGestionCliente).ToList
            Assert.Single(hubs)
            Assert.Contains("25111222", hubs(0).Text)

            ' The general administrator picks task 1 of another customer. A second hub opens
            ' beside the first instead of replacing it, and it comes last in MdiChildren.
            Dim adm As New FrmAdministradorTareas
            pr.AbrirHijo(adm)
            Application.DoEvents()
            Elegir(Campo(Of DataGridView)(adm, "dgvTareas"), 1)
            ' On this screen btnGestionCliente is a ToolStripMenuItem, reached by name, not a
            ' Button.
            Campo(Of ToolStripMenuItem)(adm, "btnGestionCliente").PerformClick()
            hubs = pr.MdiChildren.OfType(Of FrmGestionCliente).ToList
            Assert.Equal(2, hubs.Count)
            Assert.Contains("28456789", hubs(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub ElClsTareaDelProyectoGuardaListasYTareas()
        Sesion.Abrir()
        Dim c As New ClsTarea
        ' A new task goes in with its communication and line; then changed, it is updated.
        Dim nueva As New tarea With {.entidad_id = 1002, .descripcion = "Llamar por la cuota vencida.", .estado = "INICIADA", .EstadoFila = "N",
                                     .fecha_hora_fin = Date.Today.AddDays(3), .usuario_id_registro = 1, .usuario_id_responsable = 1}
        ' EstadoFila "N" marks the task as new. Its line and communication are saved with it, and
        ' the line's id ends in the task row.
        nueva.Comunicacion_linea = New comunicacion_linea With {.entidad_id = 1002, .usuario_id = 1, .sucursal_id = 1, .observaciones = "Cobranza"}
        nueva.Comunicacion_linea.Comunicacion = New comunicacion With {.entidad_id = 1002, .comunicacion_cat_id = 4, .comunicacion_estado_id = 1, .sucursal_id = 1, .usuario_id = 1}
        Assert.True(c.PersistirListaTareas(New List(Of tarea) From {nueva}))
        ' The insert writes the generated id back to the entity, which the following queries rely
        ' on.
        Assert.NotEqual(0, nueva.id)
        Dim linea = CInt(Escalar("SELECT comunicacion_linea_id FROM tarea WHERE id=@p0", nueva.id))
        Assert.NotEqual(0, linea)
        Assert.Equal(1002, CInt(Escalar("SELECT c.entidad_id FROM comunicacion_linea l JOIN comunicacion c ON c.id=l.comunicacion_id WHERE l.id=@p0", linea)))
        nueva.estado = "FINALIZADA"
        ' EstadoFila "U" turns the same call into an update of the row with that id instead of
        ' another insert.
        nueva.EstadoFila = "U"
        Assert.True(c.PersistirListaTareas(New List(Of tarea) From {nueva}))
        Assert.Equal("FINALIZADA", Escalar("SELECT estado FROM tarea WHERE id=@p0", nueva.id))

        ' A follow-up on the same line: inside the caller's transaction nothing is kept until it
        ' commits; on its own it is saved and joins its line's tasks.
        c.Tarea = New tarea With {.entidad_id = 1002, .comunicacion_linea_id = linea, .descripcion = "Segundo llamado.", .estado = "INICIADA"}
        ' IniciarTrn opens the class's transaction. PersistirTarea(False) saves inside it without
        ' committing, so rolling back through gettrn leaves no row.
        c.IniciarTrn()
        Assert.True(c.PersistirTarea(False))
        c.gettrn.Rollback()
        Assert.Equal(0L, CLng(Escalar("SELECT COUNT(*) FROM tarea WHERE descripcion='Segundo llamado.'")))
        c.Tarea = New tarea With {.entidad_id = 1002, .comunicacion_linea_id = linea, .descripcion = "Segundo llamado.", .estado = "INICIADA"}
        ' Without an argument the save stands on its own. Comunicacion_linea was never set on this
        ' task, so the save resolves it from comunicacion_linea_id and adds the task to that
        ' line's lst_Tarea.
        Assert.True(c.PersistirTarea())
        Assert.Equal(1L, CLng(Escalar("SELECT COUNT(*) FROM tarea WHERE descripcion='Segundo llamado.' AND comunicacion_linea_id=@p0", linea)))
        Assert.Contains(c.Tarea, c.Tarea.Comunicacion_linea.lst_Tarea)
    End Sub

    <Fact>
    Public Sub NotificacionesCierraConUnAvisoElegido()
        Sesion.Abrir()
        Dim aviso As New notificacion With {.mensaje = "Aviso elegido"}
        ' Inserted first, so the form's grid lists a row with its generated id.
        aviso.Insert(Nothing, Nothing)
        Dim f As New FrmNotificaciones
        f.Show()
        Application.DoEvents()
        Dim grilla = Campo(Of DataGridView)(f, "dgvNotificaciones")
        ' First throws if the new notice is not listed. Selecting it reproduces closing with a row
        ' chosen.
        grilla.CurrentCell = grilla.Rows.Cast(Of DataGridViewRow).First(Function(r) DirectCast(r.DataBoundItem, notificacion).id = aviso.id).Cells(0)
        f.Close()
        ' Close on a form shown modelessly disposes it, so IsDisposed shows that the closing
        ' handlers ran without cancelling.
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub UnaNotificacionLlegaASusReceptores()
        Sesion.Abrir()
        Dim cls As New ClsNotificaciones
        Dim usuarios As New TreeView, roles As New TreeView
        ' False builds the trees with every user and role to choose from. ArmarArbolRoles with
        ' True later lists only the notice's assigned roles.
        cls.ArmarArbolUsuarios(usuarios, False)
        cls.ArmarArbolRoles(roles, False)
        ' For the role VENDEDOR, from today: listed as active, with its role as recipient.
        cls.Notificacion.mensaje = "<b>Aviso</b> a los vendedores"
        cls.Notificacion.fecha_inicio = Date.Today
        cls.Notificacion.EstadoFila = "N"
        roles.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "VENDEDOR").Checked = True
        ' The caller owns the transaction: it is opened before PersistirNotificacion and committed
        ' through gettrn afterwards.
        cls.IniciarTrn()
        cls.PersistirNotificacion(usuarios, roles)
        cls.gettrn.Commit()
        Dim id = cls.Notificacion.id
        ' A role recipient is a row with a null or zero user and a role. A GROUP_CONCAT result of
        ' exactly "9" shows one such row, for VENDEDOR's role.
        Assert.Equal("9", CStr(Escalar("SELECT GROUP_CONCAT(rol_id) FROM notificacion_receptor WHERE notificacion_id=@p0 AND IFNULL(usuario_id,0)=0", id)))
        ' CargarNotificaciones(True) lists the active notices and also fills lstNotificaciones,
        ' from which the saved notice is taken back.
        Assert.Contains(id, cls.CargarNotificaciones(True).Select(Function(n) n.id))
        Dim asignados As New TreeView
        cls.Notificacion = cls.lstNotificaciones.Single(Function(n) n.id = id)
        cls.ArmarArbolRoles(asignados, True)
        Assert.Equal({"VENDEDOR"}, asignados.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray)

        ' The session's user has that role: the main window shows it once it opens.
        Assert.Contains("a los vendedores", ClsNotificaciones.MostrarNotificaciones())
        Using pr As New FrmPrincipal
            pr.Show()
            Application.DoEvents()
            Dim noticias = pr.MdiChildren.OfType(Of modComunicacion.FrmNoticias).Single
            ' The text box shows the message with its markup removed: "<b>Aviso</b> a los
            ' vendedores" reads "Aviso a los vendedores".
            Assert.Contains("Aviso a los vendedores", noticias.Controls.OfType(Of TextBox).Single.Text)
        End Using

        ' Edited for one user only: the recipients are replaced, and the session's user no longer
        ' gets it; ended yesterday, it is listed among the inactive ones.
        cls.Notificacion.EstadoFila = "U"
        ' An end date of yesterday moves the notice out of the active set.
        cls.Notificacion.fecha_fin = Date.Today.AddDays(-1)
        ' Tag is an Object, so .id is resolved late-bound. User 1101 becomes a recipient.
        usuarios.Nodes.Cast(Of TreeNode).Single(Function(n) n.Tag.id = 1101).Checked = True
        ' The tree still holds the earlier VENDEDOR check, so every role is unchecked before
        ' saving.
        For Each n As TreeNode In roles.Nodes
            n.Checked = False
        Next
        cls.IniciarTrn()
        cls.PersistirNotificacion(usuarios, roles)
        cls.gettrn.Commit()
        ' Only 1101 remains, so the save replaced the earlier recipient rows instead of adding to
        ' them.
        Assert.Equal("1101", CStr(Escalar("SELECT GROUP_CONCAT(usuario_id) FROM notificacion_receptor WHERE notificacion_id=@p0", id)))
        Assert.Equal(0L, CLng(Escalar("SELECT COUNT(*) FROM notificacion_receptor WHERE notificacion_id=@p0 AND rol_id<>0", id)))
        Assert.DoesNotContain("a los vendedores", ClsNotificaciones.MostrarNotificaciones())
        ' False lists the inactive notices; ending yesterday puts this one there.
        Assert.Contains(id, cls.CargarNotificaciones(False).Select(Function(n) n.id))
    End Sub
End Class
