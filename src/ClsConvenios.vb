' Builds and adjusts the accounting entries tied to current-account payment forms.
' BuscarContabilidad finds an invoice's entries in those accounts, and UnificarConvenioFactura
' moves them all onto one account inside the caller's transaction. CuentaCorriente loads the open
' balances for a due date into lstLibroDiario, fetches the related entities, clients, categories,
' processes, invoices and payments in batches, and links them onto each entry while a progress
' form is shown. The lazy properties below return an empty list when their field is Nothing, so
' callers never get Nothing from them.
Imports modEntities.ClsEnumerados
Imports Telerik.Reporting
Imports Telerik.Reporting.Processing
Imports modEntities

Partial Public Class ClsConvenios
  Inherits ClsMain


#Region "Declaraciones Globales"
  ''' <summary>
  ''' Backing list for lstLibroDiario; CuentaCorriente clears it and rebuilds it on every call.
  ''' </summary>
  Dim _lstLibroDiario As List(Of libro_diario)
  Private _lstLibroDiarioErrores As List(Of libro_diario)
  Private _ltsArchTarjCredito As List(Of ArchTarjCredito)
  Private _ltsArchivoCABAL As List(Of ArchivoCABAL)
#End Region

  Property Factura As factura

#Region "Propiedades y Metodos de coleccion"


  Private _LibroDiario As libro_diario
  ''' <summary>
  ''' Creates an empty entry on first read, so reading it never gives Nothing.
  ''' </summary>
  Property LibroDiario As libro_diario
    Get
      If _LibroDiario Is Nothing Then _LibroDiario = New libro_diario()
      Return _LibroDiario
    End Get
    Set(value As libro_diario)
      _LibroDiario = value
    End Set
  End Property


  Public Property lstLibroDiarioErrores() As List(Of libro_diario)
    Get
      If _lstLibroDiarioErrores Is Nothing Then _lstLibroDiarioErrores = New List(Of libro_diario)()
      Return _lstLibroDiarioErrores
    End Get
    Set(value As List(Of libro_diario))
      _lstLibroDiarioErrores = value
    End Set
  End Property

  Public Property lstLibroDiario As List(Of libro_diario)
    Get
      If _lstLibroDiario Is Nothing Then _lstLibroDiario = New List(Of libro_diario)()
      Return _lstLibroDiario
    End Get
    Set(ByVal value As List(Of libro_diario))
      _lstLibroDiario = value
    End Set
  End Property

  Public Property lstArchTarjCredito() As List(Of ArchTarjCredito)
    Get
      If _ltsArchTarjCredito Is Nothing Then _ltsArchTarjCredito = New List(Of ArchTarjCredito)()
      Return _ltsArchTarjCredito
    End Get
    Set(value As List(Of ArchTarjCredito))
      _ltsArchTarjCredito = value
    End Set
  End Property

  Public Property lstArchivoCABAL() As List(Of ArchivoCABAL)
    Get
      If _ltsArchivoCABAL Is Nothing Then _ltsArchivoCABAL = New List(Of ArchivoCABAL)()
      Return _ltsArchivoCABAL
    End Get
    Set(value As List(Of ArchivoCABAL))
      _ltsArchivoCABAL = value
    End Set
  End Property

#End Region

