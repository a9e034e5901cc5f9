Imports modEntities

Public Class FrmVehiculosWS

    ''' <summary>
    ''' This replaces the shared session instance for the whole process, not only for this form.
    ''' </summary>
    Sub New(vs As ClsVariablesSesion)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
         ClsVariablesSesion.Instancia = vs
    End Sub
   
    Private Sub FrmVehiculosWS_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim wsc = New ClsWebServices()
        DataGridView1.DataSource = wsc.getVehiculosCliente()
    End Sub

End Class
