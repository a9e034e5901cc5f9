' Records digital payment accounts and their payments, and posts each digital payment to the
' journal. The current account, payment and digital payment are exposed through properties that
' create an empty object on first read, so callers never see Nothing. persistirCuentaDigital
' writes the current account according to its row-state flag and keeps lstCuentaDigital in step.
' PresistirPagoDigital walks lstPagosDigitales under one process record and posts a three-line
' entry for each payment, using the connection and transaction from getConn and gettrn.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports modFunciones
Imports modEntities
Imports MySql.Data.MySqlClient

Public Class ClsCuentaDigital
    Inherits ClsMain
#Region "Propiedades"

    ''' <summary>
    ''' Backing fields for the lazily created properties below; the properties, not these fields,
    ''' should be read.
    ''' </summary>
    Private _CuentaDigital As cuenta_digital
    Private Property _Pago As pago
    Private Property _PagoDigital As pago_digital
    Private _lstPagosDigitales As List(Of pago_digital)
#End Region

    Private _lstCuentaDigital As List(Of cuenta_digital)
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The first read creates an empty cuenta_digital and keeps it, so later reads return the same
    ''' instance until a new one is assigned.
    ''' </summary>
    Public Property cuentaDigital As cuenta_digital
        Get
            If _CuentaDigital Is Nothing Then
                _CuentaDigital= New cuenta_digital
            End If
            Return _CuentaDigital
        End Get
        Set(value As cuenta_digital)
            _CuentaDigital=value
        End Set
    End Property
    Public Property Pago As pago
        Get
            If _Pago Is Nothing Then
                _Pago = New pago
            End If
            Return _Pago
        End Get
        Set(value As pago)
            _Pago = value
        End Set
    End Property
    Public Property PagoDigital As pago_digital
        Get
            If _PagoDigital Is Nothing Then
                _PagoDigital = New pago_digital
            End If
            Return _PagoDigital
        End Get
        Set(value As pago_digital)
            _PagoDigital = value
        End Set
    End Property

    ''' <summary>
    ''' Opens a transaction, applies the change named by EstadoFila and commits. An EstadoFila other
    ''' than N, U or D changes nothing but still commits. Exceptions are shown in a message box and
    ''' are not rethrown.
    ''' </summary>
    Public Sub persistirCuentaDigital()
        IniciarTrn()

        Try
            With cuentaDigital
                Select Case .EstadoFila
                    Case "N"
                        .fecha_alta = ClsVariablesSesion.Instancia.FechaHoy
                        ' Insert's return value becomes the record's id before the record is added
                        ' to the list.
                        .id = .Insert(getConn, gettrn)
                        lstCuentaDigital.Add(cuentaDigital)
                        Exit Select
                    Case "U"

                        .Update(getConn, gettrn)

                        Exit Select
                    Case "D"

                        .Delete(getConn, gettrn)
                        ' The deleted record also leaves the in-memory list, so the list keeps
                        ' matching the stored rows.
                        lstCuentaDigital.Remove(cuentaDigital)
                        Exit Select
                End Select
            End With
            gettrn.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub


    ''' <summary>
    ''' This method neither opens nor commits a transaction. It works inside whatever getConn and
    ''' gettrn hold when it is called.
    ''' </summary>
    Public Sub PresistirPagoDigital()
        ' A single process row groups every journal entry of this run, and its id is stamped as
        ' proceso_id on each line.
        Dim P As New proceso("PAGO DIGITAL", "", Nothing, "")
        P.Insert(getConn, gettrn)
        For Each pd In lstPagosDigitales
            ' Only payments with vRegistrado False are updated, yet every payment in the list gets
            ' a journal entry. A list of three payments with one unregistered gives one update and
            ' three entries.
            If pd.vRegistrado=False Then
                pd.Update(getConn, gettrn)
            End If
            PagoDigitalContable(pd, P)
        Next
    End Sub

    ''' <summary>
    ''' The three lines balance: the gross amount is credited once and debited as the gross minus
    ''' the commission (receivable) plus the commission. With gross 1000 and commission 50, the
    ''' credit is 1000 and the debits are 950 and 50.
    ''' </summary>
    Private Sub PagoDigitalContable(pd As pago_digital, P As proceso)
        ' This first instance is replaced before use; each line below is a fresh object added to
        ' lbs.
        Dim lb As New libro_diario
        Dim lbs As New List (Of libro_diario)
        'asiento de pago
        
        lb = New libro_diario With {
               .cuenta_id = pd.Pago.Forma_pago.cuenta_id,
               .debe = 0,
               .haber = pd.importe_bruto,
               .proceso_id = P.id,
               .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id,
               .comprobante = pd.nro_cupon,
               .entidad_id = pd.Pago.Factura.entidad_id,
               .moneda_id = pd.Pago.Forma_pago.moneda_id,
               .conciliado = pd.Pago.Factura.conciliado,
               .vencimiento = pd.fecha_pago
           }
        lbs.Add(lb)
        'por el neto que se va a recibir
        lb = New libro_diario With {
               .cuenta_id = pd.Cuenta_digital.Cuenta.acobrar,
               .debe = pd.importe_bruto - pd.importe_comision,
               .haber = 0,
               .proceso_id = P.id,
               .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id,
               .comprobante = pd.nro_cupon,
               .entidad_id = pd.Cuenta_digital.entidad_id,
               .moneda_id = pd.Pago.Forma_pago.moneda_id,
               .conciliado = pd.Pago.Factura.conciliado,
               .vencimiento = pd.fecha_pago
           }
        lbs.Add(lb)
        'por la comision
        lb = New libro_diario With {
               .cuenta_id = pd.Cuenta_digital.cuenta_id,
               .debe = pd.importe_comision,
               .haber = 0, 
               .proceso_id = P.id,
               .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id,
               .comprobante = pd.nro_cupon,
               .entidad_id = pd.Cuenta_digital.entidad_id,
               .moneda_id = pd.Pago.Forma_pago.moneda_id,
               .conciliado = pd.Pago.Factura.conciliado,
               .vencimiento = pd.fecha_pago
           }
        lbs.Add(lb)
        ' Posts the three lines together as one entry on the current connection and transaction.
        libro_diario.AsientoContable(lbs, getConn, gettrn)

    End Sub
    ''' <summary>
    ''' Created empty on first read; assigning Nothing makes the next read return a new empty list.
    ''' </summary>
    Public Property lstCuentaDigital As List (Of cuenta_digital)
        Get
            If _lstCuentaDigital Is Nothing then
                _lstCuentaDigital = new List(Of cuenta_digital)
            End If
            Return _lstCuentaDigital
        End Get
        Set(value As List (Of cuenta_digital))
            _lstCuentaDigital = value
        End Set
    End Property

    ''' <summary>
    ''' Same lazy creation as lstCuentaDigital. This is the list that PresistirPagoDigital walks.
    ''' </summary>
    Public Property lstPagosDigitales As List(Of pago_digital)
        Get
            If _lstPagosDigitales Is Nothing Then
                _lstPagosDigitales = New List(Of pago_digital)
            End If
            Return _lstPagosDigitales
        End Get
        Set(value As List(Of pago_digital))
            _lstPagosDigitales = value
        End Set
    End Property



End Class
