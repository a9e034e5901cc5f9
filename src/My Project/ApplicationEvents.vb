Imports modEntities

Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' Fills the session from the settings (connection, user and branch ids) before the main
        ''' window shows; without a session the program doesn't start. Dates and amounts are
        ''' written the Argentine way (dd/MM/yyyy, 1.234,56), as the code and the bank files expect.
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("es-AR")
            Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.DefaultThreadCurrentCulture
            Try
                ClsVariablesSesion.Instancia = New ClsVariablesSesion(My.Settings.CadenaConexion, My.Settings.UsuarioId, My.Settings.SucursalId)
            Catch ex As Exception
                MessageBox.Show("No se pudo iniciar la sesión: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
            End Try
        End Sub
    End Class
End Namespace
