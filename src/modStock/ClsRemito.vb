Imports modEntities

Namespace Global.modStock
    ''' <summary>
    ''' The remito work of the stock screens: the remito being handled, the question whether to show
    ''' a remito grouped by product, the void or deletion of a remito and the save of a remito of
    ''' quantities. The project's own ClsRemito (supplier deliveries and transfers) inherits this
    ''' class, so it is the fullest of the two and the callers use it.
    ''' </summary>
    Public Class ClsRemito
        Inherits ClsMain

        Private _Remito As remito
        Public Property Remito As remito
            Get
                If _Remito Is Nothing Then _Remito = New remito
                Return _Remito
            End Get
            Set(value As remito)
                _Remito = value
            End Set
        End Property

        ''' <summary>
        ''' Asks whether the remito is shown grouped by product: True (Yes), False (No), or Nothing
        ''' when the user cancels.
        ''' </summary>
        Public Shared Function PreguntarRemitoAgrupado() As Nullable(Of Boolean)
            Select Case MessageBox.Show("¿Desea ver el remito agrupado por producto?" & vbNewLine & "Sí: una línea por producto. No: una línea por unidad.",
                                        "Remito", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case DialogResult.Yes : Return True
                Case DialogResult.No : Return False
                Case Else : Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Takes back what Remito moved, inside the caller's transaction. anulaMovimientoDelDeposito
        ''' deletes the movements the remito wrote (as if it never moved anything); otherwise
        ''' opposite movements are written, so the history stays. Units go back to the deposit they
        ''' left and quantities to their origin deposit. esTransfAnulada keeps the remito marked as
        ''' voided; otherwise the remito and its lines are deleted.
        ''' </summary>
        Public Sub AnularRemitoCantidad(ByVal anulaMovimientoDelDeposito As Boolean, ByVal esTransfAnulada As Boolean)
            If Remito.id = 0 Then Throw New Exception("No hay remito seleccionado.")
            If Remito.anulado Then Throw New Exception("El remito " & Remito.num_remito & " ya está anulado.")
            Dim lineas = remito_linea.FillListByRemitoIds(New List(Of Integer) From {Remito.id}, getConn)
            Dim usuarioId = ClsVariablesSesion.Instancia.Usuario.id

            If anulaMovimientoDelDeposito Then
                EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM movimiento WHERE remito_id=@p0", Remito.id)
            Else
                Dim egreso = movimiento_estado.getIdEstado("REMITO ANULADO EGRESO", "EGRESO")
                Dim ingreso = movimiento_estado.getIdEstado("REMITO ANULADO INGRESO", "INGRESO")
                For Each l In lineas.Where(Function(x) x.producto_stk_id > 0)
                    Dim unidad = l.Producto_Stk
                    ' The unit leaves the deposit it reached (when it is still there) and comes back
                    ' to the one it left.
                    If l.deposito_destino_id > 0 AndAlso unidad.isStock(l.deposito_destino_id) Then
                        Dim salida As New movimiento With {.producto_stk_id = l.producto_stk_id, .movimiento_estado_id = egreso, .estado = "EGRESO",
                                                           .deposito_id = l.deposito_destino_id, .usuario_id = usuarioId, .remito_id = Remito.id}
                        salida.Insert(getConn, gettrn)
                    End If
                    If l.deposito_origen_id > 0 Then
                        Dim vuelta As New movimiento With {.producto_stk_id = l.producto_stk_id, .movimiento_estado_id = ingreso, .estado = "INGRESO",
                                                           .deposito_id = l.deposito_origen_id, .usuario_id = usuarioId, .remito_id = Remito.id}
                        vuelta.Insert(getConn, gettrn)
                        vuelta.IncrementarSegundos(getConn, gettrn)
                    End If
                Next
            End If

            ' Quantities: the origin deposit gets them back and the destination gives them up.
            For Each l In lineas.Where(Function(x) x.producto_stk_id = 0 AndAlso x.producto_id > 0 AndAlso x.cantidad <> 0)
                MoverCantidad(l.producto_id, l.deposito_origen_id, l.cantidad, "REMITO ANULADO INGRESO", "INGRESO")
                MoverCantidad(l.producto_id, l.deposito_destino_id, -l.cantidad, "REMITO ANULADO EGRESO", "EGRESO")
            Next

            If esTransfAnulada Then
                Remito.anulado = True
                Remito.Update(getConn, gettrn)
            Else
                EntidadBase.EjecutarSQL(getConn, gettrn, "DELETE FROM remito_linea WHERE remito_id=@p0", Remito.id)
                Remito.Delete(getConn, gettrn)
            End If
        End Sub

        ''' <summary>
        ''' Adds cantidad (negative to take away) to the product's quantity in the deposit and writes
        ''' the movement of that quantity. A deposit id of 0 does nothing.
        ''' </summary>
        Private Sub MoverCantidad(ByVal producto_id As Integer, ByVal deposito_id As Integer, ByVal cantidad As Decimal, ByVal motivo As String, ByVal efecto As String)
            If deposito_id = 0 OrElse cantidad = 0 Then Exit Sub
            Dim pc = EntidadBase.ListaSQL(Of producto_cantidad)(getConn, "SELECT * FROM producto_cantidad WHERE producto_id=@p0 AND deposito_id=@p1", producto_id, deposito_id).FirstOrDefault
            If pc Is Nothing Then pc = New producto_cantidad With {.producto_id = producto_id, .deposito_id = deposito_id}
            pc.cantidad += cantidad
            pc.InsertUpdate(getConn, gettrn)
            Dim mc As New movimiento_cantidad With {.producto_id = producto_id, .deposito_id = deposito_id, .cantidad = Math.Abs(cantidad),
                                                     .movimiento_estado_id = movimiento_estado.getIdEstado(motivo, efecto),
                                                     .usuario_id = ClsVariablesSesion.Instancia.Usuario.id}
            mc.Insert(getConn, gettrn)
        End Sub

        ''' <summary>
        ''' Saves Remito with its lines of quantities inside the caller's transaction: each line
        ''' leaves its origin deposit (and enters its destination deposit when it has one).
        ''' </summary>
        Public Sub PersistirRemitoCantidad()
            With Remito
                .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                .Insert(getConn, gettrn)
                For Each l In .lst_RemitoLinea.ToList
                    l.remito_id = .id
                    l.Insert(getConn, gettrn)
                    MoverCantidad(l.producto_id, l.deposito_origen_id, -l.cantidad, "REMITO EGRESO", "EGRESO")
                    MoverCantidad(l.producto_id, l.deposito_destino_id, l.cantidad, "REMITO INGRESO", "INGRESO")
                Next
            End With
        End Sub
    End Class
End Namespace
