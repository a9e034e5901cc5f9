Namespace Global.modEntities
    ''' <summary>
    ''' A point of sale of a branch: nro is the prefix of its voucher numbers. Its adicionales
    ''' say how it issues: TIPO_FACTURA (FC: pre-printed or plain; E: electronic invoice through
    ''' the web service), FISCAL=1 (fiscal printer), REMITO=1 (delivery notes), OBSERVACIONES=1.
    ''' </summary>
    Public Class pto_vta
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property nro As Integer
        Public Property sucursal_id As Integer
        Public Property conciliado As Boolean

        ''' <summary>The point of sale as the lists show it: its number, then its name.</summary>
        Public ReadOnly Property vDescripcionNro As String
            Get
                Return nro.ToString("0000") & " - " & nombre
            End Get
        End Property

        ''' <summary>Electronic invoices are numbered and authorised by the web service.</summary>
        Public ReadOnly Property v_FEWebService As Boolean
            Get
                Return hasAdicional("TIPO_FACTURA", "E")
            End Get
        End Property

        ''' <summary>Its vouchers are fiscal (fiscal printer or electronic invoice).</summary>
        Public ReadOnly Property vEsFiscal As Boolean
            Get
                Return v_FEWebService OrElse hasAdicional("FISCAL", "1")
            End Get
        End Property

        ''' <summary>The point of sale as the fiscal service sees it; Nothing when it is not fiscal.</summary>
        Public ReadOnly Property PtoVtaFiscal As pto_vta
            Get
                Return If(vEsFiscal, Me, Nothing)
            End Get
        End Property

        ''' <summary>Its printed vouchers carry the observations.</summary>
        Public ReadOnly Property vObservaciones As Boolean
            Get
                Return hasAdicional("OBSERVACIONES", "1")
            End Get
        End Property
    End Class
End Namespace
