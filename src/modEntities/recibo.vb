Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A receipt: the customer's payments (lst_Pago, pago.recibo_id) and the instalments they
    ''' settle (lst_ReciboLinea). Its process (proceso_id) posted the ledger lines; anulado marks a
    ''' voided receipt.
    ''' </summary>
    Public Class recibo
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nro_recibo As String = ""
        Public Property proceso_id As Integer
        Public Property cliente_id As Integer
        Public Property sucursal_id As Integer
        Public Property usuario_id As Integer
        Public Property pto_vta_id As Integer
        Public Property fechahora As Date
        Public Property tipo As String = ""
        Public Property tipo_recibo As String = ""
        Public Property conciliado As Boolean
        Public Property observaciones As String = ""
        Public Property anulado As Boolean

        Public Sub New()
            EstadoFila = "N"
        End Sub

        Private _lst_ReciboLinea As List(Of recibo_linea)
        Public Property lst_ReciboLinea As List(Of recibo_linea)
            Get
                Return FilasRelacionadas(_lst_ReciboLinea, "SELECT * FROM recibo_linea WHERE recibo_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(value As List(Of recibo_linea))
                _lst_ReciboLinea = value
            End Set
        End Property

        Private _lst_Pago As List(Of pago)
        Public Property lst_Pago As List(Of pago)
            Get
                Return FilasRelacionadas(_lst_Pago, "SELECT * FROM pago WHERE recibo_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(value As List(Of pago))
                _lst_Pago = value
            End Set
        End Property

        Private _Cliente As cliente
        Public Property Cliente As cliente
            Get
                If _Cliente Is Nothing Then
                    _Cliente = New cliente
                    If cliente_id <> 0 Then _Cliente.FillBy(cliente_id)
                End If
                Return _Cliente
            End Get
            Set(value As cliente)
                _Cliente = value
            End Set
        End Property

        ''' <summary>The amount received: the sum of the receipt's payments.</summary>
        Public ReadOnly Property v_total As Decimal
            Get
                Return lst_Pago.Sum(Function(p) p.importe)
            End Get
        End Property

        ''' <summary>
        ''' The next receipt number: one more than the highest of the receipt's point of sale (of
        ''' the session's branch when it has none).
        ''' </summary>
        Public Function ReturnLastNro() As Integer
            Dim n As Object
            If pto_vta_id <> 0 Then
                n = EscalarSQL(Nothing, Nothing, "SELECT MAX(CAST(SUBSTRING_INDEX(nro_recibo, '-', -1) AS UNSIGNED)) FROM recibo WHERE pto_vta_id=@p0", pto_vta_id)
            Else
                n = EscalarSQL(Nothing, Nothing, "SELECT MAX(CAST(SUBSTRING_INDEX(nro_recibo, '-', -1) AS UNSIGNED)) FROM recibo WHERE sucursal_id=@p0",
                               ClsVariablesSesion.Instancia.Sucursal.id)
            End If
            Return If(n Is Nothing, 0, CInt(n)) + 1
        End Function

        ''' <summary>The receipts of a customer (by its entity) dated between the two dates, newest first.</summary>
        Public Shared Function FillListByFilter(ByVal conn As MySqlConnection, ByVal desde As Date, ByVal hasta As Date, ByVal entidad_id As Integer) As List(Of recibo)
            Dim l = ListaSQL(Of recibo)(conn, "SELECT * FROM recibo WHERE (cliente_id=@p0 OR cliente_id IN (SELECT id FROM cliente WHERE entidad_id=@p0)) " &
                                        "AND DATE(fechahora) BETWEEN DATE(@p1) AND DATE(@p2) ORDER BY fechahora DESC, id DESC", entidad_id, desde, hasta)
            For Each r In l
                r.EstadoFila = ""
            Next
            Return l
        End Function
    End Class
End Namespace
