Imports modEntities
Imports modFunciones

Namespace Global.modStock
    ''' <summary>Questions about the quantities of a product on hand.</summary>
    Public Class ClsProductoExistencia

        ''' <summary>
        ''' Asks how many of the product's quantity to take, between 1 and maximo (the quantity of
        ''' the product when maximo is 0): whole numbers when tipoNumerico is "I", decimals with "D".
        ''' Returns the quantity typed, or 0 when the user cancels or types a value out of range.
        ''' </summary>
        Public Shared Function SolicitarCantidades(ByVal producto As npProductoExistencia, ByVal tipoNumerico As String, ByVal obligatorio As Boolean,
                                                   ByVal maximo As Decimal, ByVal mensaje As String) As Decimal
            If maximo <= 0 Then maximo = producto.cantidad
            Dim frm As New FrmIngresar(mensaje, "Cantidad", maximo, CChar(If(String.IsNullOrEmpty(tipoNumerico), "I", tipoNumerico)), 0D, obligatorio, True)
            modEstilos.ClsEstilo.AplicarEstilo(frm, ClsVariablesSesion.Instancia)
            If frm.ShowDialog() <> DialogResult.OK Then Return 0
            Dim cantidad As Decimal
            If Not Decimal.TryParse(CStr(frm.Tag), cantidad) Then Return 0
            If cantidad <= 0 OrElse cantidad > maximo Then
                MessageBox.Show("La cantidad debe ser mayor a 0 y no superar " & maximo & ".", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return 0
            End If
            Return cantidad
        End Function
    End Class
End Namespace
