Namespace Global.modEntities
    ''' <summary>A remito carried on a route sheet.</summary>
    Public Class hoja_ruta_comprobante
        Inherits EntidadBase

        Public Property id As Integer
        Public Property hoja_ruta_id As Integer
        Public Property remito_id As Integer

        ''' <summary>
        ''' Cached remito, loaded through FilaRelacionada by remito_id; every text property below
        ''' reads through it, so it needs a valid remito_id.
        ''' </summary>
        Private _Remito As remito
        Public ReadOnly Property Remito As remito
            Get
                Return FilaRelacionada(_Remito, remito_id)
            End Get
        End Property

        Public ReadOnly Property v_Comprobante As String
            Get
                Return "Remito " & Remito.num_remito
            End Get
        End Property

        Public ReadOnly Property v_Cliente As String
            Get
                Return Remito.v_Destino
            End Get
        End Property

        Public ReadOnly Property v_Destino As String
            Get
                Return Remito.v_ClienteSucursal
            End Get
        End Property

        ''' <summary>
        ''' A voided remito shows ANULADO whatever its delivery state. Otherwise an empty
        ''' v_entregado means PENDIENTE, and any other text means ENTREGADO.
        ''' </summary>
        Public ReadOnly Property v_Estado As String
            Get
                If Remito.anulado Then Return "ANULADO"
                Return If(Remito.v_entregado = "", "PENDIENTE", "ENTREGADO")
            End Get
        End Property
    End Class
End Namespace
