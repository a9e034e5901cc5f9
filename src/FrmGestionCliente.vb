' Declares, as fields of the form class, the controls that the form designer builds. These are
' labels, panels, picture boxes, buttons, a check box, combo boxes, date pickers, split
' containers, data grids with their text columns, and tool-strip menu items with separators. Each
' control field is Friend and WithEvents, so handlers in the rest of the partial class that name a
' field in a Handles clause attach to whatever instance that field holds. Private colour, string
' and object fields follow as shared state for the class's other parts. Nothing is assigned here,
' so every field starts as Nothing or Color.Empty until other code sets it.
Imports MySql.Data.MySqlClient
Imports modComunicacion
Imports Telerik.Reporting
Imports Telerik.ReportViewer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmGestionCliente
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets any code in the same assembly reach these controls directly, not only this form.
    ''' </summary>
    Friend WithEvents Label17 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents pnlResponder As Panel
    ''' <summary>
    ''' Assigning a new PictureBox to a WithEvents field detaches Handles-bound handlers from the
    ''' old instance and attaches them to the new one, so swapping a control at runtime keeps its
    ''' event wiring.
    ''' </summary>
    Friend WithEvents pbxStar4 As PictureBox
    Friend WithEvents pbxStar3 As PictureBox
    Friend WithEvents pbxStar2 As PictureBox
    Friend WithEvents pbxStar1 As PictureBox
    Friend WithEvents btnResponder As Button
    Friend WithEvents cbxContacto As CheckBox
    Friend WithEvents cbxRespEstado As ComboBox
    Friend WithEvents lblRespEntidad As Label
    Friend WithEvents cbxRespMotivo As ComboBox
    Friend WithEvents btnRespEnviar As Button
    Friend WithEvents btnRespBuscar As Button
    Friend WithEvents txtRespObservac As TextBox
    Friend WithEvents pbxComSig As PictureBox
    Friend WithEvents pbxComAnt As PictureBox
    Friend WithEvents btnComBuscar As Button
    Friend WithEvents dtpComHasta As DateTimePicker
    Friend WithEvents dtpComDesde As DateTimePicker
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    ''' <summary>
    ''' One ErrorProvider can mark many controls, each with its own message set through SetError;
    ''' setting an empty message clears that control's icon.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As ErrorProvider
    ''' <summary>
    ''' One ToolTip component serves every control it is given text for through SetToolTip, so
    ''' per-control hints need no extra instances.
    ''' </summary>
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents btnVerCuentaComprobante As ToolStripMenuItem
    ''' <summary>
    ''' Each SplitContainer holds two panels divided by a movable splitter, so nested containers
    ''' like these split an area into several resizable regions.
    ''' </summary>
    Friend WithEvents splitRecibos As SplitContainer
    Friend WithEvents splitReciboDetalle As SplitContainer
    ''' <summary>
    ''' Declaring grid columns as fields lets code reach a column by name rather than by index or
    ''' header text.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents btnImprimirFactura As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents splitVentaPrefactura As SplitContainer
    Friend WithEvents splitPrefactura As SplitContainer
    Friend WithEvents dgvPrefactura As DataGridView
    Friend WithEvents cmsPrefactura As ContextMenuStrip
    ''' <summary>
    ''' Menu items declared WithEvents let Click handlers bind through Handles clauses without
    ''' manual AddHandler calls.
    ''' </summary>
    Friend WithEvents btnFacturarPrefactura As ToolStripMenuItem
    Friend WithEvents btnFacturarPrefacturaPrueba As ToolStripMenuItem
    Friend WithEvents btnModificarPrefactura As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents btnEliminarPrefactura As ToolStripMenuItem
    Friend WithEvents gbxPrefactura As GroupBox
    Friend WithEvents gbxPrefacturaLinea As GroupBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnModificarCliente As Button
    Friend WithEvents btnModifLegajo As ToolStripMenuItem
    Friend WithEvents dgvFacturaLineas As DataGridView
    Friend WithEvents dgvPrefacturaLineas As DataGridView
    Friend WithEvents btnAnularFactura As ToolStripMenuItem
    Friend WithEvents btnNotaCredito As ToolStripMenuItem
    Friend WithEvents btnNotaDeCréditoPorConcepto As ToolStripMenuItem
    Friend WithEvents btnNotaDeDébito As ToolStripMenuItem
    Friend WithEvents Fecha As DataGridViewTextBoxColumn
    Friend WithEvents Inicia As DataGridViewTextBoxColumn
    Friend WithEvents Categoria As DataGridViewTextBoxColumn
    Friend WithEvents Estado As DataGridViewTextBoxColumn
    Friend WithEvents lblComproPlataforma As Label
    Friend WithEvents UnificarConvenioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents colRemito As DataGridViewTextBoxColumn
    Friend WithEvents totalDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents colEstado As DataGridViewTextBoxColumn
    Friend WithEvents colPago As DataGridViewTextBoxColumn
    Friend WithEvents colCuotas As DataGridViewTextBoxColumn
    Friend WithEvents colCuotaImporte As DataGridViewTextBoxColumn
    Friend WithEvents colDeuda As DataGridViewTextBoxColumn
    Friend WithEvents colFechaUltCobro As DataGridViewTextBoxColumn
    Friend WithEvents colUltLiq As DataGridViewTextBoxColumn
    Friend WithEvents colFacRendiRpta As DataGridViewTextBoxColumn
    Friend WithEvents colLegajo As DataGridViewTextBoxColumn
    Friend WithEvents UsuarioNombre As DataGridViewTextBoxColumn
    Friend WithEvents SucursalNombre As DataGridViewTextBoxColumn
    Friend WithEvents colCAE As DataGridViewTextBoxColumn
    Friend WithEvents observacion As DataGridViewTextBoxColumn
    Friend WithEvents colAdicionales As DataGridViewTextBoxColumn
    Friend WithEvents btnFacturaMayorista As ToolStripMenuItem
    Friend WithEvents btnFacturaMay As ToolStripMenuItem
    Friend WithEvents btnFacturaPruebaMay As ToolStripMenuItem
    Friend WithEvents btnModificarObservaciones As ToolStripMenuItem
    Friend WithEvents btnRevertirCuotas As ToolStripMenuItem
    Friend WithEvents lblEmpresa As Label
    Friend WithEvents cbxEmpresa As ComboBox

    ''' <summary>
    ''' Color is a structure, so these four colour fields hold Color.Empty until assigned, and
    ''' IsEmpty can tell whether they were ever set.
    ''' </summary>
    Private backColorCelda As Color
    Private foreColorCelda As Color
    Private selForeColCelda As Color
    Private selBackColCelda As Color
    ''' <summary>
    ''' Holds Nothing until assigned, so a comparison with "=" treats it as equal to an empty
    ''' string, while calling a method on it throws.
    ''' </summary>
    Private strPestañaActual As String
    ''' <summary>
    ''' Typed as Object, so it can hold a value of any type, and code reading it must cast to the
    ''' expected type.
    ''' </summary>
    Private objetoAUbicar As Object
    Private colorLink As Color
End Class
