' STAND-IN: this class stands in for the webcam device (the capture driver behind
' modEntidad.WebCam), a host that is not rebuilt here. It lets the photo screens run: each frame
' is a plain generated picture (a silhouette with the time), not a camera image.

Namespace Global.modEntidad
    ''' <summary>Stand-in for the webcam device: opens, closes and hands out generated frames.</summary>
    Public Class DispositivoWebCam
        Private _abierto As Boolean
        Private _cuadro As Integer

        Public Property Ancho As Integer = 320
        Public Property Alto As Integer = 240

        Public Function Abrir() As Boolean
            _abierto = True
            _cuadro = 0
            Return True
        End Function

        Public Sub Cerrar()
            _abierto = False
        End Sub

        ''' <summary>The current frame, or Nothing when the device is closed.</summary>
        Public Function CapturarCuadro() As Bitmap
            If Not _abierto Then Return Nothing
            _cuadro += 1
            Dim bmp As New Bitmap(Ancho, Alto)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.FromArgb(70, 90, 110))
                Using b As New SolidBrush(Color.FromArgb(200, 200, 200))
                    g.FillEllipse(b, Ancho \ 2 - 40, Alto \ 2 - 80, 80, 90)
                    g.FillEllipse(b, Ancho \ 2 - 80, Alto \ 2 + 15, 160, 140)
                End Using
                Using f As New Font(FontFamily.GenericSansSerif, 9)
                    g.DrawString("WEBCAM " & Date.Now.ToString("HH:mm:ss") & " #" & _cuadro, f, Brushes.White, 4, 4)
                End Using
            End Using
            Return bmp
        End Function
    End Class
End Namespace
