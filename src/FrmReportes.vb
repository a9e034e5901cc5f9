' Turns a report name into one of this form's public report methods, found by reflection, and
' shows the resulting Telerik report in ReportViewer1. The constructor or the Aceptar button calls
' SeleccionarFuncion, which invokes the method whose name matches NombreFuncion. Each report
' method runs in two phases keyed on the inicializar flag. The first call lays out its filter
' controls in spcIzq.Panel1 and clears the flag. The next call reads those filters, checks them,
' builds the report object, loads its data and refreshes the viewer.
Imports System.Reflection
Imports modEntities
Imports modStock
Imports modReportes
Imports modTarjeta
Imports Telerik.Reporting
Imports modSiut

''' <summary>
''' Every report method here shares form state it does not declare itself: inicializar selects the
''' phase, X and Y act as a layout cursor for new filter controls, fecha1 and fecha2 are filled by
''' CargarFecha1Fecha2, and producto and tvRubros persist between the setup call and later Aceptar
''' clicks.
''' </summary>
Public Class FrmReportes
    Inherits modReportes.FrmReportes

#Region "OVERRIDES Y SHADOWS"


    ''' <summary>
    ''' An empty name skips dispatch, so the form opens with no filters and no report. A given name
    ''' triggers the first dispatch at once, which runs that report's setup phase. For a report that
    ''' re-dispatches itself during setup, this also renders it before the constructor returns.
    ''' </summary>
    Public Sub New(Optional ByVal nombreReporte As String = "")
        InitializeComponent()
        If nombreReporte <> "" Then
            Me.NombreFuncion = nombreReporte
            ' Calls the click handler directly rather than SeleccionarFuncion, so errors during
            ' construction get the same message box as errors from a button click.
            Me.btnAceptar_click(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Looks for a method whose name matches NombreFuncion, case-insensitively, either exactly or
    ''' with a "reporte" prefix. For example, "UtilidadesVentas" finds ReporteUtilidadesVentas and
    ''' "LIBROMAYOR" finds LibroMayor. rptComisionesParaRevendedores has no such prefix, so it must
    ''' be named in full. GetMethods without flags lists only public methods, so the private helpers
    ''' RptPreVentasProductosSinRefinanciacion and RptVentasProductosSinRefinanciacion are reached
    ''' only through their public wrappers.
    ''' </summary>
    Private Sub SeleccionarFuncion()
        ' Rewrites NombreFuncion itself, not a copy, so the next dispatch sees the changed name.
        ' Only lowercase ñ is replaced; "DesempeñoUsuarios" becomes "DesempenoUsuarios".
        Me.NombreFuncion = Me.NombreFuncion.Replace("ñ", "n")
        Dim encontro = False
        ' Inherited public methods are in this list too, so any public member with a matching name
        ' would be invoked. The loop stops at the first match.
        For Each dlg As MethodInfo In Me.GetType().GetMethods
            If dlg.Name.ToLower = Me.NombreFuncion.ToLower OrElse dlg.Name.ToLower = "reporte" & Me.NombreFuncion.ToLower Then
                ' Invokes the method with no arguments, so only parameterless methods can be
                ' dispatched this way.
                dlg.Invoke(Me, Nothing)
                encontro = True
                Exit For
            End If
        Next
        If Not encontro Then
            MessageBox.Show("No se encontró el reporte especificado")
        End If
    End Sub

    ''' <summary>
    ''' Every dispatch passes through here, both clicks and the direct calls from the constructor
    ''' and self-rendering reports. Any exception from the invoked report is caught and shown in a
    ''' message box instead of closing the form.
    ''' </summary>
    Private Sub btnAceptar_click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Try
            SeleccionarFuncion()
        Catch ex As Exception
            MessageBox.Show("ocurrió un error, por favor verifique los datos ingresados" & vbCr & _
                            "detalle: " & ex.Message, "atencion", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' The field is bound with Handles, so the new button instance created in AgrBuscarProducto is
    ''' wired to this handler when it is assigned to btnBuscarProd.
    ''' </summary>
    Protected Sub btnBuscarProd_Click(sender As Object, e As EventArgs) Handles btnBuscarProd.Click

        Dim frmProd As DlgProducto = New DlgProducto(ClsVariablesSesion.Instancia)
        With frmProd
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' The product dialog returns its selection in Tag. Storing it in the producto
                ' field keeps it for the later Aceptar click in the movimientos reports.
                producto = frmProd.Tag
                ' The label is only updated when a control named "lblproducto" exists in the
                ' panel, which is the name AgrBuscarProducto gives it. The text is written through
                ' the lblProducto field rather than through ctl.
                For Each ctl As Control In spcIzq.Panel1.Controls
                    If ctl.Name = "lblproducto" Then
                        lblProducto.Text = producto.DescMarc
                    End If
                Next
            End If
        End With

    End Sub
#End Region

    ''' <summary>
    ''' Adds the product label and search button at the current cursor and moves Y down for the next
    ''' filter. Starting at Y = 100, the label goes at 100, the button at 115, and the next control
    ''' starts at 165.
    ''' </summary>
    Public Sub AgrBuscarProducto()

        lblProducto = New Label
        With lblProducto
            .Location = New System.Drawing.Point(X, Y)
            .ForeColor = Color.Black
            Y += 15
            .Size = New Size(100, 20)
            .Name = "lblproducto"
            .Text = "Producto No Seleccionado"
            .AutoSize = True
        End With
        Me.spcIzq.Panel1.Controls.Add(lblProducto)

        btnBuscarProd = New System.Windows.Forms.Button()
        With btnBuscarProd
            .Enabled = False
            .ForeColor = System.Drawing.Color.Black
            .Enabled = True
            .Location = New System.Drawing.Point(X, Y)
            Y += 50
            .Name = "btnBuscarProd"
            .Text = "Buscar"
            .Size = New System.Drawing.Size(60, 24)
            .TabIndex = 162
            .UseVisualStyleBackColor = True
        End With
        Me.spcIzq.Panel1.Controls.Add(btnBuscarProd)

    End Sub

    ''' <summary>
    ''' The tree is built only once per form, so a second call does not stack another tree in the
    ''' panel. Rubros are sorted by descripcion before ClsRubro.ArmarArbolRubros builds the nodes.
    ''' </summary>
    Public Sub SelectorRubros()

        If tvRubros Is Nothing Then
            tvRubros = New System.Windows.Forms.TreeView()
            With tvRubros
                .CheckBoxes = True
                .BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
                .BorderStyle = System.Windows.Forms.BorderStyle.None
                .LineColor = System.Drawing.Color.White
                .ShowNodeToolTips = True
                .ForeColor = System.Drawing.Color.White
                .Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                .Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
                ' The tree sits 25 pixels below the cursor and fills the panel's width. The
                ' four-way anchor lets it grow when the form is resized.
                .Location = New System.Drawing.Point(X, Y + 25)
                .Name = "tvRubros"
                .Size = New System.Drawing.Size(spcIzq.Panel1.ClientSize.Width, 250)
                .Nodes.Clear()
                ClsRubro.ArmarArbolRubros(tvRubros, ClsEnumerados.Instancia.lst_Rubro.OrderBy(Function(r) r.descripcion).ToList)
                .Visible = True
                AddHandler tvRubros.AfterCheck, AddressOf tvRubros_AfterCheck
            End With

            Y += 25
            spcIzq.Panel1.Controls.Add(tvRubros)
        End If
    End Sub

    ''' <summary>
    ''' Copies a node's check state to its direct children. Setting Checked on a child raises
    ''' AfterCheck for that child, so the change flows down the whole subtree. Checking a rubro with
    ''' two subrubros, each holding two items, ends with all seven nodes checked.
    ''' </summary>
    Private Sub tvRubros_AfterCheck(sender As Object, e As TreeViewEventArgs)
        For Each tn As TreeNode In e.Node.Nodes
            tn.Checked = e.Node.Checked
        Next
    End Sub

    ''' <summary>
    ''' chk is the checkbox created by CheckConSaldoArrastre during setup. Its state and the
    ''' conciliado filter are passed to the report together with the date range.
    ''' </summary>
    Public Sub BalanceSumasYSaldos()
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            Me.ComboConciliados("", "AMBAS")
            Me.CheckConSaldoArrastre(True)
            Text = "Balance de Sumas y Saldos"
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            ' This check and the same one in the other date-based reports compare fecha1 and
            ' fecha2, both filled by CargarFecha1Fecha2. Equal dates pass, so a single-day range
            ' is allowed.
            If fecha1 > fecha2 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta'", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else

                Dim rpt As New modReportes.RptSumasYSaldos(ClsVariablesSesion.Instancia)
                Dim cuentas As List(Of cuenta)
                Dim elegirCuenta As New modCuentas.DlgLstCuenta(ClsVariablesSesion.Instancia)
                elegirCuenta.Text = "Seleccione una o más cuentas, o cancele para listar todas"
                ' cuentas is assigned only on OK. When the dialog is cancelled it stays Nothing
                ' and CargarDatos receives Nothing, which is what the dialog title promises for
                ' "list all".
                If elegirCuenta.ShowDialog() = DialogResult.OK Then
                    cuentas = elegirCuenta.Tag
                End If
                rpt.CargarDatos(fecha1, fecha2, cuentas, chk.Checked, Me.getConciliado, Nothing, Nothing)

                ReportViewer1.Report = rpt
                ReportViewer1.RefreshReport()
            End If
        End If
    End Sub

    Public Sub LibroMayor()
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            Me.ComboConciliados("", "AMBAS")
            Me.CheckConSaldoArrastre(True)
            Me.Text = "Libro Mayor"
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            If fecha1 > fecha2 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta'", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                Dim rpt As New modReportes.RptMayor(ClsVariablesSesion.Instancia)
                Dim cuentas As List(Of cuenta)
                Dim elegirCuenta As New modCuentas.DlgLstCuenta(ClsVariablesSesion.Instancia)
                elegirCuenta.Text = "Seleccione una o más cuentas, o cancele para listar todas"
                If elegirCuenta.ShowDialog() = DialogResult.OK Then
                    cuentas = elegirCuenta.Tag
                End If
                ' Unlike BalanceSumasYSaldos, this reads the combo text directly and sends "SI"
                ' when the combo is hidden. IIf evaluates both branches before choosing one.
                rpt.CargarDatos(fecha1, fecha2, cuentas, chk.Checked, IIf(cbxConciliados.Visible, cbxConciliados.Text, "SI"), Nothing, False)

                ReportViewer1.Report = rpt
                ReportViewer1.RefreshReport()
            End If
        End If
    End Sub

    Public Sub LibroIvaVentaPtoVta()
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            Me.Text = "Libro Iva Venta por Punto de Venta"
            Me.CheckedListBoxPuntosVenta()
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            ' Uses Or, not OrElse, so both conditions are evaluated and the selected points of
            ' sale are fetched even when the dates are already wrong. One message covers both
            ' failures.
            If fecha1 > fecha2 Or Me.getPuntosVentaSeleccionados.Count = 0 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta' o NO tiene Puntos de Venta seleccionados para filtrar.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                Dim rpt As New modReportes.RptLibroIVAVentaCross(ClsVariablesSesion.Instancia)
                ' The list of selected points of sale is fetched a second time here and passed as
                ' the last argument. The third argument is Nothing.
                rpt.CargarDatos(fecha1, fecha2, Nothing, Me.getPuntosVentaSeleccionados)

                ReportViewer1.Report = rpt
                ReportViewer1.RefreshReport()
            End If
        End If
    End Sub

    Public Sub ReporteUtilidadesVentas()
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            ComboConciliados("", "AMBAS")
            Me.SelectorRubros()
            Me.Text = "Utilidades por Ventas"
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            If fecha1 > fecha2 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta'", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            Dim rubros As New List(Of rubro)
            ' The New list is replaced at once by the rubros checked in tvRubros.
            rubros = ClsRubro.getRubrosSeleccionados(tvRubros)

            Dim rpt As New modReportes.rptUtilidadPorVentas(ClsVariablesSesion.Instancia)
            ' When no rubro is checked, Nothing is passed instead of an empty list. The session's
            ' Sucursal object and the conciliado choice complete the filters.
            rpt.CargarDatos(fecha1, fecha2, IIf(rubros.Count > 0, rubros, Nothing), ClsVariablesSesion.Instancia.Sucursal, getConciliado(), False)

            ReportViewer1.Report = rpt
            ReportViewer1.RefreshReport()
        End If
    End Sub

    Public Sub ReporteVentasPorRubro()
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            ComboConciliados("", "AMBAS")
            Me.SelectorRubros()
            Me.Text = "Ventas por Rubro"
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            If fecha1 > fecha2 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta'", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            Dim rubros As New List(Of rubro)
            rubros = ClsRubro.getRubrosSeleccionados(tvRubros)

            Dim rpt As New modReportes.rptVentasPorRubros(ClsVariablesSesion.Instancia)
            ' Same rubro, sucursal and conciliado handling as ReporteUtilidadesVentas, with a
            ' different report class.
            rpt.CargarDatos(fecha1, fecha2, IIf(rubros.Count > 0, rubros, Nothing), ClsVariablesSesion.Instancia.Sucursal, getConciliado(), False)

            ReportViewer1.Report = rpt
            ReportViewer1.RefreshReport()
        End If
    End Sub

#Region "reportes"

    Public Sub ReportePreVentasProductos()
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            Me.Text = "Pre Ventas Productos"
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            If fecha1 > fecha2 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta'", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            Dim rpt As New rptPreVentasYProductos(ClsVariablesSesion.Instancia)
            ' Unlike the rubro reports, this passes only the sucursal's id.
            rpt.CargarDatos(fecha1, fecha2, ClsVariablesSesion.Instancia.Sucursal.id)

            ReportViewer1.Report = rpt
            ReportViewer1.RefreshReport()
        End If
    End Sub

    ''' <summary>
    ''' The three wrappers pass (mayorista, visualizarImprtes) as follows: this one passes (False,
    ''' False), the May variant (True, True), and the plain one (False, True). Each gives the
    ''' private helper a public name that SeleccionarFuncion can find.
    ''' </summary>
    Public Sub ReportePreVentasProductosSinRefinanciacionSinImportes()
        Me.RptPreVentasProductosSinRefinanciacion(False, False)
    End Sub
    Public Sub ReportePreVentasProductosSinRefinanciacionMay()
        Me.RptPreVentasProductosSinRefinanciacion(True, True)
    End Sub
    Public Sub ReportePreVentasProductosSinRefinanciacion()
        Me.RptPreVentasProductosSinRefinanciacion(False, True)
    End Sub

    Private Sub RptPreVentasProductosSinRefinanciacion(ByVal mayorista As Boolean, ByVal visualizarImprtes As Boolean)
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            ' Builds the client-category checklist at the current cursor with index 1. The control
            ' looked up later by the name "clbClienteCat1" comes from this call.
            Me.ClsRep.ListaCategoriasCliente(Me.X, Me.Y, Me.spcIzq.Panel1, 1, "Clientes de Categoría:", False, False)
            Me.Text = "Pre Ventas Refinanciacion Productos"
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            If fecha1 > fecha2 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta'", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            Dim clbClienteCat As System.Windows.Forms.CheckedListBox = ClsRep.getControl(spcIzq.Panel1, "clbClienteCat1", GetType(System.Windows.Forms.CheckedListBox))
            Dim clientesCat As New List(Of cliente_categoria)
            ' With no checklist or nothing checked, clientesCat stays an empty list rather than
            ' Nothing. Checked items are cast one by one to cliente_categoria.
            If Not clbClienteCat Is Nothing AndAlso clbClienteCat.CheckedItems.Count > 0 Then
                clientesCat = clbClienteCat.CheckedItems.Cast(Of Object).Select(Function(i) CType(i, cliente_categoria)).ToList
            End If
            Dim rpt As New rptPreVentasYProductosSinRefinanciacion(ClsVariablesSesion.Instancia)
            rpt.CargarDatos(fecha1, fecha2, ClsVariablesSesion.Instancia.Sucursal.id, mayorista, visualizarImprtes, clientesCat)

            ReportViewer1.Report = rpt
            ReportViewer1.RefreshReport()
        End If
    End Sub

    ''' <summary>
    ''' Same flag pattern as the pre-venta wrappers: this one passes (False, False), the May variant
    ''' (True, True), and the plain one (False, True), here as (mayorista, cargarImportes).
    ''' </summary>
    Public Sub ReporteVentasProductosSinRefinanciacionSinImportes()
        Me.RptVentasProductosSinRefinanciacion(False, False)
    End Sub
    Public Sub ReporteVentasProductosSinRefinanciacionMay()
        Me.RptVentasProductosSinRefinanciacion(True, True)
    End Sub
    Public Sub ReporteVentasProductosSinRefinanciacion()
        Me.RptVentasProductosSinRefinanciacion(False, True)
    End Sub

    Private Sub RptVentasProductosSinRefinanciacion(ByVal mayorista As Boolean, ByVal cargarImportes As Boolean)
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            Me.ComboConciliados("", "AMBAS")
            Me.ClsRep.ListaCategoriasCliente(Me.X, Me.Y, Me.spcIzq.Panel1, 1, "Clientes de Categoría:", False, False)
            Me.Text = "Ventas Refinanciacion Productos"
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            If fecha1 > fecha2 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta'", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            Dim clbClienteCat As System.Windows.Forms.CheckedListBox = ClsRep.getControl(spcIzq.Panel1, "clbClienteCat1", GetType(System.Windows.Forms.CheckedListBox))
            Dim clientesCat As New List(Of cliente_categoria)
            If Not clbClienteCat Is Nothing AndAlso clbClienteCat.CheckedItems.Count > 0 Then
                clientesCat = clbClienteCat.CheckedItems.Cast(Of Object).Select(Function(i) CType(i, cliente_categoria)).ToList
            End If

            ' This report class takes no session object. The conciliado choice, a literal 0, the
            ' two flags and the categories are passed to CargarDatos instead.
            Dim rpt As New rptVentasYProductosSinRefinanciacion
            rpt.CargarDatos(fecha1, fecha2, getConciliado, 0, mayorista, cargarImportes, clientesCat)

            ReportViewer1.Report = rpt
            ReportViewer1.RefreshReport()
        End If
    End Sub

#End Region


#Region "Reportes Nuevos"

    Public Sub ReporteRptVentasyKmsPorVendedores()
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            Me.ComboConciliados("", "AMBAS")
            Me.Text = "Ventas y kilometrajes por Vendedores"
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            If fecha1 > fecha2 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta'", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            Dim rpt As New rptVentasYKmsPorVendedores
            rpt.CargarDatos(fecha1, fecha2, getConciliado)

            ReportViewer1.Report = rpt
            ReportViewer1.RefreshReport()
        End If
    End Sub

    ''' <summary>
    ''' Has the same filters and title as ReporteRptPreVentasyKmsPorVendedoresSinImportes. The only
    ''' difference is the last CargarDatos argument, True here and False there.
    ''' </summary>
    Public Sub ReporteRptPreVentasyKmsPorVendedores()
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            Me.ComboConciliados("", "AMBAS")
            Me.Text = "Pre Ventas y kilometrajes por Vendedores"
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            If fecha1 > fecha2 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta'", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            Dim rpt As New rptPreVentasYKmsPorVendedores
            rpt.CargarDatos(fecha1, fecha2, getConciliado, 0, True)

            ReportViewer1.Report = rpt
            ReportViewer1.RefreshReport()
        End If
    End Sub

    Public Sub ReporteRptPreVentasyKmsPorVendedoresSinImportes()
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            Me.ComboConciliados("", "AMBAS")
            Me.Text = "Pre Ventas y kilometrajes por Vendedores"
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            If fecha1 > fecha2 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta'", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            Dim rpt As New rptPreVentasYKmsPorVendedores
            rpt.CargarDatos(fecha1, fecha2, getConciliado, 0, False)

            ReportViewer1.Report = rpt
            ReportViewer1.RefreshReport()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Checked rubros narrow the valuation. With none checked, Nothing is passed. The False second
    ''' argument is the same in both branches.
    ''' </summary>
    Public Sub StockValorizado()
        If inicializar Then
            Me.SelectorRubros()
            Me.Text = "Stock Valorizado"
            inicializar = False
        Else
            Dim rubros As New List(Of rubro)
            rubros = ClsRubro.getRubrosSeleccionados(tvRubros)
            Dim rpt As New rptStockValorizadoGarsania(ClsVariablesSesion.Instancia)

            If rubros.Count > 0 Then
                rpt.CargarDatos(rubros, False)
            Else
                rpt.CargarDatos(Nothing, False)
            End If
            ReportViewer1.Report = rpt
            ReportViewer1.RefreshReport()
        End If
    End Sub

    Public Sub StockMinimo()
        If inicializar Then
            Me.SelectorRubros()
            Me.Text = "Stock Mínimo"
            inicializar = False
        Else
            Dim rubros As New List(Of rubro)
            rubros = ClsRubro.getRubrosSeleccionados(tvRubros)
            Dim rpt As New rptStockMinimo(ClsVariablesSesion.Instancia)
            ' Nothing is loaded when no rubro is checked, and no message is shown, so the viewer
            ' keeps whatever it showed before.
            If rubros.Count > 0 Then
                rpt.CargarDatos(rubros, ClsVariablesSesion.Instancia.Sucursal)

                ReportViewer1.Report = rpt
                ReportViewer1.RefreshReport()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs a product picked with the Buscar button added during setup. The chosen product stays
    ''' in producto across Aceptar clicks, so later runs reuse it until a new one is picked.
    ''' </summary>
    Public Sub MovimientosProductos()
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            Me.AgrBuscarProducto()
            Me.Text = "Movimientos de un Producto"
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            If fecha1 > fecha2 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta'", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Else
                If producto Is Nothing Then
                    MessageBox.Show("Debe elegir un producto para poder listar los movimientos", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                        Dim rpt As New rptMovimientosProductos(ClsVariablesSesion.Instancia)
                        rpt.CargarDatos(fecha1, fecha2, producto, Nothing)

                        ReportViewer1.Report = rpt
                        ReportViewer1.RefreshReport()
                End If

            End If

        End If

    End Sub
    ''' <summary>
    ''' Same filters and checks as MovimientosProductos, but loads rptMovimientosProductosAgr. Both
    ''' pass Nothing as the fourth argument.
    ''' </summary>
    Public Sub MovimientosProductosAgr()
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            Me.AgrBuscarProducto()
            Me.Text = "Movimientos de un Producto"
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            If fecha1 > fecha2 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta'", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Else
                If producto Is Nothing Then
                    MessageBox.Show("Debe elegir un producto para poder listar los movimientos", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                        Dim rpt As New rptMovimientosProductosAgr(ClsVariablesSesion.Instancia)
                    rpt.CargarDatos(fecha1, fecha2, producto, Nothing)

                    ReportViewer1.Report = rpt
                    ReportViewer1.RefreshReport()
                End If

            End If

        End If
    End Sub

    Public Sub MovimientosProductosDepositoAgr()
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            Me.AgrBuscarProducto()
            Me.ComboDepositos(False, False)
            Me.Text = "Movimientos de un Producto"
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            If fecha1 > fecha2 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta'", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Else
                ' Either a product or a depot is enough. A depot counts as missing when nothing is
                ' selected or its SelectedValue is 0. When only a product is chosen, SelectedItem
                ' may be Nothing and is passed through as it is.
                If producto Is Nothing AndAlso (cbxDepositos.SelectedItem Is Nothing OrElse cbxDepositos.SelectedValue = 0) Then
                    MessageBox.Show("Debe elegir un producto o un depósito para poder listar los movimientos", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    Dim rpt As New rptMovimientosProductosAgr(ClsVariablesSesion.Instancia)
                    rpt.CargarDatos(fecha1, fecha2, producto, cbxDepositos.SelectedItem)

                    ReportViewer1.Report = rpt
                    ReportViewer1.RefreshReport()
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs rptResumenReposiciones over the date range alone. There is no product, rubro or
    ''' conciliado filter.
    ''' </summary>
    Public Sub MovimientosPorFecha()
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            Me.Text = "Movimientos de Productos por Período"
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            If fecha1 > fecha2 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta'", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Else

            Dim rpt As New rptResumenReposiciones
            rpt.CargarDatos(fecha1, fecha2)
            ReportViewer1.Report = rpt
            ReportViewer1.RefreshReport()
            End If

        End If

    End Sub

    ''' <summary>
    ''' This report has no filters, so setup hides the filter panel. It then clears inicializar and
    ''' calls the click handler again. That re-enters SeleccionarFuncion with the same NombreFuncion
    ''' and reaches the Else branch, so the report renders without a second click. Clearing the flag
    ''' must come before the re-dispatch; otherwise setup would repeat without end.
    ''' </summary>
    Public Sub ClientesMorososDistribuidoraBelvitix()
        If inicializar Then
            spcIzq.Panel1Collapsed = True
            Me.Text = "Reporte de Clientes Morosos"
            inicializar = False
            Me.btnAceptar_click(Nothing, Nothing)
        Else
            Dim rpt As New rptMorososDistribuidoraBelvitix(ClsVariablesSesion.Instancia)
            rpt.CargarDatos(False)

            ReportViewer1.Report = rpt
            ReportViewer1.RefreshReport()
        End If
    End Sub

    Public Sub ClientesMorososDistribuidoraBelvitixMayorista()
        If inicializar Then
            spcIzq.Panel1Collapsed = True
            Me.Text = "Reporte de Clientes Morosos"
            inicializar = False
            ' Same re-dispatch as ClientesMorososDistribuidoraBelvitix; this variant differs only
            ' by passing True to CargarDatos.
            Me.btnAceptar_click(Nothing, Nothing)
        Else
            Dim rpt As New rptMorososDistribuidoraBelvitix(ClsVariablesSesion.Instancia)
            rpt.CargarDatos(True)

            ReportViewer1.Report = rpt
            ReportViewer1.RefreshReport()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same collapse-and-re-dispatch setup as the morosos reports, passing False to
    ''' CargarDatos.
    ''' </summary>
    Public Sub RankingIncobrablesDistribuidoraBelvitix()
        If inicializar Then
            spcIzq.Panel1Collapsed = True
            Me.Text = "Reporte de Ranking Incobrables Por Vendedor"
            inicializar = False
            Me.btnAceptar_click(Nothing, Nothing)
        Else
            Dim rpt As New rptRankingIncobrablesPorVendedor(ClsVariablesSesion.Instancia)
            rpt.CargarDatos(False)

            ReportViewer1.Report = rpt
            ReportViewer1.RefreshReport()
        End If
    End Sub

    ''' <summary>
    ''' Same re-dispatch as RankingIncobrablesDistribuidoraBelvitix; this variant differs only by
    ''' passing True to CargarDatos.
    ''' </summary>
    Public Sub RankingIncobrablesDistribuidoraBelvitixMayorista()
        If inicializar Then
            spcIzq.Panel1Collapsed = True
            Me.Text = "Reporte de Ranking Incobrables Por Vendedor"
            inicializar = False
            Me.btnAceptar_click(Nothing, Nothing)
        Else
            Dim rpt As New rptRankingIncobrablesPorVendedor(ClsVariablesSesion.Instancia)
            rpt.CargarDatos(True)

            ReportViewer1.Report = rpt
            ReportViewer1.RefreshReport()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other reports, the date range goes to the report's constructor and CargarDatos
    ''' takes no arguments.
    ''' </summary>
    Public Sub GastosBancarios()
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            Me.Text = "Reporte de Gastos Bancarios"
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            If fecha1 > fecha2 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta'", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else

                Dim rpt As New rptGastosBancarios(fecha1, fecha2, ClsVariablesSesion.Instancia)
                rpt.CargarDatos()

                ReportViewer1.Report = rpt
                ReportViewer1.RefreshReport()
            End If
        End If
    End Sub

    Public Sub ReporteTareaUsuarios()
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            Me.Text = "Desempeño de Usuarios"
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            If fecha1 > fecha2 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta'", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Else
                Dim rpt As New modReportes.ClsRptTareasBelvitix(ClsVariablesSesion.Instancia)
                ' The class builds a ReportBook for the date range rather than a single report.
                ' The viewer accepts it like any other report document.
                Dim rep As Telerik.Reporting.ReportBook = rpt.rptTareasBelvitix(Me.fecha1, Me.fecha2)

                ReportViewer1.Report = rep
                ReportViewer1.RefreshReport()
            End If
        End If
    End Sub


    ''' <summary>
    ''' With no "reporte" prefix in its name, this method is reached only when NombreFuncion holds
    ''' its full name, in any case.
    ''' </summary>
    Public Sub rptComisionesParaRevendedores()
        If inicializar Then
            Me.AgrFecha(1, "Desde:")
            Me.AgrFecha(2, "Hasta:")
            Me.Text = "Comsiones para Revendedores"
            inicializar = False
        Else
            Me.CargarFecha1Fecha2(True)
            If fecha1 > fecha2 Then
                MessageBox.Show("La fecha 'Desde' debe ser anterior a la fecha 'Hasta'", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Else
                Dim rpt As New rptComisionParaRevendedor
                rpt.CargarDatos(fecha1, fecha2, Nothing)

                ReportViewer1.Report = rpt
                ReportViewer1.RefreshReport()
                ' The zoom is set after the refresh, so the report opens at 130 percent instead of
                ' the viewer's default.
                ReportViewer1.ZoomPercent = 130

            End If
        End If

    End Sub

End Class
