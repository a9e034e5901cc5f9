Namespace Global.modCompras
    ''' <summary>
    ''' The supplier's account: its ledger lines between two dates on the payables, payment-order
    ''' and supplier-advance accounts, with the running balance (what is owed to the supplier).
    ''' </summary>
    Public Class FrmCuentaProveedor
        Inherits FrmPestaniaProveedor

        ''' <summary>A line of the account statement.</summary>
        Public Class MovimientoCuenta
            ''' <summary>
            ''' These property names are the DataPropertyName values that ConfigurarColumnas binds
            ''' the columns to. They must stay in step with it.
            ''' </summary>
            Public Property Fecha As Date
            Public Property Proceso As String
            Public Property Comprobante As String
            Public Property Cuenta As String
            Public Property Debe As Decimal
            Public Property Haber As Decimal
            Public Property Saldo As Decimal
        End Class

        ''' <summary>
        ''' A Date.MinValue bound keeps the base default instead. That default runs from the first
        ''' day of the month two months back to today.
        ''' </summary>
        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal proveedor As proveedor, ByVal desde As Date, ByVal hasta As Date)
            MyBase.New()
            Me.Proveedor = proveedor
            Name = "FrmCuentaProveedor"
            Text = "Cuenta del Proveedor"
            tbpPagina.Text = "Cuenta"
            If desde <> Date.MinValue Then dtpDesde.Value = desde
            If hasta <> Date.MinValue Then dtpHasta.Value = hasta
            splLista.Panel2Collapsed = True
        End Sub

        ''' <summary>
        ''' Returns the same page as Pestaña, under the name the hub uses.
        ''' </summary>
        Public ReadOnly Property tbpCuenta As TabPage
            Get
                Return Pestaña
            End Get
        End Property

        ''' <summary>The hub calls this instead of showing the form.</summary>
        Public Sub FrmCuentaProveedor_Load(sender As Object, e As EventArgs)
            ' Loads the rows only if this page is already the selected tab; otherwise they load on
            ' the first tab change to it.
            Iniciar()
        End Sub

        Protected Overrides Sub ConfigurarColumnas()
            AgregarColumna(dgvLista, "Fecha", "Fecha", "d")
            AgregarColumna(dgvLista, "Proceso", "Operación")
            AgregarColumna(dgvLista, "Comprobante", "Comprobante")
            AgregarColumna(dgvLista, "Cuenta", "Cuenta")
            AgregarColumna(dgvLista, "Debe", "Debe", "C2")
            AgregarColumna(dgvLista, "Haber", "Haber", "C2")
            AgregarColumna(dgvLista, "Saldo", "Saldo", "C2")
        End Sub

        ''' <summary>
        ''' These accounts together make up what is owed to the supplier: payables, payment orders
        ''' and every supplier-advance account.
        ''' </summary>
        Private Shared Function Cuentas() As List(Of Integer)
            Dim l As New List(Of Integer) From {modTesoreria.ClsPagosProveedores.CuentaProveedores, modTesoreria.ClsPagosProveedores.CuentaOrdenesPago}
            l.AddRange(modTesoreria.ClsAnticipos.CuentasAnticipoProveedor)
            Return l
        End Function

        Protected Overrides Function Cargar(ByVal desde As Date, ByVal hasta As Date) As Object
            Dim entidadId = modTesoreria.ClsPagosProveedores.EntidadDe(Proveedor)
            Dim lstCuentas = Cuentas()
            ' The opening balance is credits minus debits on those accounts before desde. The date
            ' used is the process's date, not anything on the ledger line.
            Dim anterior = EntidadBase.EscalarSQL(Nothing, Nothing, "SELECT SUM(l.haber - l.debe) FROM libro_diario l JOIN proceso p ON p.id = l.proceso_id " &
                                                  "WHERE l.entidad_id=@p0 AND l.cuenta_id IN (@p1) AND DATE(p.fechahora) < DATE(@p2)", entidadId, lstCuentas, desde)
            ' A Nothing result (no earlier movements) counts as a zero opening balance.
            Dim saldo As Decimal = If(anterior Is Nothing, 0D, CDec(anterior))
            ' The first row is a synthetic SALDO ANTERIOR line dated desde, with Debe and Haber at
            ' zero and Saldo holding the opening balance.
            Dim lista As New List(Of MovimientoCuenta) From {New MovimientoCuenta With {.Fecha = desde, .Proceso = "SALDO ANTERIOR", .Saldo = saldo}}
            ' Uses the same filter as the opening sum, but for days within the range. Rows are
            ' ordered by process date and then line id, so the running balance accumulates in
            ' posting order.
            For Each f In EntidadBase.LeerSQL(Nothing, "SELECT p.fechahora, p.nombre, l.comprobante, c.descripcion, l.debe, l.haber FROM libro_diario l " &
                                              "JOIN proceso p ON p.id = l.proceso_id LEFT JOIN cuenta c ON c.id = l.cuenta_id " &
                                              "WHERE l.entidad_id=@p0 AND l.cuenta_id IN (@p1) AND DATE(p.fechahora) BETWEEN DATE(@p2) AND DATE(@p3) ORDER BY p.fechahora, l.id",
                                              entidadId, lstCuentas, desde, hasta)
                ' Concatenating with "" turns a null column into empty text. For example, the
                ' account description is null when the LEFT JOIN finds no account.
                Dim m As New MovimientoCuenta With {.Fecha = CDate(f("fechahora")), .Proceso = CStr(f("nombre") & ""), .Comprobante = CStr(f("comprobante") & ""),
                                                    .Cuenta = CStr(f("descripcion") & ""), .Debe = CDec(f("debe")), .Haber = CDec(f("haber"))}
                ' A credit raises the debt and a debit lowers it. For example, an opening balance
                ' of 1000, then an invoice with Haber 500, gives 1500; a payment with Debe 300
                ' then gives 1200.
                saldo += m.Haber - m.Debe
                m.Saldo = saldo
                lista.Add(m)
            Next
            Return lista
        End Function
    End Class
End Namespace
