' Prepares the customer form for editing. Each constructor chooses the customer record held in
' Cls. The Load handler then binds the lookup lists, enables or hides controls from permission
' checks and parameters, and binds the customer's emails, phones and accounts. CargarCliente runs
' only after the combo boxes have data sources. Assigning SelectedValue to a bound ComboBox only
' selects an item when its list already contains that value.
Imports MySql.Data.MySqlClient
Imports modComunicacion.ClsConexion
Imports modComunicacion.ClsValoresBD
Imports modCompras.modCompras
Imports modEntidad
Imports modEntities
Imports modPermisos

Partial Public Class FrmAsociado
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Binding sources for the phone grid and the email list. They are pointed at Cls.Cliente
    ''' collections during Load.
    ''' </summary>
    Private bgsTelefono As New System.Windows.Forms.BindingSource
    Private bgsEmail As New System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Holds the customer being edited. The constructors fill it and Load reads it throughout.
    ''' </summary>
    Private Cls As New ClsCliente
    Private ClsGeo As New modGeografia.ClsGeografia
    Private cumpleRecordar As Boolean = True
    Private dniRecordar As Boolean = True
    Private bgsIntoleranciaProductos As New System.Windows.Forms.BindingSource
    Private bgsEntidadCuenta As New System.Windows.Forms.BindingSource
    Private nroFoto As Integer = 1
    Private tipoCarDocumentoCli As String = "DOCUMENTO CLIENTE"
    Private _tienePermisoVendedor As Boolean = False
    ''' <summary>
    ''' Set on load from the form's session (the one the second constructor assigns).
    ''' </summary>
    Private esParaguay As Boolean
    Private webcam As New modEntidad.WebCam
    Private traerFotosWS As Boolean = True

    ''' <summary>
    ''' Starts a customer with row state "N" and the given document number pre-filled. The
    ''' constructors taking an existing cliente set "U" instead.
    ''' </summary>
    Sub New(ByVal Dni As String)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Cls.Cliente.EstadoFila = "N"c
        Me.txtDocumento.Text = Dni

    End Sub
    ''' <summary>
    ''' Also replaces the session singleton with varSes. Load reads that instance for styling,
    ''' permissions, branch and location.
    ''' </summary>
    Sub New(ByVal Cli As cliente, ByVal varSes As ClsVariablesSesion)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Cls.Cliente = Cli
        Cls.Cliente.entidad_id = Cli.entidad_id
        Cls.Cliente.EstadoFila = "U"c
        ' Locks the branch combo for existing customers. Load still sets its value from code.
        Me.cbxSucursal.Enabled = False
        ClsVariablesSesion.Instancia = varSes
    End Sub
    ''' <summary>
    ''' Same as the previous constructor, but keeps whatever session instance is already current.
    ''' </summary>
    Sub New(ByVal Cli As cliente)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Cls.Cliente = Cli
        Cls.Cliente.entidad_id = Cli.entidad_id
        Cls.Cliente.EstadoFila = "U"c
        Me.cbxSucursal.Enabled = False
    End Sub

    ''' <summary>
    ''' Builds the customer from an existing entidad through cargarEntidadEnCliente. No row state is
    ''' assigned here.
    ''' </summary>
    Sub New(ByVal ent As entidad)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Cls.cargarEntidadEnCliente(ent)
    End Sub


    Private Sub FrmAsociado_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cart As String
        modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        esParaguay = ClsVariablesSesion.Instancia.Empresa.getAdicional("nombre_campo_cuit") = "RUC"

        ' Input limits follow the database columns. The document uses column precision, while the
        ' text fields use length.
        Me.txtDocumento.MaxLength = CInt(ClsEnumerados.Instancia.getPrecisionColumn("entidad", "nro_documento"))
        Me.txtApellido.MaxLength = CInt(ClsEnumerados.Instancia.getLengthColumn("entidad", "apellido"))
        Me.txtNombre.MaxLength = CInt(ClsEnumerados.Instancia.getLengthColumn("entidad", "nombre"))
        Me.txtDomicilio.MaxLength = CInt(ClsEnumerados.Instancia.getLengthColumn("entidad", "domicilio"))

        ' Turning off auto-generation keeps the grids to their designer-defined columns instead of
        ' one column per property of the bound objects.
        dgvPersonasRelacionadas.AutoGenerateColumns = False
        Me.DGVlst_Telefono.AutoGenerateColumns = False
        dgvMotivaciones.AutoGenerateColumns = False
        dgvCuenta.AutoGenerateColumns = False

        TraerFotosWebService()
        AgregarPestanias()

        ' The logic is inverted on purpose. Users without the permission get the enable button and
        ' a locked combo; authorized users get the combo directly.
        If Not ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR CATEGORIA CLIENTE", False, "", "Creado dinamicamente, agregar descripcion") Then
            Me.btnHabilitarCategoria.Enabled = True
            Me.cbxCategoria.Enabled = False
        Else
            Me.btnHabilitarCategoria.Enabled = False
            Me.cbxCategoria.Enabled = True
        End If

        ' Only saved customers (id > 0) lock the name fields for unauthorized users, so a new
        ' customer's name stays editable.
        If Cls.Cliente.id > 0 Then
            If Not ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR TITULARIDAD CLIENTE", False, "", "Creado dinamicamente, agregar descripcion") Then
                Me.txtApellido.Enabled = False
                Me.txtNombre.Enabled = False
            End If
        End If


        ' The customer term defaults to "Cliente". If the parameter returned "Socio", the title
        ' would read "Datos del Socio".
        cart = parametro.GetValor("NOMBRE_CARACTER", "Cliente", "Nombre con el cual identificamos a nuestro cliente, por lo general 'cliente'")
        Me.Text = "Datos del " & cart
        Me.tabAsociado.Text = cart

        Me.GroupBox6.Text = "Vínculos del " & cart
        Me.cbxIva.DataSource = ClsEnumerados.Instancia.lst_CondicionIVA

        'MOSTRAR_CATEGORIA_CLIENTE
        If parametro.GetValor("MOSTRAR_CATEGORIA_CLIENTE", "NO", "Indica si muestra categorias para seleccionar al cliente") = "SI" Then
            lblCategoria.Visible = True
            cbxCategoria.Visible = True
            With Me.cbxCategoria
                .ValueMember = "id"
                .DisplayMember = "categoria"
                Dim lstCategoria As New List(Of cliente_categoria)
                ' If any of the user's roles lists categories, the choices are the union of those
                ' roles' lists. Roles with empty lists add nothing, and duplicates are skipped by
                ' reference. Otherwise every category is offered.
                If ClsVariablesSesion.Instancia.Usuario.lst_UsuarioRol.Find(Function(x) x.Rol.vLstClienteCategoria.Count > 0) IsNot Nothing Then
                    For Each uR In ClsVariablesSesion.Instancia.Usuario.lst_UsuarioRol
                        If uR.Rol.vLstClienteCategoria.Count > 0 Then
                            For Each Cat In uR.Rol.vLstClienteCategoria
                                If lstCategoria.Find(Function(x) x Is Cat) Is Nothing Then lstCategoria.Add(Cat)
                            Next
                        End If
                    Next
                Else
                    lstCategoria = ClsEnumerados.Instancia.lstClienteCategoria
                End If

                .DataSource = lstCategoria
                ' A saved customer's first category is selected only if it is among the allowed
                ' choices. Otherwise "ADM. PUBLICA" is preferred when present, else the first
                ' category.
                If Cls.Cliente.id > 0 AndAlso Cls.Cliente.lst_ClienteClienteCat.Count > 0 AndAlso lstCategoria.Find(Function(x) x.id = Cls.Cliente.lst_ClienteClienteCat.First.cliente_categoria_id) IsNot Nothing Then
                    .SelectedValue = Cls.Cliente.lst_ClienteClienteCat.First.cliente_categoria_id
                Else
                    If lstCategoria.Find(Function(x) x.categoria = "ADM. PUBLICA") IsNot Nothing Then
                        .SelectedValue = lstCategoria.Find(Function(x) x.categoria = "ADM. PUBLICA").id
                    Else
                        .SelectedValue = lstCategoria.First.id
                    End If

                End If
            End With
        Else
            lblCategoria.Visible = False
            cbxCategoria.Visible = False
        End If

        Me.cbxTipoRelacion.DataSource = ClsEnumerados.Instancia.lst_Relacion

        ' Vendor controls start disabled, and chkVendedor is unchecked again at the end of Load.
        Me.cbxVendedor.Enabled = False
        Me.chkVendedor.Enabled = False


        Me.cbxSexo.DataSource = ClsEnumerados.Instancia.lst_Sexo
        Me.cbxTipoDocumento.DataSource = ClsEnumerados.Instancia.lst_Tipo_Doc
        Me.cbxTipoDocumento.SelectedItem = "D.N.I."
        Me.cbxEstadoCivil.DataSource = ClsEnumerados.Instancia.lst_Estado_Civil
        Me.cbxAlimentacionActual.DataSource = ClsEnumerados.Instancia.lst_ingesta_alimentaria_actual

        With Me.cbxPais
            .DisplayMember = "nombre"
            .ValueMember = "id"
            .DataSource = ClsEnumerados.Instancia.Paises
        End With

        With Me.cbxVendedor
            .DisplayMember = "v_ApeyNom"
            .ValueMember = "usuario_id"

            Dim tempLstU As New List(Of usuario_sucursal)

            ' Placeholder row shown as "SIN ESPECIFICAR" at index 0. It is selected whenever the
            ' customer's usuario_id is not among the listed vendors.
            Dim tempU As New usuario_sucursal
            Dim user As New usuario
            user.apellido = "SIN ESPECIFICAR"
            user.nombre = " "
            tempU.Usuario = user
            tempLstU.Add(tempU)

            ' Vendors are branch users with a role flagged es_vendedor = "1" and at least one
            ' lstDepositoEntidad entry, ordered by display name. The plain And evaluates both
            ' conditions.
            Dim lstV = ClsVariablesSesion.Instancia.Sucursal.lst_UsuarioSucursal.Where(Function(us) us.Usuario.lst_UsuarioRol.Find(Function(X) X.Rol.hasAdicional("es_vendedor", "1")) IsNot Nothing And us.Usuario.lstDepositoEntidad.Count > 0).OrderBy(Function(us) us.v_ApeyNom).ToList

            tempLstU.AddRange(lstV)

            .DataSource = tempLstU
            ' Checking Exists first makes a missing vendor fall back to the placeholder instead of
            ' leaving an unmatched SelectedValue.
            If tempLstU.Exists(Function(u) u.usuario_id = Cls.Cliente.usuario_id) Then
                .SelectedValue = Cls.Cliente.usuario_id
            Else
                .SelectedIndex = 0
            End If

        End With


        With Me.cbxProfesion
            .DisplayMember = "profesion"
            .ValueMember = "id"
            .DataSource = ClsEnumerados.Instancia.Profesiones
        End With

        With Me.cbxOcupacion
            .DisplayMember = "ocupacion"
            .ValueMember = "id"
            .DataSource = ClsEnumerados.Instancia.Ocupaciones
        End With

        With Me.cbxSucursal
            .DisplayMember = "v_EmpresaSucursal"
            .ValueMember = "id"
            .DataSource = ClsEnumerados.Instancia.lst_Sucursal
        End With


        With Me.lstMail
            .DisplayMember = "v_email"
            .ValueMember = "id"
        End With

        ' Emails are bound straight to the customer's own list.
        Me.bgsEmail.DataSource = Me.Cls.Cliente.lstMail
        Me.lstMail.DataSource = bgsEmail

        'muestra los telefonos que no se elimino
        Me.bgsTelefono.DataSource = Me.Cls.Cliente.lst_Telefono.FindAll(Function(x) x.EstadoFila <> "D")
        ' Phones marked "D" are hidden. FindAll returns a new List, so the grid's list is a
        ' separate object from lst_Telefono.
        Me.DGVlst_Telefono.DataSource = Me.bgsTelefono


        '''''''''''''''''''TRANSPORTE'''''''''''''''''''''''''''''''''
        Me.txtTransporteHabitual.Text = Cls.Cliente.getAdicional("Transporte")

        ' A new customer defaults to the session branch's country, province and locality.
        If Me.Cls.Cliente.id = 0 Then
            Dim loc = ClsVariablesSesion.Instancia.Sucursal.Localidad
            Me.cbxPais.SelectedValue = loc.Provincia.pais_id
            Me.cbxProvincia.SelectedValue = loc.Provincia.id
            Me.cbxLocalidad.SelectedValue = loc.id
            loc = Nothing
        End If
        ' The branch combo always shows the session branch, including for existing customers.
        Me.cbxSucursal.SelectedValue = ClsVariablesSesion.Instancia.Sucursal.id

        Me.cbxEstadoPropiedad.DataSource = ClsEnumerados.Instancia.lst_Estado_Propiedad
        Me.cbxPagoPropiedad.DataSource = ClsEnumerados.Instancia.lst_Pago_Propiedad
        Me.cbxRelacionLaboral.DataSource = ClsEnumerados.Instancia.lst_Relacion_Laborales
        Me.bgsEntidadCuenta.DataSource = Cls.Cliente.Entidad.lstEntidadCuenta
        Me.dgvCuenta.DataSource = bgsEntidadCuenta

        pnlFechaBloqueo.Visible = False
        ToolTip1.SetToolTip(btnAutorizarBloquearCliente, "Autorización para BLOQUEAR CLIENTE")
        ' Authorized users edit the block checkbox and date directly. Others see only the
        ' authorization button.
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "BLOQUEAR CLIENTE", False, "", "Creado dinamicamente, agregar descripcion") Then
            btnAutorizarBloquearCliente.Visible = False
            chkBloquearCliente.Enabled = True
            lblApartirDe.Enabled = True
            dtpFechaBloqueo.Enabled = True
        Else
            btnAutorizarBloquearCliente.Visible = True
            chkBloquearCliente.Enabled = False
            lblApartirDe.Enabled = False
            dtpFechaBloqueo.Enabled = False
        End If

        ' Runs after every list above is bound, so values loaded from the customer can match
        ' existing items.
        CargarCliente()

        Me.cbxTipoTel.SelectedItem = "PARTICULAR"


        ' Only when the dynamic characteristics form exists are its selections restored.
        If Me.frmCaracDim IsNot Nothing Then

            DirectCast(frmCaracDim, modImagenes.FrmCaracteristicasDinam).setCaracteristicasSeleccionadas()
        End If
        Me.txtDocumento.Select()
        Me.txtDocumento.Focus()
        chkVendedor.Checked = False
        ' For a company whose tax-id field is named "RUC", the CUIL label is renamed to match.
        If esParaguay Then
            lblCUIL.Text = "RUC"
        End If
    End Sub

End Class
