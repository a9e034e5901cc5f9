Imports System.Windows.Forms

Namespace Global.modEntities
    ''' <summary>
    ''' A criterion of the stock movements search (DlgMovimiento), and the set of them being built:
    ''' the object the dialog keeps lists the criteria types still free to add
    ''' (CargarCriteriosDeSeleccion), draws the inputs of the chosen one inside the filters box
    ''' (CrearControles), adds it to lstCriteriosABuscar (AgregarCriterios) and searches the
    ''' movements that meet them all (CargarMovimientos). Each criterion is one of these objects
    ''' with its tipo and values.
    ''' </summary>
    Public Class criterio_busqueda
        Inherits EntidadBase

        Public Const TIPO_DESDE_HASTA As String = "Desde - Hasta"
        Public Const TIPO_DEPOSITO As String = "Deposito"
        Public Const TIPO_USUARIO As String = "Usuario"
        Public Const TIPO_SUCURSAL As String = "Sucursal"
        Public Const TIPO_MOTIVO As String = "Motivo"
        ''' <summary>The Tag of the inputs drawn for a criterion, so they can be told from the box's own controls.</summary>
        Private Const TAG_CONTROL As String = "CRITERIO_BUSQUEDA"

        Public Property id As Integer
        Public Property tipo As String = ""
        Public Property fDesde As Date
        Public Property fHasta As Date
        Public Property depositoId As Integer
        Public Property usuarioId As Integer
        Public Property sucursalId As Integer
        Public Property motivo As String = ""
        ''' <summary>The value as shown in the criteria grid.</summary>
        Public Property valorTexto As String = ""

        Public Property MostrarDeposito As Boolean = True
        Public Property MostrarSucursal As Boolean = True
        Public Property MostrarMotivo As Boolean = True

        Private _lstCriteriosABuscar As List(Of criterio_busqueda)
        Public Property lstCriteriosABuscar As List(Of criterio_busqueda)
            Get
                If _lstCriteriosABuscar Is Nothing Then _lstCriteriosABuscar = New List(Of criterio_busqueda)
                Return _lstCriteriosABuscar
            End Get
            Set(value As List(Of criterio_busqueda))
                _lstCriteriosABuscar = value
            End Set
        End Property

        ''' <summary>"Desde - Hasta: 01/05/2024 - 31/05/2024".</summary>
        Public ReadOnly Property vTipoValor As String
            Get
                Return tipo & ": " & valorTexto
            End Get
        End Property

        ''' <summary>The criteria types that may still be added (one of each).</summary>
        Public Function CargarCriteriosDeSeleccion() As List(Of String)
            Dim l As New List(Of String) From {TIPO_DESDE_HASTA}
            If MostrarDeposito Then l.Add(TIPO_DEPOSITO)
            l.Add(TIPO_USUARIO)
            If MostrarSucursal Then l.Add(TIPO_SUCURSAL)
            If MostrarMotivo Then l.Add(TIPO_MOTIVO)
            Return l.Where(Function(t) Not lstCriteriosABuscar.Exists(Function(c) c.tipo = t)).ToList
        End Function

        ''' <summary>Replaces the inputs in the box with the ones of the criterion chosen in the combo.</summary>
        Public Sub CrearControles(ByVal controles As Control.ControlCollection, ByVal cbx As ComboBox)
            For Each ctl In controles.OfType(Of Control).Where(Function(k) TAG_CONTROL.Equals(k.Tag)).ToList
                controles.Remove(ctl)
                ctl.Dispose()
            Next
            Dim x = cbx.Right + 10, y = cbx.Top
            Select Case CStr(cbx.SelectedItem)
                Case TIPO_DESDE_HASTA
                    Dim hoy = ClsMain.FechaHoy
                    Agregar(controles, New DateTimePicker With {.Name = "dtpCriterioDesde", .Format = DateTimePickerFormat.Short, .Value = hoy.AddMonths(-1), .Width = 110}, x, y)
                    Agregar(controles, New DateTimePicker With {.Name = "dtpCriterioHasta", .Format = DateTimePickerFormat.Short, .Value = hoy, .Width = 110}, x + 120, y)
                Case TIPO_DEPOSITO
                    Agregar(controles, Combo("cbxCriterioValor", "nombre", ListaSQL(Of deposito)(Nothing, "SELECT * FROM deposito ORDER BY nombre")), x, y)
                Case TIPO_USUARIO
                    Agregar(controles, Combo("cbxCriterioValor", "usuario", ListaSQL(Of usuario)(Nothing, "SELECT * FROM usuario ORDER BY usuario")), x, y)
                Case TIPO_SUCURSAL
                    Agregar(controles, Combo("cbxCriterioValor", "nombre", ListaSQL(Of sucursal)(Nothing, "SELECT * FROM sucursal ORDER BY nombre")), x, y)
                Case TIPO_MOTIVO
                    Agregar(controles, Combo("cbxCriterioValor", "nombre", ListaSQL(Of movimiento_estado)(Nothing, "SELECT * FROM movimiento_estado ORDER BY nombre")), x, y)
            End Select
        End Sub

        Private Shared Function Combo(ByVal nombre As String, ByVal display As String, ByVal datos As Object) As ComboBox
            Dim c As New ComboBox With {.Name = nombre, .DropDownStyle = ComboBoxStyle.DropDownList, .Width = 230, .DisplayMember = display, .ValueMember = "id"}
            c.DataSource = datos
            Return c
        End Function

        Private Shared Sub Agregar(ByVal controles As Control.ControlCollection, ByVal c As Control, ByVal x As Integer, ByVal y As Integer)
            c.Tag = TAG_CONTROL
            c.Location = New Point(x, y)
            controles.Add(c)
            c.BringToFront()
        End Sub

        ''' <summary>Adds the criterion chosen in the combo with the values of its inputs (nothing when it has none).</summary>
        Public Sub AgregarCriterios(ByVal controles As Control.ControlCollection, ByVal cbx As ComboBox)
            Dim tipoElegido = CStr(cbx.SelectedItem)
            If String.IsNullOrEmpty(tipoElegido) OrElse lstCriteriosABuscar.Exists(Function(k) k.tipo = tipoElegido) Then Exit Sub
            Dim propios = controles.OfType(Of Control).Where(Function(x) TAG_CONTROL.Equals(x.Tag)).ToList
            If propios.Count = 0 Then CrearControles(controles, cbx) : propios = controles.OfType(Of Control).Where(Function(x) TAG_CONTROL.Equals(x.Tag)).ToList
            Dim c As New criterio_busqueda With {.tipo = tipoElegido}
            If tipoElegido = TIPO_DESDE_HASTA Then
                c.fDesde = DirectCast(propios.First(Function(x) x.Name = "dtpCriterioDesde"), DateTimePicker).Value.Date
                c.fHasta = DirectCast(propios.First(Function(x) x.Name = "dtpCriterioHasta"), DateTimePicker).Value.Date
                c.valorTexto = c.fDesde.ToString("dd/MM/yyyy") & " - " & c.fHasta.ToString("dd/MM/yyyy")
            Else
                Dim cbxValor = DirectCast(propios.First(Function(x) x.Name = "cbxCriterioValor"), ComboBox)
                If cbxValor.SelectedItem Is Nothing Then Exit Sub
                c.valorTexto = cbxValor.Text
                Select Case tipoElegido
                    Case TIPO_DEPOSITO : c.depositoId = CInt(cbxValor.SelectedValue)
                    Case TIPO_USUARIO : c.usuarioId = CInt(cbxValor.SelectedValue)
                    Case TIPO_SUCURSAL : c.sucursalId = CInt(cbxValor.SelectedValue)
                    Case TIPO_MOTIVO : c.motivo = cbxValor.Text
                End Select
            End If
            lstCriteriosABuscar.Add(c)
        End Sub

        Public Sub RemoverCriterios(ByVal criterio As criterio_busqueda)
            lstCriteriosABuscar.Remove(criterio)
        End Sub

        Private Function Criterio(ByVal tipoBuscado As String) As criterio_busqueda
            Return lstCriteriosABuscar.Find(Function(c) c.tipo = tipoBuscado)
        End Function

        ''' <summary>The movements that meet every criterion (a date range of the last month when there is none).</summary>
        Public Function CargarMovimientos() As List(Of movimiento)
            Dim fechas = Criterio(TIPO_DESDE_HASTA)
            Dim desde = If(fechas Is Nothing, ClsMain.FechaHoy.AddMonths(-1), fechas.fDesde)
            Dim hasta = If(fechas Is Nothing, ClsMain.FechaHoy, fechas.fHasta).AddDays(1).AddSeconds(-1)
            Dim dep = Criterio(TIPO_DEPOSITO), usu = Criterio(TIPO_USUARIO), suc = Criterio(TIPO_SUCURSAL), mot = Criterio(TIPO_MOTIVO)
            Return movimiento.FillListByParameters(desde, hasta, If(usu Is Nothing, 0, usu.usuarioId), If(dep Is Nothing, 0, dep.depositoId),
                                                   If(mot Is Nothing, "", mot.motivo), "", "", 0, If(suc Is Nothing, 0, suc.sucursalId))
        End Function
    End Class
End Namespace
