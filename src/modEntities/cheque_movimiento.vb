Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' A movement of a cheque: its state (movimiento_estado), where (sucursal), the customer
    ''' payment or supplier payment it came with or left in, and the ledger line that posted it.
    ''' </summary>
    Public Class cheque_movimiento
        Inherits EntidadBase

        Public Property id As Integer
        Public Property cheque_id As Integer
        Public Property movimiento_estado_id As Integer
        Public Property sucursal_id As Integer
        Public Property pago_id As Integer
        Public Property pago_prov_id As Integer
        Public Property libro_diario_id As Integer
        ''' <summary>
        ''' If fechahora is still Date.MinValue, Insert fills it with ClsMain.FechaHora.
        ''' </summary>
        Public Property fechahora As Date

        ''' <summary>
        ''' Insert fills in the defaults before the base insert. cheque_id is taken from the
        ''' attached Cheque only when it is still zero, so that cheque must be inserted first;
        ''' otherwise its id is still 0.
        ''' </summary>
        Public Overrides Function Insert(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction) As Integer
            If fechahora = Date.MinValue Then fechahora = ClsMain.FechaHora
            If cheque_id = 0 AndAlso _Cheque IsNot Nothing Then cheque_id = _Cheque.id
            Return MyBase.Insert(conn, trn)
        End Function

        Private _Cheque As cheque
        Public Property Cheque As cheque
            Get
                ' An empty cheque is created and cached even when cheque_id is 0. A later change
                ' to cheque_id does not reload it.
                If _Cheque Is Nothing Then
                    _Cheque = New cheque
                    If cheque_id <> 0 Then _Cheque.FillBy(cheque_id)
                End If
                Return _Cheque
            End Get
            Set(value As cheque)
                ' Setting the cheque does not change cheque_id; Insert copies the cheque's id only
                ' when cheque_id is still zero.
                _Cheque = value
            End Set
        End Property

        Private _LibroDiario As libro_diario
        Public Property LibroDiario As libro_diario
            Get
                ' This property loads lazily in the same way as Cheque. Unlike cheque_id,
                ' libro_diario_id is never copied from the assigned LibroDiario on insert.
                If _LibroDiario Is Nothing Then
                    _LibroDiario = New libro_diario
                    If libro_diario_id <> 0 Then _LibroDiario.FillBy(libro_diario_id)
                End If
                Return _LibroDiario
            End Get
            Set(value As libro_diario)
                _LibroDiario = value
            End Set
        End Property
    End Class
End Namespace
