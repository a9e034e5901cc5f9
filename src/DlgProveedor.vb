' Extends the entity provider dialog so that, when it is not shown modally, a context-menu button,
' a grid double-click or Enter opens the provider management form. The form is built from the
' session and Cls.Proveedor, and it shares this dialog's MDI parent.
Imports modEntidad
Imports modEntities
Imports modTesoreria
Imports modPermisos
Imports modEstilos

Public Class DlgProveedor : Inherits modEntidad.DlgProveedor

    Private Sub DlgProveedor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        Me.cmsProveedor.Items.Add(btnGestionProveedor)
    End Sub

    Private Sub btnGestionProveedor_Click(sender As Object, e As EventArgs) Handles btnGestionProveedor.Click
        ' The form goes through ClsPermisos.loadForm before it is shown. It is given this dialog's
        ' own MdiParent, so both sit in one MDI container.
        Dim oForm As Form = ClsPermisos.loadForm(New FrmGestionProveedor(ClsVariablesSesion.Instancia, Cls.Proveedor), False)
        oForm.MdiParent = MdiParent
        oForm.Show()
    End Sub

    Private Sub dgvProveedores_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvProveedores.CellDoubleClick
        ' In modal use the double-click has no effect.
        If Not Me.Modal Then
            btnGestionProveedor_Click(sender, e)
        Else
        End If
    End Sub

    Private Sub dgvProveedores_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvProveedores.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Not Me.Modal Then
                btnGestionProveedor_Click(Nothing, Nothing)
            End If
            ' Enter is swallowed even in modal use, so the grid never moves to the next row on
            ' Enter.
            e.SuppressKeyPress = True
        End If
    End Sub

End Class
