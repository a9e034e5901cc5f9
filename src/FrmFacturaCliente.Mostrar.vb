Imports System.Math
Imports modEntities
Imports modFunciones
Imports modEntidad
Imports modComunicacion
Imports modProductoStock
Imports modTarjeta
Imports modStock
Imports System.ComponentModel
Imports modCuenta
Imports modVentas
Imports modReportes
Imports modPermisos

Partial Public Class FrmFacturaCliente
    Inherits System.Windows.Forms.Form

#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
    Private Sub MostrarDatosCliente()
        btnModificarCliente.Enabled = If(Cls.Factura.Cliente.id > 0, True, False)
        If Cls.Factura.Cliente.id > 0 Then
            If Cls.Factura.tipo_factura = "VENTA" Then
                ' A blocked customer on a sale invoice is dropped entirely: the id, the Entidad
                ' and the Cliente are all cleared, and editing is disabled.
                If ClsCliente.EstaBloqueado(Cls.Factura.Cliente) Then
                    Cls.Factura.entidad_id = 0
                    Cls.Factura.Entidad = Nothing
                    Cls.Factura.Cliente = Nothing
                    btnModificarCliente.Enabled = False
                End If
            End If
        End If
        ' Runs the button's validation even when the customer was just cleared, so the form reacts
        ' to the empty customer as well.
        btnModificarCliente_Validating(btnModificarCliente, New CancelEventArgs())
    End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
    Private Sub FrmFacturaCliente_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If cerrarPantalla Then
            Me.Close()
            Return
        End If

    End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
    Private Sub dgvPago_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvPago.DataBindingComplete
        ' Mono raises no RowsAdded for the rows a binding adds.
        If dgvPago.RowCount > 0 Then dgvPago_RowsAdded(sender, Nothing)
        If dgvPago.SelectedRows.Count = 1 Then
            ' A first due date equal to the DateTime default means there is none. With any
            ' selection other than one row, the column keeps its visibility.
            If DirectCast(dgvPago.CurrentRow.DataBoundItem, pago).v_PrimerVencimiento = dbCOLUMNS.getDefaultValue(GetType(DateTime)) Then
                colVto.Visible = False
            Else
                colVto.Visible = True
            End If
        End If

    End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
    Private Sub dgvLineas_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvLineas.CellDoubleClick
        If dgvLineas.SelectedRows.Count = 1 AndAlso dgvLineas.CurrentRow.DataBoundItem IsNot Nothing Then
            If Cls.FacturaLinea.v_EsCombo Then
                Dim f As New AboutCombo(ClsVariablesSesion.Instancia, Cls.FacturaLinea.Producto_stk.Combo)
                f.Show()
            End If
        End If
    End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
    Private Sub btnDetalleCombo_Click(sender As Object, e As EventArgs) Handles btnDetalleCombo.Click
        ' The handler ignores sender and e, so Nothing is enough. It acts on the current line.
        dgvLineas_CellDoubleClick(Nothing, Nothing)
    End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

    ''' <summary>
    ''' Returns "I" for whole quantities or "D" for decimals. With no argument it checks the current
    ''' line.
    ''' </summary>
    Private Function GetTipoNumericoFacturaLinea(Optional fl As factura_linea = Nothing) As String
        If fl Is Nothing Then
            fl = Cls.FacturaLinea
        End If
        Dim usaDecimalCantidad = parametro.GetValor("USA DECIMALES CONCEPTO", "0", "1 = Permite indicar la cantidad en decimales de un concepto en la factura. 0 = No permite cantidad en decimales")

        Dim tipoNumerico As String = "I"
        ' Service lines, except the deposit service, allow decimals only when the parameter is
        ' above zero. CInt throws if the parameter is not numeric.
        If (fl.servicio_id > 0 And Not fl.servicio_id = Cls.ServicioSenia.id) AndAlso CInt(usaDecimalCantidad) > 0 Then
            'si puede aceptar decimales
            tipoNumerico = "D"
        ElseIf Not fl.Producto.es_producto_stk Then
            ' The comparison is exact and case-sensitive, so only "SI" enables decimals for
            ' non-stock products.
            If parametro.GetValor("PRODUCTO CANTIDAD CON DECIMALES", "NO", "SI: si es sistema maneja cantidades de productos con decimales, NO: si solo maneja cantidades entera").Equals("SI") Then
                tipoNumerico = "D"
            End If
        End If

        Return tipoNumerico
    End Function
End Class
