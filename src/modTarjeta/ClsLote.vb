Imports MySql.Data.MySqlClient

Namespace Global.modTarjeta
    ''' <summary>Keeps the card lots (batches of coupons) that card payments belong to.</summary>
    Public Class ClsLote
        Inherits ClsMain

        Private _Lote As lote
        Public Property Lote As lote
            Get
                If _Lote Is Nothing Then _Lote = New lote
                Return _Lote
            End Get
            Set(value As lote)
                _Lote = value
            End Set
        End Property

        ''' <summary>
        ''' Stores the lot in the given transaction: a batch already stored (same number, day,
        ''' processor and branch) lends its id, otherwise the lot is inserted.
        ''' </summary>
        Public Sub PersistirLote(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction)
            With Lote
                If .sucursal_id = 0 Then .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                If .fecha = Date.MinValue Then .fecha = FechaHoy()
                If .id = 0 Then
                    Dim guardado = .BuscarExistente(conn)
                    If guardado IsNot Nothing Then
                        .id = guardado.id
                    Else
                        .Insert(conn, trn)
                    End If
                Else
                    .Update(conn, trn)
                End If
            End With
        End Sub
    End Class
End Namespace
