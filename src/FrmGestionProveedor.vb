' Gathers the tab pages of several purchase forms for one supplier (delivery notes, purchase
' invoices, payment orders, purchase-order authorisation and account) into one tab control, adding
' each only when the session user may open that form. Each child form is built for the same
' supplier and session, its tab page is moved into tabProveedor, and then the child is
' initialised. Children that raise RefreshNeeded call RefrescarSaldos, which recomputes the
' account and advance balances shown in two labels. On Shown the first tab is selected, then the
' tab named at construction overrides it if that form was permitted.
Imports modCompras.Cfg_FacturasCompra
Imports modCompras.FrmOrdenesDePago
Imports modEntities
Imports modCompras
Imports modEstilos
Imports modReportes
Imports modCuentas


Public Class FrmGestionProveedor
    ''' <summary>
    ''' Each child form field stays Nothing when its permission check fails, so later code checks
    ''' for Nothing or reuses the matching permission flag.
    ''' </summary>
    Private frmRemitos As FrmRemitosProveedor
    Private frmFacturas As FrmFacturasCompra
    Private frmOP As FrmOrdenesDePago
    Private frmCuenta As modCompras.FrmCuentaProveedor
    Private frmOrdenesDeCompra As FrmAutorizarOrdenesCompraNuevo
    ''' <summary>
    ''' Matched case-insensitively in SeleccionarPestania against FACTURAS, REMITOS, ORDENES DE PAGO
    ''' and CUENTA; any other value leaves the first tab selected.
    ''' </summary>
    Private strPestañaActual As String = ""
    ''' <summary>
    ''' Used only with the FACTURAS tab, and only when it is exactly a factura whose id is above
    ''' zero.
    ''' </summary>
    Private objetoAUbicar As Object
    Private maximizada As Boolean = True

    Private Cls As New ClsEntidades
    ''' <summary>
    ''' Fields are stored before ConfigurarFormulario runs. The window state and target object are
    ''' read later, in Load and Shown.
    ''' </summary>
    Public Sub New(Proveedor As proveedor, Optional strPestañaActual As String = "", Optional maximizada As Boolean = True, Optional objetoAUbicar As Object = Nothing)
        'Esta llamada es exigida por el diseñador.
        InitializeComponent()
        Cls.Proveedor = Proveedor
        Me.strPestañaActual = strPestañaActual
        Me.maximizada = maximizada
        Me.objetoAUbicar = objetoAUbicar
        ConfigurarFormulario()
    End Sub

    ''' <summary>
    ''' Replaces the shared session instance before configuring, because ConfigurarFormulario and
    ''' the child forms read ClsVariablesSesion.Instancia; this overload always targets the REMITOS
    ''' tab and keeps the maximised default.
    ''' </summary>
    Public Sub New(VarSession As ClsVariablesSesion, Proveedor As proveedor)
        'Esta llamada es exigida por el diseñador.
        InitializeComponent()
        modEntities.ClsVariablesSesion.Instancia = VarSession
        strPestañaActual = "REMITOS"
        Cls.Proveedor = Proveedor
        ConfigurarFormulario()
    End Sub


    Private Sub ConfigurarFormulario()

        ' Each check builds a throwaway instance of the child form only to pass it to
        ' getPermisoForm. A permitted form is then built a second time below, so its constructor
        ' runs twice.
        Dim vPermisoRemitos As Boolean = modPermisos.ClsPermisos.getPermisoForm(New modCompras.FrmRemitosProveedor(Cls.Proveedor, modEntities.ClsVariablesSesion.Instancia))
        Dim vPermisoFacturas As Boolean = modPermisos.ClsPermisos.getPermisoForm(New modCompras.FrmFacturasCompra(Cls.Proveedor, modEntities.ClsVariablesSesion.Instancia))
        Dim vPermisoOrdenesPago As Boolean = modPermisos.ClsPermisos.getPermisoForm(New modCompras.FrmOrdenesDePago(Cls.Proveedor, modEntities.ClsVariablesSesion.Instancia))
        Dim vPermisoCuenta As Boolean = modPermisos.ClsPermisos.getPermisoForm(New FrmCuentaProveedor(modEntities.ClsVariablesSesion.Instancia, Cls.Proveedor, Cls.FirstDay, Cls.LastDay))
        Dim vPermisoOrdenesCompra As Boolean = modPermisos.ClsPermisos.getPermisoForm(New modCompras.FrmAutorizarOrdenesCompraNuevo(Cls.Proveedor, modEntities.ClsVariablesSesion.Instancia, True))

        If vPermisoRemitos Then
            frmRemitos = New FrmRemitosProveedor(Cls.Proveedor, modEntities.ClsVariablesSesion.Instancia)
            ' Delivery notes open with no product-type or project filter, with no automatic
            ' invoice generation from a note, and without valued notes.
            frmRemitos.Cfg = New Cfg_RemitosProveedor(Cfg_RemitosProveedor.cfg_tipoDeProducto.SinFiltro, Cfg_RemitosProveedor.cfg_proyecto.SinFiltro, Cfg_RemitosProveedor.cfg_generarFacturaAPartirDeRemito.NoGenerarAutomaticamente, Cfg_RemitosProveedor.cfg_utilizaRemitosValorizados.False)
            ' The handler discards the event argument; any refresh request from a child just
            ' recomputes both balances.
            AddHandler frmRemitos.RefreshNeeded, Sub(obj) RefrescarSaldos()
        End If
        If vPermisoFacturas Then
            frmFacturas = New FrmFacturasCompra(Cls.Proveedor, modEntities.ClsVariablesSesion.Instancia)
            AddHandler frmFacturas.RefreshNeeded, Sub(a) RefrescarSaldos()
        End If
        If vPermisoOrdenesPago Then
            frmOP = New FrmOrdenesDePago(Cls.Proveedor, modEntities.ClsVariablesSesion.Instancia)
            frmOP.cfg_mostrarFormasDePago = FrmOrdenesDePago.mostrarFormasDePago.mostrar
            AddHandler frmOP.RefreshNeeded, Sub(a) RefrescarSaldos()
        End If
        If vPermisoOrdenesCompra Then
            frmOrdenesDeCompra = New modCompras.FrmAutorizarOrdenesCompraNuevo(Cls.Proveedor, modEntities.ClsVariablesSesion.Instancia, True)
        End If
        If vPermisoCuenta Then
            frmCuenta = New modCompras.FrmCuentaProveedor(modEntities.ClsVariablesSesion.Instancia, Cls.Proveedor, Cls.FirstDay, Cls.LastDay)
        End If

        ' Pages are added in this fixed order. The order sets which page is index 0, the one
        ' selected first on Shown.
        If vPermisoRemitos Then tabProveedor.TabPages.Add(frmRemitos.tbpRemitos)
        If vPermisoFacturas Then tabProveedor.TabPages.Add(frmFacturas.tbpFacturasCompra)
        If vPermisoOrdenesPago Then tabProveedor.TabPages.Add(frmOP.tbpPageOrdenesDePago)
        If vPermisoOrdenesCompra Then tabProveedor.TabPages.Add(frmOrdenesDeCompra.Pestaña)
        If vPermisoCuenta Then tabProveedor.TabPages.Add(frmCuenta.tbpCuenta)

        ' Children are initialised only after their pages sit in tabProveedor.
        If vPermisoOrdenesPago Then frmOP.Iniciar()

        ' The child forms are not shown here, so their Load events do not fire on their own. Their
        ' handlers are called directly with Nothing arguments.
        If vPermisoFacturas Then frmFacturas.FrmFacturasCompra_Load(Nothing, Nothing)
        If vPermisoRemitos Then frmRemitos.Iniciar()
        If vPermisoOrdenesCompra Then frmOrdenesDeCompra.Iniciar()
        If vPermisoCuenta Then frmCuenta.FrmCuentaProveedor_Load(Nothing, Nothing)
    End Sub

    Private Sub FrmGestionProveedor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, modEntities.ClsVariablesSesion.Instancia)
        ' KeyPreview lets the form see F3 in KeyDown before the focused child control handles it.
        Me.KeyPreview = True
        If maximizada Then Me.WindowState = FormWindowState.Maximized
        Me.Text = "Gestión del proveedor: " & Cls.Proveedor.v_ProveedorAyN
        If maximizada Then Me.WindowState = FormWindowState.Maximized

        ' The labels are hidden without the named permission, but RefrescarSaldos still fills
        ' them.
        lblCtaCte.Visible = modEntities.ClsVariablesSesion.Instancia.Usuario.vTienePermiso("VER CTA CTE GESTION PROVEEDOR")
        lblAnticipo.Visible = modEntities.ClsVariablesSesion.Instancia.Usuario.vTienePermiso("VER ANTICIPO GESTION PROVEEDOR")

        RefrescarSaldos()
    End Sub

    ''' <summary>
    ''' Rounds each balance to two decimals and formats it as currency in the current culture, e.g.
    ''' 1234.567 shows as 1234.57 with the culture's currency symbol. The colours are inverted
    ''' between labels: a positive account balance is red, while a positive advance balance is
    ''' green; zero is black in both.
    ''' </summary>
    Private Sub RefrescarSaldos()
        Dim saldoCtaCte As Decimal = Cls.Proveedor.Saldo
        Dim classAnti As New modTesoreria.ClsAnticipos(modEntities.ClsVariablesSesion.Instancia)
        classAnti.Proveedor = Cls.Proveedor
        ' The decimal returned by CargarAnticiposProveedor is shown directly as the advance
        ' balance.
        Dim saldoAnticipos As Decimal = classAnti.CargarAnticiposProveedor(True)
        lblCtaCte.Text = "CTA.CTE." & vbCrLf & String.Format("{0:c}", Math.Round(saldoCtaCte, 2))
        lblAnticipo.Text = "ANTICIPOS" & vbCrLf & String.Format("{0:c}", Math.Round(saldoAnticipos, 2))

        If saldoCtaCte > 0 Then
            lblCtaCte.ForeColor = Color.IndianRed
        ElseIf saldoCtaCte < 0 Then
            lblCtaCte.ForeColor = Color.Green
        Else
            lblCtaCte.ForeColor = Color.Black
        End If

        If saldoAnticipos > 0 Then
            lblAnticipo.ForeColor = Color.Green
        ElseIf saldoAnticipos < 0 Then
            lblAnticipo.ForeColor = Color.IndianRed
        Else
            lblAnticipo.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Selecting page 0 first gives a valid tab even when SeleccionarPestania finds no match or the
    ''' requested form was not permitted.
    ''' </summary>
    Private Sub FrmGestionProveedor_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If tabProveedor.TabPages.Count > 0 Then
            tabProveedor.SelectedTab = tabProveedor.TabPages(0)
            SeleccionarPestania()
        End If
    End Sub

    ''' <summary>
    ''' Every child whose page is in the control is notified on any tab change, not only the
    ''' selected one; each child's handler decides what to do. The purchase-order form is not
    ''' notified.
    ''' </summary>
    Private Sub tabProveedor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabProveedor.SelectedIndexChanged
        If tabProveedor.SelectedTab IsNot Nothing Then
            If frmRemitos IsNot Nothing AndAlso tabProveedor.TabPages.Contains(frmRemitos.Pestaña) Then frmRemitos.tbcPestanias_SelectedIndexChanged(sender, e)
            If frmFacturas IsNot Nothing AndAlso tabProveedor.TabPages.Contains(frmFacturas.Pestaña) Then frmFacturas.tbcPestanias_SelectedIndexChanged(sender, e)
            If frmOP IsNot Nothing AndAlso tabProveedor.TabPages.Contains(frmOP.Pestaña) Then frmOP.tbcOrdenesPago_SelectedIndexChanged(sender, e)
            If frmCuenta IsNot Nothing AndAlso tabProveedor.TabPages.Contains(frmCuenta.Pestaña) Then frmCuenta.tbcPestanias_SelectedIndexChanged(sender, e)
        End If
    End Sub

    Private Sub SeleccionarPestania()
        'Si se seleccionó o detectó una pestaña, la mostramos.
        If strPestañaActual IsNot Nothing Then
            Select Case strPestañaActual.ToUpper
                Case "FACTURAS"
                    If frmFacturas IsNot Nothing Then
                        tabProveedor.SelectedTab = frmFacturas.Pestaña
                        If objetoAUbicar IsNot Nothing Then
                            ' The exact-type test means an object of a type derived from factura
                            ' is not located.
                            If objetoAUbicar.GetType Is GetType(modEntities.factura) AndAlso CType(objetoAUbicar, modEntities.factura).id > 0 Then
                                frmFacturas.UbicarFactura(CType(objetoAUbicar, modEntities.factura))
                            End If
                        End If
                    End If
                Case "REMITOS"
                    If frmRemitos IsNot Nothing Then tabProveedor.SelectedTab = frmRemitos.Pestaña
                Case "ORDENES DE PAGO"
                    ' Orders and account are selected through their named page fields, while
                    ' invoices and delivery notes use Pestaña.
                    If frmOP IsNot Nothing Then tabProveedor.SelectedTab = frmOP.tbpPageOrdenesDePago
                Case "CUENTA"
                    If frmCuenta IsNot Nothing Then tabProveedor.SelectedTab = frmCuenta.tbpCuenta
            End Select
        End If
    End Sub

    Private Sub FrmGestionProveedor_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F3 shows the grid finder in both the delivery-note and invoice forms, whichever tab is
        ' selected.
        If e.KeyCode = Keys.F3 Then
            If frmRemitos IsNot Nothing Then frmRemitos.GridFinder1.Visible = True
            If frmFacturas IsNot Nothing Then frmFacturas.GridFinder1.Visible = True
        End If
    End Sub

End Class
