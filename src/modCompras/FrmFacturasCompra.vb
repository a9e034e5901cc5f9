Namespace Global.modCompras
    ''' <summary>The supplier's purchase invoices (with their lines below), a tab of the supplier hub.</summary>
    Public Class FrmFacturasCompra
        Inherits FrmPestaniaProveedor

        Public Sub New(ByVal proveedor As proveedor, ByVal sesion As ClsVariablesSesion)
            MyBase.New()
            Me.Proveedor = proveedor
            Name = "FrmFacturasCompra"
            Text = "Facturas de Compra"
            tbpPagina.Text = "Facturas de Compra"
        End Sub

        ''' <summary>
        ''' The page the hub moves into its own tab control.
        ''' </summary>
        Public ReadOnly Property tbpFacturasCompra As TabPage
            Get
                Return Pestaña
            End Get
        End Property

        ''' <summary>The hub calls this instead of showing the form.</summary>
        Public Sub FrmFacturasCompra_Load(sender As Object, e As EventArgs)
            ' Sets the columns up and loads only if this page is the selected one.
            Iniciar()
        End Sub

        Protected Overrides Sub ConfigurarColumnas()
            AgregarColumna(dgvLista, "fecha", "Fecha", "d")
            AgregarColumna(dgvLista, "tipo", "Tipo")
            AgregarColumna(dgvLista, "nro_factura", "Número")
            ' Both grids bind by property name. The list binds to factura; the detail binds to the
            ' lines that CargarDetalle returns.
            AgregarColumna(dgvLista, "v_TotalFactura", "Total", "C2")
            AgregarColumna(dgvLista, "observacion", "Observación")
            AgregarColumna(dgvDetalle, "descripcion", "Descripción")
            AgregarColumna(dgvDetalle, "cantidad", "Cantidad")
            AgregarColumna(dgvDetalle, "precio", "Precio", "C2")
            AgregarColumna(dgvDetalle, "v_Subtotal", "Subtotal", "C2")
        End Sub

        Protected Overrides Function Cargar(ByVal desde As Date, ByVal hasta As Date) As Object
            ' Lists only COMPRA invoices of the supplier's entity, day-inclusive and newest first.
            ' This is the same entity that PersistirFacturaCompra stores invoices under.
            Return EntidadBase.ListaSQL(Of factura)(Nothing, "SELECT * FROM factura WHERE entidad_id=@p0 AND tipo_factura='COMPRA' AND DATE(fecha) BETWEEN DATE(@p1) AND DATE(@p2) ORDER BY fecha DESC, id DESC",
                                                 modTesoreria.ClsPagosProveedores.EntidadDe(Proveedor), desde, hasta)
        End Function

        Protected Overrides Function CargarDetalle(ByVal fila As Object) As Object
            ' The detail grid shows the invoice's own line list.
            Return CType(fila, factura).lst_FacturaLinea
        End Function

        ''' <summary>Shows the invoice's date range and selects the invoice.</summary>
        Public Sub UbicarFactura(ByVal f As factura)
            ' Only widens the range, never narrows it. For example, a range from the 1st to the
            ' 31st with an invoice dated a month earlier moves only desde. If no listed row has
            ' the invoice's id, the loop selects nothing.
            Dim fecha As Date = f.fecha
            If fecha < dtpDesde.Value.Date Then dtpDesde.Value = fecha
            If fecha > dtpHasta.Value.Date Then dtpHasta.Value = fecha
            Buscar()
            For Each fila As DataGridViewRow In dgvLista.Rows
                If CType(fila.DataBoundItem, factura).id = f.id Then
                    ' Moving the current cell changes the current row. That fires
                    ' SelectionChanged, which loads this invoice's lines into the detail grid.
                    dgvLista.CurrentCell = fila.Cells(0)
                    fila.Selected = True
                    Exit For
                End If
            Next
        End Sub
    End Class
End Namespace
