Imports modEntities

''' <summary>
''' The program's MDI main window: its menu opens each top-level screen as a child; its title and
''' status bar show the session's user, branch and company.
''' </summary>
Public Class FrmPrincipal

    Private Sub FrmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The whole screen (a maximized window where no window manager maximizes it).
        Me.Bounds = Screen.PrimaryScreen.WorkingArea
        Dim s = ClsVariablesSesion.Instancia
        Me.Text = "Gestión - " & s.Empresa.razonsocial & " - " & s.Sucursal.nombre & " - " & s.Usuario.ApeyNom
        lblUsuario.Text = "Usuario: " & s.Usuario.usuario
        lblSucursal.Text = "Sucursal: " & s.Sucursal.nombre
        lblBase.Text = "Base: " & s.getConn.Database & "@" & s.getConn.DataSource
    End Sub

    ''' <summary>The active notices of the session's user (to it or to one of its roles), in their own child window.</summary>
    Private Sub FrmPrincipal_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim html = ClsNotificaciones.MostrarNotificaciones()
        If html <> "" Then ClsNotificaciones.MostrarFormularioNoticias(New modComunicacion.FrmNoticias(html), Me)
    End Sub

    ''' <summary>The names of the reports that FrmReportes offers, one menu entry each.</summary>
    Private Shared ReadOnly Reportes As String() = {
        "BalanceSumasYSaldos", "LibroMayor", "LibroIvaVentaPtoVta", "ReporteUtilidadesVentas", "ReporteVentasPorRubro",
        "ReportePreVentasProductos", "ReportePreVentasProductosSinRefinanciacion", "ReportePreVentasProductosSinRefinanciacionSinImportes",
        "ReportePreVentasProductosSinRefinanciacionMay", "ReporteVentasProductosSinRefinanciacion",
        "ReporteVentasProductosSinRefinanciacionSinImportes", "ReporteVentasProductosSinRefinanciacionMay",
        "ReporteRptVentasyKmsPorVendedores", "ReporteRptPreVentasyKmsPorVendedores", "ReporteRptPreVentasyKmsPorVendedoresSinImportes",
        "StockValorizado", "StockMinimo", "MovimientosProductos", "MovimientosProductosAgr", "MovimientosProductosDepositoAgr",
        "MovimientosPorFecha", "ClientesMorososDistribuidoraBelvitix", "ClientesMorososDistribuidoraBelvitixMayorista",
        "RankingIncobrablesDistribuidoraBelvitix", "RankingIncobrablesDistribuidoraBelvitixMayorista", "GastosBancarios",
        "ReporteTareaUsuarios", "rptComisionesParaRevendedores"}

    Public Sub New()
        InitializeComponent()
        Dim s = ClsVariablesSesion.Instancia
        Agregar(mnuClientes, "&Buscar cliente...", AddressOf BuscarCliente)
        Agregar(mnuClientes, "&Nuevo cliente...", AddressOf NuevoCliente)
        Agregar(mnuTesoreria, "&Convenios de débito", Function() New FrmConvenio)
        Agregar(mnuTesoreria, "&Envío y recepción bancaria", Function() New FrmEnvioRecepcionBco)
        Agregar(mnuTesoreria, "&Rendiciones", Function() New FrmRendiciones)
        Agregar(mnuTesoreria, "Descuentos &Ecom", Function() New FrmProcesoEcom)
        Agregar(mnuTesoreria, "&Devengamientos", Function() New FrmDevengamientos)
        Agregar(mnuStock, "&Reposición entre depósitos", Function() New FrmReposicion)
        Agregar(mnuStock, "&Movimientos", Function() New DlgMovimiento(True, True, True))
        Agregar(mnuStock, "&Diferencias de inventario", Function() New FrmDiferenciasInventarios)
        Agregar(mnuStock, "&Importar precios desde Excel", Function() New FrmImportarPreciosExcel(s))
        Agregar(mnuSucursal, "&Gestión de sucursal", Function() New FrmGestionSucursal)
        Agregar(mnuProveedores, "&Proveedores", Function() New DlgProveedor)
        Agregar(mnuProveedores, "&Vendedores", Function() New DlgVendedor)
        Agregar(mnuProveedores, "Pago de &comisiones", Function() New FrmPagoComisiones)
        Agregar(mnuTareas, "&Administrador de tareas", Function() New FrmAdministradorTareas)
        Agregar(mnuTareas, "&Tareas por cliente", Function() New FrmAdmTareasBelvitix)
        Agregar(mnuTareas, "&Notificaciones", Function() New FrmNotificaciones)
        Agregar(mnuTareas, "&Vehículos (SIUT)", Function() New FrmVehiculosWS(s))
        For Each nombre In Reportes
            Dim n = nombre
            Agregar(mnuReportes, n, Function() New FrmReportes(n))
        Next
    End Sub

    Private Sub Agregar(ByVal menu As ToolStripMenuItem, ByVal texto As String, ByVal abrir As Func(Of Form))
        menu.DropDownItems.Add(texto, Nothing, Sub() AbrirHijo(abrir()))
    End Sub

    Private Sub Agregar(ByVal menu As ToolStripMenuItem, ByVal texto As String, ByVal accion As Action)
        menu.DropDownItems.Add(texto, Nothing, Sub() accion())
    End Sub

    ''' <summary>Shows the form as a child of this window (a form that closed itself, as a refused one does, stays closed).</summary>
    Public Sub AbrirHijo(ByVal frm As Form)
        If frm Is Nothing OrElse frm.IsDisposed Then Return
        frm.MdiParent = Me
        frm.Show()
    End Sub

    ''' <summary>Picks a customer with the entity search and opens its file.</summary>
    Private Sub BuscarCliente()
        Using dlg As New DlgEntidad(ClsVariablesSesion.Instancia) With {.Tipo = "CLIENTES"}
            dlg.MdiParent = Nothing
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            Dim cli As New cliente
            If cli.FillByEntidad(DirectCast(dlg.Tag, entidad).id) Then AbrirHijo(New FrmGestionCliente(cli))
        End Using
    End Sub

    ''' <summary>Asks for the DNI and opens the customer record for a new customer.</summary>
    Private Sub NuevoCliente()
        Using dni As New FrmIngresar("Documento del nuevo cliente", "DNI:", "", "I"c, 0, True, True)
            dni.MdiParent = Nothing
            If dni.ShowDialog(Me) <> DialogResult.OK Then Return
            Using frm As New FrmAsociado(CStr(dni.Tag))
                frm.MdiParent = Nothing
                frm.ShowDialog(Me)
            End Using
        End Using
    End Sub
End Class
