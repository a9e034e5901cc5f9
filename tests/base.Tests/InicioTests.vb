''' <summary>
''' Opens a session from the test configuration and checks its user, branch and company. Then shows
''' the main window, which must be an MDI container whose title names the branch and user.
''' </summary>
Public Class InicioTests
    <Fact>
    Public Sub LaSesionSeLlenaDesdeLaConfiguracionYAbreLaVentanaPrincipal()
        Dim s = Sesion.Abrir()
        Assert.Equal("admin", s.Usuario.usuario)
        Assert.Equal("Casa Central", s.Sucursal.nombre)
        Assert.Equal("30712345671", s.Empresa.cuit)
        Using f As New base.FrmPrincipal
            f.Show()
            Application.DoEvents()
            Assert.True(f.IsMdiContainer)
            Assert.Contains("Casa Central", f.Text)
            Assert.Contains(s.Usuario.ApeyNom, f.Text)
        End Using
    End Sub
End Class
