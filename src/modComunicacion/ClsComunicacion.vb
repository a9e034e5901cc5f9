Namespace Global.modComunicacion
    ''' <summary>
    ''' A customer's agenda: its communications (threads) and their lines (dialogues), the
    ''' communication and line being written, and how the lines are drawn in a panel.
    ''' </summary>
    Public Class ClsComunicacion
        Inherits ClsMain

        ''' <summary>
        ''' Background of each dialogue box and of its text box; SetearColoresDialogos may replace
        ''' it, and a highlighted line uses the caller's colour instead.
        ''' </summary>
        Private _colorFondo As Color = Color.WhiteSmoke
        Private _colorTexto As Color = Color.Black
        Private _colorLink As Color = Color.RoyalBlue
        ''' <summary>
        ''' Pixel margin used throughout DibujarDialogos: the left edge and inner gaps of each box,
        ''' four of it for the right margin and two between one box and the next header.
        ''' </summary>
        Private Const Separacion As Integer = 5

        Public Sub New()
        End Sub

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            ' A null session keeps whatever shared instance is already set; every later call in
            ' this class reads ClsVariablesSesion.Instancia, not a field of its own.
            If sesion IsNot Nothing Then ClsVariablesSesion.Instancia = sesion
        End Sub

        Public Property Cliente As cliente

        Private _Comunicacion As comunicacion
        ''' <summary>The communication at hand; choosing another one starts a new line.</summary>
        Public Property Comunicacion As comunicacion
            Get
                ' Never returns Nothing: with none chosen, a new communication with id 0 is
                ' created, which PersistirComunicacion then inserts.
                If _Comunicacion Is Nothing Then _Comunicacion = New comunicacion
                Return _Comunicacion
            End Get
            Set(value As comunicacion)
                ' Assigning the same non-null communication again does nothing, so the line being
                ' written survives; any other value, Nothing included, drops the line, and the
                ' next read of Comunicacion_linea builds a fresh one.
                If value Is _Comunicacion AndAlso value IsNot Nothing Then Return
                _Comunicacion = value
                _Comunicacion_linea = Nothing
            End Set
        End Property

        Private _Comunicacion_linea As comunicacion_linea
        ''' <summary>The line being written on the communication at hand.</summary>
        Public Property Comunicacion_linea As comunicacion_linea
            Get
                ' A fresh line is bound to the current communication through its getter, which may
                ' itself create a new communication.
                If _Comunicacion_linea Is Nothing Then _Comunicacion_linea = New comunicacion_linea With {.Comunicacion = Comunicacion}
                Return _Comunicacion_linea
            End Get
            Set(value As comunicacion_linea)
                _Comunicacion_linea = value
            End Set
        End Property

        Private _lstComunicacion As List(Of comunicacion)
        Public Property lstComunicacion As List(Of comunicacion)
            Get
                ' Created on first read so callers can use it before CargarComunicacionesCliente
                ' has run.
                If _lstComunicacion Is Nothing Then _lstComunicacion = New List(Of comunicacion)
                Return _lstComunicacion
            End Get
            Set(value As List(Of comunicacion))
                _lstComunicacion = value
            End Set
        End Property

        ''' <summary>
        ''' Loads lstComunicacion with the customer's communications that have activity between
        ''' the dates, whose lines contain the text (when given), of a category (0 any).
        ''' </summary>
        Public Sub CargarComunicacionesCliente(ByVal desde As Date, ByVal hasta As Date, ByVal texto As String, ByVal comunicacion_cat_id As Integer)
            If Cliente Is Nothing Then
                ' Without a customer the list is emptied rather than queried; with one, the whole
                ' list is replaced by the query's result.
                lstComunicacion = New List(Of comunicacion)
                Return
            End If
            lstComunicacion = comunicacion.FillListByEntidad(Cliente.entidad_id, desde, hasta, texto, comunicacion_cat_id, getConn)
        End Sub

        ''' <summary>The colours of the drawn dialogues (an empty colour keeps the current one).</summary>
        Public Sub SetearColoresDialogos(ByVal colorFondo As Color, ByVal colorTexto As Color, ByVal colorLink As Color)
            ' Color.Empty is the keep-current marker; any real colour, black or transparent
            ' included, replaces the stored one.
            If Not colorFondo.IsEmpty Then _colorFondo = colorFondo
            If Not colorTexto.IsEmpty Then _colorTexto = colorTexto
            If Not colorLink.IsEmpty Then _colorLink = colorLink
        End Sub

        ''' <summary>The reasons as a flattened tree: each one's DescripcionModif holds its path.</summary>
        Public Function getArbolMotivos() As List(Of motivo)
            ' Read once and ordered by description, so siblings come out alphabetically at every
            ' level of the tree.
            Dim todos = EntidadBase.ListaSQL(Of motivo)(getConn, "SELECT * FROM motivo ORDER BY descripcion")
            Dim l As New List(Of motivo)
            Dim agregar As Action(Of Integer, String) = Nothing
            agregar = Sub(padre As Integer, prefijo As String)
                          ' Children of padre; a reason naming itself as its own parent is
                          ' skipped, and a reason never reached from 0 does not appear.
                          For Each m In todos.Where(Function(x) x.padre_id = padre AndAlso x.id <> padre)
                              ' The path is written into the loaded objects themselves: with A (id
                              ' 1, parent 0) and B (id 2, parent 1) the list is A, then B holding
                              ' "A -> B".
                              m.DescripcionModif = prefijo & m.descripcion
                              l.Add(m)
                              ' Descent into a child stops once l holds more entries than there
                              ' are reasons, which bounds the recursion.
                              If l.Count <= todos.Count Then agregar(m.id, m.DescripcionModif & " -> ")
                          Next
                      End Sub
            ' Parent 0 marks the roots, whose path has no prefix.
            agregar(0, "")
            Return l
        End Function

        ''' <summary>
        ''' Saves the communication (inserted when new) and its line with the line's tasks, in
        ''' the transaction under way or, when there is none, in one of its own. The line is
        ''' written for the branch given (0 the session's).
        ''' </summary>
        Public Sub PersistirComunicacion(Optional ByVal sucursal_id As Integer = 0)
            ' When the session already has a transaction the caller owns it: nothing here commits
            ' it or rolls it back.
            Dim propia = ClsVariablesSesion.Instancia.getTrn Is Nothing
            If propia Then IniciarTrn()
            Try
                ' The branch is used for a new communication and for a line that has no branch
                ' yet.
                If sucursal_id = 0 Then sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                Dim usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                With Comunicacion
                    ' Fields already set are never overwritten; the customer supplies the entity
                    ' only when the communication has none.
                    If .entidad_id = 0 AndAlso Cliente IsNot Nothing Then .entidad_id = Cliente.entidad_id
                    If .id = 0 Then
                        ' Date, branch and author are defaulted only on insert; an update writes
                        ' the communication as it stands.
                        If .fecha_hora = Date.MinValue Then .fecha_hora = FechaHora()
                        If .sucursal_id = 0 Then .sucursal_id = sucursal_id
                        If .usuario_id = 0 Then .usuario_id = usuario_id
                        .Insert(getConn, gettrn)
                    Else
                        .Update(getConn, gettrn)
                    End If
                End With
                With Comunicacion_linea
                    ' The line is linked to the communication just written before the line itself
                    ' is saved.
                    .Comunicacion = Comunicacion
                    If .entidad_id = 0 Then .entidad_id = Comunicacion.entidad_id
                    If .usuario_id = 0 Then .usuario_id = usuario_id
                    If .sucursal_id = 0 Then .sucursal_id = sucursal_id
                    If .fechahora = Date.MinValue Then .fechahora = FechaHora()
                    If .id = 0 Then .Insert(getConn, gettrn) Else .Update(getConn, gettrn)
                    For Each t In .lst_Tarea
                        ' Tasks are written after the line so they take its id as it stands at
                        ' this point; a task without an entity gets the communication's.
                        t.comunicacion_linea_id = .id
                        If t.entidad_id = 0 Then t.entidad_id = Comunicacion.entidad_id
                        t.InsertUpdate(getConn, gettrn)
                    Next
                End With
                ' The line joins the communication's in-memory list, which DibujarDialogos draws,
                ' unless the same object or a line with the same id is already there, so saving a
                ' line again adds nothing.
                If Not Comunicacion.lst_ComunicacionLinea.Exists(Function(l) l Is Comunicacion_linea OrElse l.id = Comunicacion_linea.id) Then Comunicacion.lst_ComunicacionLinea.Add(Comunicacion_linea)
                If propia Then gettrn.Commit()
            Catch ex As Exception
                ' Inside a caller's transaction the error is rethrown for the caller to handle;
                ' with its own, the work is rolled back, the error shown, and the method returns
                ' normally.
                If Not propia Then Throw
                gettrn.Rollback()
                MessageBox.Show("No se pudo guardar la comunicación." & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        ''' <summary>
        ''' Draws the lines of the communication at hand in the panel, oldest first: above each
        ''' one its date and author (lblFechaHora), and a box with the addressee (lblPara,
        ''' lblEntidad), the text (txtObservaciones), the rating (with the star image) and the links
        ''' to create a task and to see its tasks (lklCrearTarea, lklVerTareas). Lines that
        ''' contain the text are painted with the highlight colour. Only lines of the reason
        ''' `motivo` ("TODAS" all) and of the user usuario_id (0 all) are drawn.
        ''' </summary>
        Public Sub DibujarDialogos(ByVal pnl As Panel, ByVal imgValoracion As Image, ByVal texto As String, ByVal colorResaltado As Color,
                                   ByVal motivo As String, ByVal usuario_id As Integer)
            ' Layout is suspended while the controls are rebuilt and the old boxes removed, so
            ' each call redraws the panel from scratch.
            pnl.SuspendLayout()
            pnl.Controls.Clear()
            pnl.AutoScroll = True
            ' Running top of the next control, growing down the panel.
            Dim y = Separacion
            ' Each box is the panel width less four margins but never under 200 px: a 300 px panel
            ' gives 280, a 150 px one gives 200, which AutoScroll lets the user scroll.
            Dim ancho = Math.Max(200, pnl.Width - Separacion * 4)
            Dim fuente As New Font("Verdana", 8)
            For Each linea In Comunicacion.lst_ComunicacionLinea.OrderBy(Function(l) l.fechahora)
                ' An empty reason or TODAS keeps every line; otherwise the line's reason
                ' description must match, ignoring case.
                If motivo <> "" AndAlso motivo.ToUpper <> "TODAS" AndAlso linea.Motivo.descripcion.ToUpper <> motivo.ToUpper Then Continue For
                If usuario_id <> 0 AndAlso linea.usuario_id <> usuario_id Then Continue For

                Dim lblFechaHora As New Label With {.Name = "lblFechaHora", .AutoSize = True, .ForeColor = _colorTexto,
                    .Text = linea.fechahora.ToString("dd/MM/yyyy HH:mm") & " - " & linea.Usuario.ApeyNom & If(linea.motivo_id <> 0, " - " & linea.Motivo.descripcion, "")}
                pnl.Controls.Add(lblFechaHora)
                lblFechaHora.Top = y
                ' The header is right-aligned with a four-margin gap, but never left of one
                ' margin: in a 400 px panel a 150 px header starts at 230.
                lblFechaHora.Left = Math.Max(Separacion, pnl.Width - lblFechaHora.PreferredWidth - Separacion * 4)
                y += lblFechaHora.PreferredHeight + 2

                ' The match ignores case; a line with no text never matches, and an empty search
                ' text highlights nothing.
                Dim resaltar = texto <> "" AndAlso If(linea.observaciones, "").ToUpper.Contains(texto.ToUpper)
                Dim caja As New Panel With {.Left = Separacion, .Top = y, .Width = ancho, .BorderStyle = BorderStyle.FixedSingle,
                                            .BackColor = If(resaltar, colorResaltado, _colorFondo), .Tag = linea}
                Dim lblEntidad As New Label With {.Name = "lblEntidad", .AutoSize = True, .ForeColor = _colorTexto, .Text = linea.Entidad.AyN, .Top = Separacion}
                Dim lblPara As New Label With {.Name = "lblPara", .AutoSize = True, .ForeColor = _colorTexto, .Text = "Para:", .Top = Separacion}
                Dim txtObservaciones As New TextBox With {.Name = "txtObservaciones", .Multiline = True, .ReadOnly = True, .BorderStyle = BorderStyle.None,
                                                          .Font = fuente, .BackColor = caja.BackColor, .ForeColor = _colorTexto, .Text = linea.observaciones,
                                                          .Left = Separacion, .Top = Separacion + 20, .Width = ancho - Separacion * 2}
                ' Rows are one per text line plus the rows it wraps into, estimated as its
                ' measured width over the box width: a 600 px line in a 270 px box adds Int(2.2) =
                ' 2, giving 3 rows and a height of 3 × 15 + 4 = 49.
                Dim alto = Math.Max(1, txtObservaciones.Lines.Length)
                Using g = pnl.CreateGraphics
                    For Each s In txtObservaciones.Lines
                        alto += CInt(Int(g.MeasureString(s, fuente).Width / Math.Max(1, txtObservaciones.Width)))
                    Next
                End Using
                txtObservaciones.Height = alto * 15 + 4
                Dim pbxValoracion As New PictureBox With {.Name = "pbxValoracion", .Image = imgValoracion, .SizeMode = PictureBoxSizeMode.Zoom,
                                                          .Size = New Size(16, 16), .Left = Separacion, .Top = txtObservaciones.Bottom + 4, .Visible = linea.valoracion <> ""}
                Dim lblValoracion As New Label With {.Name = "lblValoracion", .AutoSize = True, .ForeColor = _colorTexto, .Text = linea.valoracion,
                                                     .Left = Separacion + 20, .Top = txtObservaciones.Bottom + 5}
                Dim lklCrearTarea As New LinkLabel With {.Name = "lklCrearTarea", .AutoSize = True, .Text = "Crear tarea", .LinkColor = _colorLink,
                                                         .Top = txtObservaciones.Bottom + 5, .Tag = linea}
                Dim lklVerTareas As New LinkLabel With {.Name = "lklVerTareas", .AutoSize = True, .Text = "Ver tareas (" & linea.lst_Tarea.Count & ")",
                                                        .LinkColor = _colorLink, .Top = txtObservaciones.Bottom + 5, .Tag = linea, .Enabled = linea.lst_Tarea.Count > 0}
                AddHandler lklCrearTarea.LinkClicked, AddressOf lklCrearTarea_LinkClicked
                AddHandler lklVerTareas.LinkClicked, AddressOf lklVerTareas_LinkClicked
                caja.Controls.AddRange(New Control() {lblPara, lblEntidad, txtObservaciones, pbxValoracion, lblValoracion, lklCrearTarea, lklVerTareas})
                ' Right-hand items are placed only after joining the box, measured from its width,
                ' with Para just left of the addressee and Ver tareas just left of Crear tarea.
                lblEntidad.Left = caja.Width - lblEntidad.PreferredWidth - Separacion
                lblPara.Left = lblEntidad.Left - lblPara.PreferredWidth - 3
                lklCrearTarea.Left = caja.Width - lklCrearTarea.PreferredWidth - Separacion
                lklVerTareas.Left = lklCrearTarea.Left - lklVerTareas.PreferredWidth - Separacion
                ' The box ends one margin below the links, and the next header starts two margins
                ' below the box.
                caja.Height = lklCrearTarea.Top + lklCrearTarea.PreferredHeight + Separacion
                pnl.Controls.Add(caja)
                y = caja.Bottom + Separacion * 2
            Next
            pnl.ResumeLayout()
        End Sub

        ''' <summary>Creates a task for the line, due in two days, for its entity.</summary>
        Private Sub lklCrearTarea_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
            ' Tag carries the line the box was drawn for, set in DibujarDialogos.
            Dim linea = DirectCast(DirectCast(sender, Control).Tag, comunicacion_linea)
            ' Registrar and responsible are the session user, the due time two days from now and
            ' the contact phone the entity's.
            Dim t As New tarea With {.entidad_id = linea.entidad_id, .comunicacion_linea_id = linea.id, .estado = "INICIADA",
                                     .fecha_hora_tarea = FechaHora(), .fecha_hora_fin = FechaHora().AddDays(2),
                                     .usuario_id_registro = ClsVariablesSesion.Instancia.Usuario.id, .usuario_id_responsable = ClsVariablesSesion.Instancia.Usuario.id,
                                     .telefono_contacto = linea.Entidad.v_telefonos, .EstadoFila = "N"}
            ' FrmTarea is told to save, so the task is written on OK; only then is the line's list
            ' extended.
            Using frm As New FrmTarea(ClsVariablesSesion.Instancia, t, True)
                If frm.ShowDialog = DialogResult.OK Then
                    linea.lst_Tarea.Add(t)
                    ' The sibling link is found by name in the same box and updated in place,
                    ' without redrawing the panel.
                    DirectCast(sender, Control).Parent.Controls("lklVerTareas").Text = "Ver tareas (" & linea.lst_Tarea.Count & ")"
                    DirectCast(sender, Control).Parent.Controls("lklVerTareas").Enabled = True
                End If
            End Using
        End Sub

        ''' <summary>Lists the line's tasks; a double-click edits one.</summary>
        Private Sub lklVerTareas_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
            Dim linea = DirectCast(DirectCast(sender, Control).Tag, comunicacion_linea)
            Using frm As New Form With {.Text = "Tareas", .Size = New Size(700, 300), .StartPosition = FormStartPosition.CenterParent, .MinimizeBox = False}
                Dim dgv As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False,
                                                  .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .AutoGenerateColumns = False,
                                                  .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
                ' Each pair is a task property and its column header.
                For Each c In {({"estado", "Estado"}), ({"fecha_hora_fin", "Vence"}), ({"descripcion", "Descripción"}), ({"vUsuarioFechaRegistra", "Registró"})}
                    dgv.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = c(0), .HeaderText = c(1)})
                Next
                ' The grid gets a copy of the list, so tasks added to the line while this window
                ' is open do not show in it.
                dgv.DataSource = linea.lst_Tarea.ToList
                AddHandler dgv.CellDoubleClick, Sub(s, ev)
                                                    If dgv.CurrentRow Is Nothing Then Return
                                                    ' The row's task object itself is edited and saved;
                                                    ' on OK, Refresh repaints the row with the changed
                                                    ' values.
                                                    Using f As New FrmTarea(ClsVariablesSesion.Instancia, DirectCast(dgv.CurrentRow.DataBoundItem, tarea), True)
                                                        If f.ShowDialog(frm) = DialogResult.OK Then dgv.Refresh()
                                                    End Using
                                                End Sub
                frm.Controls.Add(dgv)
                frm.ShowDialog()
            End Using
        End Sub
    End Class
End Namespace
