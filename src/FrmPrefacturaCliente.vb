' Builds a customer pre-invoice (prefactura) in a form and saves it inside a database transaction.
' Each of the three constructors fills Cls.Prefactura in its own way: from a client as a new
' record, from an existing prefactura as an update, or from a quote as a new record with copied
' lines. Each constructor then calls CargarPrefacturaEnFactura so the form's Cls.Factura reflects
' it. Load fixes the invoice type to "X" and chooses the number shown from the EstadoFila flag.
' Saving copies the control values back into Cls.Prefactura, then persists and commits, or rolls
' back on any exception.
Imports modEntities
Imports modFunciones

Public Class FrmPrefacturaCliente

    Private Flag As Boolean
    ''' <summary>
    ''' New pre-invoice for a client: EstadoFila "N" marks it as an insert, and the branch comes
    ''' from the current session.
    ''' </summary>
    Sub New(ByVal Cliente As cliente)
        MyBase.New()
        'Inicializacion del componente
        InitializeComponent()
        Me.Name = "FrmPrefacturaCliente"
        'Cargo los datos de la prefactura
        With Me.Cls.Prefactura
            .EstadoFila = "N"
            .tipo_factura = "VENTA"
            .Cliente = Cliente
            .Entidad = Cliente.Entidad
            .entidad_id = Cliente.id
            .Sucursal = ClsVariablesSesion.Instancia.Sucursal
            .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
        End With
        ' Must run after the prefactura is filled, since it loads those values into the invoice
        ' the form edits.
        Me.Cls.CargarPrefacturaEnFactura()
    End Sub
    ''' <summary>
    ''' Opens an existing pre-invoice for editing; EstadoFila "U" makes Load show its stored number
    ''' instead of a new one.
    ''' </summary>
    Sub New(ByVal Prefactura As prefactura, Optional ByVal VariableSesion As ClsVariablesSesion = Nothing)
        MyBase.New()
        'Inicializacion del componente
        InitializeComponent()
        Me.Name = "FrmPrefacturaCliente"
        'Cargo los datos de la prefactura
        Me.Cls.Prefactura = Prefactura
        Me.Cls.Prefactura.EstadoFila = "U"
        ' A blank or whitespace-only type defaults to "VENTA", matching the other two
        ' constructors.
        If String.IsNullOrWhiteSpace(Me.Cls.Prefactura.tipo_factura) Then
            Me.Cls.Prefactura.tipo_factura = "VENTA"
        End If
        Me.Cls.CargarPrefacturaEnFactura()
        ' Only the edit path shows the original-deposit column of the lines grid.
        Me.dgvLineas.Columns(Me.colDepositoOriginal.Index).Visible = True
    End Sub
    ''' <summary>
    ''' New pre-invoice copied from a quote; quote lines without a product (producto_id 0 or less)
    ''' are skipped.
    ''' </summary>
    Sub New(ByVal Prespuesto As presupuesto, ByVal actualizarPrecios As Boolean, Optional ByVal VariableSesion As ClsVariablesSesion = Nothing)
        MyBase.New()
        'Inicializacion del componente
        InitializeComponent()
        Me.Name = "FrmPrefacturaCliente"
        'Cargo los datos de la prefactura
        With Prespuesto
            Me.Cls.Prefactura.entidad_id = .entidad_id
            Me.Cls.Prefactura.sucursal_id = .sucursal_id
            Me.Cls.Prefactura.usuario_id = .usuario_id
            Me.Cls.Prefactura.observaciones = .observaciones
            Me.Cls.Prefactura.EstadoFila = "N"
            Me.Cls.Prefactura.tipo_factura = "VENTA"
        End With
        For Each LP As presupuesto_linea In Prespuesto.lstPresupuestoLinea.FindAll(Function(x) x.producto_id > 0)
            With LP
                Dim PFabricacionLinea As preorden_entrega_linea
                Dim PFacturaLinea As New prefactura_linea
                PFacturaLinea.EstadoFila = "N"
                PFacturaLinea.cantidad = .cantidad
                PFacturaLinea.cod_bar = .v_Codigo
                PFacturaLinea.descripcion = .descripcion
                PFacturaLinea.producto_id = .producto_id
                PFacturaLinea.Producto = .Producto
                ' A product whose VAT comes back as 0 gets 21 instead, e.g. ObtenerIVA = 0 gives
                ' iva 21 and 10.5 stays 10.5.
                If .Producto.ObtenerIVA(.Producto.lstProductoCalculo, True, 0, DateTime.MinValue, 0, 0) = 0 Then
                    PFacturaLinea.iva = 21
                Else
                    PFacturaLinea.iva = .Producto.ObtenerIVA(.Producto.lstProductoCalculo, True, 0, DateTime.MinValue, 0, 0)
                End If
                ' When actualizarPrecios is set the price is recalculated for the quote's client,
                ' otherwise the quoted price is kept.
                If (actualizarPrecios) Then
                    PFacturaLinea.precio = PFacturaLinea.Producto.ObtenerPrecioVtaCliente(PFacturaLinea.Producto.lstProductoCalculo, Prespuesto.Cliente)
                Else
                    PFacturaLinea.precio = .precio
                End If
                ' Turns the percentage discount into an amount for the whole line, e.g. descuento
                ' 10, cantidad 3, precio 200 gives 10*3*200/100 = 60.
                PFacturaLinea.bonificacion = ((((.descuento * .cantidad) * PFacturaLinea.precio) / 100))

                ' PreOrdenEntrega (se elige siempre como RETIRA DE DEPOSITO)
                PFabricacionLinea = New preorden_entrega_linea
                PFabricacionLinea.cantidad = .cantidad
                PFabricacionLinea.cod_bar = .v_Codigo
                ' The default is the id of the first deposit in the branch list, so that list must
                ' not be empty or First throws.
                PFabricacionLinea.deposito_id = parametro.GetValor("Deposito por Defecto", (From d As deposito In ClsEnumerados.Instancia.lst_DepositoSucursal Select d).First.id.ToString, "Deposito predeterminado de la sucursal", ClsVariablesSesion.Instancia.Sucursal.id)
                ' First throws if the parameter holds an id that is not in the branch's deposit
                ' list.
                PFabricacionLinea.Deposito = (From d As deposito In ClsEnumerados.Instancia.lst_DepositoSucursal Where d.id = PFabricacionLinea.deposito_id Select d).First
                PFabricacionLinea.descripcion = .descripcion
                PFabricacionLinea.producto_id = .producto_id
                PFabricacionLinea.Producto = .Producto
                PFabricacionLinea.tipo_entrega = "RETIRA DE DEPOSITO"
                ' Each invoice line carries exactly one delivery line with the full quantity,
                ' always set to pickup from deposit.
                PFacturaLinea.lst_PreOrdenEntregaLinea.Add(PFabricacionLinea)
                Me.Cls.Prefactura.lst_PrefacturaLinea.Add(PFacturaLinea)
            End With
        Next
        Me.Cls.CargarPrefacturaEnFactura()
    End Sub
    Private Sub FrmPrefacturaCliente_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The type combo offers only "X" and is then disabled, so the invoice type cannot change.
        Me.cbxTipo.DataSource = New String() {"X"}
        Me.Cls.Factura.tipo = "X"
        Me.cbxTipo.Text = "X"
        Me.cbxTipo.Enabled = False
        Me.btnBuscarServicio.Enabled = False
        'Titulo
        Me.Text = "Prefactura de Cliente: " + Cls.Prefactura.Entidad.AyN
        Me.lblTitulo.Text = "Prefactura"
        'Datos Comunes
        Me.txtObservacion.Text = Cls.Prefactura.observaciones
        ' Takes the eight characters after a five-character prefix, e.g. "0001-00000123" gives
        ' "00000123", matching the format built on save.
        If Cls.Prefactura.id > 0 And Cls.Prefactura.EstadoFila = "U" Then
            Me.txtNroFact.Text = Me.Cls.Prefactura.nro_prefactura.Substring(5, 8)
        Else
            ' New records show the next number from ReturnLastNro, left-padded with zeros to eight
            ' digits, e.g. 123 becomes "00000123".
            Me.txtNroFact.Text = FuncUtiles.CerosAIzq(CStr(Me.Cls.Prefactura.ReturnLastNro()), 8, "0", True)
        End If
        Me.txtLegajo.Visible = False
        Me.btnModificarCliente.Visible = False
        Me.txtNroFact.Enabled = False
        Me.dtpFecha.Enabled = False
        Me.cbxVendedor.Select()
        Me.cbxVendedor.Focus()
        Me.chkRetiroPosterior.Visible = False
    End Sub


    ''' <summary>
    ''' Returns True unless one of the client's categories matches the wholesale category id, and
    ''' True for a client with no categories.
    ''' </summary>
    Private Function generarComunicacion() As Boolean
        Dim Flag As Boolean = True
        Dim Id_Cat_Mayorista As Integer = 0
        Try
            ' If the parameter cannot be read as an integer the user is warned and the id stays 0,
            ' and the category check still runs with 0.
            Id_Cat_Mayorista = parametro.GetValor("ID CATEGORIA MAYORISTA", "8", "Id de la categoria que corresponde a los mayoristas", 0, CType(2, ClsEnumerados.Acceso), "")
        Catch ex As Exception
            MessageBox.Show("El parámetro: ID CATEGORIA MAYORISTA no es un valor entero.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        For Each cliente_cat As cliente_cliente_cat In Cls.Prefactura.Cliente.lst_ClienteClienteCat
            If cliente_cat.Cliente_categoria.ContieneId(Id_Cat_Mayorista, True) Then
                Flag = False
                Exit For
            End If
        Next
        Return Flag
    End Function
    ''' <summary>
    ''' True when any invoice line has a product but neither a stock record nor a service; Find
    ''' returns Nothing when none matches.
    ''' </summary>
    Private Function FacturaSinStock() As Boolean
        If Not IsNothing(Me.Cls.Factura.lst_FacturaLinea.Find(Function(x) x.producto_id > 0 And x.producto_stk_id = 0 And x.servicio_id = 0)) Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub tsbGuardar_Click(sender As System.Object, e As System.EventArgs) Handles btnGuardar.Click
        Dim strFormaPago As String

        ' The payment method appears only in the confirmation text, using the first payment or
        ' "SIN ESPECIFICAR" when there is none.
        If Cls.Factura.lst_Pago.Count = 0 Then
            strFormaPago = "SIN ESPECIFICAR"
        Else
            strFormaPago = Cls.Factura.lst_Pago.First.vFormaPago
        End If

        ' AndAlso short-circuits, so the dialog is shown only when validation passes and the grid
        ' has at least one row.
        If Me.ValidateChildren AndAlso dgvLineas.RowCount > 0 AndAlso MessageBox.Show("Esta seguro que desea dar de alta la venta con los siguientes datos?" + ControlChars.CrLf +
                               "Cliente: " + Cls.Prefactura.Cliente.ApeyNom + ControlChars.CrLf +
                               "Vendedor: " + CType(Me.cbxVendedor.SelectedItem, usuario_sucursal).Usuario.ApeyNom + ControlChars.CrLf +
                               "Forma de Pago: " + strFormaPago, "Confirmar Venta", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then

            With Cls.Prefactura
                .fecha = Me.dtpFecha.Value
                ' Rebuilds the stored number as branch label, dash and the eight-digit padded
                ' number, the format Load splits apart again.
                .nro_prefactura = Me.lblSuc.Text + "-" + FuncUtiles.CerosAIzq(Me.txtNroFact.Text, 8, 0, True)
                .ticket_proforma = Me.txtLegajo.Text
                .fecha = Me.dtpFecha.Value
                .Usuario = CType(Me.cbxVendedor.SelectedItem, usuario_sucursal).Usuario
                .usuario_id = CType(Me.cbxVendedor.SelectedItem, usuario_sucursal).usuario_id
                .observaciones = Me.txtObservacion.Text
                ' *****************  SETEO TAMBIEN EN LAS ENTIDADES DEL ULTIMO USUARIO LOGUEADO ************* 
                .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                ' ************************************************************************************************* 
                If TypeOf Me.cbxVendedor.SelectedItem Is usuario Then
                    .usuario_id = CType(Me.cbxVendedor.SelectedItem, usuario).entidad_id
                Else
                    .usuario_id = Me.cbxVendedor.SelectedValue
                End If
            End With
            ' The transaction must be started before persisting, because the commit and rollback
            ' below both go through gettrn.
            Cls.IniciarTrn()
            Try
                Cls.PersistirPrefactura(False)
                ' Products that could not be loaded are raised as an exception, so the catch rolls
                ' back the whole prefactura.
                If Cls.lst_ProductosStkQueNoSeCargaron.Count > 0 Then
                    Throw New Exception(Cls.MensajeProductosNoEnStock())
                End If
                ' The communication is created inside the same transaction, so a failure there
                ' also undoes the saved prefactura.
                If generarComunicacion() Then
                    Cls.crearComunicacionPreFactura()
                End If
                Cls.gettrn.Commit()
                ' DialogResult is set only after a successful commit, so the caller sees OK only
                ' when the data was saved.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                MessageBox.Show("La prefactura se ha guardado con éxito.", "Éxito Prefactura", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            Catch ex As Exception
                Cls.gettrn.Rollback()
                MessageBox.Show("Ocurrió un error al intentar guardar la prefactura." & ControlChars.CrLf & ex.Message, "Error Prefactura", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try

        End If
    End Sub
End Class
