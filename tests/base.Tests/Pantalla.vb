Imports System.Reflection

''' <summary>
''' Answers the modal dialogs a screen opens while a test drives it, as a user would: a timer
''' looks at the open forms and hands each new one to the answers given, in order. A message box
''' gets its first button (Yes, OK); a save, open or folder dialog gets the next path given
''' (Cancel when none is left).
''' </summary>
Friend Class Dialogos
    Implements IDisposable

    Private Const Flags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private ReadOnly respuestas As New List(Of Func(Of Form, Boolean))
    Private ReadOnly vistos As New HashSet(Of Form)
    Private ReadOnly rutas As New Queue(Of String)
    Private WithEvents reloj As New Timer With {.Interval = 50}
    ''' <summary>The titles of the message boxes answered, in order.</summary>
    Public ReadOnly Mensajes As New List(Of String)
    ''' <summary>Their texts.</summary>
    Public ReadOnly Textos As New List(Of String)

    ''' <summary>The forms given (the screen under test) are left alone.</summary>
    Public Sub New(ParamArray yaAbiertos As Form())
        For Each f In yaAbiertos
            vistos.Add(f)
        Next
        reloj.Start()
    End Sub

    ''' <summary>The file and folder dialogs get these paths, in order.</summary>
    Public Sub New(ParamArray rutas As String())
        For Each r In rutas
            Me.rutas.Enqueue(r)
        Next
        reloj.Start()
    End Sub

    ''' <summary>The next dialog of type T gets the answer (the first T opened after the earlier answers are used).</summary>
    Public Sub Responder(Of T As Form)(accion As Action(Of T))
        respuestas.Add(Function(f)
                           If TypeOf f IsNot T Then Return False
                           accion(DirectCast(f, T))
                           Return True
                       End Function)
    End Sub

    Private Sub reloj_Tick(sender As Object, e As EventArgs) Handles reloj.Tick
        For Each f In Application.OpenForms.Cast(Of Form).ToList
            If vistos.Contains(f) OrElse Not f.Visible Then Continue For
            vistos.Add(f)
            If f.GetType.Name = "MessageBoxForm" Then
                ' A message box: its first button, Yes where it asks, OK otherwise.
                Mensajes.Add(f.Text)
                Textos.Add(CStr(f.GetType.GetField("msgbox_text", Flags).GetValue(f)))
                Dim b = f.Controls.OfType(Of Button).FirstOrDefault
                If b IsNot Nothing Then b.PerformClick() Else f.Close()
                Continue For
            End If
            If f.GetType.Name = "DialogForm" Then
                ' Mono's file and folder dialogs show this form; its owner is the dialog.
                Dim dlg = f.GetType.GetField("owner", Flags).GetValue(f)
                If rutas.Count = 0 Then
                    f.DialogResult = DialogResult.Cancel
                ElseIf TypeOf dlg Is FolderBrowserDialog Then
                    GetType(FolderBrowserDialog).GetField("selectedPath", Flags).SetValue(dlg, rutas.Dequeue)
                    f.DialogResult = DialogResult.OK
                Else
                    DirectCast(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(dlg), ComboBox).Text = rutas.Dequeue
                    ' Clicked after this tick, so a prompt it raises (such as overwriting a file) is answered.
                    f.BeginInvoke(New Action(AddressOf DirectCast(GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(dlg), Button).PerformClick))
                End If
                Continue For
            End If
            Dim r = respuestas.FirstOrDefault(Function(x) x(f))
            If r IsNot Nothing Then respuestas.Remove(r)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        reloj.Stop()
        reloj.Dispose()
    End Sub
End Class

''' <summary>Reaches the private members of a screen as its own handlers do.</summary>
Friend Module Pantalla
    Private Const Flags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.FlattenHierarchy

    ''' <summary>A field or property the screen declares (a control, its Cls…), through reflection.</summary>
    Function Campo(obj As Object, nombre As String) As Object
        Dim t = obj.GetType
        While t IsNot Nothing
            Dim f = t.GetField(nombre, Flags Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(obj)
            Dim p = t.GetProperty(nombre, Flags Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(obj, Nothing)
            t = t.BaseType
        End While
        Throw New MissingFieldException(nombre)
    End Function

    Function Campo(Of T)(obj As Object, nombre As String) As T
        Return CType(Campo(obj, nombre), T)
    End Function

    Function Escalar(sql As String, ParamArray p As Object()) As Object
        Return EntidadBase.EscalarSQL(Nothing, Nothing, sql, p)
    End Function

    Function Llamar(obj As Object, nombre As String, ParamArray args As Object()) As Object
        Dim t = obj.GetType
        While t IsNot Nothing
            Dim m = t.GetMethods(Flags Or BindingFlags.DeclaredOnly).FirstOrDefault(Function(x) x.Name = nombre AndAlso x.GetParameters.Length >= args.Length)
            If m IsNot Nothing Then
                Dim todos = args.Concat(m.GetParameters.Skip(args.Length).Select(Function(p) p.DefaultValue)).ToArray
                Return m.Invoke(obj, todos)
            End If
            t = t.BaseType
        End While
        Throw New MissingMethodException(nombre)
    End Function

    Function Control(Of T As Control)(frm As Form, nombre As String) As T
        Return DirectCast(frm.Controls.Find(nombre, True).First, T)
    End Function

    ''' <summary>Fills FrmPago's amount (and card data: POSNET VISA unless another card is given) and accepts.</summary>
    Sub AceptarPago(frm As modTesoreria.FrmPago, forma_pago_id As Integer, importe As Decimal, Optional tarjeta_cobro_id As Integer = 1)
        Control(Of ComboBox)(frm, "cbxFormaPago").SelectedValue = forma_pago_id
        Control(Of TextBox)(frm, "txtImporte").Text = importe.ToString("0.00", Globalization.CultureInfo.CurrentCulture)
        Control(Of ComboBox)(frm, "cbxTarjeta").SelectedValue = tarjeta_cobro_id
        Control(Of NumericUpDown)(frm, "nudLote").Value = 31
        Control(Of TextBox)(frm, "txtCupon").Text = "4711"
        Control(Of Button)(frm, "btnAceptar").PerformClick()
    End Sub

    ''' <summary>Lets the timer and the screen run until cond holds (or a few seconds pass).</summary>
    Sub Esperar(cond As Func(Of Boolean))
        Dim fin = Date.Now.AddSeconds(10)
        While Not cond() AndAlso Date.Now < fin
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub
End Module

