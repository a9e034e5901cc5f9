Imports modEntities

''' <summary>
''' The program's MDI main window: its menu opens each top-level screen as a child; its title and
''' status bar show the session's user, branch and company.
''' </summary>
Public Class FrmPrincipal

    Private Sub FrmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim s = ClsVariablesSesion.Instancia
        Me.Text = "Gestión - " & s.Empresa.razonsocial & " - " & s.Sucursal.nombre & " - " & s.Usuario.ApeyNom
        lblUsuario.Text = "Usuario: " & s.Usuario.usuario
        lblSucursal.Text = "Sucursal: " & s.Sucursal.nombre
        lblBase.Text = "Base: " & s.getConn.Database & "@" & s.getConn.DataSource
    End Sub

    ''' <summary>Shows the form as a child of this window.</summary>
    Public Sub AbrirHijo(ByVal frm As Form)
        frm.MdiParent = Me
        frm.Show()
    End Sub
End Class
