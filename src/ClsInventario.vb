''' <summary>
''' Keeps the working state of a stock count (an inventory and its deposit entry, product lines and
''' differences) in lazily created properties, and moves it to and from the database.
''' PersistirInventario opens a count for one deposit, storing the current system quantity of each
''' stocked product as a line. After the physical counts are entered, PersistirControlInventario
''' stamps the deposit entry as controlled and saves each line with its differences. getDiferencias
''' then reports those differences, but only once the controlled stamp is set. CargarInventarios
''' loads counts in a date range and flattens their deposit entries.
''' </summary>
Public Class ClsInventario
    Inherits modEntities.ClsMain

    ''' <summary>
    ''' Backing fields for the lazy properties: a getter creates an empty entity when its field is
    ''' Nothing, so assigning Nothing resets a property to a fresh instance on its next read.
    ''' </summary>
    Private _Inventario As modEntities.inventario
    Private _Deposito As modEntities.deposito
    Private _Producto As modEntities.producto
    Private _ErrorStock As modEntities.error_stock
    Private _InventarioDeposito As modEntities.inventario_deposito
    Private _InventarioDepositoProducto As modEntities.inventario_deposito_producto
    Private _InventarioDiferencia As modEntities.inventario_diferencia

    Private _lstInventario As List(Of modEntities.inventario)
    Private _lstInventarioDeposito As List(Of modEntities.inventario_deposito)

    Public Property Inventario As modEntities.inventario
        Get
            If _Inventario Is Nothing Then
                _Inventario = New modEntities.inventario
            End If
            Return _Inventario
        End Get
        Set(ByVal value As modEntities.inventario)
            _Inventario = value
        End Set
    End Property

    Public Property Deposito As modEntities.deposito
        Get
            If _Deposito Is Nothing Then
                _Deposito = New modEntities.deposito
            End If
            Return _Deposito
        End Get
        Set(ByVal value As modEntities.deposito)
            _Deposito = value
        End Set
    End Property

    Public Property Producto As modEntities.producto
        Get
            If _Producto Is Nothing Then
                _Producto = New modEntities.producto
            End If
            Return _Producto
        End Get
        Set(ByVal value As modEntities.producto)
            _Producto = value
        End Set
    End Property

    Public Property ErrorStock As modEntities.error_stock
        Get
            If _ErrorStock Is Nothing Then
                _ErrorStock = New modEntities.error_stock
            End If
            Return _ErrorStock
        End Get
        Set(ByVal value As modEntities.error_stock)
            _ErrorStock = value
        End Set
    End Property

    Public Property InventarioDeposito As modEntities.inventario_deposito
        Get
            If _InventarioDeposito Is Nothing Then
                _InventarioDeposito = New modEntities.inventario_deposito
            End If
            Return _InventarioDeposito
        End Get
        Set(ByVal value As modEntities.inventario_deposito)
            _InventarioDeposito = value
        End Set
    End Property

    Public Property InventarioDepositoProducto As modEntities.inventario_deposito_producto
        Get
            If _InventarioDepositoProducto Is Nothing Then
                _InventarioDepositoProducto = New modEntities.inventario_deposito_producto
            End If
            Return _InventarioDepositoProducto
        End Get
        Set(ByVal value As modEntities.inventario_deposito_producto)
            _InventarioDepositoProducto = value
        End Set
    End Property

    Public Property InventarioDiferencia As modEntities.inventario_diferencia
        Get
            If _InventarioDiferencia Is Nothing Then
                _InventarioDiferencia = New modEntities.inventario_diferencia
            End If
            Return _InventarioDiferencia
        End Get
        Set(ByVal value As modEntities.inventario_diferencia)
            _InventarioDiferencia = value
        End Set
    End Property

    Public Property lstInventario As List(Of modEntities.inventario)
        Get
            If _lstInventario Is Nothing Then
                _lstInventario = New List(Of modEntities.inventario)
            End If
            Return _lstInventario
        End Get
        Set(ByVal value As List(Of modEntities.inventario))
            _lstInventario = value
        End Set
    End Property

    Public Property lstInventarioDeposito As List(Of modEntities.inventario_deposito)
        Get
            If _lstInventarioDeposito Is Nothing Then
                _lstInventarioDeposito = New List(Of modEntities.inventario_deposito)
            End If
            Return _lstInventarioDeposito
        End Get
        Set(ByVal value As List(Of modEntities.inventario_deposito))
            _lstInventarioDeposito = value
        End Set
    End Property

    Public Sub CargarInventarios(ByVal desde As Date, ByVal hasta As Date)
        ' Clearing the list makes the getter build a new empty one, so the loop below does not
        ' append to entries from an earlier load.
        lstInventarioDeposito = Nothing
        ' Only the dates vary per call; the zeros and the text argument are passed to the filter
        ' as fixed values.
        lstInventario = modEntities.inventario.FillListByFilter(modEntities.ClsVariablesSesion.Instancia.getConn, desde, hasta, 0, 0, "INVENTARIO")

        ' A count with several deposit entries contributes every one of them, so
        ' lstInventarioDeposito can be longer than lstInventario.
        For Each inv As modEntities.inventario In lstInventario
            lstInventarioDeposito.AddRange(inv.lstInventarioDeposito)
        Next
    End Sub

    Public Function getDiferencias()
        Dim retorno As Object
        ' Once the deposit's count is confirmed, every difference recorded for its products is
        ' listed, and a product whose physical count differs from the system's with none recorded
        ' gets a blank row of its own. An open count lists nothing.
        Dim lista As New List(Of modEntities.inventario_diferencia)
        ' The count counts as confirmed only if the deposit entry is saved (id above zero) and its
        ' controlled time is later than 1900-01-01; Date.MinValue, for example, fails this test.
        If InventarioDeposito.id > 0 AndAlso InventarioDeposito.controlado > CDate("1900-01-01 00:00:00") Then
            For Each p As modEntities.inventario_deposito_producto In InventarioDeposito.lst_InventarioDepositoProducto
                ' Recorded differences are listed even when system and physical match. Example:
                ' system 10, physical 8 and nothing recorded gives one blank row; system 10,
                ' physical 10 and nothing recorded gives none.
                If p.lst_InventarioDiferencia.Count > 0 Then
                    lista.AddRange(p.lst_InventarioDiferencia)
                ElseIf p.sistema <> p.fisico Then
                    lista.Add(New modEntities.inventario_diferencia With {.InventarioDepositoProducto = p})
                End If
            Next
        End If
        ' The result is always a SortList, empty when the count is open. The declared return type
        ' is Object, so callers must cast it.
        retorno = New modEntities.SortList(Of modEntities.inventario_diferencia)(lista)
        Return retorno
    End Function

    ''' <summary>
    ''' Order matters: the inventory is saved first so its id exists for the deposit entry, and the
    ''' entry before the product lines that copy its ids.
    ''' </summary>
    Public Sub PersistirInventario(ByVal Deposito As modEntities.deposito)
        Dim inv_depo As New modEntities.inventario_deposito
        With Inventario
            .InsertUpdate(getConn, gettrn)
            inv_depo.inventario_id = .id
            inv_depo.deposito_id = Deposito.id
            inv_depo.usuario_id = CType(modEntities.ClsVariablesSesion.Instancia.Usuario, modEntities.entidad).id
            inv_depo.InsertUpdate(getConn, gettrn)

            ' Reads the stock rows for this deposit. Only deposit_id varies; the other arguments
            ' are fixed filter values.
            Dim lstProductoStock As List(Of modEntities.producto_stk) = modEntities.producto_stk.FillListByParameters(True, "", "", "", "", "", 0, 0, inv_depo.deposito_id, True, 0, "", False, False, Nothing, "", 0, 0, Nothing, New Nullable(Of Boolean)(False), Nothing, False, Nothing, Date.MinValue, Date.MinValue, False, 0, False, Decimal.Zero, Nothing, Nothing)

            For Each psk As modEntities.producto_stk In lstProductoStock
                ' Resetting gives each product a fresh line object. Without it, every iteration
                ' would change and insert the same instance again.
                InventarioDepositoProducto = Nothing
                With InventarioDepositoProducto
                    .inventario_id = Inventario.id
                    .deposito_id = inv_depo.deposito_id
                    .producto_id = psk.producto_id
                    ' The system quantity is captured when the count opens. The physical count is
                    ' entered later and compared to it.
                    .sistema = psk.cantidad
                    .Insert(getConn, gettrn)
                End With
            Next
        End With
    End Sub

    Public Sub PersistirControlInventario()
        ' A single timestamp is shared by the controlled mark and every difference, so they match
        ' exactly.
        Dim fechahora As Date = modEntities.ClsMain.FechaHora

        With InventarioDeposito
            ' Setting this time is what lets getDiferencias start listing rows for this deposit
            ' entry.
            .controlado = fechahora
            .Update(getConn, gettrn)
            For Each detalle As modEntities.inventario_deposito_producto In .lst_InventarioDepositoProducto
                ' Each line takes its deposit and inventory ids from the parent entry before
                ' saving, so lines added in the UI stay tied to it.
                detalle.deposito_id = .deposito_id
                detalle.inventario_id = .inventario_id
                detalle.InsertUpdate(getConn, gettrn)
                ' Each difference is inserted as a new row, stamped with the shared time and the
                ' id of the session user.
                For Each diferencia As modEntities.inventario_diferencia In detalle.lst_InventarioDiferencia
                    With diferencia
                        .fechahora = fechahora
                        .usuario_correccion_id = CType(modEntities.ClsVariablesSesion.Instancia.Usuario, modEntities.entidad).id
                        .Insert(getConn, gettrn)
                    End With
                Next
            Next
        End With
    End Sub

End Class
