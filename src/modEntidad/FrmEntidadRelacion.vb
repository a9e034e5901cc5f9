Namespace Global.modEntidad
    ''' <summary>
    ''' Picks one of the persons related to an entity (its relations, or the entity itself). On
    ''' OK the chosen entidad goes back in Tag.
    ''' </summary>
    Public Class FrmEntidadRelacion
        Private ReadOnly _entidad As entidad
        Private ReadOnly _relaciones As List(Of relacion)

        ''' <summary>
        ''' Pairs the text shown in the list with the entidad to return; the ListBox shows each
        ''' item's ToString, which supplies that text.
        ''' </summary>
        Private Class Opcion
            Public Property Texto As String
            Public Property Entidad As entidad
            Public Overrides Function ToString() As String
                Return Texto
            End Function
        End Class

        Public Sub New(ByVal ent As entidad, ByVal relaciones As List(Of relacion))
            InitializeComponent()
            _entidad = ent
            ' A Nothing list of relations is replaced by an empty one, so the loop in Load needs
            ' no check.
            _relaciones = If(relaciones, New List(Of relacion))
        End Sub

        Private Sub FrmEntidadRelacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
            lstRelacionados.Items.Clear()
            ' The entity itself goes first, labelled TITULAR, when one was given.
            If _entidad IsNot Nothing Then lstRelacionados.Items.Add(New Opcion With {.Texto = "TITULAR - " & _entidad.AyN, .Entidad = _entidad})
            ' Relations marked for deletion (EstadoFila D) and those with no destination entity id
            ' (0) are not offered.
            For Each r In _relaciones.Where(Function(x) x.EstadoFila <> "D" AndAlso x.entidad_id_Destino <> 0)
                lstRelacionados.Items.Add(New Opcion With {.Texto = r.relacion & " - " & r.AyN, .Entidad = r.Entidad_Destino})
            Next
            ' The first row is preselected so OK works at once; with no entity and no usable
            ' relations the list stays empty and OK does nothing.
            If lstRelacionados.Items.Count > 0 Then lstRelacionados.SelectedIndex = 0
        End Sub

        Private Sub Elegir()
            Dim o = TryCast(lstRelacionados.SelectedItem, Opcion)
            If o Is Nothing Then Return
            Tag = o.Entidad
            DialogResult = DialogResult.OK
        End Sub

        Private Sub lstRelacionados_DoubleClick(sender As Object, e As EventArgs) Handles lstRelacionados.DoubleClick
            Elegir()
        End Sub

        Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
            Elegir()
        End Sub
    End Class
End Namespace
