Namespace Global.modEntities
    ''' <summary>
    ''' A cheque received or issued: bank, number, issue and due dates, amount and whose it is
    ''' (pertenece). Its movements (received, deposited, handed over…) are cheque_movimiento rows.
    ''' </summary>
    Public Class cheque
        Inherits EntidadBase

        Public Property id As Integer
        Public Property pago_id As Integer
        Public Property banco As String = ""
        Public Property nro_cheque As String = ""
        Public Property fecha_emision As Date
        Public Property vencimiento As Date
        Public Property importe As Decimal
        Public Property pertenece As String = ""

        ''' <summary>True when the bank, number, due date and amount are filled in.</summary>
        Public ReadOnly Property vDatosCargados As Boolean
            Get
                Return banco.Trim <> "" AndAlso nro_cheque.Trim <> "" AndAlso vencimiento <> Date.MinValue AndAlso importe <> 0
            End Get
        End Property

        Private _lstChequeMovimiento As List(Of cheque_movimiento)
        Public Property lstChequeMovimiento As List(Of cheque_movimiento)
            Get
                If _lstChequeMovimiento Is Nothing Then
                    _lstChequeMovimiento = If(id = 0, New List(Of cheque_movimiento),
                        ListaSQL(Of cheque_movimiento)(Nothing, "SELECT * FROM cheque_movimiento WHERE cheque_id=@p0 ORDER BY id", id))
                End If
                Return _lstChequeMovimiento
            End Get
            Set(value As List(Of cheque_movimiento))
                _lstChequeMovimiento = value
            End Set
        End Property
    End Class
End Namespace
