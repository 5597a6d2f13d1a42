Imports System.Reflection
Imports System.Threading
Imports SWIFT
Imports SwiftDevice
Imports Textos = SWIFT.My.Resources.textos

''' <summary>
''' Zero, span, theoretical and fine span calibration, the analog output adjustment
''' and the software seal, run from FrmPrincipal's buttons against the indicator's stand-in, and
''' the refusals and device errors they rest on.
''' </summary>
Public Class CalibrationTests

    ''' <summary>
    ''' Opens FrmPrincipal (ConnectionTests.EnFormulario) and connects: at slave 113 at once, or,
    ''' given a PIN, through FormDirectDeviceSelect by serial number. Shows the panel of the tree
    ''' node nodo and runs accion. Returns the message boxes accion gave rise to.
    ''' </summary>
    Private Shared Function EnPanel(ByVal nodo As String, ByVal accion As Action(Of FrmPrincipal), Optional ByVal pin As String = Nothing) As List(Of String)
        ' Filled only with the boxes raised after the connection, once Ui.Mensajes has been
        ' cleared below.
        Dim mensajes As New List(Of String)
        ConnectionTests.EnFormulario(
            Sub(f)
                ' The device search, by serial number with the PIN. Without a PIN it must not
                ' open at all; it is cancelled so that the test fails instead of waiting.
                Ui.CuandoAbra(Of FormDirectDeviceSelect)(
                    Sub(d)
                        d.rbAccessBySNR.Checked = True
                        d.txtSNR.Text = "12345678"
                        d.txtPIN_Access.Text = pin
                        ' Without a PIN, butAcceder is not pressed, so Accept stays disabled and
                        ' the Cancel branch below is taken.
                        If pin IsNot Nothing Then d.butAcceder.PerformClick()
                        If d.butACEPTAR.Enabled Then d.butACEPTAR.PerformClick() Else d.butCANCEL.PerformClick()
                    End Sub)
                Ui.Respuesta = DialogResult.Yes   ' read the device's parameters on connecting
                f.butRemoteSearch.PerformClick()
                ' Nodes.Find with True searches the whole tree by key. Index 0 throws if nodo does
                ' not exist, which stops the test at once.
                f.arbol.SelectedNode = f.arbol.Nodes.Find(nodo, True)(0)
                ' Boxes from connecting and reading parameters are dropped, so only those caused
                ' by accion are compared.
                Ui.Mensajes.Clear()
                ' From here on, boxes are answered OK. Yes was only for the question asked while
                ' connecting.
                Ui.Respuesta = DialogResult.OK
                accion(f)
                mensajes.AddRange(Ui.Mensajes)
            End Sub)
        Return mensajes
    End Function

    ''' <summary>
    ''' Texts of the progress forms (frmAccion) shown while accion runs. They are watched from
    ''' another thread: the UI thread is held in the bus calls while they are up.
    ''' </summary>
    Private Shared Function Durante(ByVal accion As Action) As List(Of String)
        Dim vistos As New List(Of String), fin As Boolean
        Dim vigia As New Thread(
            Sub()
                Do Until fin
                    Try
                        ' ToList takes a snapshot. If OpenForms changes while it is being copied,
                        ' the InvalidOperationException is swallowed and the next pass tries
                        ' again.
                        For Each a As frmAccion In Application.OpenForms.OfType(Of frmAccion)().ToList()
                            ' Each progress text is recorded once, in the order it first appears
                            ' while its form is visible.
                            If a.Visible AndAlso Not vistos.Contains(a.lINFO.Text) Then vistos.Add(a.lINFO.Text)
                        Next
                    Catch ex As InvalidOperationException
                    End Try
                    ' Polls about every millisecond, so short progress forms are still caught.
                    Thread.Sleep(1)
                Loop
            End Sub)
        vigia.Start()
        ' accion runs on the calling UI thread, while the watcher thread reads the forms.
        accion()
        fin = True
        ' fin ends the loop and Join waits for the last pass, so vistos does not change after it
        ' is returned.
        vigia.Join()
        Return vistos
    End Function

    ''' <summary>Lets the program's timers run until hecho holds, for at most 10 s.</summary>
    Private Shared Sub EsperarA(ByVal hecho As Func(Of Boolean))
        Ui.EsperarHasta(hecho, 10000)
    End Sub

    ''' <summary>Answers the next FormEntrarPin with pin.</summary>
    Private Shared Sub ConPin(ByVal pin As String)
        ' Registered before the click that opens FormEntrarPin, so it must be called just before
        ' that click.
        Ui.CuandoAbra(Of FormEntrarPin)(
            Sub(d)
                d.txtPIN_Access.Text = pin
                d.butACEPTAR.PerformClick()
            End Sub)
    End Sub

    ''' <summary>
    ''' Presses keys on a control as its KeyDown handlers see them (SendKeys does not reach the
    ''' dialogs under Mono; OnKeyDown is protected).
    ''' </summary>
    Private Shared Sub Teclear(ByVal c As Control, ByVal ParamArray teclas() As Keys)
        ' OnKeyDown raises the control's KeyDown event, so its handlers see the keys in order.
        ' Modifiers travel in the same value, as in Keys.Control Or Keys.C.
        Dim alPulsar As MethodInfo = GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each k As Keys In teclas
            alPulsar.Invoke(c, New Object() {New KeyEventArgs(k)})
        Next
    End Sub

    Private Shared Function Reg32(ByVal regs() As UShort, ByVal a As Integer) As Integer
        ' regs(a) is the high word and regs(a + 1) the low word. For example, 1 and 34464 give
        ' 100000. &HFFFF and &HFFFB give -5, because the shift drops into the Integer sign bit.
        Return (CInt(regs(a)) << 16) Or regs(a + 1)
    End Function

    <Fact>
    Public Sub ZeroTakesTheEmptyScaleAsZeroFromBothPanels()
        Dim eq As Indicator = Dispositivo.Equipo()
        ' The first zero is taken at 100700. The second, from the CAL2 panel, is taken at 100300.
        ' The third fails on a busy device, so the zero stays 100300 in registers 1239 and 1240.
        eq.Raw = 100700
        Dim progreso As List(Of String) = Nothing, cero As String = "", ceroTeorica As String = "", ceroOcupado As String = ""
        Dim mensajes = EnPanel("NodoCAL1",
            Sub(f)
                progreso = Durante(Sub() f.butZero.PerformClick())
                cero = f.CAL1_ZERO.Text
                eq.Raw = 100300
                f.arbol.SelectedNode = f.arbol.Nodes.Find("NodoCAL2", True)(0)
                f.butCalibrarCeroNumerica.PerformClick()
                ceroTeorica = f.CAL1_ZERO.Text
                ' A device that refuses the command, with the last zero's success still in 1003.
                eq.Busy = True
                eq.Raw = 100500
                f.butCalibrarCeroNumerica.PerformClick()
                ceroOcupado = f.CAL1_ZERO.Text
            End Sub)
        ' Each zero first asks VerificarNoPeso (answered OK), then reports CalibracionExito. The
        ' refused third one reports ErrCom instead.
        Assert.Equal({Textos.VerificarNoPeso, Textos.CalibracionExito, Textos.VerificarNoPeso, Textos.CalibracionExito, Textos.VerificarNoPeso, Textos.ErrCom}, mensajes)
        Assert.Contains(Textos.RealizandoZero, progreso)
        Assert.Equal("100700", cero)
        Assert.Equal("100300", ceroTeorica)
        Assert.Equal("100300", ceroOcupado)
        Assert.Equal(100300, Reg32(eq.Holding, 1239))
    End Sub

    <Fact>
    Public Sub SpanUsesTheMassTypedOnTheKeypadWithTheDecimals()
        Dim eq As Indicator = Dispositivo.Equipo()
        eq.Raw = 151234   ' 51234 counts over the zero
        Dim progreso As List(Of String) = Nothing, tecleado As String = "", span As String = ""
        Dim mensajes = EnPanel("NodoCAL1",
            Sub(f)
                Ui.CuandoAbra(Of FormIntroduccionPeso)(
                    Sub(d)
                        ' A top-row 0 and a keypad 0 are both taken as digits. Typing 5, 0, 0, 0
                        ' shows "500.0" with one decimal, and 5000 is sent in register 1001.
                        Teclear(d.valortxt, Keys.D5, Keys.D0, Keys.NumPad0, Keys.D0)
                        tecleado = d.valortxt.Text
                        Teclear(d.valortxt, Keys.Enter)
                    End Sub)
                progreso = Durante(Sub() f.butSPAN.PerformClick())
                span = f.CAL1_SPAN.Text
            End Sub)
        Assert.Equal({Textos.PonerMasaCalibracion, Textos.CalibracionExito}, mensajes)
        Assert.Equal("500.0", tecleado)          ' DP 1
        Assert.Equal(5000, Reg32(eq.Holding, 1001))
        Assert.Contains(Textos.RealizandoSPAN, progreso)
        ' Rounded down: 5000 * 10^7 / 51234 is about 975914.4.
        Assert.Equal(975914, Reg32(eq.Holding, 1241))   ' 5000 * 10^7 / 51234
        Assert.Equal("975914", span)
    End Sub

    <Fact>
    Public Sub TheoreticalCalibrationSendsChangesThenCalibratesAndReadsBack()
        Dim eq As Indicator = Dispositivo.Equipo()
        Dim progreso As List(Of String) = Nothing, tecleado As String = "", span As String = ""
        Dim mensajes = EnPanel("NodoCAL2",
            Sub(f)
                ' Ctrl+C on a lone minus sign copies nothing; Delete then starts afresh.
                Teclear(f.CAL1_LCAP, Keys.OemMinus, Keys.Control Or Keys.C)
                ' After Delete, the digits 2, 0, 0, 0, 0 show as "2000.0" with one decimal, and
                ' 20000 is sent in register 1259.
                Teclear(f.CAL1_LCAP, Keys.Delete, Keys.D2, Keys.D0, Keys.D0, Keys.D0, Keys.D0)
                Teclear(f.CAL1_LINC, Keys.Delete, Keys.OemMinus, Keys.D5)
                tecleado = f.CAL1_LCAP.Text
                progreso = Durante(Sub() f.butCalibrar.PerformClick())
                span = f.CAL1_SPAN.Text
            End Sub)
        Assert.Equal({Textos.ConfirmarCalibracion}, mensajes)
        Assert.Equal("2000.0", tecleado)
        Assert.Equal(20000, Reg32(eq.Holding, 1259))
        Assert.Equal(-5, Reg32(eq.Holding, 1243))   ' a negative value goes as its two's complement
        Assert.Equal(18, eq.Holding(18))
        Assert.Contains(Textos.Calibrando, progreso)
        Assert.Equal(200000, Reg32(eq.Holding, 1241))   ' 20000 * 10^7 / (2 mV/V * 500000)
        Assert.Equal("200000", span)
    End Sub

    <Fact>
    Public Sub FineSpanStepsOnTheLiveWeightCancelRestoresOkKeeps()
        Dim eq As Indicator = Dispositivo.Equipo()
        eq.Raw = 101234   ' 123.4, 123.40 in tenths of a division
        Dim pantalla As String = "", decimales As Boolean, paso As Integer, cancelado As Integer, aceptado As Integer
        Dim spanTrasCancelar As String = "", span As String = ""
        EnPanel("NodoCAL1",
            Sub(f)
                Ui.CuandoAbra(Of FormTWSpan)(
                    Sub(d)
                        ' Waits until the second display digit shows the live weight, before
                        ' reading all six digits.
                        EsperarA(Function() f.Display7Seg2.Value = "1")
                        pantalla = f.Display7Seg1.Value & f.Display7Seg2.Value & f.Display7Seg3.Value & f.Display7Seg4.Value & f.Display7Seg5.Value & f.Display7Seg6.Value
                        ' The point on the fourth digit turns " 12340" into 123.40.
                        decimales = f.Display7Seg4.DecimalOn
                        d.butUP.PerformClick()
                        ' The UP step has been written once the span leaves 10000000. That value
                        ' is read before Cancel.
                        EsperarA(Function() Reg32(eq.Holding, 1241) <> 10000000)
                        paso = Reg32(eq.Holding, 1241)
                        d.butCancelar.PerformClick()
                    End Sub)
                f.butTWSPAN.PerformClick()
                ' Cancel must put the span back to 10000000. CAL1_SPAN then shows it.
                EsperarA(Function() Reg32(eq.Holding, 1241) = 10000000)
                cancelado = Reg32(eq.Holding, 1241)
                spanTrasCancelar = f.CAL1_SPAN.Text
                Ui.CuandoAbra(Of FormTWSpan)(
                    Sub(d)
                        Ui.Esperar(500)
                        d.butUP.PerformClick()
                        EsperarA(Function() Reg32(eq.Holding, 1241) <> 10000000)
                        d.butOK.PerformClick()
                    End Sub)
                f.butTWSPAN.PerformClick()
                ' The OK run keeps the stepped span, 10000405, both in the device and in
                ' CAL1_SPAN.
                aceptado = Reg32(eq.Holding, 1241)
                span = f.CAL1_SPAN.Text
            End Sub)
        Assert.Equal(" 12340", pantalla)
        Assert.True(decimales)
        Assert.Equal(10000405, paso)   ' 10^7 * (12340 + 0.5) / 12340
        Assert.Equal(10000000, cancelado)
        Assert.Equal("10000000", spanTrasCancelar)
        Assert.Equal(10000405, aceptado)
        Assert.Equal("10000405", span)
    End Sub

    <Fact>
    Public Sub AnalogOutputSendsEachStepPerModeAndOkKeepsTheValues()
        Dim eq As Indicator = Dispositivo.Equipo()
        ' The 32-bit word in registers 1001 and 1002.
        Dim palabra As Func(Of Integer) = Function() Reg32(eq.Holding, 1001)
        Dim enviados As New List(Of Integer), comando As Integer
        EnPanel("NodoSA",
            Sub(f)
                Ui.CuandoAbra(Of FormAjusteSalidaAnalogica)(
                    Sub(d)
                        ' Word: mode * 2 in bits 17.., bit 16 set, the value x10 in the low 16 bits.
                        Dim paso = Sub(accion As Action, esperado As Integer)
                                       accion()
                                       EsperarA(Function() palabra() = esperado)
                                       enviados.Add(palabra())
                                   End Sub
                        ' This step does nothing and only waits for the word sent as the dialog
                        ' opens: 1099 x 10 = 10990.
                        paso(Sub() Ui.Esperar(0), &H10000 Or 10990)
                        paso(Sub() d.butUP.PerformClick(), &H10000 Or 11000)
                        ' Switching to TWFull sends that field's value, 5461 x 10 = 54610.
                        paso(Sub() d.RB_TWFull.Checked = True, &H10000 Or 54610)
                        paso(Sub() d.butDown.PerformClick(), &H10000 Or 54600)
                        ' A value typed out of range is held to 0..6553 on Enter.
                        Dim escribir = Sub(valor As String)
                                           d.txtTwFull.Text = valor
                                           Teclear(d.txtTwFull, Keys.Enter)
                                       End Sub
                        paso(Sub() escribir("-5"), &H10000)
                        ' 9999 is held to 6553, so 65530 is sent. -5 before it was held to 0.
                        paso(Sub() escribir("9999"), &H10000 Or 65530)
                        ' &H70000 is bit 16 plus mode 3 times 2 in bits 17 and up, with the value
                        ' 5958 x 10 = 59580.
                        paso(Sub() d.RB_Mode0_10.Checked = True, &H70000 Or 59580)
                        comando = eq.Holding(1000)
                        d.butOK.PerformClick()
                    End Sub)
                f.butCalibrarSalidaAnalogica.PerformClick()
                ' After OK the word goes back to 0. The panel keeps mode index 3, SA_TWM 0 and
                ' SA_TWF 5958 = 59580 / 10.
                EsperarA(Function() palabra() = 0)
                enviados.Add(palabra())
                enviados.Add(f.SA_OUT.SelectedIndex)
                enviados.Add(CInt(f.SA_TWM.Text))
                enviados.Add(CInt(f.SA_TWF.Text))
            End Sub)
        Assert.Equal({&H10000 Or 10990, &H10000 Or 11000, &H10000 Or 54610, &H10000 Or 54600, &H10000, &H10000 Or 65530, &H70000 Or 59580,
                      0, 3, 0, 5958}, enviados)
        Assert.Equal(128, comando)
    End Sub

    <Fact>
    Public Sub SealLocksAndUnlocksWithThePin()
        Dim eq As Indicator = Dispositivo.Equipo()
        eq.Remote = False        ' found through the PIN search
        eq.Input(999) = 9        ' writable, protected by the CAL switch, seal allowed
        Dim botones As New List(Of String), sellado As Integer, resultado As Integer, protegido As Boolean
        Dim mensajes = EnPanel("NodoDEF",
            Sub(f)
                botones.Add(f.butPrecinto.Text)
                ' Each ConPin answers only the next FormEntrarPin, so one is registered before
                ' each butPrecinto click.
                ConPin("1234")
                f.butPrecinto.PerformClick()
                ' Read right after locking: Input(36) is 1, register 1003 holds &H1401, and
                ' lblPROTECTED is shown.
                sellado = eq.Input(36) : resultado = eq.Holding(1003) : protegido = f.lblPROTECTED.Visible
                botones.Add(f.butPrecinto.Text)
                ConPin("1234")
                f.butPrecinto.PerformClick()
                botones.Add(f.butPrecinto.Text)
                botones.Add(CStr(f.lblUNPROTECTED.Visible))
            End Sub, "1234")
        Assert.Equal({Textos.LockCALSW_SW, Textos.UnlockCALSW_SW, Textos.LockCALSW_SW, "True"}, botones)
        ' Both seal changes ask for the PIN. Only opening the seal adds the calibration counter
        ' warning.
        Assert.Equal({Textos.PIN_Requerido_cambio_precinto_sw, Textos.PIN_Requerido_cambio_precinto_sw, Textos.AtencionCalCounterInc}, mensajes)
        Assert.Equal(1, sellado)
        Assert.Equal(&H1401, resultado)
        Assert.True(protegido)
        Assert.Equal(0, eq.Input(36))
        Assert.Equal(6, eq.Input(35))   ' opening the seal counts a calibration
        ' The PIN typed when opening the seal is left in register 1001.
        Assert.Equal(1234, eq.Holding(1001))
    End Sub

    <Fact>
    Public Sub WrongPinLeavesTheSealAsItWas()
        Dim eq As Indicator = Dispositivo.Equipo()
        eq.Remote = False
        eq.Input(999) = 9
        Dim texto As String = "", resultado As Integer
        Dim mensajes = EnPanel("NodoDEF",
            Sub(f)
                ConPin("9999")
                f.butPrecinto.PerformClick()
                texto = f.butPrecinto.Text
                resultado = eq.Holding(1003)
            End Sub, "1234")
        Assert.Contains(Textos.ErrorCambioPrecintoSW, mensajes)
        ' Register 1003 holds a value different from the successful lock, the seal stays open and
        ' the button text is unchanged.
        Assert.Equal(&H1402, resultado)
        Assert.Equal(0, eq.Input(36))
        Assert.Equal(Textos.LockCALSW_SW, texto)
    End Sub

    <Fact>
    Public Sub ProtectedDeviceRefusesEveryCalibration()
        Dim eq As Indicator = Dispositivo.Equipo()
        eq.Input(36) = 1 : eq.Input(999) = 15   ' software seal closed
        Dim abierto As Boolean
        Dim mensajes = EnPanel("NodoCAL1",
            Sub(f)
                Ui.CuandoAbra(Of FormTWSpan)(
                    Sub(d)
                        abierto = True
                        d.Close()
                    End Sub)
                ' Each of the four calibrations is refused with ErrPermisosWriteParam before
                ' anything is written. FormTWSpan never opens.
                f.butZero.PerformClick()
                f.butSPAN.PerformClick()
                f.butTWSPAN.PerformClick()
                f.arbol.SelectedNode = f.arbol.Nodes.Find("NodoCAL2", True)(0)
                f.butCalibrar.PerformClick()
            End Sub)
        Assert.Equal(Enumerable.Repeat(Textos.ErrPermisosWriteParam, 4), mensajes)
        Assert.False(abierto)
        ' Zero and span keep 100000 and 10000000, and register 18 stays 0.
        Assert.Equal(100000, Reg32(eq.Holding, 1239))
        Assert.Equal(10000000, Reg32(eq.Holding, 1241))
        Assert.Equal(0, eq.Holding(18))
    End Sub

    <Fact>
    Public Sub MassBeyond32BitsAndExecutionErrorsAreReported()
        Dim eq As Indicator = Dispositivo.Equipo()
        eq.Raw = 100000   ' nothing on the scale: span fails
        Dim spans As New List(Of String), habilitado As Boolean
        Dim mensajes = EnPanel("NodoCAL1",
            Sub(f)
                ' A span with the mass typed as teclas, then Enter.
                Dim span = Sub(teclas As IEnumerable(Of Keys))
                               Ui.CuandoAbra(Of FormIntroduccionPeso)(Sub(d) Teclear(d.valortxt, teclas.Concat({Keys.Enter}).ToArray()))
                               f.butSPAN.PerformClick()
                               spans.Add(f.CAL1_SPAN.Text)
                           End Sub
                ' Twenty 9s are beyond 32 bits as typed; 500000000.0 with DP 1 only once sent (5000000000).
                span(Enumerable.Repeat(Keys.D9, 20))
                span({Keys.D5, Keys.D0, Keys.D0, Keys.D0, Keys.D0, Keys.D0, Keys.D0, Keys.D0, Keys.D0, Keys.D0})
                span({Keys.D1, Keys.D0, Keys.D0})
                eq.Holding(1262) = 0   ' no sensitivity: theoretical calibration fails
                f.arbol.SelectedNode = f.arbol.Nodes.Find("NodoCAL2", True)(0)
                f.butCalibrar.PerformClick()
                spans.Add(f.CAL1_SPAN.Text)
                habilitado = f.Enabled
            End Sub)
        ' Every span asks PonerMasaCalibracion. The first two are refused as Valor32bits, the
        ' third with ErrGen. The theoretical calibration asks ConfirmarCalibracion, then reports
        ' ErrGen.
        Assert.Equal({Textos.PonerMasaCalibracion, Textos.Valor32bits, Textos.PonerMasaCalibracion, Textos.Valor32bits, Textos.PonerMasaCalibracion, Textos.ErrGen, Textos.ConfirmarCalibracion, Textos.ErrGen}, mensajes)
        ' The span stays 10000000 after all four failures.
        Assert.Equal({"10000000", "10000000", "10000000", "10000000"}, spans)
        Assert.Equal(10000000, Reg32(eq.Holding, 1241))
        ' The form is enabled again after the failed theoretical calibration.
        Assert.True(habilitado)
    End Sub

End Class
