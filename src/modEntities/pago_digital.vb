Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A payment collected through a digital account: the invoice payment it settles, the coupon,
    ''' the gross amount and the platform's commission, and the payment date. Update records it
    ''' as registered (inserting it when it is new).
    ''' </summary>
    Public Class pago_digital
        Inherits EntidadBase

        Public Property id As Integer
        Public Property pago_id As Integer
        Public Property cuenta_digital_id As Integer
        Public Property nro_cupon As String = ""
        Public Property importe_bruto As Decimal
        Public Property importe_comision As Decimal
        Public Property fecha_pago As Date
        Public Property registrado As Boolean

        ''' <summary>True once the payment has been recorded.</summary>
        Public ReadOnly Property vRegistrado As Boolean
            Get
                Return registrado
            End Get
        End Property

        Public Overrides Sub Update(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction)
            registrado = True
            If id = 0 Then
                Insert(conn, trn)
            Else
                MyBase.Update(conn, trn)
            End If
        End Sub

        Private _Pago As pago
        Public Property Pago As pago
            Get
                Return FilaRelacionada(_Pago, pago_id)
            End Get
            Set(value As pago)
                _Pago = value
            End Set
        End Property

        Private _Cuenta_digital As cuenta_digital
        Public Property Cuenta_digital As cuenta_digital
            Get
                Return FilaRelacionada(_Cuenta_digital, cuenta_digital_id)
            End Get
            Set(value As cuenta_digital)
                _Cuenta_digital = value
            End Set
        End Property
    End Class
End Namespace
