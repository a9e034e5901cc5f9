Namespace Global.modEntities
    ''' <summary>A cheque received (or given) with a payment; its movements follow where it goes.</summary>
    Public Class cheque
        Inherits EntidadBase

        Public Property id As Integer
        Public Property pago_id As Integer
        Public Property banco As String = ""
        Public Property nro_cheque As String = ""
        Public Property pertenece As String = ""
        Public Property fecha_emision As Date
        Public Property vencimiento As Date
        Public Property importe As Decimal

        Private _lstChequeMovimiento As List(Of cheque_movimiento)
        Public Property lstChequeMovimiento As List(Of cheque_movimiento)
            Get
                Return FilasRelacionadas(_lstChequeMovimiento, "SELECT * FROM cheque_movimiento WHERE cheque_id=@p0 AND @p0<>0 ORDER BY id", id)
            End Get
            Set(value As List(Of cheque_movimiento))
                _lstChequeMovimiento = value
            End Set
        End Property

        ''' <summary>True once the bank, the number and the amount are given.</summary>
        Public ReadOnly Property vDatosCargados As Boolean
            Get
                Return banco.Trim <> "" AndAlso nro_cheque.Trim <> "" AndAlso importe <> 0
            End Get
        End Property
    End Class
End Namespace
