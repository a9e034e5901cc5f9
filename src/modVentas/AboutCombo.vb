Namespace Global.modVentas
    ''' <summary>Shows what a combo product is made of (its component products).</summary>
    Public Class AboutCombo
        Public Sub New(ByVal sesion As ClsVariablesSesion, ByVal combo As List(Of producto))
            InitializeComponent()
            dgvComponentes.AutoGenerateColumns = False
            dgvComponentes.DataSource = If(combo, New List(Of producto))
        End Sub
    End Class
End Namespace
