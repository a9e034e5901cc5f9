Imports MySql.Data.MySqlClient

Namespace Global.modFiscal
    ''' <summary>
    ''' STAND-IN for the fiscal printer and the electronic-invoice (AFIP web) service, which are not
    ''' rebuilt here: it lets the program run by doing locally what they would answer. A point of
    ''' sale counts as fiscal when its adicionales say so (pto_vta.vEsFiscal); a voucher sent to it
    ''' gets the next number of that point of sale from the database and, on an electronic point of
    ''' sale, a CAE made up locally (ClsFacturaElectronica). Nothing is sent to any device or host.
    ''' </summary>
    Public Class ClsFiscal
        Inherits ClsMain

        ''' <summary>The electronic-invoice side; Errmensaje holds its last error (Nothing when none).</summary>
        Public Property oFiscalElectronica As New ClsFacturaElectronica

        Private _FiscalLote As fiscal_lote
        ''' <summary>The batch of tickets issued in this session.</summary>
        Public Property FiscalLote As fiscal_lote
            Get
                If _FiscalLote Is Nothing Then _FiscalLote = New fiscal_lote
                Return _FiscalLote
            End Get
            Set(value As fiscal_lote)
                _FiscalLote = value
            End Set
        End Property

        ''' <summary>Stores the batch of tickets (once: a stored batch is kept as it is).</summary>
        Public Sub PersistirLote(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction)
            With FiscalLote
                If .id <> 0 Then Return
                If .fechahora = Date.MinValue Then .fechahora = FechaHora()
                If .sucursal_id = 0 Then .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                .Insert(conn, trn)
            End With
        End Sub

        ''' <summary>
        ''' True when the point of sale is fiscal (a fiscal printer or the electronic invoice);
        ''' otherwise oFiscalElectronica.Errmensaje says why not.
        ''' </summary>
        Public Function ControlarSiTieneFiscal(ByVal pto As pto_vta) As Boolean
            oFiscalElectronica.Errmensaje = Nothing
            If pto Is Nothing OrElse Not pto.vEsFiscal Then
                oFiscalElectronica.Errmensaje = "El punto de venta no tiene un controlador fiscal ni factura electrónica configurados."
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Issues the voucher on its point of sale and returns its number ("PPPP-NNNNNNNN"): the
        ''' next one of that point of sale, letter and kind. On an electronic point of sale it also
        ''' gets its CAE (adicionales fe_cae, fe_vto_cae).
        ''' </summary>
        Public Function FacturaFiscal(ByVal fac As factura) As String
            oFiscalElectronica.Errmensaje = Nothing
            Dim pto = fac.Pto_vta
            If Not ControlarSiTieneFiscal(pto) Then Return fac.nro_factura
            Dim nro = modFunciones.FuncUtiles.CerosAIzq(pto.nro, 4) & "-" & modFunciones.FuncUtiles.CerosAIzq(fac.ReturnLastNro(fac.sucursal_id, fac.tipo, fac.conciliado, pto.id), 8)
            If pto.v_FEWebService Then oFiscalElectronica.AutorizarComprobante(fac, nro)
            Return nro
        End Function
    End Class
End Namespace
