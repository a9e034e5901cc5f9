Namespace Global.modEntities
    ''' <summary>The nutrition data of a customer; cliente_nutricional_id is the customer's entity id.</summary>
    Public Class cliente_nutricional
        Inherits EntidadBase

        Public Property id As Integer
        Public Property cliente_nutricional_id As Integer

        Public Function FillByCliente(ByVal entidad_id As Integer) As Boolean
            Return CargarSQL(Nothing, "SELECT * FROM cliente_nutricional WHERE cliente_nutricional_id=@p0 ORDER BY id DESC LIMIT 1", entidad_id)
        End Function

        ''' <summary>
        ''' The body mass index: weight (kg) over the square of the height (m), to two decimals. A
        ''' height above 3 is taken as centimetres.
        ''' </summary>
        Public Shared Function getIMC(ByVal peso As Decimal, ByVal estatura As Decimal) As Decimal
            If estatura > 3 Then estatura /= 100
            If estatura <= 0 Then Return 0
            Return Math.Round(peso / (estatura * estatura), 2)
        End Function

        ''' <summary>The nutritional diagnosis of a body mass index (WHO ranges).</summary>
        Public Shared Function getDiagnosticoNutricional(ByVal imc As Decimal) As String
            Select Case imc
                Case Is < 18.5D : Return "Bajo peso"
                Case Is < 25D : Return "Peso normal"
                Case Is < 30D : Return "Sobrepeso"
                Case Is < 35D : Return "Obesidad grado I"
                Case Is < 40D : Return "Obesidad grado II"
                Case Else : Return "Obesidad grado III"
            End Select
        End Function
    End Class
End Namespace