#Region "FUSIONAR CONVENIO - FACTURA"
  Public Function BuscarContabilidad(Fc As factura) As List(Of libro_diario)
    ' Only payment forms of type "CTA CTE" count, and their cuenta_id values limit the search to
    ' those accounts.
    Dim lstctacte As List(Of forma_pago) = ClsEnumerados.Instancia.Formas_Pago.FindAll(Function(x) x.tipo = "CTA CTE")

    Dim lstctacteId As List(Of Integer) = lstctacte.Select(Function(y) y.cuenta_id).ToList

    ' The lookup also passes the invoice's entity and invoice number, which ties the entries to
    ' this one invoice.
    Dim libro = libro_diario.FillListGenerico(ClsVariablesSesion.Instancia.getConn, lstctacteId, Nothing, Nothing, Fc.entidad_id, 0, Nothing, Nothing, , , , , , Fc.nro_factura)

    Return libro
  End Function
  ''' <summary>
  ''' Requires an open connection and transaction from getConn and gettrn. An entry already on
  ''' CuentaID is not written, so a second call with the same account updates nothing.
  ''' </summary>
  Public Sub UnificarConvenioFactura(Fc As factura, CuentaID As Integer)
    Dim libro = BuscarContabilidad(Fc)
    For Each l In libro
      If l.cuenta_id <> CuentaID Then
        l.cuenta_id = CuentaID
        l.Update(getConn, gettrn)
      End If
    Next

  End Sub
