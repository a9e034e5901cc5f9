Namespace Global.modTesoreria
    ''' <summary>
    ''' The grid finder that F3 shows over a grid: it starts hidden; the typed text is looked for
    ''' in the cells of Grilla from the row after the current one (wrapping round) and the first
    ''' row that holds it becomes the current row. Escape or the close button hide it again.
    ''' </summary>
    Public Class GridFinder
        Inherits System.Windows.Forms.UserControl

        ''' <summary>The grid to search.</summary>
        Public Property Grilla As DataGridView

        Public Sub New()
            InitializeComponent()
            Visible = False
        End Sub

        Private Sub GridFinder_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
            If Visible Then
                BringToFront()
                txtBuscar.Focus()
                txtBuscar.SelectAll()
            End If
        End Sub

        ''' <summary>Selects the next row holding the text; False when no row holds it.</summary>
        Public Function BuscarSiguiente() As Boolean
            If Grilla Is Nothing OrElse Grilla.Rows.Count = 0 OrElse txtBuscar.Text.Trim = "" Then Return False
            Dim texto = txtBuscar.Text.Trim.ToUpper
            Dim inicio = If(Grilla.CurrentRow Is Nothing, 0, Grilla.CurrentRow.Index + 1)
            For n = 0 To Grilla.Rows.Count - 1
                Dim fila = Grilla.Rows((inicio + n) Mod Grilla.Rows.Count)
                If Not fila.Visible Then Continue For
                For Each celda As DataGridViewCell In fila.Cells
                    If celda.Visible AndAlso CStr(celda.FormattedValue & "").ToUpper.Contains(texto) Then
                        Grilla.ClearSelection()
                        Grilla.CurrentCell = celda
                        fila.Selected = True
                        lblResultado.Text = ""
                        Return True
                    End If
                Next
            Next
            lblResultado.Text = "No encontrado"
            Return False
        End Function

        Private Sub btnSiguiente_Click(sender As Object, e As EventArgs) Handles btnSiguiente.Click
            BuscarSiguiente()
        End Sub

        Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
            Visible = False
        End Sub

        Private Sub txtBuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBuscar.KeyDown
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                BuscarSiguiente()
            ElseIf e.KeyCode = Keys.Escape Then
                e.SuppressKeyPress = True
                Visible = False
            End If
        End Sub
    End Class
End Namespace
