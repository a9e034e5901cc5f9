Namespace Global.modTesoreria
    ''' <summary>
    ''' Advances. A supplier's advances are the balance (debe - haber) of the supplier on the
    ''' accounts of the ANTICIPO payment forms that apply to suppliers. A customer's advances
    ''' (deposits) are the invoice lines of the deposit service (parameter SERVICIO SENA) whose
    ''' credit on the service's account has not been used up yet.
    ''' </summary>
    Public Class ClsAnticipos
        Inherits ClsMain

        Public Sub New(ByVal sesion As ClsVariablesSesion)
        End Sub

        Public Property Cliente As cliente
        Public Property Proveedor As proveedor

        Private _lst_FacturaLinea As List(Of factura_linea)
        ''' <summary>The customer's unused deposits, as the invoice lines that took them (precio = what is left, VAT included).</summary>
        Public Property lst_FacturaLinea As List(Of factura_linea)
            Get
                If _lst_FacturaLinea Is Nothing Then _lst_FacturaLinea = New List(Of factura_linea)
                Return _lst_FacturaLinea
            End Get
            Set(value As List(Of factura_linea))
                _lst_FacturaLinea = value
            End Set
        End Property

        ''' <summary>The accounts of the ANTICIPO payment forms that apply to suppliers.</summary>
        Public Shared Function CuentasAnticipoProveedor() As List(Of Integer)
            Dim l As New List(Of Integer)
            For Each fp In ClsEnumerados.Instancia.Formas_Pago
                If fp.tipo = "ANTICIPO" AndAlso fp.aplicable.ToUpper.Contains("PROVEEDOR") Then l.Add(fp.cuenta_id)
            Next
            Return l
        End Function

        ''' <summary>The supplier's advances: debe - haber on the supplier advance accounts (only conciliated lines when asked).</summary>
        Public Function CargarAnticiposProveedor(ByVal soloConciliados As Boolean) As Decimal
            Dim cuentas = CuentasAnticipoProveedor()
            If Proveedor Is Nothing OrElse cuentas.Count = 0 Then Return 0
            Dim v = EntidadBase.EscalarSQL(getConn, Nothing, "SELECT SUM(debe - haber) FROM libro_diario WHERE entidad_id=@p0 AND cuenta_id IN (@p1)" &
                                           If(soloConciliados, " AND conciliado = 1", ""), ClsPagosProveedores.EntidadDe(Proveedor), cuentas)
            Return If(v Is Nothing, 0D, CDec(v))
        End Function

        ''' <summary>
        ''' Loads into lst_FacturaLinea the customer's deposits not used up, conciliated or not as
        ''' asked: for each deposit invoice whose credit on the deposit service's account still has
        ''' a balance, a copy of its deposit line with that balance (VAT added) as its price, its
        ''' ledger balance in v_LibroDiario and the invoice in Factura. Deposits already taken by
        ''' the lines given in excluir (same document) are left out.
        ''' </summary>
        Public Sub CargarAnticipos(ByVal conciliado As Boolean, Optional ByVal excluir As List(Of factura_linea) = Nothing)
            lst_FacturaLinea = Nothing
            Dim servicioSena As Integer
            If Cliente Is Nothing OrElse Not Integer.TryParse(parametro.GetValor("SERVICIO SENA", "", "Servicio de las señas (anticipos) de clientes"), servicioSena) Then Exit Sub
            Dim cuentaSena = EntidadBase.EscalarSQL(getConn, Nothing, "SELECT cuenta_id FROM servicio WHERE id=@p0", servicioSena)
            If cuentaSena Is Nothing Then Exit Sub
            Dim entidadId = ClsCobranzas.EntidadDe(Cliente)
            Dim usados As New List(Of String)
            If excluir IsNot Nothing Then
                For Each fl In excluir
                    If fl.v_LibroDiario IsNot Nothing AndAlso fl.v_LibroDiario.id > 0 Then usados.Add(fl.v_LibroDiario.comprobante)
                Next
            End If

            For Each saldo In EntidadBase.LeerSQL(getConn, "SELECT comprobante, MIN(id) AS id, SUM(haber) - SUM(debe) AS saldo FROM libro_diario " &
                                                  "WHERE entidad_id=@p0 AND cuenta_id=@p1 AND conciliado=@p2 GROUP BY comprobante HAVING SUM(haber) - SUM(debe) > 0",
                                                  entidadId, cuentaSena, conciliado)
                Dim comprobante = CStr(saldo("comprobante") & "")
                If usados.Contains(comprobante) Then Continue For
                Dim fact = EntidadBase.ListaSQL(Of factura)(getConn, "SELECT * FROM factura WHERE nro_factura=@p0 AND entidad_id=@p1 ORDER BY id", comprobante, entidadId).FirstOrDefault
                If fact Is Nothing Then Continue For
                Dim linea = EntidadBase.ListaSQL(Of factura_linea)(getConn, "SELECT * FROM factura_linea WHERE factura_id=@p0 AND servicio_id=@p1 ORDER BY id", fact.id, servicioSena).FirstOrDefault
                If linea Is Nothing Then Continue For
                Dim disponible = CDec(saldo("saldo"))
                Dim fl = linea
                fl.Factura = fact
                fl.v_LibroDiario = New libro_diario With {.id = CInt(saldo("id")), .entidad_id = entidadId, .cuenta_id = CInt(cuentaSena),
                                                         .comprobante = comprobante, .haber = disponible, .conciliado = conciliado}
                fl.cantidad = 1
                fl.precio = Math.Round(disponible * (100 + fl.iva) / 100, 2)
                lst_FacturaLinea.Add(linea)
            Next
        End Sub
    End Class
End Namespace
