Imports System.Reflection
Imports SWIFT

''' <summary>The online view (FormONLINE) and the two ways back from it.</summary>
Public Class OnlineTests

    ''' <summary>
    ''' Opens FrmPrincipal, connects with butRemoteSearch (not reading the parameters), runs
    ''' enLinea on the online view it opens with butTestOnline once the first reading has come,
    ''' then despues on FrmPrincipal, and closes it.
    ''' </summary>
    Private Shared Sub EnVistaOnline(ByVal enLinea As Action(Of FormONLINE), ByVal despues As Action(Of FrmPrincipal), Optional ByVal alBuscar As Action(Of FormDirectDeviceSelect) = Nothing)
        ' Ui.Run runs the whole chain on the UI thread, and each CuandoAbra handler is registered
        ' before the click that opens its form, because only handlers already in the list receive
        ' a form when it shows.
        Ui.Run(Sub() StartTests.EnPantallaInicio("en",
            Sub(f)
                Ui.CuandoAbra(Of FrmPrincipal)(
                    Sub(frm)
                        ' Registered only when a test passes alBuscar, and before the clicks that
                        ' can open the device-selection dialog, so that the test's own code
                        ' answers that dialog.
                        If alBuscar IsNot Nothing Then Ui.CuandoAbra(Of FormDirectDeviceSelect)(alBuscar)
                        ' Message boxes shown while connecting are answered No, which is how the
                        ' parameters are left unread.
                        Ui.Respuesta = DialogResult.No
                        frm.butRemoteSearch.PerformClick()
                        ' Registered before butTestOnline is clicked, so the online view is picked
                        ' up as soon as it shows.
                        Ui.CuandoAbra(Of FormONLINE)(
                            Sub(o)
                                ' An enabled butZERO is taken as the sign that the first reading
                                ' has come; after five seconds enLinea runs anyway.
                                Esperar(Function() o.butZERO.Enabled)
                                enLinea(o)
                            End Sub)
                        ' enLinea has to leave the view itself, and each test does so through
                        ' butDesconectar or butReturnConfig, so despues sees FrmPrincipal after
                        ' the way back.
                        frm.butTestOnline.PerformClick()
                        despues(frm)
                        ' Answering Yes from here on lets the questions asked while FrmPrincipal
                        ' closes go through.
                        Ui.Respuesta = DialogResult.Yes
                        frm.Close()
                        ' EnPantallaInicio asserts that Mensajes is empty, so only the parameter
                        ' question is dropped and any other message text still fails the test.
                        Ui.Mensajes.RemoveAll(Function(m) m = SWIFT.My.Resources.textos.PreguntaLeerParam)
                    End Sub)
                ' The start screen's button opens FrmPrincipal, which the handler above receives.
                f.butCalibracion.PerformClick()
            End Sub))
        ' Closing the form resets the devices it put in PC-control mode; the stand-in takes those
        ' bytes before the next test resets it.
        Threading.Thread.Sleep(300)
    End Sub

    ''' <summary>
    ''' All waits share the five-second limit; a condition that never holds ends the wait quietly,
    ''' and the asserts that follow report it.
    ''' </summary>
    Private Shared Sub Esperar(ByVal hecho As Func(Of Boolean))
        Ui.EsperarHasta(hecho, 5000)
    End Sub

    ''' <summary>A click on one of the view's key pictures (they act on MouseDown).</summary>
    Private Shared Sub Pulsar(ByVal tecla As PictureBox)
        ' OnMouseDown is protected, so it is reached by reflection, with a left-button press, one
        ' click, at point 5,5.
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tecla, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
        ' Waits up to five seconds for uiCodiTeclaModbus to read zero before the caller reads the
        ' device's register.
        Esperar(Function() uiCodiTeclaModbus = 0)
    End Sub

    <Fact>
    Public Sub OnlineViewShowsDeviceDisplayTakesKeysAndDisconnects()
        ' Holding, Online and Remote of equipo are read and changed below as the state of the
        ' connected device.
        Dim equipo = Dispositivo.Equipo()
        ' Cleared first, so that OnlineOnTop can only be True at the end if ticking the checkbox
        ' stored it.
        SWIFT.My.MySettings.Default.OnlineOnTop = False
        Dim digitos() As Integer = Nothing, digitosTara() As Integer = Nothing, codigos As New List(Of Integer)
        Dim estable, conexion, neta, cero As Color
        Dim buscarVisible, reseteado As Boolean
        EnVistaOnline(
            Sub(o)
                ' A further 200 ms of message processing runs before the digits and LEDs are read.
                Ui.Esperar(200)
                digitos = {o.Display7Seg1, o.Display7Seg2, o.Display7Seg3, o.Display7Seg4, o.Display7Seg5, o.Display7Seg6}.Select(Function(d) d.CustomPattern).ToArray()
                estable = o.LedEstable.BackColor
                conexion = o.picConexion.BackColor
                ' Register 1002 is read after each key, so codigos keeps the key order, and
                ' butZERO adds a fifth code.
                For Each tecla In {o.butEXIT, o.butPRINT, o.butFUNC, o.butTARAR}
                    Pulsar(tecla)
                    codigos.Add(equipo.Holding(1002))
                Next
                ' Waited for rather than read at once; if the LED never turns red, the assert on
                ' neta fails.
                Esperar(Function() o.LedNET.BackColor = Color.Red)
                neta = o.LedNET.BackColor
                ' Only the two rightmost digits are kept after taring.
                digitosTara = {o.Display7Seg5.CustomPattern, o.Display7Seg6.CustomPattern}
                Pulsar(o.butZERO)
                codigos.Add(equipo.Holding(1002))
                Esperar(Function() o.LedZero.BackColor = Color.Red)
                cero = o.LedZero.BackColor
                o.ckbAlwaysOnTop.Checked = True
                o.butDesconectar.PerformClick()
            End Sub,
            Sub(frm)
                buscarVisible = frm.butRemoteSearch.Visible
                ' reseteado is True only if the disconnect cleared both Online and Remote.
                reseteado = Not (equipo.Online Or equipo.Remote)
            End Sub)
        ' The stand-in weighs 123.4: Display7Seg1 is the leftmost digit, the point is bit 7.
        Assert.Equal({0, 0, &H30, &H6D, &HF9, &H33}, digitos)
        Assert.Equal(Color.Red, estable)
        Assert.Equal(Color.LimeGreen, conexion)
        Assert.Equal({1, 4, 5, 3, 2}, codigos)
        Assert.Equal(Color.Red, neta)
        Assert.Equal({&HFE, &H7E}, digitosTara)
        Assert.Equal(Color.Red, cero)
        Assert.True(SWIFT.My.MySettings.Default.OnlineOnTop)
        Assert.True(buscarVisible)
        Assert.True(reseteado)
        ' Reset and saved, so the setting changed in the view does not carry over to later tests
        ' or runs.
        SWIFT.My.MySettings.Default.OnlineOnTop = False
        SWIFT.My.MySettings.Default.Save()
    End Sub

    <Fact>
    Public Sub ReturnToConfigurationFindsDeviceBySerialNumberAgain()
        Dim equipo = Dispositivo.Equipo()
        ' Starts False, so remoto can only be True if returning to configuration sets Remote
        ' again.
        equipo.Remote = False
        Dim conectado, remoto As Boolean, estado As String = Nothing
        EnVistaOnline(
            Sub(o) o.butReturnConfig.PerformClick(),
            Sub(frm)
                ' The status label is awaited before it and the button are read.
                Esperar(Function() frm.lStatus.Text = SWIFT.My.Resources.textos.Conectado)
                estado = frm.lStatus.Text
                conectado = frm.butTestOnline.Visible
                ' The device is expected to be back in remote mode but not online.
                remoto = equipo.Remote And Not equipo.Online
            End Sub,
            Sub(d)
                d.rbAccessBySNR.Checked = True
                d.txtSNR.Text = "12345678"
                d.txtPIN_Access.Text = "1234"
                ' butAcceder comes before butACEPTAR, so the serial number and PIN are used before
                ' the dialog is confirmed.
                d.butAcceder.PerformClick()
                d.butACEPTAR.PerformClick()
            End Sub)
        Assert.Equal(SWIFT.My.Resources.textos.Conectado, estado)
        Assert.True(conectado)
        Assert.True(remoto)
    End Sub

    <Fact>
    Public Sub LostReadingsShowDashesUntilDeviceAnswersAgain()
        Dim equipo = Dispositivo.Equipo()
        Dim perdido() As Integer = Nothing, recuperado() As Integer = Nothing, colorPerdido, colorRecuperado As Color
        EnVistaOnline(
            Sub(o)
                ' With the device offline, the connection picture is awaited until it turns red.
                equipo.Online = False
                Esperar(Function() o.picConexion.BackColor = Color.Red)
                colorPerdido = o.picConexion.BackColor
                ' Only the leftmost and rightmost digits are compared, and both are expected to
                ' show pattern 1 while readings are lost.
                perdido = {o.Display7Seg1.CustomPattern, o.Display7Seg6.CustomPattern}
                equipo.Online = True
                Esperar(Function() o.picConexion.BackColor = Color.LimeGreen)
                colorRecuperado = o.picConexion.BackColor
                recuperado = {o.Display7Seg1.CustomPattern, o.Display7Seg6.CustomPattern}
                o.butDesconectar.PerformClick()
            End Sub,
            Sub(frm)
            End Sub)
        Assert.Equal(Color.Red, colorPerdido)
        Assert.Equal({1, 1}, perdido)
        Assert.Equal(Color.LimeGreen, colorRecuperado)
        ' The recovered digits equal the first and last of the weight pattern in the first test.
        Assert.Equal({0, &H33}, recuperado)
    End Sub

End Class
