' Form for a credit or debit note. The constructor fills Cls.Factura with the entity, note type,
' session branch and user. Load then fixes the invoice type to "C", selects a point of sale
' matching the note's conciliado flag and branch, and shows ReturnLastNro padded to eight
' characters.
Imports modEntities
Imports modVentas
Imports modFunciones
Public Class FrmNotaCDBelvitix
    Inherits FrmNotaCD


    Sub New(tipoNota As String, entidad As entidad, ByVal conciliado As Boolean, Optional comunicacion As comunicacion = Nothing)

        InitializeComponent()
        With Cls.Factura

            .Entidad = entidad
            .entidad_id = entidad.id

            ' For example, tipoNota "credito" gives "NOTA DE CREDITO".
            .tipo_factura = "NOTA DE " & tipoNota.ToUpper
            .conciliado = conciliado

            .Sucursal = ClsVariablesSesion.Instancia.Sucursal
            .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id

            .Usuario = ClsVariablesSesion.Instancia.Usuario
            .usuario_id = ClsVariablesSesion.Instancia.Usuario.id

            ' Without a communication, the new one is marked "N". A supplied communication is
            ' linked by id and marked "U".
            If comunicacion Is Nothing Then
                .Comunicacion_linea.Comunicacion.EstadoFila = "N"c

            Else
                .Comunicacion_linea.Comunicacion = comunicacion
                .Comunicacion_linea.comunicacion_id = comunicacion.id
                .Comunicacion_linea.Comunicacion.EstadoFila = "U"c
            End If
        End With
    End Sub

    Private Sub FrmNotaCreditoDebito_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        Me.cbxTipo.DataSource = factura.getTipoDeFactura(ClsVariablesSesion.Instancia.Sucursal.Empresa.condicion_iva, Cls.Factura.Cliente.iva, False, False, True, True).ToList
        Me.cbxTipo.Text = "C"
        Me.cbxTipo.Enabled = False

        ' Find returns Nothing when no point of sale matches, and the id is then left as it is.
        Dim ptoVta = ClsEnumerados.Instancia.lstPtoVta.Find(Function(x) x.conciliado = Cls.Factura.conciliado And x.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id And x.hasAdicional("TIPO_FACTURA", "FC"))
        If ptoVta IsNot Nothing Then Cls.Factura.pto_vta_id = ptoVta.id

        Me.cbxPtoVta.SelectedValue = Cls.Factura.pto_vta_id
        Me.cbxPtoVta.Enabled = False

        ' This reads cbxTipo.Text, so it must run after the type is set to "C" above.
        Me.txtNroFact.Text = FuncUtiles.CerosAIzq(Cls.Factura.ReturnLastNro(Cls.Factura.sucursal_id, Me.cbxTipo.Text, Cls.Factura.conciliado, ""), 8, "0", True)

    End Sub
End Class
