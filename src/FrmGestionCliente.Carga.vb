' Builds and fills the customer management window around one customer. Both constructors hand the
' customer to the two helper objects, and Load then applies styles and rebuilds the tab strip.
' Load adds the permitted sub-forms as tabs, sets up the company and reply combos, and for
' wholesale customers widens the sales date range. Last it refreshes the balance and runs the
' sales search. That order matters: InicializarControles sets the default date ranges first, the
' wholesale override replaces the sales start date, and only then is the search run.
Imports modComunicacion
Imports modEntities
Imports modEstilos
Imports modFunciones
Imports modPermisos
Imports modStock
Imports modVentas

Partial Public Class FrmGestionCliente
    Inherits System.Windows.Forms.Form

    Private WithEvents Cls As New ClsGestionCliente
    Private WithEvents ClsCom As New ClsComunicacion(ClsVariablesSesion.Instancia)
    Private clsFacVta As New ClsFacturaVta

    Private bgsComunicacion As New BindingSource
    Private nroFoto As Integer = 1
    Dim redactando As Boolean = False

    Dim noRefrescar As Boolean = False
    Dim maximizada As Boolean = True
    ''' <summary>
    ''' Copies the optional arguments into the same-named fields, so maximizada can stop Load from
    ''' maximising the window.
    ''' </summary>
    Public Sub New(cli As cliente, Optional strPestañaActual As String = "", Optional maximizada As Boolean = True, Optional objetoAUbicar As Object = Nothing)
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Cls.Cliente = cli
        ClsCom.Cliente = cli
        Me.strPestañaActual = strPestañaActual
        Me.maximizada = maximizada
        Me.objetoAUbicar = objetoAUbicar
        Inicializar()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Leaves maximizada at its default True, so a form built this way always opens maximised.
    ''' </summary>
    Public Sub New(cli As cliente)
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Cls.Cliente = cli
        ClsCom.Cliente = cli
        ' Add any initialization after the InitializeComponent() call.
        Inicializar()
    End Sub

    Private Sub Inicializar()
        ' With AutoGenerateColumns off, these grids show only their designer columns when a
        ' DataSource is bound, not one column per property.
        dgvFacturaLineas.AutoGenerateColumns = False
        dgvFacturas.AutoGenerateColumns = False
        dgvRecibos.AutoGenerateColumns = False
        dgvReciboLinea.AutoGenerateColumns = False
        dgvPagosRecibo.AutoGenerateColumns = False
        dgvPrefactura.AutoGenerateColumns = False
        dgvPrefacturaLineas.AutoGenerateColumns = False
    End Sub

    Dim separacion As Integer = 10

    Private Sub AdecuarEstilos()
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)

        ' Read after AplicarEstilo, so colorLink takes the styled link colour and passes it on to
        ' the dialog colours.
        Me.colorLink = lklVerTareas.LinkColor

        ClsCom.SetearColoresDialogos(Nothing, Nothing, Me.colorLink)
    End Sub

    ''' <summary>
    ''' These initialisers run before the constructor body assigns the customer; Load replaces all
    ''' four instances, building three of them again from Cls.Cliente.
    ''' </summary>
    Friend WithEvents frmOEntrega As New FrmAdmOrdenesEntega(ClsVariablesSesion.Instancia, Cls.Cliente)
    Friend WithEvents frmRemitosCliente As New FrmAdmRemitosCliente(ClsVariablesSesion.Instancia, Cls.Cliente)
    Friend WithEvents frmContrato As New FrmContrato
    Friend WithEvents frmFactExistencia As New FrmFacturaExistencia("FACTURA", True, False, Cls.Cliente.Entidad)
    Dim verCuentaComprobane As Boolean = False
    Dim estrellaActiva As Integer = 1

    Private Sub FrmGestionCliente_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        AdecuarEstilos()

        If Me.maximizada Then
            Me.WindowState = FormWindowState.Maximized
        End If

        ' Clearing the pages drops the designer order; only the four pages added here, plus the
        ' permitted sub-form tabs, end up visible.
        tabGestion.TabPages.Clear()
        tabGestion.TabPages.Add(tbpVentas)
        tabGestion.TabPages.Add(tbpCuenta)
        tabGestion.TabPages.Add(tbpRecibos)
        tabGestion.TabPages.Add(tbpComunicaciones)


        Dim empTodas As New empresa
        ' A synthetic first entry so the user can pick all companies; the session company is then
        ' selected by id.
        empTodas.razonsocial = "(TODAS)"
        Dim lstEmpresas As New List(Of empresa)
        lstEmpresas.Add(empTodas)
        lstEmpresas.AddRange(ClsEnumerados.Instancia.Empresas)
        With cbxEmpresa
            .ValueMember = "id"
            .DisplayMember = "razonsocial"
            .DataSource = lstEmpresas
            .SelectedValue = ClsVariablesSesion.Instancia.Empresa.id
        End With
        FuncUtiles.cbxAjustaAncho(cbxEmpresa)


        frmOEntrega = New FrmAdmOrdenesEntega(ClsVariablesSesion.Instancia, Cls.Cliente)
        If ClsPermisos.getPermisoForm(frmOEntrega) Then
            frmOEntrega.Iniciar()
            ' Each sub-form tab is inserted at the current index of tbpCuenta, so it lands just
            ' before it. If all three are permitted, the order becomes Ventas, OEntrega, Remitos,
            ' Contrato, Cuenta, Recibos, Comunicaciones.
            tabGestion.TabPages.Insert(tabGestion.TabPages.IndexOf(tbpCuenta), frmOEntrega.Pestaña)
        End If
        frmRemitosCliente = New FrmAdmRemitosCliente(ClsVariablesSesion.Instancia, Cls.Cliente)
        If ClsPermisos.getPermisoForm(frmRemitosCliente) Then
            frmRemitosCliente.Iniciar()
            tabGestion.TabPages.Insert(tabGestion.TabPages.IndexOf(tbpCuenta), frmRemitosCliente.Pestaña)
        End If

        frmContrato = New FrmContrato(Cls.Cliente)
        If ClsPermisos.getPermisoForm(frmContrato) Then
            frmContrato.Iniciar()
            tabGestion.TabPages.Insert(tabGestion.TabPages.IndexOf(tbpCuenta), frmContrato.Pestaña)
        End If

        ' A customer counts as wholesale if any of its categories, or any parent of one of them,
        ' has vEsMayoristaAdic set.
        Dim esMayorista As Boolean = Cls.Cliente.lst_ClienteClienteCat.Exists(Function(x) x.Cliente_categoria.vEsMayoristaAdic OrElse x.Cliente_categoria.vLstPadres.Exists(Function(y) y.vEsMayoristaAdic))

        colFacLinProdStkIds.Visible = Not esMayorista
        colPrefLinProdStkIds.Visible = Not esMayorista

        btnFLVerAgrupacion.Image = My.Resources.categ
        btnPrefLinVerAgrupacion.Image = My.Resources.categ
        btnFLCambiarIDProdStk.Image = My.Resources.lock

        ' The grid's default cell colours are kept in fields before any other step runs.
        backColorCelda = dgvComunicacion.DefaultCellStyle.BackColor
        selBackColCelda = dgvComunicacion.DefaultCellStyle.SelectionBackColor

        foreColorCelda = dgvComunicacion.DefaultCellStyle.ForeColor
        selForeColCelda = dgvComunicacion.DefaultCellStyle.SelectionForeColor

        Me.Text = "Gestión del Cliente: " & Cls.Cliente.AyNCliente

        foto.Visible = False

        InicializarControles()
        If esMayorista Then
            ' This runs after InicializarControles, so it overrides the configured start date. If
            ' FechaHoy is 15 May, the search starts from 15 February.
            dtpDesdeVenta.Value = ClsVariablesSesion.Instancia.FechaHoy.AddMonths(-3)
        End If
        RefrescarSaldo()
        BuscarVentas()


        InhabilitarResponder()
        bgsComunicacion.MoveFirst()
        ' Checked after BuscarVentas; when the prefactura grid has rows, the detail panels of both
        ' splitters are collapsed.
        If dgvPrefactura.RowCount <> 0 Then
            splitVentas.Panel2Collapsed = True
            splitPrefactura.Panel2Collapsed = True
        End If

        If ClsVariablesSesion.Instancia.Empresa.hasAdicional("configura_botones_gestion_cliente", 1) Then
            ConfigurarBotones()
        End If

        cbxTipoEstdoCuenta.SelectedIndex = 0
    End Sub

    Private Sub InicializarControles()
        'fechas y usuarios

        dgvComunicacion.AutoGenerateColumns = False

        'Respuesta
        With cbxRespEstado
            .DisplayMember = "nombre"
            .ValueMember = "id"
            ' Deactivated states (vDadaDeBaja) are left out of the reply state list.
            .DataSource = ClsEnumerados.Instancia.lst_ComunicacionEstado.FindAll(Function(x) Not x.vDadaDeBaja).ToList
        End With

        With cbxRespMotivo
            .DisplayMember = "descripcionModif"
            .ValueMember = "id"
            .DataSource = ClsCom.getArbolMotivos
        End With

        ' Moved into the dialog splitter's second panel and brought to front so the panel's other
        ' controls don't cover it.
        btnResponder.Parent = spcDialogos.Panel2
        btnResponder.BringToFront()

        ' Each tab's caption is passed with its own pair of date pickers, so every tab gets its
        ' own initial range.
        parametro.GetBusquedaInicialDesdeHasta(dtpDesdeVenta.Value, dtpHastaVenta.Value, tbpVentas.Text)
        parametro.GetBusquedaInicialDesdeHasta(dtpDesdeRecibo.Value, dtpHastaRecibo.Value, tbpRecibos.Text)
        parametro.GetBusquedaInicialDesdeHasta(dtpDesdeCuenta.Value, dtpHastaCuenta.Value, tbpCuenta.Text)
        parametro.GetBusquedaInicialDesdeHasta(dtpComDesde.Value, dtpComHasta.Value, tbpComunicaciones.Text)

        ' The print button is shown only when the session user holds this named permission.
        btnImprimirFactura.Visible = ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "Imprimir Facturas Preimpresas", False, , "Creado dinamicamente, agregar descripcion")
    End Sub

End Class
