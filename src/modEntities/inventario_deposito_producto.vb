Namespace Global.modEntities
    ''' <summary>
    ''' A product in the count of a deposit: sistema is the stock the system had when the count
    ''' started, fisico the units found. Its differences (inventario_diferencia) share its
    ''' inventario, deposit and product.
    ''' </summary>
    Public Class inventario_deposito_producto
        Inherits EntidadBase

        ''' <summary>
        ''' Holds one product's line in a deposit count and reaches its related rows lazily: the
        ''' parent deposit count and the list of differences are each queried once, by the shared
        ''' inventario, deposit and product keys, and then cached in their private fields. Loading
        ''' the differences hands each one this object, so their keys and back-reference match it,
        ''' and v_Diferencias builds its text from that list. Setting InventarioDeposito copies the
        ''' parent's keys onto this row, so it should be set before the differences are first read.
        ''' </summary>
        Public Property id As Integer
        Public Property inventario_id As Integer
        Public Property deposito_id As Integer
        Public Property producto_id As Integer
        Public Property sistema As Integer
        Public Property fisico As Integer

        Private _InventarioDeposito As inventario_deposito
        Public Property InventarioDeposito As inventario_deposito
            Get
                ' When no matching count exists, an empty inventario_deposito is returned instead
                ' of Nothing, so callers reading its fields get defaults rather than an error.
                If _InventarioDeposito Is Nothing Then
                    _InventarioDeposito = ListaSQL(Of inventario_deposito)(Nothing, "SELECT * FROM inventario_deposito WHERE inventario_id=@p0 AND deposito_id=@p1",
                                                                           inventario_id, deposito_id).FirstOrDefault
                    If _InventarioDeposito Is Nothing Then _InventarioDeposito = New inventario_deposito
                End If
                Return _InventarioDeposito
            End Get
            Set(value As inventario_deposito)
                _InventarioDeposito = value
                ' Assigning Nothing only clears the cache; the keys keep their values, so the next
                ' read queries by them again.
                If value IsNot Nothing Then
                    inventario_id = value.inventario_id
                    deposito_id = value.deposito_id
                End If
            End Set
        End Property

        Private _Producto As producto
        Public Property Producto As producto
            Get
                Return FilaRelacionada(_Producto, producto_id)
            End Get
            Set(value As producto)
                _Producto = value
            End Set
        End Property

        Private _lst_InventarioDiferencia As List(Of inventario_diferencia)
        Public Property lst_InventarioDiferencia As List(Of inventario_diferencia)
            Get
                If _lst_InventarioDiferencia Is Nothing Then
                    _lst_InventarioDiferencia = ListaSQL(Of inventario_diferencia)(Nothing, "SELECT * FROM inventario_diferencia WHERE inventario_id=@p0 AND deposito_id=@p1 AND producto_id=@p2 ORDER BY id",
                                                                                    inventario_id, deposito_id, producto_id)
                    ' Each difference's setter copies the three keys back from this line, which
                    ' are already equal here, and links the difference to this object.
                    For Each d In _lst_InventarioDiferencia
                        d.InventarioDepositoProducto = Me
                    Next
                End If
                Return _lst_InventarioDiferencia
            End Get
            Set(value As List(Of inventario_diferencia))
                _lst_InventarioDiferencia = value
            End Set
        End Property

        Public ReadOnly Property v_Producto As String
            Get
                Return Producto.vCodDesc
            End Get
        End Property

        ''' <summary>The differences recorded, one per line ("error: situación").</summary>
        Public ReadOnly Property v_Diferencias As String
            Get
                ' Trimming spaces and colons drops the separator when a part is empty: error
                ' "Rotura" with situacion "" gives "Rotura", and two empty parts give "" rather
                ' than ":".
                Return String.Join(vbCrLf, lst_InventarioDiferencia.Select(Function(d) (d.v_ErrorStock & ": " & d.situacion).Trim(" "c, ":"c)))
            End Get
        End Property
    End Class
End Namespace
