Namespace Global.modReportes
    ''' <summary>
    ''' What the Banco Nación "inteligente" debit file holds: the instalments sent, grouped by
    ''' customer, under the agreement, the dates and the number of records of the file.
    ''' </summary>
    Public Class rptArchivoConvenioConBancoNacionInteligente
        Inherits ReporteBase

        Public Sub New(ByVal sesion As ClsVariablesSesion)
            MyBase.New(sesion)
            Title = "Archivo Banco Nación Inteligente"
        End Sub

        Public Sub CargarDatos(ByVal lineas As List(Of libro_diario), ByVal convenio As String, ByVal fechaGeneracion As Date,
                               ByVal cantidadLineas As Integer, ByVal fechaVencimiento As Date)
            Dim t = rptArchivoConvenioConBancos.ArmarTabla(Me, lineas)
            Dim v = t.DefaultView
            v.Sort = "Cliente, Vencimiento, Comprobante"
            DataSource = v.ToTable
            Subtitle = "Convenio: " & convenio & vbCrLf &
                       "Fecha de generación: " & fechaGeneracion.ToString("dd/MM/yyyy") & "    Vencimiento en el banco: " & fechaVencimiento.ToString("dd/MM/yyyy") & vbCrLf &
                       "Registros en el archivo: " & cantidadLineas
            Footer = "Clientes: " & t.Rows.Cast(Of DataRow).Select(Function(f) f("Documento")).Distinct.Count & "    Cantidad: " & t.Rows.Count & "    " & FuncReportes.Totales(t, "Importe")
        End Sub
    End Class
End Namespace
