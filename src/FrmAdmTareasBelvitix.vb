' Opens the customer management window for the task selected in the grid, as a child of the same
' MDI parent.
Imports modComunicacion
Imports modEntities
Public Class FrmAdmTareasBelvitix
    Inherits FrmAdmTareas

    Private Cls As New ClsTarea
    Protected Overrides Sub btnGestionCliente_Click(sender As System.Object, e As System.EventArgs) Handles btnGestionCliente.Click
        If Me.dgvTareas.CurrentRow IsNot Nothing Then
            Cls.Tarea = Me.dgvTareas.CurrentRow.DataBoundItem
            Dim c As New cliente
            c.FillByEntidad(Cls.Tarea.entidad_id, ClsVariablesSesion.Instancia.getConn)
            ' These are set after FillByEntidad, so the form gets the task's entity whatever the
            ' fill loaded.
            c.entidad_id = Cls.Tarea.entidad_id
            c.Entidad = Cls.Tarea.Entidad

            Dim FrmGstn As New FrmGestionCliente(c)
            FrmGstn.MdiParent = Me.MdiParent
            FrmGstn.Show()
        End If
    End Sub

End Class
