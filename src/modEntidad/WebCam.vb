Namespace Global.modEntidad
    ''' <summary>
    ''' Shows the webcam's live picture in a PictureBox (refreshed on each timer tick) and freezes
    ''' a frame on capture. The device behind it is DispositivoWebCam (a stand-in).
    ''' </summary>
    Public Class WebCam
        Private ReadOnly _dispositivo As New DispositivoWebCam

        ''' <summary>Opens the device and starts the timer that refreshes the picture.</summary>
        Public Sub Iniciar(ByVal tmr As Timer, ByVal owner As Form)
            If Not _dispositivo.Abrir Then
                MessageBox.Show(owner, "No se pudo iniciar la cámara.", "WebCam", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            tmr.Interval = 100
            tmr.Start()
        End Sub

        ''' <summary>Stops the timer and closes the device.</summary>
        Public Sub Detener(ByVal tmr As Timer)
            tmr.Stop()
            _dispositivo.Cerrar()
        End Sub

        ''' <summary>Draws the current frame in the picture box.</summary>
        Public Sub timer_tick(ByVal pb As PictureBox)
            Dim cuadro = _dispositivo.CapturarCuadro
            If cuadro Is Nothing Then Return
            Dim anterior = pb.Image
            pb.Image = cuadro
            If anterior IsNot Nothing AndAlso anterior IsNot cuadro AndAlso anterior.Tag Is Me Then anterior.Dispose()
            cuadro.Tag = Me
        End Sub

        ''' <summary>Freezes the current frame in the picture box (the live refresh stops until Iniciar).</summary>
        Public Sub Capturar(ByVal pb As PictureBox)
            Dim cuadro = _dispositivo.CapturarCuadro
            If cuadro IsNot Nothing Then pb.Image = cuadro
            _dispositivo.Cerrar()
        End Sub
    End Class
End Namespace
