Namespace Global.modCompras
    ''' <summary>
    ''' Purchase orders to authorize: those of a supplier (a tab of the supplier hub) or, built
    ''' without one, those of the session's branch (a tab of the branch hub); soloPendientes lists
    ''' only the ones not yet authorized. Autorizar marks the selected order AUTORIZADA.
    ''' </summary>
    Public Class FrmAutorizarOrdenesCompraNuevo
        Inherits FrmPestaniaProveedor

        ''' <summary>
        ''' Defaults to True. The parameterless constructor, used by the branch hub, keeps it, so
        ''' that tab lists only orders still PENDIENTE. The supplier constructor may overwrite it
        ''' because a ReadOnly field can still be assigned inside a constructor.
        ''' </summary>
        Private ReadOnly SoloPendientes As Boolean = True
        ''' <summary>
        ''' Added to the filter panel next to the date pickers. It acts on whichever order is
        ''' current in dgvLista.
        ''' </summary>
        Private WithEvents btnAutorizar As New Button With {.Text = "Autorizar", .Name = "btnAutorizar", .AutoSize = True}

        Public Sub New()
            MyBase.New()
            Name = "FrmAutorizarOrdenesCompraNuevo"
            Text = "Órdenes de Compra"
            tbpPagina.Text = "Órdenes de Compra"
            pnlFiltros.Controls.Add(btnAutorizar)
            ' Only the list is shown; the detail half stays collapsed.
            splLista.Panel2Collapsed = True
        End Sub

        ''' <summary>
        ''' Me.New runs first, so the page is built before Proveedor is set. Proveedor must be set
        ''' before ConfigurarColumnas and Cargar run, because both choose supplier or branch mode by
        ''' whether it is Nothing.
        ''' </summary>
        Public Sub New(ByVal proveedor As proveedor, ByVal sesion As ClsVariablesSesion, ByVal soloPendientes As Boolean)
            Me.New()
            Me.Proveedor = proveedor
            Me.SoloPendientes = soloPendientes
        End Sub

        Protected Overrides Sub ConfigurarColumnas()
            AgregarColumna(dgvLista, "fecha", "Fecha", "d")
            AgregarColumna(dgvLista, "nro_orden", "Número")
            ' The supplier column only appears in branch mode. In supplier mode every row has the
            ' same supplier.
            If Proveedor Is Nothing Then AgregarColumna(dgvLista, "vProveedor", "Proveedor")
            AgregarColumna(dgvLista, "importe", "Importe", "C2")
            AgregarColumna(dgvLista, "estado", "Estado")
            AgregarColumna(dgvLista, "observacion", "Observación")
        End Sub

        Protected Overrides Function Cargar(ByVal desde As Date, ByVal hasta As Date) As Object
            ' Exactly one of @p2 and @p3 appears in the text, but both are always passed. For
            ' example, supplier mode without soloPendientes gives "... AND proveedor_id=@p3 ORDER
            ' BY ...". DATE() compares whole days, so both ends of the range are inclusive.
            Dim sql = "SELECT * FROM orden_compra WHERE DATE(fecha) BETWEEN DATE(@p0) AND DATE(@p1)" &
                      If(Proveedor Is Nothing, " AND sucursal_id=@p2", " AND proveedor_id=@p3") &
                      If(SoloPendientes, " AND estado='PENDIENTE'", "") & " ORDER BY fecha DESC, id DESC"
            ' The branch id is read from the session even in supplier mode, so the session must
            ' already exist. A missing supplier is passed as 0.
            Return EntidadBase.ListaSQL(Of orden_compra)(Nothing, sql, desde, hasta, ClsVariablesSesion.Instancia.Sucursal.id, If(Proveedor Is Nothing, 0, Proveedor.id))
        End Function

        Private Sub btnAutorizar_Click(sender As Object, e As EventArgs) Handles btnAutorizar.Click
            If dgvLista.CurrentRow Is Nothing Then Exit Sub
            Dim o = CType(dgvLista.CurrentRow.DataBoundItem, orden_compra)
            ' An order that is already authorized is left alone with no message.
            If o.estado = "AUTORIZADA" Then Exit Sub
            If MessageBox.Show("¿Autoriza la orden de compra " & o.nro_orden & "?", "Autorizar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
            o.estado = "AUTORIZADA"
            o.usuario_autoriza_id = ClsVariablesSesion.Instancia.Usuario.id
            o.fecha_autorizacion = ClsMain.FechaHora
            ' Buscar reloads the list, so in pending-only mode the order just authorized
            ' disappears. Buscar also raises RefreshNeeded for the hub.
            o.Update(Nothing, Nothing)
            Buscar()
        End Sub
    End Class
End Namespace
