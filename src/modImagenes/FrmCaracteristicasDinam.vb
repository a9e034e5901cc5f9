Namespace Global.modImagenes
    ''' <summary>
    ''' The characteristics of one type (e.g. the documents a customer handed in) as check boxes,
    ''' to be hosted in a tab of another form: setCaracteristicasSeleccionadas checks those the
    ''' entity has, getCaracteristicasSeleccionadas returns the checked ones.
    ''' </summary>
    Public Class FrmCaracteristicasDinam
        Private ReadOnly _tipo As String
        Private ReadOnly _entidad As entidad
        Private _lista As List(Of caracteristica)

        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal tipo As String, ByVal ent As entidad)
            InitializeComponent()
            _tipo = tipo
            _entidad = ent
            TopLevel = False
            FormBorderStyle = FormBorderStyle.None
            Dock = DockStyle.Fill
            Cargar()
        End Sub

        Private Sub Cargar()
            _lista = caracteristica.FillListByTipo(_tipo)
            flpCaracteristicas.Controls.Clear()
            For Each c In _lista
                flpCaracteristicas.Controls.Add(New CheckBox With {.Text = c.descripcion, .Tag = c, .AutoSize = True, .Margin = New Padding(6)})
            Next
            lblVacio.Visible = _lista.Count = 0
        End Sub

        ''' <summary>Checks the characteristics the entity has (those not marked "D").</summary>
        Public Sub setCaracteristicasSeleccionadas()
            Dim ids = _entidad.lstEntidadCaracteristica.Where(Function(ec) ec.EstadoFila <> "D").Select(Function(ec) ec.caracteristica_id).ToList
            For Each chk In flpCaracteristicas.Controls.OfType(Of CheckBox)()
                chk.Checked = ids.Contains(DirectCast(chk.Tag, caracteristica).id)
            Next
        End Sub

        Public Function getCaracteristicasSeleccionadas() As List(Of caracteristica)
            Return flpCaracteristicas.Controls.OfType(Of CheckBox)().Where(Function(c) c.Checked).Select(Function(c) DirectCast(c.Tag, caracteristica)).ToList
        End Function
    End Class
End Namespace
