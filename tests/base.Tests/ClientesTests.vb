Imports System.Reflection
Imports base

''' <summary>The customer record (FrmAsociado) and its save (ClsCliente.SaveCliente).</summary>
Public Class ClientesTests

    <Fact>
    Public Sub SaveClienteGuardaElClienteNuevoConSusFilasYAlReabrirloGuardaSusCambios()
        Sesion.Abrir()
        ' The record's pages, as SaveCliente reads them: the credit data page is among them.
        Dim tabs As New TabControl, tabAsociado As New TabPage With {.Name = "tabAsociado"}, tabDatosComple As New TabPage With {.Name = "tabDatosComple"}
        ' Both pages sit in one TabControl, so SaveCliente gets its pages inside the control it is
        ' given, as the second test does with the form's own tabGeneral.
        tabs.TabPages.Add(tabAsociado)
        tabs.TabPages.Add(tabDatosComple)

        ' A fresh ClsCliente starts with a Cliente whose entidad_id is zero; the save must assign
        ' it, which the check on id below proves.
        Dim cls As New ClsCliente
        With cls.Cliente
            ' N marks the customer as a new row, so the save inserts an entity and a customer; the
            ' reopened record is later switched to U so the same rows are updated instead.
            .EstadoFila_cliente = "N"
            .apellido = "QUIROGA" : .nombre = "ELENA" : .tipo_documento = "D.N.I." : .nro_documento = 30999111
            .localidad_id = 1 : .sucursal_id = 1 : .profesion_id = 1 : .ocupacion_id = 1 : .domicilio = "Mitre 120"
            ' The two phones flagged N give the count of 2 checked after the save. The mail,
            ' motivation and credit data carry no flag, yet each is expected once, so the save
            ' writes them for a new customer without one.
            .lst_Telefono.Add(New telefono With {.cod_area = "362", .numero = "4100001", .tipo = "PARTICULAR", .EstadoFila = "N"})
            .lst_Telefono.Add(New telefono With {.cod_area = "362", .numero = "154100002", .tipo = "CELULAR", .EstadoFila = "N"})
            .lstMail.Add(New mail With {.email = "elena.quiroga@correo.com.ar", .tipo = "PARTICULAR"})
            .Dato_Crediticio.lugar_trabajo = "Aserradero del Oeste"
            .Dato_Crediticio.referenciascomerciales = "Casa Lopez"
            .lst_Motivacion.Add(New motivacion With {.fuente_id = 1, .fecha_alta = Date.Today})
            ' Hobby 1 is the node the reopened record's tree must show checked.
            .lst_ClienteHobbie.Add(New cliente_hobbie With {.hobbie_id = 1, .EstadoFila = "N"})
        End With
        ' SaveCliente reports success as True; the checks after it read the tables directly rather
        ' than trusting the object.
        Assert.True(cls.SaveCliente(tabs, tabAsociado, tabDatosComple))

        ' The customer's row takes its entity's id; every related row points at the entity.
        Dim id = cls.Cliente.entidad_id
        ' Zero would mean the new entity's id never reached Cliente, and every query below would
        ' match nothing.
        Assert.NotEqual(0, id)
        ' The same parameter on both sides checks that the customer row's own id equals its
        ' entidad_id, so the customer shares the entity's key.
        Assert.Equal(1L, CLng(Escalar("SELECT COUNT(*) FROM cliente WHERE id=@p0 AND entidad_id=@p0", id)))
        Assert.Equal("QUIROGA", Escalar("SELECT apellido FROM entidad WHERE id=@p0", id))
        Assert.Equal(2L, CLng(Escalar("SELECT COUNT(*) FROM telefono WHERE entidad_id=@p0", id)))
        Assert.Equal(1L, CLng(Escalar("SELECT COUNT(*) FROM mail WHERE entidad_id=@p0", id)))
        Assert.Equal(1L, CLng(Escalar("SELECT COUNT(*) FROM motivacion WHERE entidad_id=@p0", id)))
        Assert.Equal(1L, CLng(Escalar("SELECT COUNT(*) FROM cliente_hobbie WHERE entidad_id=@p0", id)))
        Assert.Equal("Aserradero del Oeste", Escalar("SELECT lugar_trabajo FROM dato_crediticio WHERE entidad_id=@p0", id))

        ' Reopened in the record, it shows what was saved (phones, mail, credit data, motivation).
        Dim cli As New cliente
        ' FillBycliente loads the customer and its lists from the database into a new object, so
        ' the form shows saved data rather than the objects built above.
        Assert.True(cli.FillBycliente(id))
        Using f As New FrmAsociado(cli)
            f.Show()
            ' Processes the window messages queued by Show before the controls are read.
            Application.DoEvents()
            Assert.Equal("QUIROGA", Campo(Of TextBox)(f, "txtApellido").Text)
            Assert.Equal(2, Campo(Of DataGridView)(f, "DGVlst_Telefono").Rows.Count)
            Assert.Equal(1, Campo(Of ListBox)(f, "lstMail").Items.Count)
            Assert.Equal("Aserradero del Oeste", Campo(Of TextBox)(f, "txtLugarTrabajo").Text)
            Assert.Equal("Casa Lopez", Campo(Of TextBox)(f, "txtCasa1").Text)
            Assert.Equal(1, Campo(Of DataGridView)(f, "dgvMotivaciones").Rows.Count)
            ' Single throws unless exactly one node has Tag.id 1, so a duplicated hobby node also
            ' fails the check; Tag is read late-bound.
            Assert.True(Campo(Of TreeView)(f, "HobbieTreeView").Nodes.Cast(Of TreeNode).Single(Function(n) n.Tag.id = 1).Checked)
            Assert.Equal(1, CInt(Campo(Of ComboBox)(f, "cbxLocalidad").SelectedValue))
        End Using

        ' Changed and saved again: the same rows are updated, a removed phone is deleted, a new
        ' mail is added, the blocking date is kept.
        Dim cls2 As New ClsCliente With {.Cliente = cli}
        ' Wrapping the reloaded customer keeps the ids FillBycliente read, and U makes the save
        ' update them. The two counts after the save check that no second customer and no second
        ' entity with document 30999111 appear.
        cli.EstadoFila_cliente = "U"
        cli.domicilio = "Mitre 240"
        cli.fecha_bloqueo = Date.Today
        ' D marks only the landline for deletion; the other phone keeps its loaded flag, so the
        ' concatenated numbers should hold just 154100002.
        cli.lst_Telefono.First(Function(t) t.numero = "4100001").EstadoFila = "D"
        ' The new mail again has no flag; the count of 2 afterwards shows it is added beside the
        ' first rather than replacing it.
        cli.lstMail.Add(New mail With {.email = "equiroga@trabajo.com.ar", .tipo = "LABORAL"})
        Assert.True(cls2.SaveCliente(tabs, tabAsociado, tabDatosComple))
        Assert.Equal(1L, CLng(Escalar("SELECT COUNT(*) FROM cliente WHERE entidad_id=@p0", id)))
        Assert.Equal(1L, CLng(Escalar("SELECT COUNT(*) FROM entidad WHERE nro_documento=30999111")))
        Assert.Equal("Mitre 240", Escalar("SELECT domicilio FROM entidad WHERE id=@p0", id))
        Assert.Equal("154100002", Escalar("SELECT GROUP_CONCAT(numero) FROM telefono WHERE entidad_id=@p0", id))
        Assert.Equal(2L, CLng(Escalar("SELECT COUNT(*) FROM mail WHERE entidad_id=@p0", id)))
        ' fecha_bloqueo is stored on the customer row, not the entity, hence the query on cliente
        ' by id.
        Assert.Equal(Date.Today, CDate(Escalar("SELECT fecha_bloqueo FROM cliente WHERE id=@p0", id)))
        ' The credit data was not touched on cli, yet it must still be present after the update.
        Assert.Equal("Aserradero del Oeste", Escalar("SELECT lugar_trabajo FROM dato_crediticio WHERE entidad_id=@p0", id))
    End Sub

    <Fact>
    Public Sub SaveClienteGuardaUnaVezLosDiagnosticosLasIntoleranciasYElTelefonoEditadoAntesDeGuardar()
        Sesion.Abrir()
        Dim id As Integer
        ' The form built from a document string opens a new record; d, bound to it, answers the
        ' FrmTelefono and FrmCaracteristica dialogs through Responder.
        Using f As New FrmAsociado("31777999"), d As New Dialogos(f)
            f.Show()
            Application.DoEvents()
            ' The form's own ClsCliente is taken, so the rows added through its handlers are the
            ' ones SaveCliente writes.
            Dim cls = Campo(Of ClsCliente)(f, "Cls")
            With cls.Cliente
                .apellido = "PRUEBA" : .nombre = "ANA" : .nro_documento = 31777999 : .localidad_id = 1 : .sucursal_id = 1 : .profesion_id = 1 : .ocupacion_id = 1
            End With
            ' A phone added and edited before the first save, two diagnoses and two intolerances.
            Campo(Of TextBox)(f, "txtCorAreaTel").Text = "3777"
            ' The phone is added as 421000 and edited to 421001 before any save. The final query
            ' expects only 421001, so the edit must replace the pending row and not add a second
            ' one.
            Campo(Of TextBox)(f, "txtNroTel").Text = "421000"
            Llamar(f, "btnAgregarTel_Click", Nothing, EventArgs.Empty)
            d.Responder(Of modEntidad.FrmTelefono)(Sub(t)
                                            t.txtNumero.Text = "421001"
                                            t.btnAceptar.PerformClick()
                                        End Sub)
            Llamar(f, "ModificarToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            ' Checking the items at positions 0 and 2 is expected to store characteristic ids 2
            ' and 3, so positions in the list are not the ids.
            d.Responder(Of modEntidad.FrmCaracteristica)(Sub(c)
                                                  c.clbCaracteristicas.SetItemChecked(0, True) ' Celiaquía
                                                  c.clbCaracteristicas.SetItemChecked(2, True) ' Hipertensión
                                                  c.btnAceptar.PerformClick()
                                              End Sub)
            ' Each product is set as the Tag of txtDescProd and added, in the order 4 then 1; the
            ' saved list is read back sorted as 1,4.
            Llamar(f, "btnBuscarDiagMed_Click", Nothing, EventArgs.Empty)
            For Each p In {4, 1}
                Campo(Of TextBox)(f, "txtDescProd").Tag = New producto With {.id = p}
                Llamar(f, "btnAgregar_Click", Nothing, EventArgs.Empty)
            Next
            ' Two rows after two adds means each product appears once in the grid before the save.
            Assert.Equal(2, Campo(Of DataGridView)(f, "dgvProductos").Rows.Count)
            ' Here the form's real tab control and pages are passed, unlike the first test's
            ' hand-built ones.
            Assert.True(cls.SaveCliente(Campo(Of TabControl)(f, "tabGeneral"), Campo(Of TabPage)(f, "tabAsociado"), Campo(Of TabPage)(f, "tabDatosComple")))
            id = cls.Cliente.entidad_id
        End Using
        ' A single row holding the edited number shows the phone was written once, with its last
        ' value.
        Assert.Equal("421001", Escalar("SELECT GROUP_CONCAT(numero) FROM telefono WHERE entidad_id=@p0", id))
        Assert.Equal("2,3", Escalar("SELECT GROUP_CONCAT(caracteristica_id ORDER BY caracteristica_id) FROM entidad_caracteristica WHERE entidad_id=@p0", id))
        Assert.Equal("1,4", Escalar("SELECT GROUP_CONCAT(producto_id ORDER BY producto_id) FROM cliente_intolerancias WHERE entidad_id=@p0", id))

        ' Reopened, the record shows them; one of each removed and saved again goes, the rest stays.
        Dim cli As New cliente
        Assert.True(cli.FillBycliente(id))
        Using f As New FrmAsociado(cli)
            f.Show()
            Application.DoEvents()
            Dim diag = Campo(Of DataGridView)(f, "dgvEntidadCaracteristicas"), prod = Campo(Of DataGridView)(f, "dgvProductos")
            ' Both grids reload the two saved rows of each kind.
            Assert.Equal(2, diag.Rows.Count)
            Assert.Equal(2, prod.Rows.Count)
            ' CurrentCell selects the second row, which the removal handler acts on; the queries
            ' after the save show that characteristic 2 and product 1 were the ones removed.
            diag.CurrentCell = diag.Rows(1).Cells(0)
            Llamar(f, "btnQuitarCaracteristica_Click", Nothing, EventArgs.Empty)
            prod.CurrentCell = prod.Rows(1).Cells(1)
            Llamar(f, "EliminarToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            ' The save runs through the form's own ClsCliente, where the removals were recorded.
            Assert.True(Campo(Of ClsCliente)(f, "Cls").SaveCliente(Campo(Of TabControl)(f, "tabGeneral"), Campo(Of TabPage)(f, "tabAsociado"), Campo(Of TabPage)(f, "tabDatosComple")))
        End Using
        ' Only one id of each kind remains, so the removed rows were deleted and the others were
        ' not inserted again.
        Assert.Equal("3", Escalar("SELECT GROUP_CONCAT(caracteristica_id) FROM entidad_caracteristica WHERE entidad_id=@p0", id))
        Assert.Equal("4", Escalar("SELECT GROUP_CONCAT(producto_id) FROM cliente_intolerancias WHERE entidad_id=@p0", id))
    End Sub

    <Fact>
    Public Sub ElRegistroRechazaLoQueSusReglasNoAdmiten()
        ' The session is kept in s because the company's tax id setting is changed through it
        ' further down.
        Dim s = Sesion.Abrir()
        Using f As New FrmAsociado("31777888")
            f.Show()
            Application.DoEvents()
            Dim ep = Campo(Of ErrorProvider)(f, "ErrorProvider1")
            Dim ape = Campo(Of TextBox)(f, "txtApellido"), nom = Campo(Of TextBox)(f, "txtNombre"), cuil = Campo(Of MaskedTextBox)(f, "txtCuil")

            ' An empty (or blank) surname is refused with the form's message, as is a wrong CUIT.
            nom.Text = "ELENA"
            ' Spaces alone count as empty. ValidateChildren returns False while any control's
            ' check fails, and the message lands on ErrorProvider1.
            ape.Text = "   "
            Assert.False(f.ValidateChildren())
            Assert.Equal("Debe ingresar el Apellido", ep.GetError(ape))
            ape.Text = "QUIROGA"
            cuil.Text = "20-12345678-5"
            Assert.False(f.ValidateChildren())
            Assert.Equal("El CUIT no es válido", ep.GetError(cuil))
            ' Only the last digit differs from the rejected value; with the surname filled its
            ' error is cleared too.
            cuil.Text = "20-12345678-6"
            Assert.True(f.ValidateChildren())
            Assert.Equal("", ep.GetError(ape))
            ' An empty name is refused with its own message, then restored so the later checks
            ' fail only on what they change.
            nom.Text = ""
            Assert.False(f.ValidateChildren())
            Assert.Equal("Debe ingresar el Nombre", ep.GetError(nom))
            nom.Text = "ELENA"

            ' A height of zero typed with decimals gives no index.
            Campo(Of TextBox)(f, "txtPeso").Text = "70"
            ' 0,00 is a zero written with a decimal comma; the index box stays empty rather than
            ' showing a value.
            Campo(Of TextBox)(f, "txtEstatura").Text = "0,00"
            Assert.Equal("", Campo(Of TextBox)(f, "txtImc").Text)

            ' The locality follows the province, and one must be chosen.
            Dim prov = Campo(Of ComboBox)(f, "cbxProvincia"), loc = Campo(Of ComboBox)(f, "cbxLocalidad")
            ' Choosing province 2 reloads the locality list with just its two localities, in the
            ' order asserted.
            prov.SelectedValue = 2
            Assert.Equal({"Corrientes", "Goya"}, loc.Items.Cast(Of localidad).Select(Function(l) l.nombre).ToArray)
            ' With no locality selected the validation refuses; index 1, Goya, then passes.
            loc.SelectedIndex = -1
            Assert.False(f.ValidateChildren())
            Assert.Equal("Seleccione la localidad", ep.GetError(loc))
            loc.SelectedIndex = 1
            Assert.True(f.ValidateChildren())

            ' The document takes digits only; Enter moves on.
            Dim letra As New KeyPressEventArgs("a"c), digito As New KeyPressEventArgs("5"c), enter As New KeyPressEventArgs(ChrW(13))
            ' The handler is called directly. Handled True swallows the key, so a letter is
            ' dropped, a digit goes through and Enter is consumed as well.
            Llamar(f, "txtDocumento_KeyPress", f, letra)
            Llamar(f, "txtDocumento_KeyPress", f, digito)
            Llamar(f, "txtDocumento_KeyPress", f, enter)
            Assert.True(letra.Handled)
            Assert.False(digito.Handled)
            Assert.True(enter.Handled)
        End Using

        ' Where the company's tax id is a RUC, it is not checked as a CUIT.
        s.Empresa.setAdicional("nombre_campo_cuit", "RUC")
        Using f As New FrmAsociado("31777888")
            f.Show()
            Application.DoEvents()
            Campo(Of TextBox)(f, "txtApellido").Text = "QUIROGA"
            Campo(Of TextBox)(f, "txtNombre").Text = "ELENA"
            Campo(Of MaskedTextBox)(f, "txtCuil").Text = "80012345-1"
            Assert.True(f.ValidateChildren())
            Assert.Equal("RUC", Campo(Of Label)(f, "lblCUIL").Text)
        End Using
        ' Setting the name back to empty restores the CUIT check for the tests that follow.
        s.Empresa.setAdicional("nombre_campo_cuit", "")

        ' A DNI that another entity has is repeated (the save then asks for ALTA CLIENTE DNI
        ' REPETIDO); the customer's own is not.
        Dim cls As New ClsCliente
        ' With an empty Cliente, 28456789 counts as repeated because another entity already has
        ' it.
        Assert.True(cls.IsExistNroDoc("28456789", ""))
        ' Once the customer is entity 1001, the same document is no longer repeated, so the check
        ' leaves out the customer's own entity.
        cls.Cliente.entidad_id = 1001
        Assert.False(cls.IsExistNroDoc("28456789", ""))
    End Sub
End Class
