Imports SWIFT
Imports SwiftDevice

''' <summary>
''' Connect, read, write, disconnect and reconnect on FrmPrincipal against
''' the indicator's stand-in, and the rules they rest on.
''' </summary>
Public Class ConnectionTests

    ''' <summary>
    ''' Opens FrmPrincipal from the start screen, runs accion on it, disconnects and closes it.
    ''' Returns the texts of the message boxes shown meanwhile.
    ''' </summary>
    Friend Shared Function EnFormulario(ByVal accion As Action(Of FrmPrincipal)) As List(Of String)
        Dim mensajes As New List(Of String)
        ' Ui.Run and EnPantallaInicio("en", …) start from the start screen in English, so the
        ' messages asserted later are the English resource texts.
        Ui.Run(Sub() StartTests.EnPantallaInicio("en",
            Sub(inicio)
                ' The handler is queued before the button at the end opens FrmPrincipal, because
                ' the click may not return until the form closes; registered afterwards, it would
                ' never run.
                Ui.CuandoAbra(Of FrmPrincipal)(
                    Sub(f)
                        accion(f)
                        ' Disconnecting and closing can ask for confirmation, and Yes lets both go
                        ' ahead without a hand on the keyboard.
                        Ui.Respuesta = DialogResult.Yes
                        ' Disconnect only when connected, which the test reads from the button's
                        ' visibility; a test that never connected or already disconnected skips
                        ' it.
                        If f.butDesconectar.Visible Then f.butDesconectar.PerformClick()
                        f.Close()
                        Ui.Esperar(200)   ' lets the device take the resets sent on closing
                        ' The messages are copied out and Ui.Mensajes is cleared, so the next test
                        ' starts with an empty list.
                        mensajes.AddRange(Ui.Mensajes)
                        Ui.Mensajes.Clear()
                    End Sub)
                inicio.butCalibracion.PerformClick()
            End Sub))
        Return mensajes
    End Function

    ''' <summary>Answers FormDirectDeviceSelect: searches with the given option and PIN, then accepts or cancels.</summary>
    Private Shared Sub Buscar(ByVal opcion As Func(Of FormDirectDeviceSelect, RadioButton), ByVal pin As String, Optional ByVal hecho As Action(Of FormDirectDeviceSelect) = Nothing)
        ' Callers queue this before the click that opens the search dialog, because that click
        ' only returns once the dialog is answered.
        Ui.CuandoAbra(Of FormDirectDeviceSelect)(
            Sub(d)
                ' All three search fields are filled whatever the option, so one helper serves the
                ' SNR, bus-address and direct searches.
                opcion(d).Checked = True
                d.txtSNR.Text = "12345678"
                d.txtBusAddress.Text = "1"
                d.txtPIN_Access.Text = pin
                d.butAcceder.PerformClick()
                ' hecho runs after the first search and before the dialog is closed, so a test can
                ' inspect or repeat the search.
                If hecho IsNot Nothing Then hecho(d)
                ' Accept is pressed only if the search left it enabled; otherwise the dialog is
                ' cancelled so it cannot stay open and block the test.
                If d.butACEPTAR.Enabled Then d.butACEPTAR.PerformClick() Else d.butCANCEL.PerformClick()
            End Sub)
    End Sub

    Private Shared Function Pantalla(ByVal f As FrmPrincipal) As String
        ' The six digits are joined in display order; with the load off the test expects "    00",
        ' four blank digits and then two zeros.
        Return f.Display7Seg1.Value & f.Display7Seg2.Value & f.Display7Seg3.Value & f.Display7Seg4.Value & f.Display7Seg5.Value & f.Display7Seg6.Value
    End Function

    <Fact>
    Public Sub ConnectFindsDeviceBySerialNumberPutsItInRemoteAndShowsItLive()
        Dim eq As Indicator = Dispositivo.Equipo()
        ' With Remote cleared, the connection goes through the PIN search dialog rather than
        ' straight to the device.
        eq.Remote = False
        Dim direccion As String = "", version As String = "", ver As String = "", snr As String = "", cal As String = "", estado As String = "", peso As String = ""
        Dim remoto As Boolean, desprotegido As Boolean, ceroAntes As Color, ceroDespues As Color
        Dim buscadoDesprotegido As Boolean, buscadoSellado As Boolean
        EnFormulario(
            Sub(f)
                Buscar(Function(d) d.rbAccessBySNR, "1234",
                       Sub(d)
                           direccion = d.lblBusAddress.Text
                           version = d.lblSWVersion.Text
                           buscadoDesprotegido = d.lblUNPROTECTED.Visible And Not d.lblPROTECTED.Visible
                           eq.Input(36) = 1   ' its software seal closed: found again, protected
                           ' The same dialog searches a second time, so the protected labels are
                           ' read from a search of the sealed device.
                           d.butAcceder.PerformClick()
                           buscadoSellado = d.lblPROTECTED.Visible And Not d.lblUNPROTECTED.Visible
                           ' The seal is opened again so the connected form below reads the device
                           ' as unprotected.
                           eq.Input(36) = 0
                       End Sub)
                f.butRemoteSearch.PerformClick()
                ' Read straight after connecting, so the test shows that connecting alone switched
                ' the device to remote.
                remoto = eq.Remote
                ver = f.lVER.Text : snr = f.lSNR.Text : cal = f.lCalCounter.Text
                desprotegido = f.lblUNPROTECTED.Visible And Not f.lblPROTECTED.Visible
                ceroAntes = f.LedZero.BackColor
                eq.Raw = 100000   ' the load taken off: 0.0 with the zero lamp on
                ' The wait gives the form's live refresh time to update the status, the digits and
                ' the zero lamp; read too early they would still show their old state.
                Ui.Esperar(1500)
                estado = f.lStatus.Text
                peso = Pantalla(f)
                ceroDespues = f.LedZero.BackColor
            End Sub)
        Assert.Equal("1", direccion)
        Assert.Equal("1.0070.0", version)
        Assert.True(buscadoDesprotegido)
        Assert.True(buscadoSellado)
        Assert.True(remoto)
        Assert.Equal("Version: 1.0070.0", ver)
        ' The label texts carry their own leading spaces, so the expected strings keep them
        ' exactly.
        Assert.Equal("  SNR: 12345678", snr)
        Assert.Equal(" CAL.CNT: 5", cal)
        Assert.Equal(SWIFT.My.Resources.textos.Conectado, estado)
        Assert.True(desprotegido)
        Assert.Equal("    00", peso)
        Assert.Equal(Color.Black, ceroAntes)
        Assert.Equal(Color.Red, ceroDespues)
    End Sub

    <Fact>
    Public Sub ReadLoadsParametersAndProfinetStationName()
        Dim eq As Indicator = Dispositivo.Equipo()
        Dim capacidad As String = "", estandar As Boolean, numero As String = ""
        EnFormulario(
            Sub(f)
                f.butRemoteSearch.PerformClick()
                ' The capacity is written to the device after connecting, so only Read can bring
                ' it into the form; it spans two registers, high word first, so 25000 is 0 and
                ' 25000.
                eq.Holding(1199) = 0 : eq.Holding(1200) = 25000
                Dim nombre As String = "solvorix-prt-007"
                ' Twenty registers are cleared so bytes from an earlier test cannot lengthen the
                ' name.
                Array.Clear(eq.Holding, 8999, 20)
                For i = 0 To nombre.Length - 1
                    ' Two characters share each register, the even one in the low byte and the odd
                    ' one shifted into the high byte; the first two characters "so" make &H6F73.
                    eq.Holding(8999 + i \ 2) = eq.Holding(8999 + i \ 2) Or CUShort(Asc(nombre(i)) << (8 * (i Mod 2)))
                Next
                f.butLeer.PerformClick()
                capacidad = f.DEF_CAP.Text
                estandar = f.RBStandarName.Checked
                numero = f.FBPROFINET_NAME.Text
            End Sub)
        Assert.Equal("25000", capacidad)
        Assert.True(estandar)
        ' The test expects the form to treat the name as a standard one and show only its trailing
        ' number, "007".
        Assert.Equal("007", numero)
    End Sub

    <Fact>
    Public Sub WriteSendsChangedParametersSavesAndReadsBack()
        Dim eq As Indicator = Dispositivo.Equipo()
        eq.Input(1001) = &H100   ' no fieldbus, so saving is the last command
        Dim color As Color, texto As String = "", orden As Integer, sinCambio As Integer, todos As Integer
        Dim ocupado As New List(Of String)
        EnFormulario(
            Sub(f)
                Ui.Respuesta = DialogResult.Yes   ' read the device's parameters on connecting
                f.butRemoteSearch.PerformClick()
                eq.Holding(1066) = 2000           ' changed in the device, not in the form
                f.DEF_CAP.Text = "30000"
                ' A plain Write sends only what changed in the form, so the capacity goes out
                ' while register 1066 keeps the device's 2000.
                f.butUpload.PerformClick()
                orden = eq.Holding(1000)
                sinCambio = eq.Holding(1066)
                ' After writing, the form is expected to read the device back: the changed box
                ' loses its mark (Window colour) and SA_TWM shows the device's 2000.
                color = f.DEF_CAP.BackColor
                texto = f.SA_TWM.Text
                ' "All parameters" sends the unchanged ones too.
                eq.Holding(1066) = 3000
                ' The option combo is set only when it is shown; index 1 picks "All parameters".
                If f.cmbOptUpload.Visible Then f.cmbOptUpload.SelectedIndex = 1
                f.butUpload.PerformClick()
                ' The form's value, 2000 from the read-back, overwrites the 3000 set in the
                ' device, which shows the unchanged parameter was sent.
                todos = eq.Holding(1066)
                ' A device that refuses to save the DP sent with all parameters, with the last
                ' save's success still in 1003.
                eq.Busy = True
                ' Only the messages of this last write are kept, first ErrCom and then
                ' ErrWriteParam.
                Ui.Mensajes.Clear()
                f.butUpload.PerformClick()
                ocupado.AddRange(Ui.Mensajes)
            End Sub)
        ' The two capacity registers are joined as high × 65536 + low; 30000 fits in the low word
        ' alone.
        Assert.Equal(30000, eq.Holding(1199) * 65536 + eq.Holding(1200))
        Assert.Equal(32, orden)
        Assert.Equal(2000, sinCambio)
        Assert.Equal("2000", texto)
        Assert.Equal(SystemColors.Window, color)
        Assert.Equal(2000, todos)
        Assert.Equal({SWIFT.My.Resources.textos.ErrCom, SWIFT.My.Resources.textos.ErrWriteParam}, ocupado)
    End Sub

    <Fact>
    Public Sub DisconnectResetsDeviceAndReconnectFindsItBySerialNumber()
        Dim eq As Indicator = Dispositivo.Equipo()
        eq.Remote = False
        Dim remotoTrasDesconectar As Boolean = True, estadoTrasDesconectar As String = "", reconectar As Boolean, leer As Boolean = True
        Dim remoto As Boolean, snr As String = "", estado As String = ""
        EnFormulario(
            Sub(f)
                ' Connecting by bus address lets the reconnect below show that it finds the device
                ' by serial number instead.
                Buscar(Function(d) d.rbAccessByBusAdr, "1234")
                f.butRemoteSearch.PerformClick()
                f.butDesconectar.PerformClick()
                remotoTrasDesconectar = eq.Remote
                estadoTrasDesconectar = f.lStatus.Text
                ' Once disconnected, the test expects Reconnect to be offered and Read to be
                ' hidden.
                reconectar = f.butReconectar.Visible
                leer = f.butLeer.Visible
                ' No search answer is queued for this click, and the test expects the serial
                ' number to come back in lSNR.
                f.butReconectar.PerformClick()
                remoto = eq.Remote
                snr = f.lSNR.Text
                ' The wait lets the status label change to Connected.
                Ui.Esperar(1000)
                estado = f.lStatus.Text
            End Sub)
        Assert.False(remotoTrasDesconectar)
        Assert.Equal(SWIFT.My.Resources.textos.Desconectado, estadoTrasDesconectar)
        Assert.True(reconectar)
        Assert.False(leer)
        Assert.True(remoto)
        Assert.Equal("  SNR: 12345678", snr)
        Assert.Equal(SWIFT.My.Resources.textos.Conectado, estado)
    End Sub

    <Fact>
    Public Sub WriteRefusalsAreReportedAndNothingIsSaved()
        Dim eq As Indicator = Dispositivo.Equipo()
        Dim repetidos As New List(Of String), divisiones As New List(Of String), direccion As New List(Of String), protegido As New List(Of String)
        Dim cero As New List(Of String)
        Dim colorProtegido As Color, orden As Integer
        EnFormulario(
            Sub(f)
                Ui.Respuesta = DialogResult.Yes
                f.butRemoteSearch.PerformClick()
                Ui.Mensajes.Clear()
                ' Register 1000 is zeroed so that a 32 found there at the end could only come from
                ' a write made by this test.
                eq.Holding(1000) = 0
                ' Dosage with an output and an input chosen twice: refused by the form.
                f.APPLI_APP.SelectedIndex = enApp.DOSI
                ' Coarse and fine share output index 1, and Start and Pause share input 2, so both
                ' repeat checks fail together and give one message.
                f.APPLIFILL_RELAYCOARSE.SelectedIndex = 1 : f.APPLIFILL_RELAYFINE.SelectedIndex = 1
                f.APPLIFILL_INPUTSTART.SelectedIndex = 2 : f.APPLIFILL_INPUTPAUSE.SelectedIndex = 2
                f.butUpload.PerformClick()
                repetidos.AddRange(Ui.Mensajes) : Ui.Mensajes.Clear()
                ' The application is set back so the dosage check does not refuse the later steps.
                f.APPLI_APP.SelectedIndex = 0
                ' More than 500000 divisions: refused by the form before anything is sent.
                f.DEF_CAP.Text = "60000"
                f.butUpload.PerformClick()
                divisiones.AddRange(Ui.Mensajes) : Ui.Mensajes.Clear()
                ' A capacity under the division limit is restored so the next refusal comes only
                ' from the address.
                f.DEF_CAP.Text = "10000"
                ' An address that does not fit a register, above or below: reported with its panel
                ' and parameter.
                For Each valor In {"70000", "-40000"}
                    f.RS485_DIR.Text = valor
                    f.butUpload.PerformClick()
                Next
                direccion.AddRange(Ui.Mensajes) : Ui.Mensajes.Clear()
                f.RS485_DIR.Text = "5"
                ' A device that is not writable refuses the capacity.
                eq.Input(999) = 10
                f.DEF_CAP.Text = "20000"
                f.butUpload.PerformClick()
                protegido.AddRange(Ui.Mensajes) : Ui.Mensajes.Clear()
                ' The refused box is expected to be marked light grey.
                colorProtegido = f.DEF_CAP.BackColor
                orden = eq.Holding(1000)
                ' A zero below the 32-bit signed range: reported before anything is sent.
                f.CAL1_ZERO.Text = "-3000000000"
                f.butUpload.PerformClick()
                cero.AddRange(Ui.Mensajes) : Ui.Mensajes.Clear()
            End Sub)
        ' The form joins its repeat messages into one box, each line ending in a CR-LF, so one
        ' string is expected.
        Assert.Equal({SWIFT.My.Resources.textos.DosageRelayRepeated & vbCrLf & SWIFT.My.Resources.textos.DosageInputsRepeated & vbCrLf}, repetidos)
        Assert.Equal({SWIFT.My.Resources.textos.ErrMaxDivisiones}, divisiones)
        Assert.Equal(Enumerable.Repeat(SWIFT.My.Resources.textos.ErrWriteParam & vbCrLf & SWIFT.My.Resources.textos.ErrWriteParamPanelError & "RS-485 port" & vbCrLf & SWIFT.My.Resources.textos.ErrWriteParamParameterError & "Address", 2), direccion)
        Assert.StartsWith(SWIFT.My.Resources.textos.ErrWriteParam & vbCrLf, Assert.Single(cero))
        Assert.Equal({SWIFT.My.Resources.textos.ErrPermisosWriteParam}, protegido)
        Assert.Equal(Color.LightGray, colorProtegido)
        ' The device keeps 10000, not the refused 20000, and register 1000 never holds 32, so none
        ' of these uploads saved.
        Assert.Equal(10000, eq.Holding(1199) * 65536 + eq.Holding(1200))
        Assert.NotEqual(32, orden)
    End Sub

    <Fact>
    Public Sub DeviceThatDoesNotAnswerLeavesFormDisconnected()
        Dim eq As Indicator = Dispositivo.Equipo()
        eq.Remote = False
        ' With a serial number other than the 12345678 the dialog asks for, the search finds no
        ' device.
        eq.Snr = 87654321
        Dim mensajes As List(Of String) = Nothing
        Dim estado As String = "", visibleBuscar As Boolean, leer As Boolean = True, abierto As Boolean = True
        ' Try-Finally restores the serial number even if the form fails, so later tests can still
        ' find the device.
        Try
            mensajes = EnFormulario(
                Sub(f)
                    Buscar(Function(d) d.rbAccessBySNR, "1234")
                    f.butRemoteSearch.PerformClick()
                    estado = f.lStatus.Text
                    visibleBuscar = f.butRemoteSearch.Visible
                    leer = f.butLeer.Visible
                    ' The port is expected to be closed again, not left open after the failed
                    ' connection.
                    abierto = f.SmrnControl1.PortOpen
                End Sub)
        Finally
            eq.Snr = 12345678
        End Try
        Assert.Equal({SWIFT.My.Resources.textos.EquipoNoEncontrado & vbCrLf & vbCrLf & SWIFT.My.Resources.textos.WarEnterRemoteKeyboard}, mensajes)
        Assert.Equal(SWIFT.My.Resources.textos.Desconectado, estado)
        Assert.True(visibleBuscar)
        Assert.False(leer)
        Assert.False(abierto)
        Assert.False(eq.Remote)
    End Sub

    <Fact>
    Public Sub DevicesPinDecidesTheConnectionAndAShortPinIsSentAsZeros()
        Dim eq As Indicator = Dispositivo.Equipo()
        eq.Remote = False
        Dim aceptar As Boolean = True, conectadoMal As Boolean = True, conectadoCorto As Boolean, remotoMal As Boolean = True
        Dim mal As New List(Of String)
        Try
            EnFormulario(
                Sub(f)
                    ' A wrong PIN finds the device, but "C" + PIN is refused.
                    Buscar(Function(d) d.rbAccessDirect, "9998",
                           Sub(d)
                               ' The PIN is edited after the first search, and Accept is read
                               ' before searching again; the test expects it disabled at that
                               ' point.
                               d.txtPIN_Access.Text = "9999"
                               aceptar = d.butACEPTAR.Enabled
                               d.butAcceder.PerformClick()
                           End Sub)
                    ' The device answers the search but refuses the wrong PIN on connecting, so
                    ' the form stays unconnected, Remote stays False and one PIN_Incorrecto
                    ' message ending in a line break is shown.
                    f.butRemoteSearch.PerformClick()
                    conectadoMal = f.butLeer.Visible
                    remotoMal = eq.Remote
                    mal.AddRange(Ui.Mensajes) : Ui.Mensajes.Clear()
                    ' A PIN under four digits is sent as "0000".
                    eq.Pin = "0000"
                    Buscar(Function(d) d.rbAccessDirect, "12")
                    f.butRemoteSearch.PerformClick()
                    conectadoCorto = f.butLeer.Visible
                End Sub)
        Finally
            ' Restored in Finally so a failure above cannot leave the device with the wrong PIN
            ' for later tests.
            eq.Pin = "1234"
        End Try
        Assert.False(aceptar)
        Assert.Equal({SWIFT.My.Resources.textos.PIN_Incorrecto & vbNewLine}, mal)
        Assert.False(conectadoMal)
        Assert.False(remotoMal)
        Assert.True(conectadoCorto)
    End Sub

End Class
