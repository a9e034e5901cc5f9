Imports modEntities

''' <summary>
''' Picks a promotion line in force: the ones of a product (and of its rubros) for a line of a sale,
''' or the ones on the whole sale for a customer. It shows what each takes off the price or total
''' given; a line marked autorizar needs the permission AUTORIZAR PROMOCION. The chosen
''' promocion_linea goes back in Tag with DialogResult.OK.
''' </summary>
Public Class DlgPromocion
    Private ReadOnly _importe As Decimal
    Private ReadOnly _lineas As List(Of promocion_linea)

    ''' <summary>
    ''' The promotions of a product, for a line of that price (Object parameters, as the sales grid
    ''' hands over the values of its bound row).
    ''' </summary>
    Public Sub New(ByVal producto_id As Object, ByVal precio As Object)
        InitializeComponent()
        _importe = CDec(precio)
        Dim conn = ClsVariablesSesion.Instancia.getConn
        _lineas = promocion_linea.FillListByParameters(conn, True, producto_id, 0, False, Date.MinValue, Date.MinValue)
        Dim prod As New producto
        If prod.FillBy(producto_id, conn) AndAlso prod.rubro_id > 0 Then
            Dim rubros = New List(Of Integer) From {prod.rubro_id}
            rubros.AddRange(prod.Rubro.RubrosPadres.Select(Function(r) r.id))
            _lineas.AddRange(promocion_linea.FillListByRubro(conn, String.Join(",", rubros)))
        End If
        lblTitulo.Text = "Promociones de " & prod.DescMarc & " - Precio: " & FormatCurrency(precio, 2)
    End Sub

    ''' <summary>The promotions on the whole sale for the customer, for a sale of that total.</summary>
    Public Sub New(ByVal entidad As entidad, ByVal total As Decimal)
        InitializeComponent()
        _importe = total
        _lineas = promocion_linea.FillListByParameters(ClsVariablesSesion.Instancia.getConn, True, 0, If(entidad Is Nothing, 0, entidad.id), False, Date.MinValue, Date.MinValue)
        lblTitulo.Text = "Promociones sobre el total: " & FormatCurrency(total, 2)
    End Sub

    ''' <summary>What the line takes off the price or total: a percentage of it or the amount, capped by tope.</summary>
    Private Function ImporteDescuento(ByVal l As promocion_linea) As Decimal
        Dim d = If(l.tipo = "PORCENTAJE", Math.Round(_importe * l.descuento / 100, 2), l.descuento)
        If l.tope > 0 AndAlso d > l.tope Then d = l.tope
        Return d
    End Function

    Private Sub DlgPromocion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        dgvPromociones.AutoGenerateColumns = False
        dgvPromociones.DataSource = _lineas.GroupBy(Function(l) l.id).Select(Function(g) g.First) _
            .Select(Function(l) New With {l.descPromo, l.descripcion, l.v_Descuento, .importe = ImporteDescuento(l), .Linea = l}) _
            .OrderBy(Function(x) x.descPromo).ThenBy(Function(x) x.descripcion).ToList
        If dgvPromociones.RowCount = 0 Then lblTitulo.Text &= " (no hay promociones vigentes)"
    End Sub

    Private Sub Aceptar()
        If dgvPromociones.CurrentRow Is Nothing Then Exit Sub
        Dim l As promocion_linea = dgvPromociones.CurrentRow.DataBoundItem.Linea
        If l.autorizar AndAlso Not modPermisos.ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "AUTORIZAR PROMOCION", True, l.descripcion,
                                                                               "Aplicar una promoción que requiere autorización") Then Exit Sub
        Tag = l
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Aceptar()
    End Sub

    Private Sub dgvPromociones_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPromociones.CellDoubleClick
        If e.RowIndex >= 0 Then Aceptar()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
End Class
