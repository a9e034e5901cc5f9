Imports modEntities

Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' Fills the session from the settings (connection, user and branch ids) before the main
        ''' window shows; without a session the program doesn't start.
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Try
                ClsVariablesSesion.Instancia = New ClsVariablesSesion(My.Settings.CadenaConexion, My.Settings.UsuarioId, My.Settings.SucursalId)
            Catch ex As Exception
                MessageBox.Show("No se pudo iniciar la sesión: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
            End Try
        End Sub
    End Class
End Namespace
