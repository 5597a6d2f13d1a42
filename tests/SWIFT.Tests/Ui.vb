Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs the tests' form code on one UI thread with its message loop, as the program runs, and
''' answers what the program opens while a test waits: message boxes (their texts are kept in
''' Mensajes) and the forms a test asked for with CuandoAbra.
''' </summary>
Public Module Ui

    Public ReadOnly Mensajes As New List(Of String)
    ''' <summary>The button a message box is answered with.</summary>
    Public Respuesta As DialogResult = DialogResult.OK

    Private Marshal As Form
    ''' <summary>An exception that escaped to the message loop, from the program or CuandoAbra.</summary>
    Private Escapada As Exception
    Private ReadOnly Manejadores As New List(Of KeyValuePair(Of Type, Action(Of Form)))

    Private Sub Iniciar()
        If Marshal IsNot Nothing Then Return
        Dim listo As New ManualResetEvent(False)
        Dim hilo As New Thread(
            Sub()
                Marshal = New Form
                Dim h As IntPtr = Marshal.Handle
                Dim reloj As New Windows.Forms.Timer With {.Interval = 50}
                AddHandler reloj.Tick, AddressOf Revisar
                reloj.Start()
                AddHandler Application.ThreadException, Sub(o, e) Escapar(e.Exception)
                listo.Set()
                Application.Run()
            End Sub)
        hilo.IsBackground = True
        hilo.SetApartmentState(ApartmentState.STA)
        hilo.Start()
        listo.WaitOne()
    End Sub

    ''' <summary>Runs accion on the UI thread and waits for it, modal dialogs included, for at most
    ''' two minutes.</summary>
    Public Sub Run(ByVal accion As Action)
        Iniciar()
        Dim fallo As Exception = Nothing
        Escapada = Nothing
        Dim hecho As IAsyncResult = Marshal.BeginInvoke(New MethodInvoker(
            Sub()
                Try
                    Mensajes.Clear()
                    Respuesta = DialogResult.OK
                    accion()
                Catch ex As Exception
                    fallo = ex
                Finally
                    Manejadores.Clear()
                End Try
            End Sub))
        If Not hecho.AsyncWaitHandle.WaitOne(120000) Then Throw New TimeoutException("the forms did not close within two minutes")
        ' An escaped exception comes first: what failed after it, as its forms were closed, follows from it.
        If Escapada IsNot Nothing Then fallo = Escapada
        If fallo IsNot Nothing Then Throw New Exception(fallo.ToString(), fallo)
    End Sub

    ''' <summary>The next form of type T that shows is handed to accion, once.</summary>
    Public Sub CuandoAbra(Of T As Form)(ByVal accion As Action(Of T))
        Manejadores.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) accion(DirectCast(f, T))))
    End Sub

    ''' <summary>Lets the UI thread run its messages and timers for ms milliseconds.</summary>
    Public Sub Esperar(ByVal ms As Integer)
        Dim fin As Integer = Environment.TickCount + ms
        While Environment.TickCount < fin
            Application.DoEvents()
            Thread.Sleep(5)
        End While
    End Sub

    ''' <summary>Lets the UI thread run until hecho holds, for at most limite milliseconds.</summary>
    Public Sub EsperarHasta(ByVal hecho As Func(Of Boolean), ByVal limite As Integer)
        Dim fin As Integer = Environment.TickCount + limite
        While Not hecho() AndAlso Environment.TickCount < fin
            Esperar(20)
        End While
    End Sub

    ''' <summary>Keeps an exception that escaped to the message loop and closes the test's forms,
    ''' answering Yes to their questions, so that Run fails instead of waiting.</summary>
    Private Sub Escapar(ByVal ex As Exception)
        Escapada = ex
        Respuesta = DialogResult.Yes
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x IsNot Marshal).ToList()
            f.Enabled = True   ' Mono does not close a disabled form
            f.Close()
        Next
    End Sub

    Private Sub Revisar(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Dim campo As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Mensajes.Add(If(campo Is Nothing, f.Text, CStr(campo.GetValue(f))))
                f.DialogResult = Respuesta
                Continue For
            End If
            ' The handler runs from the message loop, not inside this Tick, so that the dialogs it
            ' opens are answered too.
            Dim m As KeyValuePair(Of Type, Action(Of Form)) = Manejadores.FirstOrDefault(Function(x) x.Key.IsInstanceOfType(f))
            If m.Value IsNot Nothing Then
                Manejadores.Remove(m)
                Marshal.BeginInvoke(New MethodInvoker(
                    Sub()
                        Try
                            m.Value.Invoke(f)
                        Catch ex As Exception
                            Escapar(ex)
                        End Try
                    End Sub))
            End If
        Next
    End Sub

End Module
