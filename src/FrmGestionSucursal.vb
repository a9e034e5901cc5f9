Imports System.Drawing.Printing
Imports modCompras
Imports modEntidad
Imports modEntities
Imports modEstilos
Imports modGeografia
Imports modPermisos
Imports modSiut
Imports modStock
Imports modTesoreria
Imports modVentas
Imports Newtonsoft.Json
Imports Telerik.Reporting
Imports Telerik.Reporting.Processing
Imports Telerik.Reporting.XmlSerialization

Partial Public Class FrmGestionSucursal 'VENTAS & ENTREGAS
    Inherits System.Windows.Forms.Form

    Dim Cls As New ClsGestionSucursal

    Dim ClsModCompraRemito As New ClsRemitosProveedor()

#Region "Constantes"
    Dim facturaCompra As Boolean = True 'por defecto va a recibir las facturas de compra
    Dim remitosRecibidos As Boolean = True 'por defecto va a recibir los remitos
    Dim pedidosRecibidos As Boolean = True 'por defecto va a recibir pedidos
#End Region

    'Organización: DEPOSITO/PROD_STOCK/PROD_STOCK_SERIES/STOCK_MOVIMIENTOS

    'MOVIMIENTO DE PRODUCTO DEL CLIENTE AL DEPOSITO DE RECEPCION
    'QUE ENCONTRAR EN LA TABLA : STOCK_MOVIMIENTOS id_envio=0, fechaRecepcion
    'INGRESO DE MERCADERIA DE CLIENTE
    'LIBERACION DE PRODUCTO DE ESTADO "RESERVADO" PARA CLIENTE->REPOSICION
    'EGRESO DE MERCADERIA RESERVADA

    ' ************************  SECTOR VENTA (EGRESO DE MERCADERIA RESERVADA EN DEPOSITO)  *******************************
    Dim bgsFactura As BindingSource = New BindingSource
    Dim bgsOrdenes As BindingSource = New BindingSource

    Public Sub New()
        InitializeComponent()
        Inicializar()
    End Sub

    Private Sub Inicializar()
        ' Column generation is turned off here in the constructor, before any grid gets a
        ' DataSource in Load. Only the columns defined in the designer are shown, not one per
        ' property of the bound objects.
        Me.dgvFacturasVenta.AutoGenerateColumns = False
        Me.dgvLineasFacturaVenta.AutoGenerateColumns = False
        Me.dgvPagosFacturaVenta.AutoGenerateColumns = False
        Me.dgvRemitos.AutoGenerateColumns = False
        Me.dgvRemitoLineaAgrupado.AutoGenerateColumns = False

        Me.dgvHojaRuta.AutoGenerateColumns = False
        Me.dgvComprobantesHoja.AutoGenerateColumns = False
        Me.dgvHRcomprobantesDetalle.AutoGenerateColumns = False

        Me.dgvReposiciones.AutoGenerateColumns = False
        Me.dgvRemitoLineaRepoAgrupado.AutoGenerateColumns = False

        ' Clearing removes every tab set in the designer. Only the tabs added below are shown, in
        ' this order, and Reposicion comes first.
        Me.tabGestion.TabPages.Clear()
        Me.tabGestion.TabPages.Add(Me.tabReposicion)
        Me.tabGestion.TabPages.Add(Me.tabVentas)
        Me.tabGestion.TabPages.Add(Me.tabRemitos)

        ' The orders form is always created, but its tab is added only when the user has
        ' permission for it. Without permission frmOrdenesDeCompra is still set and never started.
        Me.frmOrdenesDeCompra = New FrmAutorizarOrdenesCompraNuevo()
        If ClsPermisos.getPermisoForm(Me.frmOrdenesDeCompra) Then
            Me.frmOrdenesDeCompra.Iniciar()
            Me.tabGestion.TabPages.Add(Me.frmOrdenesDeCompra.Pestaña)
        End If
    End Sub

    ''' <summary>
    ''' Establece que campos son visibles, habilitados, etc según los permisos que posea el usario sobre cada control
    ''' ------ Establece que pestañ se visualiza
    ''' ------ que botones se visualizan por pestaña
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FrmGestionSucursal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        Me.WindowState = FormWindowState.Maximized

        ' This needs a session with both a branch and a user set, since both are read here without
        ' a check.
        Me.Text = "Gestión de: " + ClsVariablesSesion.Instancia.Sucursal.v_EmpresaSucursal + " - " + ClsVariablesSesion.Instancia.Usuario.usuario.ToUpper
        SetearFechas()

        ' The invoice grid reads its data through bgsFactura, which the invoice list must be
        ' loaded into.
        Me.dgvFacturasVenta.DataSource = bgsFactura
        ' DisplayMember and ValueMember are set before DataSource, so the combo binds once with
        ' the right fields and does not first show the items' default text.
        With Me.cbxSucursalesRemito
            .DisplayMember = "v_EmpresaSucursal"
            .ValueMember = "id"
            .DataSource = Cls.CargarSucursales()
        End With

        With Me.cbxDepositoOrigen
            .DisplayMember = "nombre"
            .ValueMember = "id"
            ' Each depot combo gets its own GetDepositos call. Binding both combos to one list
            ' instance would make them share a selected position, so picking an origin would also
            ' move the destination.
            .DataSource = Cls.GetDepositos(ClsVariablesSesion.Instancia.Sucursal, True)
        End With

        With Me.cbxDepositoDestino
            .DisplayMember = "nombre"
            .ValueMember = "id"
            .DataSource = Cls.GetDepositos(ClsVariablesSesion.Instancia.Sucursal, True)
        End With

        'CARGO CATEGORIAS EN EL MENU DE VENTAS
        With Me.tsmiCategorias
            ' Each of the user's customer categories becomes a menu item that starts checked, so
            ' every category is included at first. If the list is empty, the menu is still shown
            ' but has no items.
            For Each cliCat As cliente_categoria In ClsVariablesSesion.Instancia.Usuario.vLstClienteCategoria
                Dim ts As New ToolStripMenuItem
                With ts
                    ' The name uses the category id, so it is unique for each category.
                    .Name = "tsmi_" & cliCat.id
                    .Checked = True
                    .Text = cliCat.categoria
                    ' The Tag holds the category itself, so tsmiCategorias_Click can read it back
                    ' from the clicked item.
                    .Tag = cliCat
                    .Enabled = True
                    .Visible = True
                    AddHandler .Click, AddressOf tsmiCategorias_Click
                End With
                'AGREGO EL BOTON
                Me.tsmiCategorias.DropDownItems.Add(ts)
            Next
        End With
        Me.tsmiCategorias.Visible = True
        Me.MenuStrip1.Items.Add(Me.tsmiCategorias)
        Me.MenuStrip1.Refresh()

        Me.cbxFacturaEstados.DataSource = Cls.GetFacturaEstados()
        ' Only the replenishment list is loaded on open, because its tab is the one shown first.
        BuscarReposiciones()

    End Sub

    Private Sub SetearFechas()
        ' Both ends of every date filter start at the current date and time, so each search opens
        ' on a single-day range.
        Dim ahora As Date = ClsMain.FechaHora
        Dim despues = ClsMain.FechaHora

        Me.dtpDesdeVenta.Value = ahora
        Me.dtpDesdeRem.Value = ahora
        Me.dtpDesdeReposiciones.Value = ahora
        Me.dtpDesdeHoja.Value = ahora
        Me.dtpHastaVenta.Value = despues
        Me.dtpHastaRem.Value = despues
        Me.dtpHastaReposiciones.Value = despues
        Me.dtpHastaHoja.Value = despues
    End Sub

End Class
