Imports MySql.Data.MySqlClient

Namespace Global.modEntities
    ''' <summary>
    ''' One business operation (an invoice, a collection, a bank liquidation, an accrual…): the
    ''' ledger lines it posts carry its id. Insert stamps the current date and time;
    ''' InsertConFecha and UpdateConFecha keep the fechahora that the caller set.
    ''' </summary>
    Public Class proceso
        Inherits EntidadBase

        Public Property id As Integer
        Public Property nombre As String = ""
        Public Property comprobante As String = ""
        Public Property fechahora As Date
        Public Property fecha_operacion As Date
        Public Property observacion As String = ""
        Public Property sucursal_id As Integer
        Public Property usuario_id As Integer

        Public Sub New()
        End Sub

        ''' <summary>A new process: its name, the document it refers to, the operation date (today when none) and a note.</summary>
        Public Sub New(ByVal nombre As String, Optional ByVal referencia As String = "", Optional ByVal fecha As Date = Nothing, Optional ByVal observacion As String = "")
            Me.nombre = nombre
            Me.comprobante = If(referencia, "")
            Me.observacion = If(observacion, "")
            Me.fechahora = ClsMain.FechaHora
            Me.fecha_operacion = If(fecha = Date.MinValue, ClsMain.FechaHoy, fecha)
            If ClsVariablesSesion.Instancia IsNot Nothing Then
                If ClsVariablesSesion.Instancia.Usuario IsNot Nothing Then Me.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                If ClsVariablesSesion.Instancia.Sucursal IsNot Nothing Then Me.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            End If
            EstadoFila = "N"
        End Sub

        Public Overrides Function Insert(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction) As Integer
            fechahora = ClsMain.FechaHora
            Return InsertConFecha(conn, trn)
        End Function

        ''' <summary>Inserts the process keeping the fechahora already set (the current time when none).</summary>
        Public Function InsertConFecha(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction) As Integer
            If fechahora = Date.MinValue Then fechahora = ClsMain.FechaHora
            If fecha_operacion = Date.MinValue Then fecha_operacion = fechahora.Date
            Return MyBase.Insert(conn, trn)
        End Function

        ''' <summary>Updates the process; its stored fechahora stays as it was.</summary>
        Public Overrides Sub Update(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction)
            Dim guardada = EscalarSQL(conn, trn, "SELECT fechahora FROM proceso WHERE id=@p0", id)
            If guardada IsNot Nothing Then fechahora = CDate(guardada)
            MyBase.Update(conn, trn)
        End Sub

        ''' <summary>
        ''' Updates the process writing the fechahora that the caller set, which becomes its
        ''' operation date too (an invoice whose date is changed moves its process to that date).
        ''' </summary>
        Public Sub UpdateConFecha(ByVal conn As MySqlConnection, ByVal trn As MySqlTransaction)
            fecha_operacion = fechahora.Date
            MyBase.Update(conn, trn)
        End Sub

        Public Shared Function FillListByProcesoIds(ByVal ids As List(Of Integer), Optional ByVal conn As MySqlConnection = Nothing) As List(Of proceso)
            Return ListaSQL(Of proceso)(conn, "SELECT * FROM proceso WHERE id IN (@p0)", ids)
        End Function

        Private _Factura As factura
        Private _facturaLeida As Integer = -1
        ''' <summary>The invoice this process posted (Nothing when it posted none).</summary>
        Public Property Factura As factura
            Get
                If _facturaLeida <> id Then
                    _Factura = ListaSQL(Of factura)(Nothing, "SELECT * FROM factura WHERE proceso_id=@p0 ORDER BY id", id).FirstOrDefault
                    _facturaLeida = id
                End If
                Return _Factura
            End Get
            Set(value As factura)
                _Factura = value
                _facturaLeida = id
            End Set
        End Property

        Private _lst_libro_diario As List(Of libro_diario)
        ''' <summary>The ledger lines this process posted.</summary>
        Public Property lst_libro_diario As List(Of libro_diario)
            Get
                Return FilasRelacionadas(_lst_libro_diario, "SELECT * FROM libro_diario WHERE proceso_id=@p0 ORDER BY id", id)
            End Get
            Set(value As List(Of libro_diario))
                _lst_libro_diario = value
            End Set
        End Property
    End Class
End Namespace