#End Region

  Sub CuentaCorriente(Vencimiento As Date, CtaCte As String, Optional procesado As Boolean = False)
    ' Clearing the list first means the next read of lstLibroDiario starts from an empty list if a
    ' load fails.
    lstLibroDiario = Nothing
    If procesado = False Then
      lstLibroDiario = libro_diario.FillSaldoEnFechaCuentas(Vencimiento.Date, CtaCte, True, True)
      ' The list is ordered by due date before grouping, so each entity and voucher pair keeps its
      ' entry with the earliest due date. For example, entity 5 with voucher A due on two dates
      ' keeps only the earlier row.
      Dim lstPrueba = From ld In lstLibroDiario Order By ld.entidad_id, ld.vencimiento Group By ld.entidad_id, ld.comprobante Into Group Select [Group].First
      lstLibroDiario = lstPrueba.ToList()
    Else
      ' When procesado is set, the balances come from the processing-date query, then go through
      ' the same deduplication.
      lstLibroDiario = libro_diario.FillSaldoAFechaCuentaFechaProceso(Vencimiento.Date, CtaCte)

      Dim lstPrueba2 = From ld In lstLibroDiario Order By ld.entidad_id, ld.vencimiento Group By ld.entidad_id, ld.comprobante Into Group Select [Group].First
      lstLibroDiario = lstPrueba2.ToList()
    End If


    Dim FrmProgress As New Form
    Dim PG As New ProgressBar
    Dim lblPorcentaje As New Windows.Forms.Label()
    ' The helper returns the progress form built around PG and the label, and the loop updates
    ' that same bar and label.
    FrmProgress = modFunciones.FuncUtiles.FormularioProgreso(PG, lblPorcentaje)
    PG.Maximum = lstLibroDiario.Count
    FrmProgress.Show()

    Dim lstEntidad As New List(Of entidad)
    Dim lstentidad_cuenta As New List(Of entidad_cuenta)
    Dim lstCliente As New List(Of cliente)
    Dim lstClienteClienteCat As New List(Of cliente_cliente_cat)
    Dim lstProceso As New List(Of Proceso)
    Dim lstFactura As New List(Of factura)
    Dim lstPago As New List(Of pago)
    Dim lstPagoCtacte As New List(Of pago_ctacte)

    Dim lstEntidadId As List(Of Integer) = (From l In lstLibroDiario Select l.entidad_id).ToList()
    lstEntidad = entidad.FillListByEntidadIds(lstEntidadId, getConn)

    ' Accounts and clients are both looked up by entity id, which is why the same id list feeds
    ' both batch loads.
    Dim lstEntidadCuentaId As List(Of Integer) = (From l In lstEntidad Select l.id).Distinct().ToList()
    lstentidad_cuenta = entidad_cuenta.FillListByEntidadIds(lstEntidadCuentaId, getConn)

    Dim lstClienteId As List(Of Integer) = (From l In lstEntidad Select l.id).Distinct().ToList()
    lstCliente = cliente.FillListByClienteIds(lstClienteId, ClsVariablesSesion.Instancia.getConn)

    Dim lstClienteCategoriaId As List(Of Integer) = (From l In lstCliente Select l.id).Distinct().ToList()
    lstClienteClienteCat = cliente_cliente_cat.FillListByClienteIds(lstClienteCategoriaId, ClsVariablesSesion.Instancia.getConn)

    Dim lstProcesoId As List(Of Integer) = (From l In lstLibroDiario Select l.proceso_id).Distinct().ToList()
    lstProceso = Proceso.FillListByProcesoIds(lstProcesoId, getConn)

    ' Invoices are loaded by process id, so each entry's invoice is found through its process.
    Dim lstFacturaId As List(Of Integer) = (From p In lstProceso Select p.id).Distinct().ToList()
    lstFactura = factura.FillListByProcesoIds(lstFacturaId, getConn)

    Dim lstPagoFactId As List(Of Integer) = (From f In lstFactura Select f.id).Distinct().ToList()
    lstPago = pago.FillListByFacturaIds(lstPagoFactId, getConn)

    Dim lstPagoId As List(Of Integer) = (From p In lstPago Select p.id).Distinct().ToList()
    lstPagoCtacte = pago_ctacte.FillListByPagoIds(lstPagoId, getConn)

    ' Linking from in-memory lists avoids one query per entry.
    For Each l In lstLibroDiario
      l.Entidad = lstEntidad.Find(Function(x) x.id = l.entidad_id)
      l.Entidad.lstEntidadCuenta = lstentidad_cuenta.FindAll(Function(x) x.entidad_id = l.Entidad.id)
      l.Entidad.Cliente = lstCliente.Find(Function(x) x.id = l.Entidad.id)
      l.Entidad.Cliente.lst_ClienteClienteCat = lstClienteClienteCat.FindAll(Function(x) x.cliente_id = l.Entidad.Cliente.id)
      l.Proceso = lstProceso.Find(Function(x) x.id = l.proceso_id)
      l.Proceso.Factura = lstFactura.Find(Function(x) x.proceso_id = l.Proceso.id)
      l.Proceso.Factura.lst_Pago = lstPago.FindAll(Function(x) x.factura_id = l.Proceso.Factura.id)
      ' Only the first payment of an invoice gets its current-account record attached.
      If l.Proceso.Factura.lst_Pago.Count > 0 Then
        Dim PCC As New pago_ctacte
        PCC = lstPagoCtacte.Find(Function(x) x.pago_id = l.Proceso.Factura.lst_Pago.First.id)
        l.Proceso.Factura.lst_Pago.First.PagoCtaCte = PCC
      End If
      PG.Value += 1
      ' For example, after 3 of 12 entries the label shows 25%.
      lblPorcentaje.Text = "Cargando Contabilidad: " & Math.Round((PG.Value * 100) / PG.Maximum, 0) & "%"
      ' Lets the progress form repaint during the loop.
      Application.DoEvents()
    Next

    ' For the two listed company names, entries whose client has none of the three listed
    ' categories are removed from the result.
    If modEntities.ClsVariablesSesion.Instancia.Empresa.razonsocial = "Mayorista Sampleton" Or modEntities.ClsVariablesSesion.Instancia.Empresa.razonsocial = "Sampleton" Then
      Dim lstClientesExcluir As List(Of libro_diario) = lstLibroDiario.Where(Function(ld) ld.Entidad.Cliente.lst_ClienteClienteCat.Find(Function(x) x.Cliente_categoria.categoria = "SECTOR PRIVADO ACTIVO" Or x.Cliente_categoria.categoria = "ADM. PUBLICA" Or x.Cliente_categoria.categoria = "SECTOR PRIVADO PASIVO") Is Nothing).Select(Function(ld) ld).ToList
      For Each cl In lstClientesExcluir
        ' The loop variable is copied to a local so the lambda matches on this entry's id.
        Dim ld = cl
        lstLibroDiario.Remove(lstLibroDiario.Find(Function(l) l.id = ld.id))
      Next
    End If
    FrmProgress.Close()
  End Sub

End Class
