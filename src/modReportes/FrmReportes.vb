Namespace Global.modReportes
    ''' <summary>
    ''' Base of the reports window (base.FrmReportes): the filters go on the left panel
    ''' (spcIzq.Panel1), stacked from the top at X, Y, each helper advancing Y; btnAceptar sits
    ''' under them and ReportViewer1 fills the right side. The subclass adds the filters a report
    ''' needs while inicializar is True and reads them (fecha1, fecha2, getConciliado, …) after.
    ''' The helpers are Protected so that the subclass's look-up of reports by name (public
    ''' methods) can't reach them.
    ''' </summary>
    Public Class FrmReportes

        ''' <summary>The name of the report the window shows (the subclass's method name).</summary>
        Public Property NombreFuncion As String = ""

        ''' <summary>True until the report's filters have been added.</summary>
        Protected inicializar As Boolean = True

        ''' <summary>Where the next filter control goes on the left panel.</summary>
        Protected X As Integer = 10
        Protected Y As Integer = 10

        Protected fecha1 As Date
        Protected fecha2 As Date

        ''' <summary>The product chosen with btnBuscarProd.</summary>
        Protected producto As modEntities.producto
        Protected lblProducto As System.Windows.Forms.Label
        Friend WithEvents btnBuscarProd As System.Windows.Forms.Button

        Protected tvRubros As System.Windows.Forms.TreeView
        Protected chk As System.Windows.Forms.CheckBox
        Protected cbxConciliados As System.Windows.Forms.ComboBox
        Protected cbxDepositos As System.Windows.Forms.ComboBox
        Private clbPuntosVenta As System.Windows.Forms.CheckedListBox

        Private _clsRep As ClsReportes
        Protected ReadOnly Property ClsRep As ClsReportes
            Get
                If _clsRep Is Nothing Then _clsRep = New ClsReportes
                Return _clsRep
            End Get
        End Property

        Public Sub New()
            InitializeComponent()
            spcIzq.SplitterDistance = Math.Max(spcIzq.Height - 45, 10)
        End Sub

        ''' <summary>A label at X, Y; Y moves below it.</summary>
        Private Sub AgrLabel(ByVal texto As String)
            Dim lbl As New System.Windows.Forms.Label
            lbl.Text = texto
            lbl.AutoSize = True
            lbl.Location = New System.Drawing.Point(X, Y)
            spcIzq.Panel1.Controls.Add(lbl)
            Y += 17
        End Sub

        ''' <summary>
        ''' Adds the date picker dtpFecha&lt;nro&gt; under its label: 1 (Desde) starts on the first day
        ''' of the month, any other on today.
        ''' </summary>
        Protected Sub AgrFecha(ByVal nro As Integer, ByVal titulo As String)
            AgrLabel(titulo)
            Dim dtp As New System.Windows.Forms.DateTimePicker
            dtp.Name = "dtpFecha" & nro
            dtp.Format = System.Windows.Forms.DateTimePickerFormat.Short
            dtp.Location = New System.Drawing.Point(X, Y)
            dtp.Width = 120
            dtp.Value = If(nro = 1, New Date(Today.Year, Today.Month, 1), Today)
            spcIzq.Panel1.Controls.Add(dtp)
            Y += 30
        End Sub

        ''' <summary>
        ''' Reads fecha1 and fecha2 from the pickers dtpFecha1 and dtpFecha2 (a missing picker
        ''' leaves its date as it is), without the time of day; with hastaFinDelDia fecha2 takes in
        ''' its whole day (up to 23:59:59).
        ''' </summary>
        Protected Sub CargarFecha1Fecha2(ByVal hastaFinDelDia As Boolean)
            Dim dtp1 As System.Windows.Forms.DateTimePicker = ClsRep.getControl(spcIzq.Panel1, "dtpFecha1", GetType(System.Windows.Forms.DateTimePicker))
            Dim dtp2 As System.Windows.Forms.DateTimePicker = ClsRep.getControl(spcIzq.Panel1, "dtpFecha2", GetType(System.Windows.Forms.DateTimePicker))
            If dtp1 IsNot Nothing Then fecha1 = dtp1.Value.Date
            If dtp2 IsNot Nothing Then fecha2 = dtp2.Value.Date
            If hastaFinDelDia Then fecha2 = fecha2.Date.AddDays(1).AddSeconds(-1)
        End Sub

        ''' <summary>
        ''' Adds cbxConciliados (SI, NO, AMBAS) under its label (titulo, or "Conciliados:" when
        ''' empty), showing valorInicial.
        ''' </summary>
        Protected Sub ComboConciliados(ByVal titulo As String, ByVal valorInicial As String)
            AgrLabel(If(String.IsNullOrEmpty(titulo), "Conciliados:", titulo))
            cbxConciliados = New System.Windows.Forms.ComboBox
            cbxConciliados.Name = "cbxConciliados"
            cbxConciliados.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            cbxConciliados.Items.AddRange(New Object() {"SI", "NO", "AMBAS"})
            cbxConciliados.Location = New System.Drawing.Point(X, Y)
            cbxConciliados.Width = 120
            spcIzq.Panel1.Controls.Add(cbxConciliados)
            cbxConciliados.SelectedItem = If(cbxConciliados.Items.Contains(valorInicial), valorInicial, "AMBAS")
            Y += 30
        End Sub

        ''' <summary>"SI", "NO" or "AMBAS" as chosen in cbxConciliados; "AMBAS" when the report has none.</summary>
        Protected Function getConciliado() As String
            If cbxConciliados Is Nothing OrElse cbxConciliados.Text = "" Then Return "AMBAS"
            Return cbxConciliados.Text
        End Function

        ''' <summary>Adds chk: whether the report starts from the balance carried from before fecha1.</summary>
        Protected Sub CheckConSaldoArrastre(ByVal marcado As Boolean)
            chk = New System.Windows.Forms.CheckBox
            chk.Name = "chkSaldoArrastre"
            chk.Text = "Con saldo de arrastre"
            chk.AutoSize = True
            chk.Checked = marcado
            chk.Location = New System.Drawing.Point(X, Y)
            spcIzq.Panel1.Controls.Add(chk)
            Y += 28
        End Sub

        ''' <summary>Adds the list of points of sale to tick.</summary>
        Protected Sub CheckedListBoxPuntosVenta()
            AgrLabel("Puntos de Venta:")
            clbPuntosVenta = New System.Windows.Forms.CheckedListBox
            clbPuntosVenta.Name = "clbPuntosVenta"
            clbPuntosVenta.CheckOnClick = True
            clbPuntosVenta.Location = New System.Drawing.Point(X, Y)
            clbPuntosVenta.Size = New System.Drawing.Size(200, 120)
            clbPuntosVenta.DisplayMember = "nombre"
            For Each p In EntidadBase.ListaSQL(Of pto_vta)(Nothing, "SELECT * FROM pto_vta ORDER BY id")
                clbPuntosVenta.Items.Add(p)
            Next
            spcIzq.Panel1.Controls.Add(clbPuntosVenta)
            Y += 125
        End Sub

        ''' <summary>The points of sale ticked in the list (none when the report has no list).</summary>
        Protected Function getPuntosVentaSeleccionados() As List(Of pto_vta)
            If clbPuntosVenta Is Nothing Then Return New List(Of pto_vta)
            Return clbPuntosVenta.CheckedItems.Cast(Of pto_vta).ToList
        End Function

        ''' <summary>
        ''' Adds cbxDepositos (value member id): the deposits of the session's branch only when
        ''' soloSucursal, else all; unless obligatorio, the first item is the empty deposit (id 0),
        ''' which stands for none.
        ''' </summary>
        Protected Sub ComboDepositos(ByVal soloSucursal As Boolean, ByVal obligatorio As Boolean)
            AgrLabel("Depósito:")
            Dim lista As List(Of deposito)
            If soloSucursal Then
                lista = EntidadBase.ListaSQL(Of deposito)(Nothing, "SELECT d.* FROM deposito d JOIN sector s ON s.id = d.sector_id WHERE s.sucursal_id=@p0 ORDER BY d.nombre", ClsVariablesSesion.Instancia.Sucursal.id)
            Else
                lista = EntidadBase.ListaSQL(Of deposito)(Nothing, "SELECT * FROM deposito ORDER BY nombre")
            End If
            If Not obligatorio Then lista.Insert(0, New deposito With {.nombre = "(ninguno)"})
            cbxDepositos = New System.Windows.Forms.ComboBox
            cbxDepositos.Name = "cbxDepositos"
            cbxDepositos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            cbxDepositos.Location = New System.Drawing.Point(X, Y)
            cbxDepositos.Width = 200
            spcIzq.Panel1.Controls.Add(cbxDepositos)
            cbxDepositos.DisplayMember = "nombre"
            cbxDepositos.ValueMember = "id"
            cbxDepositos.DataSource = lista
            Y += 30
        End Sub
    End Class
End Namespace
