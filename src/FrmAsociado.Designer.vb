Partial Class FrmAsociado
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAsociado))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmsTel = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AgregarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuitarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.observacionesComLineaDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.relacionDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.entidad_id_OrigenDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.entidad_id_DestinoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Entidad_OrigenDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Entidad_DestinoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AyNDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodAreaDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumeroDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HorarioMananaDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HorarioTardeDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.cbxSucursal = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.DGVlst_Telefono = New System.Windows.Forms.DataGridView()
        Me.idtelefonoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipotelefonoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cod_areaDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.numerotelefonoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.observacionestelefonoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.horario_mananaDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.horario_tardeDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.entidad_idlst_TelefonoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.estadofilatelefonoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mtbCupo = New System.Windows.Forms.MaskedTextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.CheckBoxAniversario = New System.Windows.Forms.CheckBox()
        Me.cbxOcupacion = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtDomicilioLaboral1 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnFotoConfirmar = New System.Windows.Forms.Button()
        Me.btnFotoDescartar = New System.Windows.Forms.Button()
        Me.pbxFotoPrev = New System.Windows.Forms.PictureBox()
        Me.pbxFotoNext = New System.Windows.Forms.PictureBox()
        Me.btnFotoCapturar = New System.Windows.Forms.Button()
        Me.btnFotoIniciar = New System.Windows.Forms.Button()
        Me.lblFotoQuitar = New System.Windows.Forms.Label()
        Me.pbFoto = New System.Windows.Forms.PictureBox()
        Me.cmsFoto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnVerZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnFotoDetener = New System.Windows.Forms.Button()
        Me.txtCuil = New System.Windows.Forms.MaskedTextBox()
        Me.cbxPais = New System.Windows.Forms.ComboBox()
        Me.txtDocumento = New System.Windows.Forms.TextBox()
        Me.cbxTipoDocumento = New System.Windows.Forms.ComboBox()
        Me.cbxEstadoCivil = New System.Windows.Forms.ComboBox()
        Me.cbxSexo = New System.Windows.Forms.ComboBox()
        Me.txtDomicilio = New System.Windows.Forms.TextBox()
        Me.cbxLocalidad = New System.Windows.Forms.ComboBox()
        Me.cbxProvincia = New System.Windows.Forms.ComboBox()
        Me.dtpFechaNacimiento = New System.Windows.Forms.DateTimePicker()
        Me.txtApellido = New System.Windows.Forms.TextBox()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.btnCerrarCliente = New System.Windows.Forms.Button()
        Me.btnGuardarCliente = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkFechaNacimiento = New System.Windows.Forms.CheckBox()
        Me.txtExdomicilio = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblVendedor = New System.Windows.Forms.Label()
        Me.dtpFechaCasamiento = New System.Windows.Forms.DateTimePicker()
        Me.lstMail = New System.Windows.Forms.ListBox()
        Me.tmrBuscar = New System.Windows.Forms.Timer(Me.components)
        Me.cbxProfesion = New System.Windows.Forms.ComboBox()
        Me.chkMail = New System.Windows.Forms.CheckBox()
        Me.lblSepCumpl = New System.Windows.Forms.Label()
        Me.tabGeneral = New System.Windows.Forms.TabControl()
        Me.tabAsociado = New System.Windows.Forms.TabPage()
        Me.btnAutorizarBloquearCliente = New System.Windows.Forms.Button()
        Me.pnlFechaBloqueo = New System.Windows.Forms.Panel()
        Me.lblApartirDe = New System.Windows.Forms.Label()
        Me.dtpFechaBloqueo = New System.Windows.Forms.DateTimePicker()
        Me.chkBloquearCliente = New System.Windows.Forms.CheckBox()
        Me.cbxIva = New System.Windows.Forms.ComboBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.btnHabilitarCategoria = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.txtNroTel = New System.Windows.Forms.TextBox()
        Me.txtCorAreaTel = New System.Windows.Forms.TextBox()
        Me.btnAgregarTel = New System.Windows.Forms.Button()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cbxTipoTel = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.gbxCuentaBancaria = New System.Windows.Forms.GroupBox()
        Me.dgvCuenta = New System.Windows.Forms.DataGridView()
        Me.colCBU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCuit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsCuentaBancaria = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnCtaBancNueva = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCtaBancModificar = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCtaBancEliminar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCopiar = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblCategoria = New System.Windows.Forms.Label()
        Me.cbxCategoria = New System.Windows.Forms.ComboBox()
        Me.lblCUIL = New System.Windows.Forms.Label()
        Me.tabDatosComple = New System.Windows.Forms.TabPage()
        Me.grbTransporteHabitual = New System.Windows.Forms.GroupBox()
        Me.txtTransporteHabitual = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtContacto3 = New System.Windows.Forms.TextBox()
        Me.txtTEParticular3 = New System.Windows.Forms.TextBox()
        Me.txtDomicilio3 = New System.Windows.Forms.TextBox()
        Me.txtCasa3 = New System.Windows.Forms.TextBox()
        Me.txtContacto2 = New System.Windows.Forms.TextBox()
        Me.txtTEParticular2 = New System.Windows.Forms.TextBox()
        Me.txtDomicilio2 = New System.Windows.Forms.TextBox()
        Me.txtCasa2 = New System.Windows.Forms.TextBox()
        Me.txtContacto1 = New System.Windows.Forms.TextBox()
        Me.txtTEParticular1 = New System.Windows.Forms.TextBox()
        Me.txtDomicilio1 = New System.Windows.Forms.TextBox()
        Me.txtCasa1 = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtOtrosIngresos = New System.Windows.Forms.TextBox()
        Me.txtIngresosDemostrables = New System.Windows.Forms.TextBox()
        Me.txtIngresosMensuales = New System.Windows.Forms.TextBox()
        Me.txtObservacionesDatosLaborales = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtNroBeneficiario = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtJubiladoCaja = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.cbxRelacionLaboral = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.dtpFechaIngreso = New System.Windows.Forms.DateTimePicker()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtLugarTrabajo = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtOtrosCasos = New System.Windows.Forms.TextBox()
        Me.txtPropietario = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.dtpHabitaDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbxPagoPropiedad = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtDomicilioDatosCrediticios = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cbxEstadoPropiedad = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.btoDelMail = New System.Windows.Forms.Button()
        Me.btoAddMail = New System.Windows.Forms.Button()
        Me.tabRelaciones = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblEntidadBuscada = New System.Windows.Forms.Label()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.cbxTipoRelacion = New System.Windows.Forms.ComboBox()
        Me.btnAgregarRelacion = New System.Windows.Forms.Button()
        Me.btnQuitarRelacion = New System.Windows.Forms.Button()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.dgvPersonasRelacionadas = New System.Windows.Forms.DataGridView()
        Me.Apellido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.aniversario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cumpleanios = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabDatosNutricionales = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.dgvProductos = New System.Windows.Forms.DataGridView()
        Me.productoid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Plato = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsProductos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EliminarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAgregar = New System.Windows.Forms.Button()
        Me.btnBuscarProducto = New System.Windows.Forms.Button()
        Me.txtDescProd = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.cbxAlimentacionActual = New System.Windows.Forms.ComboBox()
        Me.txtObsAlimenticio = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtExpDietas = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.clbIntolerancia = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.dgvEntidadCaracteristicas = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsCaracteristicas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnQuitarCaracteristica = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnBuscarDiagMed = New System.Windows.Forms.Button()
        Me.lblDiagNutric = New System.Windows.Forms.Label()
        Me.txtImc = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtEstatura = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtPeso = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtDiagMed = New System.Windows.Forms.TextBox()
        Me.txtMedTrat = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.txtOtraDieta = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.clbTipoDieta1 = New System.Windows.Forms.CheckedListBox()
        Me.TabFidelizacion = New System.Windows.Forms.TabPage()
        Me.spcFidelizacion = New System.Windows.Forms.SplitContainer()
        Me.spcFidIzq = New System.Windows.Forms.SplitContainer()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.trvCategoriaCliente = New System.Windows.Forms.TreeView()
        Me.btnFuenBuscar = New System.Windows.Forms.Button()
        Me.dgvMotivaciones = New System.Windows.Forms.DataGridView()
        Me.colFueTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFueNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFueFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsMotivaciones = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnQuitarMotivacion = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.spcFidDcha = New System.Windows.Forms.SplitContainer()
        Me.HobbieTreeView = New System.Windows.Forms.TreeView()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.txtValora = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.tabMasDatos = New System.Windows.Forms.TabPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtLegajo = New System.Windows.Forms.TextBox()
        Me.btnBloqueoVendedor = New System.Windows.Forms.Button()
        Me.chkVendedor = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cbxVendedor = New System.Windows.Forms.ComboBox()
        Me.btnBloqueoSucursal = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmsTel.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVlst_Telefono, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbxFotoPrev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxFotoNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbFoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsFoto.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabAsociado.SuspendLayout()
        Me.pnlFechaBloqueo.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.gbxCuentaBancaria.SuspendLayout()
        CType(Me.dgvCuenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsCuentaBancaria.SuspendLayout()
        Me.tabDatosComple.SuspendLayout()
        Me.grbTransporteHabitual.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tabRelaciones.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.dgvPersonasRelacionadas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabDatosNutricionales.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.dgvProductos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsProductos.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.dgvEntidadCaracteristicas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsCaracteristicas.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabFidelizacion.SuspendLayout()
        CType(Me.spcFidelizacion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcFidelizacion.Panel1.SuspendLayout()
        Me.spcFidelizacion.Panel2.SuspendLayout()
        Me.spcFidelizacion.SuspendLayout()
        CType(Me.spcFidIzq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcFidIzq.Panel1.SuspendLayout()
        Me.spcFidIzq.Panel2.SuspendLayout()
        Me.spcFidIzq.SuspendLayout()
        CType(Me.dgvMotivaciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsMotivaciones.SuspendLayout()
        CType(Me.spcFidDcha, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcFidDcha.Panel1.SuspendLayout()
        Me.spcFidDcha.Panel2.SuspendLayout()
        Me.spcFidDcha.SuspendLayout()
        Me.tabMasDatos.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsTel
        '
        Me.cmsTel.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsTel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AgregarToolStripMenuItem, Me.ModificarToolStripMenuItem, Me.QuitarToolStripMenuItem})
        Me.cmsTel.Name = "ContextMenuStrip1"
        Me.cmsTel.Size = New System.Drawing.Size(149, 82)
        '
        'AgregarToolStripMenuItem
        '
        Me.AgregarToolStripMenuItem.Image = CType(resources.GetObject("AgregarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AgregarToolStripMenuItem.Name = "AgregarToolStripMenuItem"
        Me.AgregarToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.AgregarToolStripMenuItem.Size = New System.Drawing.Size(148, 26)
        Me.AgregarToolStripMenuItem.Text = "Agregar"
        '
        'ModificarToolStripMenuItem
        '
        Me.ModificarToolStripMenuItem.Image = CType(resources.GetObject("ModificarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ModificarToolStripMenuItem.Name = "ModificarToolStripMenuItem"
        Me.ModificarToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.ModificarToolStripMenuItem.Size = New System.Drawing.Size(148, 26)
        Me.ModificarToolStripMenuItem.Text = "Modificar"
        '
        'QuitarToolStripMenuItem
        '
        Me.QuitarToolStripMenuItem.Image = CType(resources.GetObject("QuitarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.QuitarToolStripMenuItem.Name = "QuitarToolStripMenuItem"
        Me.QuitarToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.QuitarToolStripMenuItem.Size = New System.Drawing.Size(148, 26)
        Me.QuitarToolStripMenuItem.Text = "Quitar"
        '
        'observacionesComLineaDataGridView
        '
        Me.observacionesComLineaDataGridView.DataPropertyName = "observaciones"
        Me.observacionesComLineaDataGridView.HeaderText = "Observaciones"
        Me.observacionesComLineaDataGridView.Name = "observacionesComLineaDataGridView"
        Me.observacionesComLineaDataGridView.ReadOnly = True
        '
        'relacionDataGridView
        '
        Me.relacionDataGridView.DataPropertyName = "relacion"
        Me.relacionDataGridView.HeaderText = "Relacion"
        Me.relacionDataGridView.Name = "relacionDataGridView"
        Me.relacionDataGridView.ReadOnly = True
        '
        'entidad_id_OrigenDataGridView
        '
        Me.entidad_id_OrigenDataGridView.DataPropertyName = "entidad_id_Origen"
        Me.entidad_id_OrigenDataGridView.HeaderText = "Entidad_id_Origen"
        Me.entidad_id_OrigenDataGridView.Name = "entidad_id_OrigenDataGridView"
        Me.entidad_id_OrigenDataGridView.ReadOnly = True
        Me.entidad_id_OrigenDataGridView.Visible = false
        '
        'entidad_id_DestinoDataGridView
        '
        Me.entidad_id_DestinoDataGridView.DataPropertyName = "entidad_id_Destino"
        Me.entidad_id_DestinoDataGridView.HeaderText = "Entidad_id_Destino"
        Me.entidad_id_DestinoDataGridView.Name = "entidad_id_DestinoDataGridView"
        Me.entidad_id_DestinoDataGridView.ReadOnly = True
        Me.entidad_id_DestinoDataGridView.Visible = false
        '
        'Entidad_OrigenDataGridView
        '
        Me.Entidad_OrigenDataGridView.DataPropertyName = "Entidad_Origen"
        Me.Entidad_OrigenDataGridView.HeaderText = "Entidad_Origen"
        Me.Entidad_OrigenDataGridView.Name = "Entidad_OrigenDataGridView"
        Me.Entidad_OrigenDataGridView.ReadOnly = True
        Me.Entidad_OrigenDataGridView.Visible = false
        '
        'Entidad_DestinoDataGridView
        '
        Me.Entidad_DestinoDataGridView.DataPropertyName = "Entidad_Destino"
        Me.Entidad_DestinoDataGridView.HeaderText = "Entidad_Destino"
        Me.Entidad_DestinoDataGridView.Name = "Entidad_DestinoDataGridView"
        Me.Entidad_DestinoDataGridView.ReadOnly = True
        Me.Entidad_DestinoDataGridView.Visible = false
        '
        'AyNDataGridView
        '
        Me.AyNDataGridView.DataPropertyName = "AyN"
        Me.AyNDataGridView.HeaderText = "Apellido y Nombre"
        Me.AyNDataGridView.Name = "AyNDataGridView"
        Me.AyNDataGridView.ReadOnly = True
        Me.AyNDataGridView.Width = 200
        '
        'TipoDataGridView
        '
        Me.TipoDataGridView.DataPropertyName = "tipo"
        Me.TipoDataGridView.HeaderText = "Tipo"
        Me.TipoDataGridView.Name = "TipoDataGridView"
        Me.TipoDataGridView.ReadOnly = True
        Me.TipoDataGridView.Width = 70
        '
        'CodAreaDataGridView
        '
        Me.CodAreaDataGridView.DataPropertyName = "cod_area"
        Me.CodAreaDataGridView.HeaderText = "Area"
        Me.CodAreaDataGridView.Name = "CodAreaDataGridView"
        Me.CodAreaDataGridView.ReadOnly = True
        Me.CodAreaDataGridView.Width = 40
        '
        'NumeroDataGridView
        '
        Me.NumeroDataGridView.DataPropertyName = "numero"
        Me.NumeroDataGridView.HeaderText = "Numero"
        Me.NumeroDataGridView.Name = "NumeroDataGridView"
        Me.NumeroDataGridView.ReadOnly = True
        Me.NumeroDataGridView.Width = 60
        '
        'HorarioMananaDataGridView
        '
        Me.HorarioMananaDataGridView.DataPropertyName = "horario_manana"
        Me.HorarioMananaDataGridView.HeaderText = "Mañana"
        Me.HorarioMananaDataGridView.Name = "HorarioMananaDataGridView"
        Me.HorarioMananaDataGridView.ReadOnly = True
        Me.HorarioMananaDataGridView.Width = 70
        '
        'HorarioTardeDataGridView
        '
        Me.HorarioTardeDataGridView.DataPropertyName = "horario_tarde"
        Me.HorarioTardeDataGridView.HeaderText = "Tarde"
        Me.HorarioTardeDataGridView.Name = "HorarioTardeDataGridView"
        Me.HorarioTardeDataGridView.ReadOnly = True
        Me.HorarioTardeDataGridView.Width = 70
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'cbxSucursal
        '
        Me.cbxSucursal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxSucursal.FormattingEnabled = True
        Me.cbxSucursal.Location = New System.Drawing.Point(76, 89)
        Me.cbxSucursal.Name = "cbxSucursal"
        Me.cbxSucursal.Size = New System.Drawing.Size(189, 21)
        Me.cbxSucursal.TabIndex = 15
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(14, 92)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(51, 13)
        Me.Label23.TabIndex = 113
        Me.Label23.Text = "Sucursal:"
        '
        'DGVlst_Telefono
        '
        Me.DGVlst_Telefono.AllowUserToAddRows = false
        Me.DGVlst_Telefono.AllowUserToDeleteRows = false
        Me.DGVlst_Telefono.AllowUserToOrderColumns = true
        Me.DGVlst_Telefono.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.DGVlst_Telefono.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVlst_Telefono.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVlst_Telefono.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVlst_Telefono.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.idtelefonoDataGridView, Me.tipotelefonoDataGridView, Me.cod_areaDataGridView, Me.numerotelefonoDataGridView, Me.observacionestelefonoDataGridView, Me.horario_mananaDataGridView, Me.horario_tardeDataGridView, Me.entidad_idlst_TelefonoDataGridView, Me.estadofilatelefonoDataGridView})
        Me.DGVlst_Telefono.ContextMenuStrip = Me.cmsTel
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVlst_Telefono.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGVlst_Telefono.Location = New System.Drawing.Point(6, 69)
        Me.DGVlst_Telefono.Name = "DGVlst_Telefono"
        Me.DGVlst_Telefono.ReadOnly = True
        Me.DGVlst_Telefono.RightToLeft = System.Windows.Forms.RightToLeft.No
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84,Byte),Integer), CType(CType(84,Byte),Integer), CType(CType(84,Byte),Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(0,Byte),Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVlst_Telefono.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DGVlst_Telefono.RowHeadersVisible = false
        Me.DGVlst_Telefono.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVlst_Telefono.Size = New System.Drawing.Size(399, 92)
        Me.DGVlst_Telefono.TabIndex = 4
        '
        'idtelefonoDataGridView
        '
        Me.idtelefonoDataGridView.DataPropertyName = "id"
        Me.idtelefonoDataGridView.HeaderText = "Idtelefono"
        Me.idtelefonoDataGridView.Name = "idtelefonoDataGridView"
        Me.idtelefonoDataGridView.ReadOnly = True
        Me.idtelefonoDataGridView.Visible = false
        '
        'tipotelefonoDataGridView
        '
        Me.tipotelefonoDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.tipotelefonoDataGridView.DataPropertyName = "tipo"
        Me.tipotelefonoDataGridView.HeaderText = "Tipo"
        Me.tipotelefonoDataGridView.Name = "tipotelefonoDataGridView"
        Me.tipotelefonoDataGridView.ReadOnly = True
        Me.tipotelefonoDataGridView.Width = 53
        '
        'cod_areaDataGridView
        '
        Me.cod_areaDataGridView.DataPropertyName = "cod_area"
        Me.cod_areaDataGridView.HeaderText = "Cod. Area"
        Me.cod_areaDataGridView.Name = "cod_areaDataGridView"
        Me.cod_areaDataGridView.ReadOnly = True
        Me.cod_areaDataGridView.Width = 90
        '
        'numerotelefonoDataGridView
        '
        Me.numerotelefonoDataGridView.DataPropertyName = "numero"
        Me.numerotelefonoDataGridView.HeaderText = "Número"
        Me.numerotelefonoDataGridView.Name = "numerotelefonoDataGridView"
        Me.numerotelefonoDataGridView.ReadOnly = True
        '
        'observacionestelefonoDataGridView
        '
        Me.observacionestelefonoDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.observacionestelefonoDataGridView.DataPropertyName = "observaciones"
        Me.observacionestelefonoDataGridView.HeaderText = "Observaciones"
        Me.observacionestelefonoDataGridView.Name = "observacionestelefonoDataGridView"
        Me.observacionestelefonoDataGridView.ReadOnly = True
        Me.observacionestelefonoDataGridView.Width = 103
        '
        'horario_mananaDataGridView
        '
        Me.horario_mananaDataGridView.DataPropertyName = "horario_manana"
        Me.horario_mananaDataGridView.HeaderText = "Horario Mañana"
        Me.horario_mananaDataGridView.Name = "horario_mananaDataGridView"
        Me.horario_mananaDataGridView.ReadOnly = True
        Me.horario_mananaDataGridView.Width = 150
        '
        'horario_tardeDataGridView
        '
        Me.horario_tardeDataGridView.DataPropertyName = "horario_tarde"
        Me.horario_tardeDataGridView.HeaderText = "Horario Tarde"
        Me.horario_tardeDataGridView.Name = "horario_tardeDataGridView"
        Me.horario_tardeDataGridView.ReadOnly = True
        Me.horario_tardeDataGridView.Width = 150
        '
        'entidad_idlst_TelefonoDataGridView
        '
        Me.entidad_idlst_TelefonoDataGridView.DataPropertyName = "entidad_id"
        Me.entidad_idlst_TelefonoDataGridView.HeaderText = "Entidad_idlst_Telefono"
        Me.entidad_idlst_TelefonoDataGridView.Name = "entidad_idlst_TelefonoDataGridView"
        Me.entidad_idlst_TelefonoDataGridView.ReadOnly = True
        Me.entidad_idlst_TelefonoDataGridView.Visible = false
        '
        'estadofilatelefonoDataGridView
        '
        Me.estadofilatelefonoDataGridView.DataPropertyName = "EstadoFila"
        Me.estadofilatelefonoDataGridView.HeaderText = "EstadoFilaTel"
        Me.estadofilatelefonoDataGridView.Name = "estadofilatelefonoDataGridView"
        Me.estadofilatelefonoDataGridView.ReadOnly = True
        Me.estadofilatelefonoDataGridView.Visible = false
        '
        'mtbCupo
        '
        Me.mtbCupo.Location = New System.Drawing.Point(86, 144)
        Me.mtbCupo.Name = "mtbCupo"
        Me.mtbCupo.Size = New System.Drawing.Size(98, 20)
        Me.mtbCupo.TabIndex = 22
        Me.mtbCupo.ValidatingType = GetType(Integer)
        '
        'Label69
        '
        Me.Label69.ForeColor = System.Drawing.Color.White
        Me.Label69.Location = New System.Drawing.Point(23, 144)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(57, 30)
        Me.Label69.TabIndex = 116
        Me.Label69.Text = "Limite de Credito:"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CheckBoxAniversario
        '
        Me.CheckBoxAniversario.AutoSize = true
        Me.CheckBoxAniversario.Location = New System.Drawing.Point(384, 280)
        Me.CheckBoxAniversario.Name = "CheckBoxAniversario"
        Me.CheckBoxAniversario.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxAniversario.TabIndex = 60
        Me.CheckBoxAniversario.UseVisualStyleBackColor = True
        '
        'cbxOcupacion
        '
        Me.cbxOcupacion.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbxOcupacion.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxOcupacion.DropDownWidth = 200
        Me.cbxOcupacion.FormattingEnabled = True
        Me.cbxOcupacion.Location = New System.Drawing.Point(82, 166)
        Me.cbxOcupacion.Name = "cbxOcupacion"
        Me.cbxOcupacion.Size = New System.Drawing.Size(189, 21)
        Me.cbxOcupacion.TabIndex = 7
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(14, 169)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(62, 13)
        Me.Label24.TabIndex = 115
        Me.Label24.Text = "Ocupación:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.White
        Me.Label25.Location = New System.Drawing.Point(21, 199)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(54, 13)
        Me.Label25.TabIndex = 114
        Me.Label25.Text = "Profesión:"
        '
        'txtDomicilioLaboral1
        '
        Me.txtDomicilioLaboral1.Location = New System.Drawing.Point(86, 304)
        Me.txtDomicilioLaboral1.MaxLength = 100
        Me.txtDomicilioLaboral1.Name = "txtDomicilioLaboral1"
        Me.txtDomicilioLaboral1.Size = New System.Drawing.Size(309, 20)
        Me.txtDomicilioLaboral1.TabIndex = 11
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(10, 307)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(70, 13)
        Me.Label17.TabIndex = 112
        Me.Label17.Text = "Dom.Laboral:"
        '
        'txtObservaciones
        '
        Me.txtObservaciones.Location = New System.Drawing.Point(430, 190)
        Me.txtObservaciones.Multiline = True
        Me.txtObservaciones.Name = "txtObservaciones"
        Me.txtObservaciones.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtObservaciones.Size = New System.Drawing.Size(355, 71)
        Me.txtObservaciones.TabIndex = 12
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(427, 173)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(81, 13)
        Me.Label18.TabIndex = 24
        Me.Label18.Text = "Observaciones:"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.GroupBox1.Controls.Add(Me.btnFotoConfirmar)
        Me.GroupBox1.Controls.Add(Me.btnFotoDescartar)
        Me.GroupBox1.Controls.Add(Me.pbxFotoPrev)
        Me.GroupBox1.Controls.Add(Me.pbxFotoNext)
        Me.GroupBox1.Controls.Add(Me.btnFotoCapturar)
        Me.GroupBox1.Controls.Add(Me.btnFotoIniciar)
        Me.GroupBox1.Controls.Add(Me.lblFotoQuitar)
        Me.GroupBox1.Controls.Add(Me.pbFoto)
        Me.GroupBox1.Controls.Add(Me.btnFotoDetener)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Bold)
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(430, 293)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(355, 218)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Foto "
        '
        'btnFotoConfirmar
        '
        Me.btnFotoConfirmar.Image = CType(resources.GetObject("btnFotoConfirmar.Image"),System.Drawing.Image)
        Me.btnFotoConfirmar.Location = New System.Drawing.Point(181, 188)
        Me.btnFotoConfirmar.Name = "btnFotoConfirmar"
        Me.btnFotoConfirmar.Size = New System.Drawing.Size(75, 22)
        Me.btnFotoConfirmar.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnFotoConfirmar, "Confimar Captura")
        Me.btnFotoConfirmar.UseVisualStyleBackColor = True
        Me.btnFotoConfirmar.Visible = false
        '
        'btnFotoDescartar
        '
        Me.btnFotoDescartar.Image = CType(resources.GetObject("btnFotoDescartar.Image"),System.Drawing.Image)
        Me.btnFotoDescartar.Location = New System.Drawing.Point(106, 188)
        Me.btnFotoDescartar.Name = "btnFotoDescartar"
        Me.btnFotoDescartar.Size = New System.Drawing.Size(75, 22)
        Me.btnFotoDescartar.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnFotoDescartar, "Descartar Captura")
        Me.btnFotoDescartar.UseVisualStyleBackColor = True
        Me.btnFotoDescartar.Visible = false
        '
        'pbxFotoPrev
        '
        Me.pbxFotoPrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pbxFotoPrev.Image = CType(resources.GetObject("pbxFotoPrev.Image"),System.Drawing.Image)
        Me.pbxFotoPrev.Location = New System.Drawing.Point(76, 90)
        Me.pbxFotoPrev.Name = "pbxFotoPrev"
        Me.pbxFotoPrev.Size = New System.Drawing.Size(24, 24)
        Me.pbxFotoPrev.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxFotoPrev.TabIndex = 16
        Me.pbxFotoPrev.TabStop = false
        Me.ToolTip1.SetToolTip(Me.pbxFotoPrev, "Anterior")
        '
        'pbxFotoNext
        '
        Me.pbxFotoNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pbxFotoNext.Image = CType(resources.GetObject("pbxFotoNext.Image"),System.Drawing.Image)
        Me.pbxFotoNext.Location = New System.Drawing.Point(262, 90)
        Me.pbxFotoNext.Name = "pbxFotoNext"
        Me.pbxFotoNext.Size = New System.Drawing.Size(24, 24)
        Me.pbxFotoNext.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxFotoNext.TabIndex = 15
        Me.pbxFotoNext.TabStop = false
        Me.ToolTip1.SetToolTip(Me.pbxFotoNext, "Siguiente")
        '
        'btnFotoCapturar
        '
        Me.btnFotoCapturar.Image = CType(resources.GetObject("btnFotoCapturar.Image"),System.Drawing.Image)
        Me.btnFotoCapturar.Location = New System.Drawing.Point(11, 63)
        Me.btnFotoCapturar.Name = "btnFotoCapturar"
        Me.btnFotoCapturar.Size = New System.Drawing.Size(32, 32)
        Me.btnFotoCapturar.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnFotoCapturar, "Capturar")
        Me.btnFotoCapturar.UseVisualStyleBackColor = True
        Me.btnFotoCapturar.Visible = false
        '
        'btnFotoIniciar
        '
        Me.btnFotoIniciar.Image = CType(resources.GetObject("btnFotoIniciar.Image"),System.Drawing.Image)
        Me.btnFotoIniciar.Location = New System.Drawing.Point(11, 25)
        Me.btnFotoIniciar.Name = "btnFotoIniciar"
        Me.btnFotoIniciar.Size = New System.Drawing.Size(32, 32)
        Me.btnFotoIniciar.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.btnFotoIniciar, "Tomar Foto")
        Me.btnFotoIniciar.UseVisualStyleBackColor = True
        '
        'lblFotoQuitar
        '
        Me.lblFotoQuitar.AutoSize = True
        Me.lblFotoQuitar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblFotoQuitar.ForeColor = System.Drawing.Color.White
        Me.lblFotoQuitar.Location = New System.Drawing.Point(308, 18)
        Me.lblFotoQuitar.Name = "lblFotoQuitar"
        Me.lblFotoQuitar.Size = New System.Drawing.Size(40, 15)
        Me.lblFotoQuitar.TabIndex = 0
        Me.lblFotoQuitar.Text = "Quitar"
        '
        'pbFoto
        '
        Me.pbFoto.BackColor = System.Drawing.Color.FromArgb(CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer))
        Me.pbFoto.ContextMenuStrip = Me.cmsFoto
        Me.pbFoto.Image = CType(resources.GetObject("pbFoto.Image"),System.Drawing.Image)
        Me.pbFoto.Location = New System.Drawing.Point(106, 25)
        Me.pbFoto.Name = "pbFoto"
        Me.pbFoto.Size = New System.Drawing.Size(150, 157)
        Me.pbFoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbFoto.TabIndex = 0
        Me.pbFoto.TabStop = False
        '
        'cmsFoto
        '
        Me.cmsFoto.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsFoto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnVerZoom})
        Me.cmsFoto.Name = "cmsFoto"
        Me.cmsFoto.Size = New System.Drawing.Size(126, 26)
        '
        'btnVerZoom
        '
        Me.btnVerZoom.Name = "btnVerZoom"
        Me.btnVerZoom.Size = New System.Drawing.Size(125, 22)
        Me.btnVerZoom.Text = "Ver Zoom"
        '
        'btnFotoDetener
        '
        Me.btnFotoDetener.Image = CType(resources.GetObject("btnFotoDetener.Image"),System.Drawing.Image)
        Me.btnFotoDetener.Location = New System.Drawing.Point(11, 101)
        Me.btnFotoDetener.Name = "btnFotoDetener"
        Me.btnFotoDetener.Size = New System.Drawing.Size(32, 32)
        Me.btnFotoDetener.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnFotoDetener, "Cancelar")
        Me.btnFotoDetener.UseVisualStyleBackColor = True
        Me.btnFotoDetener.Visible = false
        '
        'txtCuil
        '
        Me.txtCuil.Location = New System.Drawing.Point(467, 6)
        Me.txtCuil.Name = "txtCuil"
        Me.txtCuil.Size = New System.Drawing.Size(105, 20)
        Me.txtCuil.TabIndex = 10
        '
        'cbxPais
        '
        Me.cbxPais.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbxPais.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxPais.FormattingEnabled = True
        Me.cbxPais.Location = New System.Drawing.Point(82, 86)
        Me.cbxPais.Name = "cbxPais"
        Me.cbxPais.Size = New System.Drawing.Size(119, 21)
        Me.cbxPais.TabIndex = 16
        '
        'txtDocumento
        '
        Me.txtDocumento.Location = New System.Drawing.Point(241, 6)
        Me.txtDocumento.MaxLength = 999999999
        Me.txtDocumento.Name = "txtDocumento"
        Me.txtDocumento.Size = New System.Drawing.Size(150, 20)
        Me.txtDocumento.TabIndex = 0
        '
        'cbxTipoDocumento
        '
        Me.cbxTipoDocumento.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbxTipoDocumento.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxTipoDocumento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipoDocumento.FormattingEnabled = True
        Me.cbxTipoDocumento.Location = New System.Drawing.Point(82, 6)
        Me.cbxTipoDocumento.Name = "cbxTipoDocumento"
        Me.cbxTipoDocumento.Size = New System.Drawing.Size(119, 21)
        Me.cbxTipoDocumento.TabIndex = 48
        '
        'cbxEstadoCivil
        '
        Me.cbxEstadoCivil.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbxEstadoCivil.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxEstadoCivil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxEstadoCivil.FormattingEnabled = True
        Me.cbxEstadoCivil.Location = New System.Drawing.Point(86, 277)
        Me.cbxEstadoCivil.Name = "cbxEstadoCivil"
        Me.cbxEstadoCivil.Size = New System.Drawing.Size(103, 21)
        Me.cbxEstadoCivil.TabIndex = 13
        '
        'cbxSexo
        '
        Me.cbxSexo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbxSexo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxSexo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxSexo.FormattingEnabled = True
        Me.cbxSexo.Location = New System.Drawing.Point(86, 223)
        Me.cbxSexo.Name = "cbxSexo"
        Me.cbxSexo.Size = New System.Drawing.Size(119, 21)
        Me.cbxSexo.TabIndex = 5
        '
        'txtDomicilio
        '
        Me.txtDomicilio.Location = New System.Drawing.Point(82, 140)
        Me.txtDomicilio.MaxLength = 57
        Me.txtDomicilio.Name = "txtDomicilio"
        Me.txtDomicilio.Size = New System.Drawing.Size(309, 20)
        Me.txtDomicilio.TabIndex = 6
        '
        'cbxLocalidad
        '
        Me.cbxLocalidad.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbxLocalidad.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxLocalidad.FormattingEnabled = True
        Me.cbxLocalidad.Location = New System.Drawing.Point(82, 113)
        Me.cbxLocalidad.Name = "cbxLocalidad"
        Me.cbxLocalidad.Size = New System.Drawing.Size(309, 21)
        Me.cbxLocalidad.TabIndex = 5
        '
        'cbxProvincia
        '
        Me.cbxProvincia.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbxProvincia.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxProvincia.FormattingEnabled = True
        Me.cbxProvincia.Location = New System.Drawing.Point(241, 86)
        Me.cbxProvincia.Name = "cbxProvincia"
        Me.cbxProvincia.Size = New System.Drawing.Size(150, 21)
        Me.cbxProvincia.TabIndex = 4
        '
        'dtpFechaNacimiento
        '
        Me.dtpFechaNacimiento.Enabled = False
        Me.dtpFechaNacimiento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaNacimiento.Location = New System.Drawing.Point(476, 268)
        Me.dtpFechaNacimiento.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpFechaNacimiento.Name = "dtpFechaNacimiento"
        Me.dtpFechaNacimiento.Size = New System.Drawing.Size(119, 20)
        Me.dtpFechaNacimiento.TabIndex = 13
        '
        'txtApellido
        '
        Me.txtApellido.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtApellido.Location = New System.Drawing.Point(82, 34)
        Me.txtApellido.MaxLength = 50
        Me.txtApellido.Name = "txtApellido"
        Me.txtApellido.Size = New System.Drawing.Size(309, 20)
        Me.txtApellido.TabIndex = 1
        '
        'txtNombre
        '
        Me.txtNombre.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNombre.Location = New System.Drawing.Point(82, 60)
        Me.txtNombre.MaxLength = 50
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(309, 20)
        Me.txtNombre.TabIndex = 2
        '
        'btnCerrarCliente
        '
        Me.btnCerrarCliente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnCerrarCliente.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCerrarCliente.Location = New System.Drawing.Point(713, 561)
        Me.btnCerrarCliente.Name = "btnCerrarCliente"
        Me.btnCerrarCliente.Size = New System.Drawing.Size(75, 23)
        Me.btnCerrarCliente.TabIndex = 1
        Me.btnCerrarCliente.Text = "Cerrar"
        Me.btnCerrarCliente.UseVisualStyleBackColor = True
        '
        'btnGuardarCliente
        '
        Me.btnGuardarCliente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnGuardarCliente.Location = New System.Drawing.Point(632, 561)
        Me.btnGuardarCliente.Name = "btnGuardarCliente"
        Me.btnGuardarCliente.Size = New System.Drawing.Size(75, 23)
        Me.btnGuardarCliente.TabIndex = 0
        Me.btnGuardarCliente.Text = "Guardar"
        Me.btnGuardarCliente.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(204, 280)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(62, 13)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "Aniversario:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(24, 143)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(52, 13)
        Me.Label14.TabIndex = 78
        Me.Label14.Text = "Domicilio:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(17, 116)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(59, 13)
        Me.Label12.TabIndex = 76
        Me.Label12.Text = "Localidad: "
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(204, 89)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(34, 13)
        Me.Label11.TabIndex = 75
        Me.Label11.Text = "Pcia.:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(44, 89)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 13)
        Me.Label10.TabIndex = 74
        Me.Label10.Text = "País:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(204, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 13)
        Me.Label6.TabIndex = 71
        Me.Label6.Text = "Nro:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(11, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 13)
        Me.Label5.TabIndex = 70
        Me.Label5.Text = "Documento:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(15, 283)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 69
        Me.Label4.Text = "Estado Civil:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(41, 226)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 68
        Me.Label3.Text = "Sexo:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(19, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 67
        Me.Label2.Text = "Apellido/s:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(19, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 66
        Me.Label1.Text = "Nombre/s:"
        '
        'chkFechaNacimiento
        '
        Me.chkFechaNacimiento.AutoSize = True
        Me.chkFechaNacimiento.Checked = True
        Me.chkFechaNacimiento.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFechaNacimiento.Location = New System.Drawing.Point(601, 271)
        Me.chkFechaNacimiento.Name = "chkFechaNacimiento"
        Me.chkFechaNacimiento.Size = New System.Drawing.Size(15, 14)
        Me.chkFechaNacimiento.TabIndex = 12
        Me.chkFechaNacimiento.UseVisualStyleBackColor = True
        '
        'txtExdomicilio
        '
        Me.txtExdomicilio.Location = New System.Drawing.Point(86, 170)
        Me.txtExdomicilio.MaxLength = 57
        Me.txtExdomicilio.Name = "txtExdomicilio"
        Me.txtExdomicilio.Size = New System.Drawing.Size(309, 20)
        Me.txtExdomicilio.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(11, 173)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 13)
        Me.Label7.TabIndex = 120
        Me.Label7.Text = "ExDomicilio:"
        '
        'lblVendedor
        '
        Me.lblVendedor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblVendedor.AutoEllipsis = True
        Me.lblVendedor.ForeColor = System.Drawing.Color.White
        Me.lblVendedor.Location = New System.Drawing.Point(48, 59)
        Me.lblVendedor.Name = "lblVendedor"
        Me.lblVendedor.Size = New System.Drawing.Size(253, 13)
        Me.lblVendedor.TabIndex = 133
        Me.lblVendedor.Text = "Vendedor"
        Me.lblVendedor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dtpFechaCasamiento
        '
        Me.dtpFechaCasamiento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaCasamiento.Location = New System.Drawing.Point(272, 277)
        Me.dtpFechaCasamiento.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpFechaCasamiento.Name = "dtpFechaCasamiento"
        Me.dtpFechaCasamiento.Size = New System.Drawing.Size(106, 20)
        Me.dtpFechaCasamiento.TabIndex = 14
        '
        'lstMail
        '
        Me.lstMail.BackColor = System.Drawing.Color.Gainsboro
        Me.lstMail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lstMail.FormattingEnabled = True
        Me.lstMail.Location = New System.Drawing.Point(57, 12)
        Me.lstMail.Name = "lstMail"
        Me.lstMail.Size = New System.Drawing.Size(245, 43)
        Me.lstMail.TabIndex = 19
        '
        'tmrBuscar
        '
        Me.tmrBuscar.Interval = 5000
        '
        'cbxProfesion
        '
        Me.cbxProfesion.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbxProfesion.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxProfesion.DropDownWidth = 200
        Me.cbxProfesion.FormattingEnabled = True
        Me.cbxProfesion.Location = New System.Drawing.Point(86, 196)
        Me.cbxProfesion.Name = "cbxProfesion"
        Me.cbxProfesion.Size = New System.Drawing.Size(189, 21)
        Me.cbxProfesion.TabIndex = 16
        '
        'chkMail
        '
        Me.chkMail.AutoSize = True
        Me.chkMail.Checked = True
        Me.chkMail.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMail.ForeColor = System.Drawing.Color.White
        Me.chkMail.Location = New System.Drawing.Point(3, 15)
        Me.chkMail.Name = "chkMail"
        Me.chkMail.Size = New System.Drawing.Size(53, 17)
        Me.chkMail.TabIndex = 52
        Me.chkMail.Text = "Mail:"
        Me.chkMail.UseVisualStyleBackColor = True
        '
        'lblSepCumpl
        '
        Me.lblSepCumpl.AutoSize = True
        Me.lblSepCumpl.ForeColor = System.Drawing.Color.White
        Me.lblSepCumpl.Location = New System.Drawing.Point(557, 270)
        Me.lblSepCumpl.Name = "lblSepCumpl"
        Me.lblSepCumpl.Size = New System.Drawing.Size(12, 13)
        Me.lblSepCumpl.TabIndex = 9
        Me.lblSepCumpl.Text = "/"
        '
        'tabGeneral
        '
        Me.tabGeneral.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.tabGeneral.Controls.Add(Me.tabAsociado)
        Me.tabGeneral.Controls.Add(Me.tabDatosComple)
        Me.tabGeneral.Controls.Add(Me.tabRelaciones)
        Me.tabGeneral.Controls.Add(Me.TabDatosNutricionales)
        Me.tabGeneral.Controls.Add(Me.TabFidelizacion)
        Me.tabGeneral.Controls.Add(Me.tabMasDatos)
        Me.tabGeneral.Location = New System.Drawing.Point(2, 12)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.SelectedIndex = 0
        Me.tabGeneral.Size = New System.Drawing.Size(807, 543)
        Me.tabGeneral.TabIndex = 0
        '
        'tabAsociado
        '
        Me.tabAsociado.BackColor = System.Drawing.Color.FromArgb(CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer))
        Me.tabAsociado.Controls.Add(Me.btnAutorizarBloquearCliente)
        Me.tabAsociado.Controls.Add(Me.pnlFechaBloqueo)
        Me.tabAsociado.Controls.Add(Me.chkBloquearCliente)
        Me.tabAsociado.Controls.Add(Me.cbxIva)
        Me.tabAsociado.Controls.Add(Me.Label75)
        Me.tabAsociado.Controls.Add(Me.btnHabilitarCategoria)
        Me.tabAsociado.Controls.Add(Me.GroupBox8)
        Me.tabAsociado.Controls.Add(Me.GroupBox1)
        Me.tabAsociado.Controls.Add(Me.Label8)
        Me.tabAsociado.Controls.Add(Me.txtCuil)
        Me.tabAsociado.Controls.Add(Me.gbxCuentaBancaria)
        Me.tabAsociado.Controls.Add(Me.dtpFechaNacimiento)
        Me.tabAsociado.Controls.Add(Me.chkFechaNacimiento)
        Me.tabAsociado.Controls.Add(Me.lblCategoria)
        Me.tabAsociado.Controls.Add(Me.cbxCategoria)
        Me.tabAsociado.Controls.Add(Me.txtApellido)
        Me.tabAsociado.Controls.Add(Me.Label10)
        Me.tabAsociado.Controls.Add(Me.lblCUIL)
        Me.tabAsociado.Controls.Add(Me.Label1)
        Me.tabAsociado.Controls.Add(Me.Label5)
        Me.tabAsociado.Controls.Add(Me.Label6)
        Me.tabAsociado.Controls.Add(Me.Label11)
        Me.tabAsociado.Controls.Add(Me.Label2)
        Me.tabAsociado.Controls.Add(Me.Label12)
        Me.tabAsociado.Controls.Add(Me.Label14)
        Me.tabAsociado.Controls.Add(Me.cbxProvincia)
        Me.tabAsociado.Controls.Add(Me.cbxLocalidad)
        Me.tabAsociado.Controls.Add(Me.txtDomicilio)
        Me.tabAsociado.Controls.Add(Me.cbxOcupacion)
        Me.tabAsociado.Controls.Add(Me.txtNombre)
        Me.tabAsociado.Controls.Add(Me.Label24)
        Me.tabAsociado.Controls.Add(Me.cbxPais)
        Me.tabAsociado.Controls.Add(Me.txtDocumento)
        Me.tabAsociado.Controls.Add(Me.cbxTipoDocumento)
        Me.tabAsociado.Controls.Add(Me.Label18)
        Me.tabAsociado.Controls.Add(Me.txtObservaciones)
        Me.tabAsociado.Controls.Add(Me.lblSepCumpl)
        Me.tabAsociado.Location = New System.Drawing.Point(4, 22)
        Me.tabAsociado.Name = "tabAsociado"
        Me.tabAsociado.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAsociado.Size = New System.Drawing.Size(799, 517)
        Me.tabAsociado.TabIndex = 0
        Me.tabAsociado.Text = "Cliente"
        '
        'btnAutorizarBloquearCliente
        '
        Me.btnAutorizarBloquearCliente.AccessibleName = "Autorización bloquear cliente"
        Me.btnAutorizarBloquearCliente.Image = CType(resources.GetObject("btnAutorizarBloquearCliente.Image"),System.Drawing.Image)
        Me.btnAutorizarBloquearCliente.Location = New System.Drawing.Point(430, 141)
        Me.btnAutorizarBloquearCliente.Name = "btnAutorizarBloquearCliente"
        Me.btnAutorizarBloquearCliente.Size = New System.Drawing.Size(24, 24)
        Me.btnAutorizarBloquearCliente.TabIndex = 252
        Me.btnAutorizarBloquearCliente.UseVisualStyleBackColor = True
        '
        'pnlFechaBloqueo
        '
        Me.pnlFechaBloqueo.Controls.Add(Me.lblApartirDe)
        Me.pnlFechaBloqueo.Controls.Add(Me.dtpFechaBloqueo)
        Me.pnlFechaBloqueo.Location = New System.Drawing.Point(560, 138)
        Me.pnlFechaBloqueo.Name = "pnlFechaBloqueo"
        Me.pnlFechaBloqueo.Size = New System.Drawing.Size(188, 30)
        Me.pnlFechaBloqueo.TabIndex = 251
        '
        'lblApartirDe
        '
        Me.lblApartirDe.AccessibleName = "a partir de"
        Me.lblApartirDe.AutoSize = True
        Me.lblApartirDe.ForeColor = System.Drawing.Color.White
        Me.lblApartirDe.Location = New System.Drawing.Point(1, 8)
        Me.lblApartirDe.Name = "lblApartirDe"
        Me.lblApartirDe.Size = New System.Drawing.Size(56, 13)
        Me.lblApartirDe.TabIndex = 151
        Me.lblApartirDe.Text = "a partir del"
        '
        'dtpFechaBloqueo
        '
        Me.dtpFechaBloqueo.AccessibleName = "Fecha de bloque del cliente"
        Me.dtpFechaBloqueo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaBloqueo.Location = New System.Drawing.Point(58, 4)
        Me.dtpFechaBloqueo.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpFechaBloqueo.Name = "dtpFechaBloqueo"
        Me.dtpFechaBloqueo.Size = New System.Drawing.Size(106, 20)
        Me.dtpFechaBloqueo.TabIndex = 150
        '
        'chkBloquearCliente
        '
        Me.chkBloquearCliente.AccessibleName = "Bloquear cliente"
        Me.chkBloquearCliente.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.chkBloquearCliente.AutoSize = True
        Me.chkBloquearCliente.ForeColor = System.Drawing.SystemColors.Control
        Me.chkBloquearCliente.Location = New System.Drawing.Point(456, 145)
        Me.chkBloquearCliente.Name = "chkBloquearCliente"
        Me.chkBloquearCliente.Size = New System.Drawing.Size(102, 17)
        Me.chkBloquearCliente.TabIndex = 250
        Me.chkBloquearCliente.Text = "Bloquear cliente"
        Me.chkBloquearCliente.UseVisualStyleBackColor = True
        '
        'cbxIva
        '
        Me.cbxIva.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxIva.FormattingEnabled = True
        Me.cbxIva.Location = New System.Drawing.Point(647, 6)
        Me.cbxIva.Name = "cbxIva"
        Me.cbxIva.Size = New System.Drawing.Size(133, 21)
        Me.cbxIva.TabIndex = 249
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.ForeColor = System.Drawing.Color.White
        Me.Label75.Location = New System.Drawing.Point(586, 9)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(55, 13)
        Me.Label75.TabIndex = 141
        Me.Label75.Text = "Cond.IVA:"
        '
        'btnHabilitarCategoria
        '
        Me.btnHabilitarCategoria.Enabled = false
        Me.btnHabilitarCategoria.Image = CType(resources.GetObject("btnHabilitarCategoria.Image"),System.Drawing.Image)
        Me.btnHabilitarCategoria.Location = New System.Drawing.Point(342, 190)
        Me.btnHabilitarCategoria.Name = "btnHabilitarCategoria"
        Me.btnHabilitarCategoria.Size = New System.Drawing.Size(23, 25)
        Me.btnHabilitarCategoria.TabIndex = 139
        Me.ToolTip1.SetToolTip(Me.btnHabilitarCategoria, "Permiso para habilitar la selección de categorías")
        Me.btnHabilitarCategoria.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txtNroTel)
        Me.GroupBox8.Controls.Add(Me.txtCorAreaTel)
        Me.GroupBox8.Controls.Add(Me.btnAgregarTel)
        Me.GroupBox8.Controls.Add(Me.Label70)
        Me.GroupBox8.Controls.Add(Me.Label26)
        Me.GroupBox8.Controls.Add(Me.Label21)
        Me.GroupBox8.Controls.Add(Me.cbxTipoTel)
        Me.GroupBox8.Controls.Add(Me.DGVlst_Telefono)
        Me.GroupBox8.ForeColor = System.Drawing.Color.White
        Me.GroupBox8.Location = New System.Drawing.Point(6, 221)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(411, 167)
        Me.GroupBox8.TabIndex = 9
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Teléfonos"
        '
        'txtNroTel
        '
        Me.txtNroTel.Location = New System.Drawing.Point(191, 32)
        Me.txtNroTel.Name = "txtNroTel"
        Me.txtNroTel.Size = New System.Drawing.Size(92, 20)
        Me.txtNroTel.TabIndex = 2
        '
        'txtCorAreaTel
        '
        Me.txtCorAreaTel.Location = New System.Drawing.Point(114, 32)
        Me.txtCorAreaTel.Name = "txtCorAreaTel"
        Me.txtCorAreaTel.Size = New System.Drawing.Size(71, 20)
        Me.txtCorAreaTel.TabIndex = 1
        '
        'btnAgregarTel
        '
        Me.btnAgregarTel.Image = CType(resources.GetObject("btnAgregarTel.Image"),System.Drawing.Image)
        Me.btnAgregarTel.Location = New System.Drawing.Point(289, 28)
        Me.btnAgregarTel.Name = "btnAgregarTel"
        Me.btnAgregarTel.Size = New System.Drawing.Size(32, 23)
        Me.btnAgregarTel.TabIndex = 3
        Me.btnAgregarTel.UseVisualStyleBackColor = True
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.ForeColor = System.Drawing.Color.White
        Me.Label70.Location = New System.Drawing.Point(188, 16)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(44, 13)
        Me.Label70.TabIndex = 142
        Me.Label70.Text = "Número"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Location = New System.Drawing.Point(111, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(51, 13)
        Me.Label26.TabIndex = 142
        Me.Label26.Text = "Cód.Area"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(8, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(28, 13)
        Me.Label21.TabIndex = 142
        Me.Label21.Text = "Tipo"
        '
        'cbxTipoTel
        '
        Me.cbxTipoTel.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbxTipoTel.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxTipoTel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipoTel.FormattingEnabled = True
        Me.cbxTipoTel.Items.AddRange(New Object() {"PARTICULAR", "CELULAR", "TRABAJO", "OTRO"})
        Me.cbxTipoTel.Location = New System.Drawing.Point(6, 31)
        Me.cbxTipoTel.Name = "cbxTipoTel"
        Me.cbxTipoTel.Size = New System.Drawing.Size(99, 21)
        Me.cbxTipoTel.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(427, 272)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 13)
        Me.Label8.TabIndex = 138
        Me.Label8.Text = "Nacim.:"
        '
        'gbxCuentaBancaria
        '
        Me.gbxCuentaBancaria.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.gbxCuentaBancaria.Controls.Add(Me.dgvCuenta)
        Me.gbxCuentaBancaria.ForeColor = System.Drawing.Color.White
        Me.gbxCuentaBancaria.Location = New System.Drawing.Point(430, 37)
        Me.gbxCuentaBancaria.Name = "gbxCuentaBancaria"
        Me.gbxCuentaBancaria.Size = New System.Drawing.Size(353, 97)
        Me.gbxCuentaBancaria.TabIndex = 11
        Me.gbxCuentaBancaria.TabStop = False
        Me.gbxCuentaBancaria.Text = "Cuentas Bancarias"
        '
        'dgvCuenta
        '
        Me.dgvCuenta.AllowUserToAddRows = False
        Me.dgvCuenta.AllowUserToDeleteRows = False
        Me.dgvCuenta.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCuenta.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvCuenta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCuenta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCBU, Me.colCuit})
        Me.dgvCuenta.ContextMenuStrip = Me.cmsCuentaBancaria
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCuenta.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvCuenta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCuenta.Location = New System.Drawing.Point(3, 16)
        Me.dgvCuenta.Name = "dgvCuenta"
        Me.dgvCuenta.ReadOnly = True
        Me.dgvCuenta.RowHeadersVisible = False
        Me.dgvCuenta.Size = New System.Drawing.Size(347, 78)
        Me.dgvCuenta.TabIndex = 0
        '
        'colCBU
        '
        Me.colCBU.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colCBU.DataPropertyName = "cbu"
        Me.colCBU.HeaderText = "CBU"
        Me.colCBU.Name = "colCBU"
        Me.colCBU.ReadOnly = True
        Me.colCBU.Width = 54
        '
        'colCuit
        '
        Me.colCuit.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colCuit.DataPropertyName = "cuit"
        Me.colCuit.HeaderText = "CUIT"
        Me.colCuit.Name = "colCuit"
        Me.colCuit.ReadOnly = True
        Me.colCuit.Width = 57
        '
        'cmsCuentaBancaria
        '
        Me.cmsCuentaBancaria.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsCuentaBancaria.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCtaBancNueva, Me.btnCtaBancModificar, Me.btnCtaBancEliminar, Me.ToolStripSeparator1, Me.btnCopiar})
        Me.cmsCuentaBancaria.Name = "cmtCuentaBancaria"
        Me.cmsCuentaBancaria.Size = New System.Drawing.Size(130, 114)
        '
        'btnCtaBancNueva
        '
        Me.btnCtaBancNueva.Image = CType(resources.GetObject("btnCtaBancNueva.Image"),System.Drawing.Image)
        Me.btnCtaBancNueva.Name = "btnCtaBancNueva"
        Me.btnCtaBancNueva.Size = New System.Drawing.Size(129, 26)
        Me.btnCtaBancNueva.Text = "Nuevo"
        '
        'btnCtaBancModificar
        '
        Me.btnCtaBancModificar.Image = CType(resources.GetObject("btnCtaBancModificar.Image"),System.Drawing.Image)
        Me.btnCtaBancModificar.Name = "btnCtaBancModificar"
        Me.btnCtaBancModificar.Size = New System.Drawing.Size(129, 26)
        Me.btnCtaBancModificar.Text = "Modificar"
        '
        'btnCtaBancEliminar
        '
        Me.btnCtaBancEliminar.Image = CType(resources.GetObject("btnCtaBancEliminar.Image"),System.Drawing.Image)
        Me.btnCtaBancEliminar.Name = "btnCtaBancEliminar"
        Me.btnCtaBancEliminar.Size = New System.Drawing.Size(129, 26)
        Me.btnCtaBancEliminar.Text = "Eliminar"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(126, 6)
        '
        'btnCopiar
        '
        Me.btnCopiar.Name = "btnCopiar"
        Me.btnCopiar.Size = New System.Drawing.Size(129, 26)
        Me.btnCopiar.Text = "Copiar"
        '
        'lblCategoria
        '
        Me.lblCategoria.AutoSize = True
        Me.lblCategoria.ForeColor = System.Drawing.Color.White
        Me.lblCategoria.Location = New System.Drawing.Point(19, 196)
        Me.lblCategoria.Name = "lblCategoria"
        Me.lblCategoria.Size = New System.Drawing.Size(57, 13)
        Me.lblCategoria.TabIndex = 137
        Me.lblCategoria.Text = "Categoría:"
        '
        'cbxCategoria
        '
        Me.cbxCategoria.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbxCategoria.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbxCategoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCategoria.FormattingEnabled = True
        Me.cbxCategoria.Location = New System.Drawing.Point(82, 193)
        Me.cbxCategoria.Name = "cbxCategoria"
        Me.cbxCategoria.Size = New System.Drawing.Size(245, 21)
        Me.cbxCategoria.TabIndex = 8
        '
        'lblCUIL
        '
        Me.lblCUIL.AutoSize = True
        Me.lblCUIL.ForeColor = System.Drawing.Color.White
        Me.lblCUIL.Location = New System.Drawing.Point(427, 9)
        Me.lblCUIL.Name = "lblCUIL"
        Me.lblCUIL.Size = New System.Drawing.Size(34, 13)
        Me.lblCUIL.TabIndex = 20
        Me.lblCUIL.Text = "CUIL:"
        '
        'tabDatosComple
        '
        Me.tabDatosComple.BackColor = System.Drawing.Color.FromArgb(CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer))
        Me.tabDatosComple.Controls.Add(Me.grbTransporteHabitual)
        Me.tabDatosComple.Controls.Add(Me.GroupBox5)
        Me.tabDatosComple.Controls.Add(Me.GroupBox2)
        Me.tabDatosComple.Controls.Add(Me.GroupBox3)
        Me.tabDatosComple.Controls.Add(Me.lstMail)
        Me.tabDatosComple.Controls.Add(Me.btoDelMail)
        Me.tabDatosComple.Controls.Add(Me.btoAddMail)
        Me.tabDatosComple.Controls.Add(Me.chkMail)
        Me.tabDatosComple.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tabDatosComple.Location = New System.Drawing.Point(4, 22)
        Me.tabDatosComple.Name = "tabDatosComple"
        Me.tabDatosComple.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDatosComple.Size = New System.Drawing.Size(799, 517)
        Me.tabDatosComple.TabIndex = 1
        Me.tabDatosComple.Text = "Datos Complementarios"
        '
        'grbTransporteHabitual
        '
        Me.grbTransporteHabitual.Controls.Add(Me.txtTransporteHabitual)
        Me.grbTransporteHabitual.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.grbTransporteHabitual.Location = New System.Drawing.Point(3, 60)
        Me.grbTransporteHabitual.Name = "grbTransporteHabitual"
        Me.grbTransporteHabitual.Size = New System.Drawing.Size(341, 156)
        Me.grbTransporteHabitual.TabIndex = 97
        Me.grbTransporteHabitual.TabStop = False
        Me.grbTransporteHabitual.Text = "Transporte Habitual"
        '
        'txtTransporteHabitual
        '
        Me.txtTransporteHabitual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTransporteHabitual.Location = New System.Drawing.Point(3, 17)
        Me.txtTransporteHabitual.Multiline = True
        Me.txtTransporteHabitual.Name = "txtTransporteHabitual"
        Me.txtTransporteHabitual.Size = New System.Drawing.Size(335, 136)
        Me.txtTransporteHabitual.TabIndex = 40
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Controls.Add(Me.Label34)
        Me.GroupBox5.Controls.Add(Me.Label35)
        Me.GroupBox5.Controls.Add(Me.Label39)
        Me.GroupBox5.Controls.Add(Me.Label40)
        Me.GroupBox5.Controls.Add(Me.Label47)
        Me.GroupBox5.Controls.Add(Me.Label48)
        Me.GroupBox5.Controls.Add(Me.txtContacto3)
        Me.GroupBox5.Controls.Add(Me.txtTEParticular3)
        Me.GroupBox5.Controls.Add(Me.txtDomicilio3)
        Me.GroupBox5.Controls.Add(Me.txtCasa3)
        Me.GroupBox5.Controls.Add(Me.txtContacto2)
        Me.GroupBox5.Controls.Add(Me.txtTEParticular2)
        Me.GroupBox5.Controls.Add(Me.txtDomicilio2)
        Me.GroupBox5.Controls.Add(Me.txtCasa2)
        Me.GroupBox5.Controls.Add(Me.txtContacto1)
        Me.GroupBox5.Controls.Add(Me.txtTEParticular1)
        Me.GroupBox5.Controls.Add(Me.txtDomicilio1)
        Me.GroupBox5.Controls.Add(Me.txtCasa1)
        Me.GroupBox5.Controls.Add(Me.Label68)
        Me.GroupBox5.Controls.Add(Me.Label77)
        Me.GroupBox5.Controls.Add(Me.Label65)
        Me.GroupBox5.Controls.Add(Me.Label64)
        Me.GroupBox5.Controls.Add(Me.Label66)
        Me.GroupBox5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.GroupBox5.Location = New System.Drawing.Point(3, 370)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(790, 141)
        Me.GroupBox5.TabIndex = 96
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Créditos"
        '
        'Label29
        '
        Me.Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label29.ForeColor = System.Drawing.Color.White
        Me.Label29.Location = New System.Drawing.Point(564, 104)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(63, 13)
        Me.Label29.TabIndex = 92
        Me.Label29.Text = "Contacto:"
        '
        'Label32
        '
        Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(564, 78)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(63, 13)
        Me.Label32.TabIndex = 91
        Me.Label32.Text = "Contacto:"
        '
        'Label34
        '
        Me.Label34.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label34.ForeColor = System.Drawing.Color.White
        Me.Label34.Location = New System.Drawing.Point(440, 104)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(32, 13)
        Me.Label34.TabIndex = 90
        Me.Label34.Text = "Tel.:"
        '
        'Label35
        '
        Me.Label35.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label35.ForeColor = System.Drawing.Color.White
        Me.Label35.Location = New System.Drawing.Point(440, 78)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(32, 13)
        Me.Label35.TabIndex = 89
        Me.Label35.Text = "Tel.:"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label39.ForeColor = System.Drawing.Color.White
        Me.Label39.Location = New System.Drawing.Point(180, 78)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(64, 13)
        Me.Label39.TabIndex = 88
        Me.Label39.Text = "Domicilio:"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label40.ForeColor = System.Drawing.Color.White
        Me.Label40.Location = New System.Drawing.Point(180, 104)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(64, 13)
        Me.Label40.TabIndex = 87
        Me.Label40.Text = "Domicilio:"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label47.ForeColor = System.Drawing.Color.White
        Me.Label47.Location = New System.Drawing.Point(6, 104)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(41, 13)
        Me.Label47.TabIndex = 86
        Me.Label47.Text = "Casa:"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label48.ForeColor = System.Drawing.Color.White
        Me.Label48.Location = New System.Drawing.Point(6, 78)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(41, 13)
        Me.Label48.TabIndex = 85
        Me.Label48.Text = "Casa:"
        '
        'txtContacto3
        '
        Me.txtContacto3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtContacto3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtContacto3.Location = New System.Drawing.Point(638, 101)
        Me.txtContacto3.MaxLength = 30
        Me.txtContacto3.Name = "txtContacto3"
        Me.txtContacto3.Size = New System.Drawing.Size(145, 20)
        Me.txtContacto3.TabIndex = 84
        '
        'txtTEParticular3
        '
        Me.txtTEParticular3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtTEParticular3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTEParticular3.Location = New System.Drawing.Point(477, 101)
        Me.txtTEParticular3.MaxLength = 20
        Me.txtTEParticular3.Name = "txtTEParticular3"
        Me.txtTEParticular3.Size = New System.Drawing.Size(83, 20)
        Me.txtTEParticular3.TabIndex = 83
        '
        'txtDomicilio3
        '
        Me.txtDomicilio3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtDomicilio3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDomicilio3.Location = New System.Drawing.Point(250, 101)
        Me.txtDomicilio3.MaxLength = 30
        Me.txtDomicilio3.Name = "txtDomicilio3"
        Me.txtDomicilio3.Size = New System.Drawing.Size(184, 20)
        Me.txtDomicilio3.TabIndex = 82
        '
        'txtCasa3
        '
        Me.txtCasa3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCasa3.Location = New System.Drawing.Point(53, 101)
        Me.txtCasa3.MaxLength = 10
        Me.txtCasa3.Name = "txtCasa3"
        Me.txtCasa3.Size = New System.Drawing.Size(121, 20)
        Me.txtCasa3.TabIndex = 81
        '
        'txtContacto2
        '
        Me.txtContacto2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtContacto2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtContacto2.Location = New System.Drawing.Point(638, 75)
        Me.txtContacto2.MaxLength = 30
        Me.txtContacto2.Name = "txtContacto2"
        Me.txtContacto2.Size = New System.Drawing.Size(145, 20)
        Me.txtContacto2.TabIndex = 76
        '
        'txtTEParticular2
        '
        Me.txtTEParticular2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtTEParticular2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTEParticular2.Location = New System.Drawing.Point(477, 75)
        Me.txtTEParticular2.MaxLength = 20
        Me.txtTEParticular2.Name = "txtTEParticular2"
        Me.txtTEParticular2.Size = New System.Drawing.Size(83, 20)
        Me.txtTEParticular2.TabIndex = 75
        '
        'txtDomicilio2
        '
        Me.txtDomicilio2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtDomicilio2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDomicilio2.Location = New System.Drawing.Point(250, 75)
        Me.txtDomicilio2.MaxLength = 30
        Me.txtDomicilio2.Name = "txtDomicilio2"
        Me.txtDomicilio2.Size = New System.Drawing.Size(184, 20)
        Me.txtDomicilio2.TabIndex = 74
        '
        'txtCasa2
        '
        Me.txtCasa2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCasa2.Location = New System.Drawing.Point(53, 75)
        Me.txtCasa2.MaxLength = 10
        Me.txtCasa2.Name = "txtCasa2"
        Me.txtCasa2.Size = New System.Drawing.Size(121, 20)
        Me.txtCasa2.TabIndex = 73
        '
        'txtContacto1
        '
        Me.txtContacto1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtContacto1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtContacto1.Location = New System.Drawing.Point(638, 49)
        Me.txtContacto1.MaxLength = 30
        Me.txtContacto1.Name = "txtContacto1"
        Me.txtContacto1.Size = New System.Drawing.Size(145, 20)
        Me.txtContacto1.TabIndex = 68
        '
        'txtTEParticular1
        '
        Me.txtTEParticular1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtTEParticular1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTEParticular1.Location = New System.Drawing.Point(477, 49)
        Me.txtTEParticular1.MaxLength = 20
        Me.txtTEParticular1.Name = "txtTEParticular1"
        Me.txtTEParticular1.Size = New System.Drawing.Size(83, 20)
        Me.txtTEParticular1.TabIndex = 67
        '
        'txtDomicilio1
        '
        Me.txtDomicilio1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtDomicilio1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDomicilio1.Location = New System.Drawing.Point(250, 49)
        Me.txtDomicilio1.MaxLength = 30
        Me.txtDomicilio1.Name = "txtDomicilio1"
        Me.txtDomicilio1.Size = New System.Drawing.Size(184, 20)
        Me.txtDomicilio1.TabIndex = 66
        '
        'txtCasa1
        '
        Me.txtCasa1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCasa1.Location = New System.Drawing.Point(53, 49)
        Me.txtCasa1.MaxLength = 10
        Me.txtCasa1.Name = "txtCasa1"
        Me.txtCasa1.Size = New System.Drawing.Size(121, 20)
        Me.txtCasa1.TabIndex = 65
        '
        'Label68
        '
        Me.Label68.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label68.ForeColor = System.Drawing.Color.White
        Me.Label68.Location = New System.Drawing.Point(564, 52)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(63, 13)
        Me.Label68.TabIndex = 62
        Me.Label68.Text = "Contacto:"
        '
        'Label77
        '
        Me.Label77.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label77.ForeColor = System.Drawing.Color.White
        Me.Label77.Location = New System.Drawing.Point(440, 52)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(32, 13)
        Me.Label77.TabIndex = 61
        Me.Label77.Text = "Tel.:"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label65.ForeColor = System.Drawing.Color.White
        Me.Label65.Location = New System.Drawing.Point(180, 52)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(64, 13)
        Me.Label65.TabIndex = 60
        Me.Label65.Text = "Domicilio:"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label64.ForeColor = System.Drawing.Color.White
        Me.Label64.Location = New System.Drawing.Point(6, 52)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(41, 13)
        Me.Label64.TabIndex = 59
        Me.Label64.Text = "Casa:"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label66.ForeColor = System.Drawing.Color.White
        Me.Label66.Location = New System.Drawing.Point(6, 23)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(318, 13)
        Me.Label66.TabIndex = 55
        Me.Label66.Text = "Referencias Comerciales o Casas donde tuvo Crédito:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.GroupBox2.Controls.Add(Me.txtOtrosIngresos)
        Me.GroupBox2.Controls.Add(Me.txtIngresosDemostrables)
        Me.GroupBox2.Controls.Add(Me.txtIngresosMensuales)
        Me.GroupBox2.Controls.Add(Me.txtObservacionesDatosLaborales)
        Me.GroupBox2.Controls.Add(Me.Label46)
        Me.GroupBox2.Controls.Add(Me.Label45)
        Me.GroupBox2.Controls.Add(Me.Label44)
        Me.GroupBox2.Controls.Add(Me.Label43)
        Me.GroupBox2.Controls.Add(Me.txtNroBeneficiario)
        Me.GroupBox2.Controls.Add(Me.Label42)
        Me.GroupBox2.Controls.Add(Me.txtJubiladoCaja)
        Me.GroupBox2.Controls.Add(Me.Label41)
        Me.GroupBox2.Controls.Add(Me.cbxRelacionLaboral)
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.dtpFechaIngreso)
        Me.GroupBox2.Controls.Add(Me.Label37)
        Me.GroupBox2.Controls.Add(Me.txtLugarTrabajo)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.GroupBox2.Location = New System.Drawing.Point(3, 222)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(790, 145)
        Me.GroupBox2.TabIndex = 94
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Datos Laborales"
        '
        'txtOtrosIngresos
        '
        Me.txtOtrosIngresos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOtrosIngresos.Location = New System.Drawing.Point(491, 70)
        Me.txtOtrosIngresos.Name = "txtOtrosIngresos"
        Me.txtOtrosIngresos.Size = New System.Drawing.Size(85, 20)
        Me.txtOtrosIngresos.TabIndex = 58
        '
        'txtIngresosDemostrables
        '
        Me.txtIngresosDemostrables.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIngresosDemostrables.Location = New System.Drawing.Point(317, 69)
        Me.txtIngresosDemostrables.Name = "txtIngresosDemostrables"
        Me.txtIngresosDemostrables.Size = New System.Drawing.Size(85, 20)
        Me.txtIngresosDemostrables.TabIndex = 57
        '
        'txtIngresosMensuales
        '
        Me.txtIngresosMensuales.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtIngresosMensuales.Location = New System.Drawing.Point(122, 70)
        Me.txtIngresosMensuales.Name = "txtIngresosMensuales"
        Me.txtIngresosMensuales.Size = New System.Drawing.Size(85, 20)
        Me.txtIngresosMensuales.TabIndex = 56
        '
        'txtObservacionesDatosLaborales
        '
        Me.txtObservacionesDatosLaborales.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right,System.Windows.Forms.AnchorStyles)
        Me.txtObservacionesDatosLaborales.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtObservacionesDatosLaborales.Location = New System.Drawing.Point(122, 96)
        Me.txtObservacionesDatosLaborales.Multiline = True
        Me.txtObservacionesDatosLaborales.Name = "txtObservacionesDatosLaborales"
        Me.txtObservacionesDatosLaborales.Size = New System.Drawing.Size(660, 39)
        Me.txtObservacionesDatosLaborales.TabIndex = 52
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label46.ForeColor = System.Drawing.Color.White
        Me.Label46.Location = New System.Drawing.Point(20, 99)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(96, 13)
        Me.Label46.TabIndex = 51
        Me.Label46.Text = "Observaciones:"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label45.ForeColor = System.Drawing.Color.White
        Me.Label45.Location = New System.Drawing.Point(408, 73)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(77, 13)
        Me.Label45.TabIndex = 49
        Me.Label45.Text = "Otros Ing.:$"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label44.ForeColor = System.Drawing.Color.White
        Me.Label44.Location = New System.Drawing.Point(213, 73)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(98, 13)
        Me.Label44.TabIndex = 47
        Me.Label44.Text = "Demostrables:$"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label43.ForeColor = System.Drawing.Color.White
        Me.Label43.Location = New System.Drawing.Point(15, 73)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(101, 13)
        Me.Label43.TabIndex = 45
        Me.Label43.Text = "Ing.Mensuales:$"
        '
        'txtNroBeneficiario
        '
        Me.txtNroBeneficiario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtNroBeneficiario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNroBeneficiario.Location = New System.Drawing.Point(669, 43)
        Me.txtNroBeneficiario.Name = "txtNroBeneficiario"
        Me.txtNroBeneficiario.Size = New System.Drawing.Size(112, 20)
        Me.txtNroBeneficiario.TabIndex = 44
        '
        'Label42
        '
        Me.Label42.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label42.ForeColor = System.Drawing.Color.White
        Me.Label42.Location = New System.Drawing.Point(560, 46)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(103, 13)
        Me.Label42.TabIndex = 43
        Me.Label42.Text = "Nro.Beneficiario:"
        '
        'txtJubiladoCaja
        '
        Me.txtJubiladoCaja.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtJubiladoCaja.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtJubiladoCaja.Location = New System.Drawing.Point(122, 43)
        Me.txtJubiladoCaja.Name = "txtJubiladoCaja"
        Me.txtJubiladoCaja.Size = New System.Drawing.Size(432, 20)
        Me.txtJubiladoCaja.TabIndex = 42
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label41.ForeColor = System.Drawing.Color.White
        Me.Label41.Location = New System.Drawing.Point(26, 46)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(90, 13)
        Me.Label41.TabIndex = 41
        Me.Label41.Text = "Jubilado-Caja:"
        '
        'cbxRelacionLaboral
        '
        Me.cbxRelacionLaboral.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cbxRelacionLaboral.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxRelacionLaboral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cbxRelacionLaboral.FormattingEnabled = True
        Me.cbxRelacionLaboral.Location = New System.Drawing.Point(477, 17)
        Me.cbxRelacionLaboral.Name = "cbxRelacionLaboral"
        Me.cbxRelacionLaboral.Size = New System.Drawing.Size(141, 21)
        Me.cbxRelacionLaboral.TabIndex = 40
        '
        'Label38
        '
        Me.Label38.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label38.ForeColor = System.Drawing.Color.White
        Me.Label38.Location = New System.Drawing.Point(419, 20)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(60, 13)
        Me.Label38.TabIndex = 39
        Me.Label38.Text = "Relación:"
        '
        'dtpFechaIngreso
        '
        Me.dtpFechaIngreso.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.dtpFechaIngreso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpFechaIngreso.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIngreso.Location = New System.Drawing.Point(686, 17)
        Me.dtpFechaIngreso.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpFechaIngreso.Name = "dtpFechaIngreso"
        Me.dtpFechaIngreso.Size = New System.Drawing.Size(95, 20)
        Me.dtpFechaIngreso.TabIndex = 38
        '
        'Label37
        '
        Me.Label37.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label37.ForeColor = System.Drawing.Color.White
        Me.Label37.Location = New System.Drawing.Point(624, 20)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(56, 13)
        Me.Label37.TabIndex = 37
        Me.Label37.Text = "Ingreso:"
        '
        'txtLugarTrabajo
        '
        Me.txtLugarTrabajo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtLugarTrabajo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLugarTrabajo.Location = New System.Drawing.Point(122, 17)
        Me.txtLugarTrabajo.Name = "txtLugarTrabajo"
        Me.txtLugarTrabajo.Size = New System.Drawing.Size(291, 20)
        Me.txtLugarTrabajo.TabIndex = 36
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label36.ForeColor = System.Drawing.Color.White
        Me.Label36.Location = New System.Drawing.Point(6, 20)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(109, 13)
        Me.Label36.TabIndex = 35
        Me.Label36.Text = "Lugar de Trabajo:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.GroupBox3.Controls.Add(Me.Label63)
        Me.GroupBox3.Controls.Add(Me.txtOtrosCasos)
        Me.GroupBox3.Controls.Add(Me.txtPropietario)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.dtpFechaFin)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.dtpHabitaDesde)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.cbxPagoPropiedad)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.txtDomicilioDatosCrediticios)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.cbxEstadoPropiedad)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.GroupBox3.Location = New System.Drawing.Point(368, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(425, 210)
        Me.GroupBox3.TabIndex = 92
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Residencia"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Enabled = False
        Me.Label63.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label63.ForeColor = System.Drawing.Color.White
        Me.Label63.Location = New System.Drawing.Point(18, 120)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(79, 13)
        Me.Label63.TabIndex = 38
        Me.Label63.Text = "Otro estado:"
        '
        'txtOtrosCasos
        '
        Me.txtOtrosCasos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtOtrosCasos.Enabled = False
        Me.txtOtrosCasos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOtrosCasos.Location = New System.Drawing.Point(100, 120)
        Me.txtOtrosCasos.Multiline = True
        Me.txtOtrosCasos.Name = "txtOtrosCasos"
        Me.txtOtrosCasos.Size = New System.Drawing.Size(316, 79)
        Me.txtOtrosCasos.TabIndex = 37
        '
        'txtPropietario
        '
        Me.txtPropietario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtPropietario.Enabled = False
        Me.txtPropietario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPropietario.Location = New System.Drawing.Point(100, 94)
        Me.txtPropietario.Name = "txtPropietario"
        Me.txtPropietario.Size = New System.Drawing.Size(318, 20)
        Me.txtPropietario.TabIndex = 36
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label28.ForeColor = System.Drawing.Color.White
        Me.Label28.Location = New System.Drawing.Point(23, 97)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(74, 13)
        Me.Label28.TabIndex = 35
        Me.Label28.Text = "Propietario:"
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Enabled = False
        Me.dtpFechaFin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(274, 68)
        Me.dtpFechaFin.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(106, 20)
        Me.dtpFechaFin.TabIndex = 34
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(224, 74)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(44, 13)
        Me.Label27.TabIndex = 33
        Me.Label27.Text = "Hasta:"
        '
        'dtpHabitaDesde
        '
        Me.dtpHabitaDesde.Enabled = False
        Me.dtpHabitaDesde.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpHabitaDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHabitaDesde.Location = New System.Drawing.Point(100, 68)
        Me.dtpHabitaDesde.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpHabitaDesde.Name = "dtpHabitaDesde"
        Me.dtpHabitaDesde.Size = New System.Drawing.Size(106, 20)
        Me.dtpHabitaDesde.TabIndex = 32
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(9, 74)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 13)
        Me.Label15.TabIndex = 31
        Me.Label15.Text = "Reside desde:"
        '
        'cbxPagoPropiedad
        '
        Me.cbxPagoPropiedad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cbxPagoPropiedad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPagoPropiedad.Enabled = False
        Me.cbxPagoPropiedad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cbxPagoPropiedad.FormattingEnabled = True
        Me.cbxPagoPropiedad.Location = New System.Drawing.Point(274, 41)
        Me.cbxPagoPropiedad.Name = "cbxPagoPropiedad"
        Me.cbxPagoPropiedad.Size = New System.Drawing.Size(142, 21)
        Me.cbxPagoPropiedad.TabIndex = 30
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label33.ForeColor = System.Drawing.Color.White
        Me.Label33.Location = New System.Drawing.Point(228, 44)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(40, 13)
        Me.Label33.TabIndex = 29
        Me.Label33.Text = "Pago:"
        '
        'txtDomicilioDatosCrediticios
        '
        Me.txtDomicilioDatosCrediticios.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtDomicilioDatosCrediticios.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDomicilioDatosCrediticios.Location = New System.Drawing.Point(100, 15)
        Me.txtDomicilioDatosCrediticios.Name = "txtDomicilioDatosCrediticios"
        Me.txtDomicilioDatosCrediticios.Size = New System.Drawing.Size(316, 20)
        Me.txtDomicilioDatosCrediticios.TabIndex = 28
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(33, 18)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(64, 13)
        Me.Label31.TabIndex = 27
        Me.Label31.Text = "Domicilio:"
        '
        'cbxEstadoPropiedad
        '
        Me.cbxEstadoPropiedad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxEstadoPropiedad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cbxEstadoPropiedad.FormattingEnabled = True
        Me.cbxEstadoPropiedad.Location = New System.Drawing.Point(100, 41)
        Me.cbxEstadoPropiedad.Name = "cbxEstadoPropiedad"
        Me.cbxEstadoPropiedad.Size = New System.Drawing.Size(122, 21)
        Me.cbxEstadoPropiedad.TabIndex = 1
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label30.ForeColor = System.Drawing.Color.White
        Me.Label30.Location = New System.Drawing.Point(47, 44)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(50, 13)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "Estado:"
        '
        'btoDelMail
        '
        Me.btoDelMail.Image = CType(resources.GetObject("btoDelMail.Image"),System.Drawing.Image)
        Me.btoDelMail.Location = New System.Drawing.Point(308, 38)
        Me.btoDelMail.Name = "btoDelMail"
        Me.btoDelMail.Size = New System.Drawing.Size(36, 23)
        Me.btoDelMail.TabIndex = 55
        Me.btoDelMail.UseVisualStyleBackColor = True
        '
        'btoAddMail
        '
        Me.btoAddMail.Image = CType(resources.GetObject("btoAddMail.Image"),System.Drawing.Image)
        Me.btoAddMail.Location = New System.Drawing.Point(308, 11)
        Me.btoAddMail.Name = "btoAddMail"
        Me.btoAddMail.Size = New System.Drawing.Size(36, 23)
        Me.btoAddMail.TabIndex = 54
        Me.btoAddMail.UseVisualStyleBackColor = True
        '
        'tabRelaciones
        '
        Me.tabRelaciones.BackColor = System.Drawing.Color.FromArgb(CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer))
        Me.tabRelaciones.Controls.Add(Me.GroupBox4)
        Me.tabRelaciones.Controls.Add(Me.GroupBox6)
        Me.tabRelaciones.Location = New System.Drawing.Point(4, 22)
        Me.tabRelaciones.Name = "tabRelaciones"
        Me.tabRelaciones.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRelaciones.Size = New System.Drawing.Size(799, 517)
        Me.tabRelaciones.TabIndex = 2
        Me.tabRelaciones.Text = "Relaciones"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.lblEntidadBuscada)
        Me.GroupBox4.Controls.Add(Me.btnBuscar)
        Me.GroupBox4.Controls.Add(Me.cbxTipoRelacion)
        Me.GroupBox4.Controls.Add(Me.btnAgregarRelacion)
        Me.GroupBox4.Controls.Add(Me.btnQuitarRelacion)
        Me.GroupBox4.Controls.Add(Me.Label74)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.GroupBox4.Location = New System.Drawing.Point(487, 178)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(306, 149)
        Me.GroupBox4.TabIndex = 62
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Editar Vínculos"
        '
        'lblEntidadBuscada
        '
        Me.lblEntidadBuscada.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblEntidadBuscada.AutoEllipsis = True
        Me.lblEntidadBuscada.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblEntidadBuscada.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.lblEntidadBuscada.Location = New System.Drawing.Point(6, 110)
        Me.lblEntidadBuscada.Name = "lblEntidadBuscada"
        Me.lblEntidadBuscada.Size = New System.Drawing.Size(294, 36)
        Me.lblEntidadBuscada.TabIndex = 63
        Me.lblEntidadBuscada.Text = "Pérez, Marta Inés"
        Me.lblEntidadBuscada.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnBuscar
        '
        Me.btnBuscar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnBuscar.ForeColor = System.Drawing.Color.Black
        Me.btnBuscar.Image = CType(resources.GetObject("btnBuscar.Image"),System.Drawing.Image)
        Me.btnBuscar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBuscar.Location = New System.Drawing.Point(111, 21)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(126, 23)
        Me.btnBuscar.TabIndex = 10
        Me.btnBuscar.Text = "Buscar Personas"
        Me.btnBuscar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBuscar.UseVisualStyleBackColor = True
        '
        'cbxTipoRelacion
        '
        Me.cbxTipoRelacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipoRelacion.FormattingEnabled = True
        Me.cbxTipoRelacion.Location = New System.Drawing.Point(111, 50)
        Me.cbxTipoRelacion.Name = "cbxTipoRelacion"
        Me.cbxTipoRelacion.Size = New System.Drawing.Size(172, 21)
        Me.cbxTipoRelacion.TabIndex = 20
        '
        'btnAgregarRelacion
        '
        Me.btnAgregarRelacion.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnAgregarRelacion.ForeColor = System.Drawing.Color.Black
        Me.btnAgregarRelacion.Image = CType(resources.GetObject("btnAgregarRelacion.Image"),System.Drawing.Image)
        Me.btnAgregarRelacion.Location = New System.Drawing.Point(111, 77)
        Me.btnAgregarRelacion.Name = "btnAgregarRelacion"
        Me.btnAgregarRelacion.Size = New System.Drawing.Size(34, 23)
        Me.btnAgregarRelacion.TabIndex = 30
        Me.btnAgregarRelacion.UseVisualStyleBackColor = True
        '
        'btnQuitarRelacion
        '
        Me.btnQuitarRelacion.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnQuitarRelacion.ForeColor = System.Drawing.Color.Black
        Me.btnQuitarRelacion.Image = CType(resources.GetObject("btnQuitarRelacion.Image"),System.Drawing.Image)
        Me.btnQuitarRelacion.Location = New System.Drawing.Point(151, 77)
        Me.btnQuitarRelacion.Name = "btnQuitarRelacion"
        Me.btnQuitarRelacion.Size = New System.Drawing.Size(34, 23)
        Me.btnQuitarRelacion.TabIndex = 40
        Me.btnQuitarRelacion.UseVisualStyleBackColor = True
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label74.ForeColor = System.Drawing.Color.White
        Me.Label74.Location = New System.Drawing.Point(6, 53)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(99, 13)
        Me.Label74.TabIndex = 48
        Me.Label74.Text = "Tipo de Vínculo:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right,System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.dgvPersonasRelacionadas)
        Me.GroupBox6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.GroupBox6.Location = New System.Drawing.Point(7, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(476, 674)
        Me.GroupBox6.TabIndex = 61
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Vínculos del Asociado"
        '
        'dgvPersonasRelacionadas
        '
        Me.dgvPersonasRelacionadas.AllowUserToAddRows = False
        Me.dgvPersonasRelacionadas.AllowUserToDeleteRows = False
        Me.dgvPersonasRelacionadas.AllowUserToOrderColumns = True
        Me.dgvPersonasRelacionadas.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.dgvPersonasRelacionadas.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(84,Byte),Integer), CType(CType(84,Byte),Integer), CType(CType(84,Byte),Integer))
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(0,Byte),Integer))
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPersonasRelacionadas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgvPersonasRelacionadas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPersonasRelacionadas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Apellido, Me.DataGridViewTextBoxColumn1, Me.aniversario, Me.cumpleanios})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(0,Byte),Integer))
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84,Byte),Integer), CType(CType(84,Byte),Integer), CType(CType(84,Byte),Integer))
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(0,Byte),Integer))
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPersonasRelacionadas.DefaultCellStyle = DataGridViewCellStyle14
        Me.dgvPersonasRelacionadas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPersonasRelacionadas.GridColor = System.Drawing.Color.White
        Me.dgvPersonasRelacionadas.Location = New System.Drawing.Point(3, 17)
        Me.dgvPersonasRelacionadas.Name = "dgvPersonasRelacionadas"
        Me.dgvPersonasRelacionadas.ReadOnly = True
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84,Byte),Integer), CType(CType(84,Byte),Integer), CType(CType(84,Byte),Integer))
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(0,Byte),Integer))
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPersonasRelacionadas.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dgvPersonasRelacionadas.RowHeadersVisible = False
        Me.dgvPersonasRelacionadas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPersonasRelacionadas.Size = New System.Drawing.Size(470, 654)
        Me.dgvPersonasRelacionadas.TabIndex = 54
        '
        'Apellido
        '
        Me.Apellido.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Apellido.DataPropertyName = "AyN"
        Me.Apellido.HeaderText = "Apellido"
        Me.Apellido.Name = "Apellido"
        Me.Apellido.ReadOnly = True
        Me.Apellido.Width = 77
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "relacion"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Vínculos"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 79
        '
        'aniversario
        '
        Me.aniversario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.aniversario.DataPropertyName = "Cumpleanios"
        Me.aniversario.HeaderText = "Cumpleaños"
        Me.aniversario.Name = "aniversario"
        Me.aniversario.ReadOnly = True
        Me.aniversario.Width = 103
        '
        'cumpleanios
        '
        Me.cumpleanios.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cumpleanios.DataPropertyName = "Aniversario"
        Me.cumpleanios.HeaderText = "Aniversario"
        Me.cumpleanios.Name = "cumpleanios"
        Me.cumpleanios.ReadOnly = True
        Me.cumpleanios.Width = 97
        '
        'TabDatosNutricionales
        '
        Me.TabDatosNutricionales.BackColor = System.Drawing.Color.FromArgb(CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer))
        Me.TabDatosNutricionales.Controls.Add(Me.GroupBox9)
        Me.TabDatosNutricionales.Controls.Add(Me.GroupBox11)
        Me.TabDatosNutricionales.Controls.Add(Me.GroupBox12)
        Me.TabDatosNutricionales.Controls.Add(Me.GroupBox10)
        Me.TabDatosNutricionales.Controls.Add(Me.GroupBox7)
        Me.TabDatosNutricionales.Location = New System.Drawing.Point(4, 22)
        Me.TabDatosNutricionales.Name = "TabDatosNutricionales"
        Me.TabDatosNutricionales.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDatosNutricionales.Size = New System.Drawing.Size(799, 517)
        Me.TabDatosNutricionales.TabIndex = 3
        Me.TabDatosNutricionales.Text = "Datos Nutricionales"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.dgvProductos)
        Me.GroupBox9.Controls.Add(Me.btnAgregar)
        Me.GroupBox9.Controls.Add(Me.btnBuscarProducto)
        Me.GroupBox9.Controls.Add(Me.txtDescProd)
        Me.GroupBox9.Controls.Add(Me.Label61)
        Me.GroupBox9.ForeColor = System.Drawing.Color.White
        Me.GroupBox9.Location = New System.Drawing.Point(325, 279)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(455, 141)
        Me.GroupBox9.TabIndex = 270
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Intolerancias Específicas"
        '
        'dgvProductos
        '
        Me.dgvProductos.AllowUserToAddRows = False
        Me.dgvProductos.AllowUserToDeleteRows = False
        Me.dgvProductos.AllowUserToResizeRows = False
        Me.dgvProductos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.dgvProductos.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvProductos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvProductos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProductos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.productoid, Me.Plato})
        Me.dgvProductos.ContextMenuStrip = Me.cmsProductos
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84,Byte),Integer), CType(CType(84,Byte),Integer), CType(CType(84,Byte),Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(0,Byte),Integer))
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvProductos.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvProductos.Location = New System.Drawing.Point(6, 44)
        Me.dgvProductos.Name = "dgvProductos"
        Me.dgvProductos.ReadOnly = True
        Me.dgvProductos.RowHeadersVisible = False
        Me.dgvProductos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvProductos.Size = New System.Drawing.Size(436, 86)
        Me.dgvProductos.TabIndex = 20
        '
        'productoid
        '
        Me.productoid.DataPropertyName = "cliente_intolerancia_producto_id"
        Me.productoid.HeaderText = "productoid"
        Me.productoid.Name = "productoid"
        Me.productoid.ReadOnly = True
        Me.productoid.Visible = False
        '
        'Plato
        '
        Me.Plato.DataPropertyName = "vProducto"
        Me.Plato.HeaderText = "Alimento"
        Me.Plato.Name = "Plato"
        Me.Plato.ReadOnly = True
        Me.Plato.Width = 350
        '
        'cmsProductos
        '
        Me.cmsProductos.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsProductos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EliminarToolStripMenuItem})
        Me.cmsProductos.Name = "cmsProductos"
        Me.cmsProductos.Size = New System.Drawing.Size(118, 26)
        '
        'EliminarToolStripMenuItem
        '
        Me.EliminarToolStripMenuItem.Name = "EliminarToolStripMenuItem"
        Me.EliminarToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.EliminarToolStripMenuItem.Text = "Eliminar"
        '
        'btnAgregar
        '
        Me.btnAgregar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnAgregar.Image = CType(resources.GetObject("btnAgregar.Image"),System.Drawing.Image)
        Me.btnAgregar.Location = New System.Drawing.Point(410, 16)
        Me.btnAgregar.Name = "btnAgregar"
        Me.btnAgregar.Size = New System.Drawing.Size(32, 23)
        Me.btnAgregar.TabIndex = 26
        Me.btnAgregar.Tag = "agregar"
        Me.btnAgregar.UseVisualStyleBackColor = True
        Me.btnAgregar.Visible = false
        '
        'btnBuscarProducto
        '
        Me.btnBuscarProducto.ForeColor = System.Drawing.Color.Black
        Me.btnBuscarProducto.Image = CType(resources.GetObject("btnBuscarProducto.Image"),System.Drawing.Image)
        Me.btnBuscarProducto.Location = New System.Drawing.Point(6, 18)
        Me.btnBuscarProducto.Name = "btnBuscarProducto"
        Me.btnBuscarProducto.Size = New System.Drawing.Size(125, 23)
        Me.btnBuscarProducto.TabIndex = 10
        Me.btnBuscarProducto.Text = "Buscar Alimento"
        Me.btnBuscarProducto.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnBuscarProducto.UseVisualStyleBackColor = True
        '
        'txtDescProd
        '
        Me.txtDescProd.Location = New System.Drawing.Point(235, 18)
        Me.txtDescProd.Name = "txtDescProd"
        Me.txtDescProd.ReadOnly = True
        Me.txtDescProd.Size = New System.Drawing.Size(169, 20)
        Me.txtDescProd.TabIndex = 1
        Me.txtDescProd.Visible = false
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(179, 21)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(50, 13)
        Me.Label61.TabIndex = 0
        Me.Label61.Text = "Alimento:"
        Me.Label61.Visible = false
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.cbxAlimentacionActual)
        Me.GroupBox11.Controls.Add(Me.txtObsAlimenticio)
        Me.GroupBox11.Controls.Add(Me.Label52)
        Me.GroupBox11.Controls.Add(Me.txtExpDietas)
        Me.GroupBox11.Controls.Add(Me.Label53)
        Me.GroupBox11.Controls.Add(Me.Label54)
        Me.GroupBox11.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.GroupBox11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.GroupBox11.Location = New System.Drawing.Point(6, 426)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(774, 78)
        Me.GroupBox11.TabIndex = 280
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Complementario"
        '
        'cbxAlimentacionActual
        '
        Me.cbxAlimentacionActual.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxAlimentacionActual.DropDownWidth = 250
        Me.cbxAlimentacionActual.FormattingEnabled = True
        Me.cbxAlimentacionActual.Location = New System.Drawing.Point(607, 17)
        Me.cbxAlimentacionActual.Name = "cbxAlimentacionActual"
        Me.cbxAlimentacionActual.Size = New System.Drawing.Size(154, 22)
        Me.cbxAlimentacionActual.TabIndex = 20
        '
        'txtObsAlimenticio
        '
        Me.txtObsAlimenticio.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.txtObsAlimenticio.Location = New System.Drawing.Point(267, 45)
        Me.txtObsAlimenticio.MaxLength = 100
        Me.txtObsAlimenticio.Name = "txtObsAlimenticio"
        Me.txtObsAlimenticio.Size = New System.Drawing.Size(494, 22)
        Me.txtObsAlimenticio.TabIndex = 30
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label52.ForeColor = System.Drawing.Color.White
        Me.Label52.Location = New System.Drawing.Point(165, 49)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(96, 13)
        Me.Label52.TabIndex = 243
        Me.Label52.Text = "Observaciones:"
        '
        'txtExpDietas
        '
        Me.txtExpDietas.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.txtExpDietas.Location = New System.Drawing.Point(267, 17)
        Me.txtExpDietas.MaxLength = 100
        Me.txtExpDietas.Name = "txtExpDietas"
        Me.txtExpDietas.Size = New System.Drawing.Size(171, 22)
        Me.txtExpDietas.TabIndex = 10
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label53.ForeColor = System.Drawing.Color.White
        Me.Label53.Location = New System.Drawing.Point(29, 21)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(232, 13)
        Me.Label53.TabIndex = 241
        Me.Label53.Text = "Experiencia dietas/planes alimentarios:"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label54.ForeColor = System.Drawing.Color.White
        Me.Label54.Location = New System.Drawing.Point(444, 21)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(157, 13)
        Me.Label54.TabIndex = 239
        Me.Label54.Text = "Como es su alimentación?"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.clbIntolerancia)
        Me.GroupBox12.ForeColor = System.Drawing.Color.White
        Me.GroupBox12.Location = New System.Drawing.Point(6, 279)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(313, 141)
        Me.GroupBox12.TabIndex = 260
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Intolerancias Genereales"
        '
        'clbIntolerancia
        '
        Me.clbIntolerancia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.clbIntolerancia.BackColor = System.Drawing.Color.FromArgb(CType(CType(150,Byte),Integer), CType(CType(150,Byte),Integer), CType(CType(150,Byte),Integer))
        Me.clbIntolerancia.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.clbIntolerancia.CheckOnClick = true
        Me.clbIntolerancia.ColumnWidth = 120
        Me.clbIntolerancia.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.clbIntolerancia.ForeColor = System.Drawing.Color.White
        Me.clbIntolerancia.FormattingEnabled = True
        Me.clbIntolerancia.Location = New System.Drawing.Point(15, 24)
        Me.clbIntolerancia.MultiColumn = True
        Me.clbIntolerancia.Name = "clbIntolerancia"
        Me.clbIntolerancia.Size = New System.Drawing.Size(286, 80)
        Me.clbIntolerancia.TabIndex = 10
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.dgvEntidadCaracteristicas)
        Me.GroupBox10.Controls.Add(Me.btnBuscarDiagMed)
        Me.GroupBox10.Controls.Add(Me.lblDiagNutric)
        Me.GroupBox10.Controls.Add(Me.txtImc)
        Me.GroupBox10.Controls.Add(Me.Label60)
        Me.GroupBox10.Controls.Add(Me.Label58)
        Me.GroupBox10.Controls.Add(Me.Label55)
        Me.GroupBox10.Controls.Add(Me.txtEstatura)
        Me.GroupBox10.Controls.Add(Me.Label50)
        Me.GroupBox10.Controls.Add(Me.Label49)
        Me.GroupBox10.Controls.Add(Me.txtPeso)
        Me.GroupBox10.Controls.Add(Me.Label59)
        Me.GroupBox10.Controls.Add(Me.Label57)
        Me.GroupBox10.Controls.Add(Me.Label62)
        Me.GroupBox10.Controls.Add(Me.Label56)
        Me.GroupBox10.Controls.Add(Me.txtDiagMed)
        Me.GroupBox10.Controls.Add(Me.txtMedTrat)
        Me.GroupBox10.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.GroupBox10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.GroupBox10.Location = New System.Drawing.Point(6, 5)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(776, 138)
        Me.GroupBox10.TabIndex = 241
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Diagnóstico"
        '
        'dgvEntidadCaracteristicas
        '
        Me.dgvEntidadCaracteristicas.AllowUserToAddRows = False
        Me.dgvEntidadCaracteristicas.AllowUserToDeleteRows = False
        Me.dgvEntidadCaracteristicas.AllowUserToResizeRows = False
        Me.dgvEntidadCaracteristicas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.dgvEntidadCaracteristicas.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.dgvEntidadCaracteristicas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEntidadCaracteristicas.ColumnHeadersVisible = False
        Me.dgvEntidadCaracteristicas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3})
        Me.dgvEntidadCaracteristicas.ContextMenuStrip = Me.cmsCaracteristicas
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Verdana", 9.0!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(0,Byte),Integer))
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84,Byte),Integer), CType(CType(84,Byte),Integer), CType(CType(84,Byte),Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(0,Byte),Integer))
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvEntidadCaracteristicas.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgvEntidadCaracteristicas.Location = New System.Drawing.Point(142, 57)
        Me.dgvEntidadCaracteristicas.Name = "dgvEntidadCaracteristicas"
        Me.dgvEntidadCaracteristicas.ReadOnly = True
        Me.dgvEntidadCaracteristicas.RowHeadersVisible = False
        Me.dgvEntidadCaracteristicas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvEntidadCaracteristicas.Size = New System.Drawing.Size(193, 75)
        Me.dgvEntidadCaracteristicas.TabIndex = 244
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "vCaracteristica"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Alimento"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 5
        '
        'cmsCaracteristicas
        '
        Me.cmsCaracteristicas.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsCaracteristicas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnQuitarCaracteristica})
        Me.cmsCaracteristicas.Name = "cmsCaracteristicas"
        Me.cmsCaracteristicas.Size = New System.Drawing.Size(108, 26)
        '
        'btnQuitarCaracteristica
        '
        Me.btnQuitarCaracteristica.Name = "btnQuitarCaracteristica"
        Me.btnQuitarCaracteristica.Size = New System.Drawing.Size(107, 22)
        Me.btnQuitarCaracteristica.Text = "Quitar"
        '
        'btnBuscarDiagMed
        '
        Me.btnBuscarDiagMed.Image = CType(resources.GetObject("btnBuscarDiagMed.Image"),System.Drawing.Image)
        Me.btnBuscarDiagMed.Location = New System.Drawing.Point(110, 76)
        Me.btnBuscarDiagMed.Name = "btnBuscarDiagMed"
        Me.btnBuscarDiagMed.Size = New System.Drawing.Size(26, 26)
        Me.btnBuscarDiagMed.TabIndex = 243
        Me.btnBuscarDiagMed.UseVisualStyleBackColor = True
        '
        'lblDiagNutric
        '
        Me.lblDiagNutric.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblDiagNutric.AutoEllipsis = True
        Me.lblDiagNutric.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblDiagNutric.ForeColor = System.Drawing.Color.White
        Me.lblDiagNutric.Location = New System.Drawing.Point(602, 22)
        Me.lblDiagNutric.Name = "lblDiagNutric"
        Me.lblDiagNutric.Size = New System.Drawing.Size(166, 14)
        Me.lblDiagNutric.TabIndex = 242
        Me.lblDiagNutric.Text = "(Indicar peso y estatura)"
        '
        'txtImc
        '
        Me.txtImc.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtImc.Location = New System.Drawing.Point(415, 19)
        Me.txtImc.MaxLength = 100
        Me.txtImc.Name = "txtImc"
        Me.txtImc.ReadOnly = True
        Me.txtImc.Size = New System.Drawing.Size(62, 21)
        Me.txtImc.TabIndex = 30
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label60.ForeColor = System.Drawing.Color.White
        Me.Label60.Location = New System.Drawing.Point(374, 23)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(35, 13)
        Me.Label60.TabIndex = 241
        Me.Label60.Text = "IMC:"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Verdana", 7.25!)
        Me.Label58.ForeColor = System.Drawing.Color.White
        Me.Label58.Location = New System.Drawing.Point(339, 23)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(30, 12)
        Me.Label58.TabIndex = 239
        Me.Label58.Text = "mts."
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Verdana", 7.25!)
        Me.Label55.ForeColor = System.Drawing.Color.White
        Me.Label55.Location = New System.Drawing.Point(166, 23)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(33, 12)
        Me.Label55.TabIndex = 238
        Me.Label55.Text = "Kgrs."
        '
        'txtEstatura
        '
        Me.txtEstatura.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtEstatura.Location = New System.Drawing.Point(271, 19)
        Me.txtEstatura.MaxLength = 100
        Me.txtEstatura.Name = "txtEstatura"
        Me.txtEstatura.Size = New System.Drawing.Size(62, 21)
        Me.txtEstatura.TabIndex = 20
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label50.ForeColor = System.Drawing.Color.White
        Me.Label50.Location = New System.Drawing.Point(15, 23)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(77, 13)
        Me.Label50.TabIndex = 200
        Me.Label50.Text = "Peso actual:"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label49.ForeColor = System.Drawing.Color.White
        Me.Label49.Location = New System.Drawing.Point(206, 23)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(59, 13)
        Me.Label49.TabIndex = 198
        Me.Label49.Text = "Estatura:"
        '
        'txtPeso
        '
        Me.txtPeso.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtPeso.Location = New System.Drawing.Point(98, 19)
        Me.txtPeso.MaxLength = 100
        Me.txtPeso.Name = "txtPeso"
        Me.txtPeso.Size = New System.Drawing.Size(62, 21)
        Me.txtPeso.TabIndex = 10
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label59.ForeColor = System.Drawing.Color.White
        Me.Label59.Location = New System.Drawing.Point(341, 60)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(100, 13)
        Me.Label59.TabIndex = 237
        Me.Label59.Text = "Médico tratante:"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label57.ForeColor = System.Drawing.Color.White
        Me.Label57.Location = New System.Drawing.Point(483, 23)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(113, 13)
        Me.Label57.TabIndex = 226
        Me.Label57.Text = "Diagn. Nutricional:"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label62.ForeColor = System.Drawing.Color.White
        Me.Label62.Location = New System.Drawing.Point(389, 89)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(52, 13)
        Me.Label62.TabIndex = 225
        Me.Label62.Text = "Detalle:"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label56.ForeColor = System.Drawing.Color.White
        Me.Label56.Location = New System.Drawing.Point(15, 59)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(121, 13)
        Me.Label56.TabIndex = 225
        Me.Label56.Text = "Diagnóstico Médico:"
        '
        'txtDiagMed
        '
        Me.txtDiagMed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtDiagMed.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDiagMed.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtDiagMed.Location = New System.Drawing.Point(447, 86)
        Me.txtDiagMed.MaxLength = 50
        Me.txtDiagMed.Multiline = True
        Me.txtDiagMed.Name = "txtDiagMed"
        Me.txtDiagMed.Size = New System.Drawing.Size(321, 46)
        Me.txtDiagMed.TabIndex = 50
        '
        'txtMedTrat
        '
        Me.txtMedTrat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtMedTrat.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtMedTrat.Location = New System.Drawing.Point(447, 57)
        Me.txtMedTrat.MaxLength = 57
        Me.txtMedTrat.Name = "txtMedTrat"
        Me.txtMedTrat.Size = New System.Drawing.Size(321, 21)
        Me.txtMedTrat.TabIndex = 60
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtOtraDieta)
        Me.GroupBox7.Controls.Add(Me.Label51)
        Me.GroupBox7.Controls.Add(Me.clbTipoDieta1)
        Me.GroupBox7.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.GroupBox7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(204,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.GroupBox7.Location = New System.Drawing.Point(6, 149)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(776, 124)
        Me.GroupBox7.TabIndex = 250
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Tipo de Dieta"
        '
        'txtOtraDieta
        '
        Me.txtOtraDieta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtOtraDieta.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtOtraDieta.Location = New System.Drawing.Point(58, 93)
        Me.txtOtraDieta.MaxLength = 100
        Me.txtOtraDieta.Name = "txtOtraDieta"
        Me.txtOtraDieta.Size = New System.Drawing.Size(703, 21)
        Me.txtOtraDieta.TabIndex = 20
        '
        'Label51
        '
        Me.Label51.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label51.ForeColor = System.Drawing.Color.White
        Me.Label51.Location = New System.Drawing.Point(15, 96)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(37, 13)
        Me.Label51.TabIndex = 222
        Me.Label51.Text = "Otra:"
        '
        'clbTipoDieta1
        '
        Me.clbTipoDieta1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.clbTipoDieta1.BackColor = System.Drawing.Color.FromArgb(CType(CType(150,Byte),Integer), CType(CType(150,Byte),Integer), CType(CType(150,Byte),Integer))
        Me.clbTipoDieta1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.clbTipoDieta1.CheckOnClick = true
        Me.clbTipoDieta1.ColumnWidth = 180
        Me.clbTipoDieta1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.clbTipoDieta1.ForeColor = System.Drawing.Color.White
        Me.clbTipoDieta1.FormattingEnabled = True
        Me.clbTipoDieta1.Location = New System.Drawing.Point(58, 21)
        Me.clbTipoDieta1.MultiColumn = True
        Me.clbTipoDieta1.Name = "clbTipoDieta1"
        Me.clbTipoDieta1.Size = New System.Drawing.Size(703, 48)
        Me.clbTipoDieta1.TabIndex = 10
        '
        'TabFidelizacion
        '
        Me.TabFidelizacion.BackColor = System.Drawing.Color.FromArgb(CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer))
        Me.TabFidelizacion.Controls.Add(Me.spcFidelizacion)
        Me.TabFidelizacion.Location = New System.Drawing.Point(4, 22)
        Me.TabFidelizacion.Name = "TabFidelizacion"
        Me.TabFidelizacion.Padding = New System.Windows.Forms.Padding(3)
        Me.TabFidelizacion.Size = New System.Drawing.Size(799, 517)
        Me.TabFidelizacion.TabIndex = 4
        Me.TabFidelizacion.Text = "Fidelización"
        '
        'spcFidelizacion
        '
        Me.spcFidelizacion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcFidelizacion.Location = New System.Drawing.Point(3, 3)
        Me.spcFidelizacion.Name = "spcFidelizacion"
        '
        'spcFidelizacion.Panel1
        '
        Me.spcFidelizacion.Panel1.Controls.Add(Me.spcFidIzq)
        '
        'spcFidelizacion.Panel2
        '
        Me.spcFidelizacion.Panel2.Controls.Add(Me.spcFidDcha)
        Me.spcFidelizacion.Size = New System.Drawing.Size(793, 511)
        Me.spcFidelizacion.SplitterDistance = 396
        Me.spcFidelizacion.SplitterWidth = 8
        Me.spcFidelizacion.TabIndex = 0
        '
        'spcFidIzq
        '
        Me.spcFidIzq.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcFidIzq.Location = New System.Drawing.Point(0, 0)
        Me.spcFidIzq.Name = "spcFidIzq"
        Me.spcFidIzq.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcFidIzq.Panel1
        '
        Me.spcFidIzq.Panel1.Controls.Add(Me.Label67)
        Me.spcFidIzq.Panel1.Controls.Add(Me.trvCategoriaCliente)
        '
        'spcFidIzq.Panel2
        '
        Me.spcFidIzq.Panel2.Controls.Add(Me.btnFuenBuscar)
        Me.spcFidIzq.Panel2.Controls.Add(Me.dgvMotivaciones)
        Me.spcFidIzq.Panel2.Controls.Add(Me.Label73)
        Me.spcFidIzq.Size = New System.Drawing.Size(396, 511)
        Me.spcFidIzq.SplitterDistance = 243
        Me.spcFidIzq.SplitterWidth = 8
        Me.spcFidIzq.TabIndex = 0
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label67.ForeColor = System.Drawing.Color.White
        Me.Label67.Location = New System.Drawing.Point(3, 1)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(208, 16)
        Me.Label67.TabIndex = 135
        Me.Label67.Text = "Categorias y Subcategorias"
        '
        'trvCategoriaCliente
        '
        Me.trvCategoriaCliente.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.trvCategoriaCliente.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.trvCategoriaCliente.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.trvCategoriaCliente.CheckBoxes = True
        Me.trvCategoriaCliente.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.trvCategoriaCliente.ForeColor = System.Drawing.Color.White
        Me.trvCategoriaCliente.LineColor = System.Drawing.Color.White
        Me.trvCategoriaCliente.Location = New System.Drawing.Point(3, 20)
        Me.trvCategoriaCliente.Name = "trvCategoriaCliente"
        Me.trvCategoriaCliente.ShowNodeToolTips = True
        Me.trvCategoriaCliente.Size = New System.Drawing.Size(390, 220)
        Me.trvCategoriaCliente.TabIndex = 134
        '
        'btnFuenBuscar
        '
        Me.btnFuenBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnFuenBuscar.Image = CType(resources.GetObject("btnFuenBuscar.Image"),System.Drawing.Image)
        Me.btnFuenBuscar.Location = New System.Drawing.Point(370, 3)
        Me.btnFuenBuscar.Name = "btnFuenBuscar"
        Me.btnFuenBuscar.Size = New System.Drawing.Size(26, 26)
        Me.btnFuenBuscar.TabIndex = 139
        Me.btnFuenBuscar.UseVisualStyleBackColor = True
        '
        'dgvMotivaciones
        '
        Me.dgvMotivaciones.AllowUserToAddRows = False
        Me.dgvMotivaciones.AllowUserToDeleteRows = False
        Me.dgvMotivaciones.AllowUserToResizeRows = False
        Me.dgvMotivaciones.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.dgvMotivaciones.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvMotivaciones.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMotivaciones.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvMotivaciones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMotivaciones.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFueTipo, Me.colFueNombre, Me.colFueFecha})
        Me.dgvMotivaciones.ContextMenuStrip = Me.cmsMotivaciones
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMotivaciones.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgvMotivaciones.Location = New System.Drawing.Point(0, 35)
        Me.dgvMotivaciones.Name = "dgvMotivaciones"
        Me.dgvMotivaciones.ReadOnly = True
        Me.dgvMotivaciones.RowHeadersVisible = False
        Me.dgvMotivaciones.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMotivaciones.Size = New System.Drawing.Size(396, 0)
        Me.dgvMotivaciones.TabIndex = 0
        '
        'colFueTipo
        '
        Me.colFueTipo.DataPropertyName = "vTipo"
        Me.colFueTipo.HeaderText = "Tipo"
        Me.colFueTipo.Name = "colFueTipo"
        Me.colFueTipo.ReadOnly = True
        Me.colFueTipo.Width = 53
        '
        'colFueNombre
        '
        Me.colFueNombre.DataPropertyName = "NombreFuente"
        Me.colFueNombre.HeaderText = "Procedencia"
        Me.colFueNombre.Name = "colFueNombre"
        Me.colFueNombre.ReadOnly = True
        Me.colFueNombre.Width = 92
        '
        'colFueFecha
        '
        Me.colFueFecha.DataPropertyName = "fecha_alta"
        Me.colFueFecha.HeaderText = "Fecha"
        Me.colFueFecha.Name = "colFueFecha"
        Me.colFueFecha.ReadOnly = True
        Me.colFueFecha.Visible = False
        Me.colFueFecha.Width = 62
        '
        'cmsMotivaciones
        '
        Me.cmsMotivaciones.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsMotivaciones.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnQuitarMotivacion})
        Me.cmsMotivaciones.Name = "cmsFuentes"
        Me.cmsMotivaciones.Size = New System.Drawing.Size(112, 30)
        '
        'btnQuitarMotivacion
        '
        Me.btnQuitarMotivacion.Image = CType(resources.GetObject("btnQuitarMotivacion.Image"),System.Drawing.Image)
        Me.btnQuitarMotivacion.Name = "btnQuitarMotivacion"
        Me.btnQuitarMotivacion.Size = New System.Drawing.Size(111, 26)
        Me.btnQuitarMotivacion.Text = "Quitar"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label73.ForeColor = System.Drawing.Color.White
        Me.Label73.Location = New System.Drawing.Point(3, 8)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(97, 16)
        Me.Label73.TabIndex = 138
        Me.Label73.Text = "Procedencia"
        '
        'spcFidDcha
        '
        Me.spcFidDcha.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcFidDcha.Location = New System.Drawing.Point(0, 0)
        Me.spcFidDcha.Name = "spcFidDcha"
        Me.spcFidDcha.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcFidDcha.Panel1
        '
        Me.spcFidDcha.Panel1.Controls.Add(Me.HobbieTreeView)
        Me.spcFidDcha.Panel1.Controls.Add(Me.Label71)
        '
        'spcFidDcha.Panel2
        '
        Me.spcFidDcha.Panel2.Controls.Add(Me.txtValora)
        Me.spcFidDcha.Panel2.Controls.Add(Me.Label72)
        Me.spcFidDcha.Size = New System.Drawing.Size(389, 511)
        Me.spcFidDcha.SplitterDistance = 243
        Me.spcFidDcha.SplitterWidth = 8
        Me.spcFidDcha.TabIndex = 0
        '
        'HobbieTreeView
        '
        Me.HobbieTreeView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.HobbieTreeView.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.HobbieTreeView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HobbieTreeView.CheckBoxes = True
        Me.HobbieTreeView.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.HobbieTreeView.ForeColor = System.Drawing.Color.White
        Me.HobbieTreeView.LineColor = System.Drawing.Color.White
        Me.HobbieTreeView.Location = New System.Drawing.Point(3, 20)
        Me.HobbieTreeView.Name = "HobbieTreeView"
        Me.HobbieTreeView.ShowNodeToolTips = True
        Me.HobbieTreeView.Size = New System.Drawing.Size(386, 220)
        Me.HobbieTreeView.TabIndex = 139
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label71.ForeColor = System.Drawing.Color.White
        Me.Label71.Location = New System.Drawing.Point(3, 1)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(150, 16)
        Me.Label71.TabIndex = 138
        Me.Label71.Text = "Hobbies / Deportes"
        '
        'txtValora
        '
        Me.txtValora.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtValora.Location = New System.Drawing.Point(0, 35)
        Me.txtValora.Multiline = True
        Me.txtValora.Name = "txtValora"
        Me.txtValora.Size = New System.Drawing.Size(386, 0)
        Me.txtValora.TabIndex = 129
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label72.ForeColor = System.Drawing.Color.White
        Me.Label72.Location = New System.Drawing.Point(3, 8)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(99, 16)
        Me.Label72.TabIndex = 138
        Me.Label72.Text = "Preferencias"
        '
        'tabMasDatos
        '
        Me.tabMasDatos.BackColor = System.Drawing.Color.FromArgb(CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer))
        Me.tabMasDatos.Controls.Add(Me.Label20)
        Me.tabMasDatos.Controls.Add(Me.txtDomicilioLaboral1)
        Me.tabMasDatos.Controls.Add(Me.Label17)
        Me.tabMasDatos.Controls.Add(Me.txtLegajo)
        Me.tabMasDatos.Controls.Add(Me.btnBloqueoVendedor)
        Me.tabMasDatos.Controls.Add(Me.Label69)
        Me.tabMasDatos.Controls.Add(Me.mtbCupo)
        Me.tabMasDatos.Controls.Add(Me.lblVendedor)
        Me.tabMasDatos.Controls.Add(Me.chkVendedor)
        Me.tabMasDatos.Controls.Add(Me.Label3)
        Me.tabMasDatos.Controls.Add(Me.Label22)
        Me.tabMasDatos.Controls.Add(Me.dtpFechaCasamiento)
        Me.tabMasDatos.Controls.Add(Me.cbxEstadoCivil)
        Me.tabMasDatos.Controls.Add(Me.CheckBoxAniversario)
        Me.tabMasDatos.Controls.Add(Me.Label16)
        Me.tabMasDatos.Controls.Add(Me.cbxVendedor)
        Me.tabMasDatos.Controls.Add(Me.Label4)
        Me.tabMasDatos.Controls.Add(Me.cbxProfesion)
        Me.tabMasDatos.Controls.Add(Me.Label25)
        Me.tabMasDatos.Controls.Add(Me.txtExdomicilio)
        Me.tabMasDatos.Controls.Add(Me.cbxSexo)
        Me.tabMasDatos.Controls.Add(Me.Label7)
        Me.tabMasDatos.Controls.Add(Me.btnBloqueoSucursal)
        Me.tabMasDatos.Controls.Add(Me.Label23)
        Me.tabMasDatos.Controls.Add(Me.cbxSucursal)
        Me.tabMasDatos.Location = New System.Drawing.Point(4, 22)
        Me.tabMasDatos.Name = "tabMasDatos"
        Me.tabMasDatos.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMasDatos.Size = New System.Drawing.Size(799, 517)
        Me.tabMasDatos.TabIndex = 5
        Me.tabMasDatos.Text = "Mas Datos"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(263, 144)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(54, 13)
        Me.Label20.TabIndex = 135
        Me.Label20.Text = "Nro. Leg.:"
        '
        'txtLegajo
        '
        Me.txtLegajo.Location = New System.Drawing.Point(328, 141)
        Me.txtLegajo.MaxLength = 11
        Me.txtLegajo.Name = "txtLegajo"
        Me.txtLegajo.Size = New System.Drawing.Size(116, 20)
        Me.txtLegajo.TabIndex = 134
        '
        'btnBloqueoVendedor
        '
        Me.btnBloqueoVendedor.Image = CType(resources.GetObject("btnBloqueoVendedor.Image"),System.Drawing.Image)
        Me.btnBloqueoVendedor.Location = New System.Drawing.Point(271, 15)
        Me.btnBloqueoVendedor.Name = "btnBloqueoVendedor"
        Me.btnBloqueoVendedor.Size = New System.Drawing.Size(33, 32)
        Me.btnBloqueoVendedor.TabIndex = 50
        Me.btnBloqueoVendedor.UseVisualStyleBackColor = True
        '
        'chkVendedor
        '
        Me.chkVendedor.AutoSize = True
        Me.chkVendedor.Location = New System.Drawing.Point(250, 25)
        Me.chkVendedor.Name = "chkVendedor"
        Me.chkVendedor.Size = New System.Drawing.Size(15, 14)
        Me.chkVendedor.TabIndex = 49
        Me.chkVendedor.UseVisualStyleBackColor = True
        Me.chkVendedor.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(12, 25)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 13)
        Me.Label22.TabIndex = 132
        Me.Label22.Text = "Vendedor:"
        '
        'cbxVendedor
        '
        Me.cbxVendedor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxVendedor.Enabled = False
        Me.cbxVendedor.FormattingEnabled = True
        Me.cbxVendedor.Location = New System.Drawing.Point(79, 22)
        Me.cbxVendedor.Name = "cbxVendedor"
        Me.cbxVendedor.Size = New System.Drawing.Size(165, 21)
        Me.cbxVendedor.TabIndex = 24
        '
        'btnBloqueoSucursal
        '
        Me.btnBloqueoSucursal.Image = CType(resources.GetObject("btnBloqueoSucursal.Image"),System.Drawing.Image)
        Me.btnBloqueoSucursal.Location = New System.Drawing.Point(271, 87)
        Me.btnBloqueoSucursal.Name = "btnBloqueoSucursal"
        Me.btnBloqueoSucursal.Size = New System.Drawing.Size(33, 32)
        Me.btnBloqueoSucursal.TabIndex = 47
        Me.btnBloqueoSucursal.UseVisualStyleBackColor = True
        '
        'FrmAsociado
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.CancelButton = Me.btnCerrarCliente
        Me.ClientSize = New System.Drawing.Size(821, 589)
        Me.Controls.Add(Me.tabGeneral)
        Me.Controls.Add(Me.btnCerrarCliente)
        Me.Controls.Add(Me.btnGuardarCliente)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "FrmAsociado"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Datos Asociados"
        Me.cmsTel.ResumeLayout(false)
        CType(Me.ErrorProvider1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.DGVlst_Telefono,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        CType(Me.pbxFotoPrev,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.pbxFotoNext,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.pbFoto,System.ComponentModel.ISupportInitialize).EndInit
        Me.cmsFoto.ResumeLayout(false)
        Me.tabGeneral.ResumeLayout(false)
        Me.tabAsociado.ResumeLayout(false)
        Me.tabAsociado.PerformLayout
        Me.pnlFechaBloqueo.ResumeLayout(false)
        Me.pnlFechaBloqueo.PerformLayout
        Me.GroupBox8.ResumeLayout(false)
        Me.GroupBox8.PerformLayout
        Me.gbxCuentaBancaria.ResumeLayout(false)
        CType(Me.dgvCuenta,System.ComponentModel.ISupportInitialize).EndInit
        Me.cmsCuentaBancaria.ResumeLayout(false)
        Me.tabDatosComple.ResumeLayout(false)
        Me.tabDatosComple.PerformLayout
        Me.grbTransporteHabitual.ResumeLayout(false)
        Me.grbTransporteHabitual.PerformLayout
        Me.GroupBox5.ResumeLayout(false)
        Me.GroupBox5.PerformLayout
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        Me.tabRelaciones.ResumeLayout(false)
        Me.GroupBox4.ResumeLayout(false)
        Me.GroupBox4.PerformLayout
        Me.GroupBox6.ResumeLayout(false)
        CType(Me.dgvPersonasRelacionadas,System.ComponentModel.ISupportInitialize).EndInit
        Me.TabDatosNutricionales.ResumeLayout(false)
        Me.GroupBox9.ResumeLayout(false)
        Me.GroupBox9.PerformLayout
        CType(Me.dgvProductos,System.ComponentModel.ISupportInitialize).EndInit
        Me.cmsProductos.ResumeLayout(false)
        Me.GroupBox11.ResumeLayout(false)
        Me.GroupBox11.PerformLayout
        Me.GroupBox12.ResumeLayout(false)
        Me.GroupBox10.ResumeLayout(false)
        Me.GroupBox10.PerformLayout
        CType(Me.dgvEntidadCaracteristicas,System.ComponentModel.ISupportInitialize).EndInit
        Me.cmsCaracteristicas.ResumeLayout(false)
        Me.GroupBox7.ResumeLayout(false)
        Me.GroupBox7.PerformLayout
        Me.TabFidelizacion.ResumeLayout(false)
        Me.spcFidelizacion.Panel1.ResumeLayout(false)
        Me.spcFidelizacion.Panel2.ResumeLayout(false)
        CType(Me.spcFidelizacion,System.ComponentModel.ISupportInitialize).EndInit
        Me.spcFidelizacion.ResumeLayout(false)
        Me.spcFidIzq.Panel1.ResumeLayout(false)
        Me.spcFidIzq.Panel1.PerformLayout
        Me.spcFidIzq.Panel2.ResumeLayout(false)
        Me.spcFidIzq.Panel2.PerformLayout
        CType(Me.spcFidIzq,System.ComponentModel.ISupportInitialize).EndInit
        Me.spcFidIzq.ResumeLayout(false)
        CType(Me.dgvMotivaciones,System.ComponentModel.ISupportInitialize).EndInit
        Me.cmsMotivaciones.ResumeLayout(false)
        Me.spcFidDcha.Panel1.ResumeLayout(false)
        Me.spcFidDcha.Panel1.PerformLayout
        Me.spcFidDcha.Panel2.ResumeLayout(false)
        Me.spcFidDcha.Panel2.PerformLayout
        CType(Me.spcFidDcha,System.ComponentModel.ISupportInitialize).EndInit
        Me.spcFidDcha.ResumeLayout(false)
        Me.tabMasDatos.ResumeLayout(false)
        Me.tabMasDatos.PerformLayout
        Me.ResumeLayout(false)

End Sub

End Class
