Imports System.ComponentModel
Imports modEntities

Namespace Global.modEstilos
    ''' <summary>
    ''' The program's theme. Each style value is a parametro of category ESTILO named
    ''' "ESTILO &lt;clave&gt;" (a colour by name or #RRGGBB); a missing one is written with its default,
    ''' which is the Windows Forms look, so that a theme is changed by editing those rows. The
    ''' values may differ per branch.
    ''' </summary>
    Public Class ClsEstilo

        ''' <summary>The style keys with their defaults and what they colour.</summary>
        Private Shared ReadOnly _estilos As String(,) = {
            {"FONDO", "Control", "Color de fondo de las ventanas"},
            {"TEXTO", "ControlText", "Color del texto de las ventanas"},
            {"GRILLA_FONDO", "Window", "Color de fondo de las celdas de las grillas"},
            {"GRILLA_TEXTO", "ControlText", "Color del texto de las celdas de las grillas"},
            {"GRILLA_SELECCION_FONDO", "Highlight", "Color de fondo de las filas seleccionadas de las grillas"},
            {"GRILLA_SELECCION_TEXTO", "HighlightText", "Color del texto de las filas seleccionadas de las grillas"},
            {"VINCULO", "Blue", "Color de los vínculos"},
            {"SEMAFORO_ROJO", "Red", "Color de un valor en alerta"},
            {"SEMAFORO_VERDE", "Green", "Color de un valor en regla"}}

        ''' <summary>The text of the style value clave for the session's branch.</summary>
        Public Shared Function ValorEstilo(ByVal clave As String) As String
            Dim defecto = "", descripcion = ""
            For i = 0 To _estilos.GetLength(0) - 1
                If _estilos(i, 0) = clave Then
                    defecto = _estilos(i, 1)
                    descripcion = _estilos(i, 2)
                End If
            Next
            Dim sucursal_id = 0
            If ClsVariablesSesion.Instancia IsNot Nothing AndAlso ClsVariablesSesion.Instancia.Sucursal IsNot Nothing Then sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            Return parametro.GetValor("ESTILO " & clave, defecto, descripcion, sucursal_id, ClsEnumerados.Acceso.Administrador, "ESTILO")
        End Function

        Private Shared Function ColorEstilo(ByVal clave As String) As Color
            Return CType(TypeDescriptor.GetConverter(GetType(Color)).ConvertFromInvariantString(ValorEstilo(clave)), Color)
        End Function

        ''' <summary>Sets the named property of the control to the style value clave.</summary>
        Public Shared Sub AplicarPropiedad(ByVal control As Object, ByVal propiedad As String, ByVal clave As String)
            Dim p = TypeDescriptor.GetProperties(control)(propiedad)
            p.SetValue(control, p.Converter.ConvertFromInvariantString(ValorEstilo(clave)))
        End Sub

        ''' <summary>Colours the form and its grids and links with the theme of the session's branch.</summary>
        Public Shared Sub AplicarEstilo(ByVal frm As Form, ByVal sesion As ClsVariablesSesion)
            Dim colores As New Dictionary(Of String, Color)
            For i = 0 To _estilos.GetLength(0) - 1
                colores(_estilos(i, 0)) = ColorEstilo(_estilos(i, 0))
            Next
            frm.BackColor = colores("FONDO")
            frm.ForeColor = colores("TEXTO")
            AplicarControles(frm.Controls, colores)
        End Sub

        Private Shared Sub AplicarControles(ByVal controles As Control.ControlCollection, ByVal colores As Dictionary(Of String, Color))
            For Each c As Control In controles
                If TypeOf c Is DataGridView Then
                    With DirectCast(c, DataGridView).DefaultCellStyle
                        .BackColor = colores("GRILLA_FONDO")
                        .ForeColor = colores("GRILLA_TEXTO")
                        .SelectionBackColor = colores("GRILLA_SELECCION_FONDO")
                        .SelectionForeColor = colores("GRILLA_SELECCION_TEXTO")
                    End With
                ElseIf TypeOf c Is LinkLabel Then
                    DirectCast(c, LinkLabel).LinkColor = colores("VINCULO")
                End If
                AplicarControles(c.Controls, colores)
            Next
        End Sub
    End Class
End Namespace
