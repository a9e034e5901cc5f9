Namespace Global.modCompras
    ''' <summary>The delivery notes from (or back to) the supplier, with their lines below: a tab of the supplier hub.</summary>
    Public Class FrmRemitosProveedor
        Inherits FrmPestaniaProveedor

        ''' <summary>
        ''' Starts with every setting at its enum's first value: no product or project filter, no
        ''' automatic invoice, notes without values.
        ''' </summary>
        Public Property Cfg As New Cfg_RemitosProveedor

        Public Sub New(ByVal proveedor As proveedor, ByVal sesion As ClsVariablesSesion)
            MyBase.New()
            Me.Proveedor = proveedor
            Name = "FrmRemitosProveedor"
            Text = "Remitos de Proveedor"
            tbpPagina.Text = "Remitos"
        End Sub

        Public ReadOnly Property tbpRemitos As TabPage
            Get
                Return Pestaña
            End Get
        End Property

        Protected Overrides Sub ConfigurarColumnas()
            AgregarColumna(dgvLista, "fechahora", "Fecha", "d")
            AgregarColumna(dgvLista, "num_remito", "Número")
            AgregarColumna(dgvLista, "observaciones", "Observaciones")
            AgregarColumna(dgvDetalle, "descripcion", "Descripción")
            AgregarColumna(dgvDetalle, "cantidad", "Cantidad")
            ' Each detail row is one stored line, shown with its barcode.
            AgregarColumna(dgvDetalle, "cod_bar", "Código")
        End Sub

        Protected Overrides Function Cargar(ByVal desde As Date, ByVal hasta As Date) As Object
            ' Matches notes where the supplier's entity is either origin or destination, so the
            ' list covers notes received and notes sent back. @p0 serves both conditions.
            Return EntidadBase.ListaSQL(Of remito)(Nothing, "SELECT * FROM remito WHERE (entidad_origen_id=@p0 OR entidad_destino_id=@p0) AND DATE(fechahora) BETWEEN DATE(@p1) AND DATE(@p2) ORDER BY fechahora DESC, id DESC",
                                                modTesoreria.ClsPagosProveedores.EntidadDe(Proveedor), desde, hasta)
        End Function

        Protected Overrides Function CargarDetalle(ByVal fila As Object) As Object
            ' Lists the stored lines one by one in insertion order, not grouped by product.
            Return EntidadBase.ListaSQL(Of remito_linea)(Nothing, "SELECT * FROM remito_linea WHERE remito_id=@p0 ORDER BY id", CType(fila, remito).id)
        End Function
    End Class
End Namespace
