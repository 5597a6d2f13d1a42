Imports System.IO
Imports System.Reflection
Imports SWIFT
Imports SwiftDevice

''' <summary>The firmware update form FormBootLoader, opened with the start screen's butBootLoader.</summary>
Public Class BootLoaderTests
    Implements IDisposable

    ''' <summary>
    ''' Paths of the temporary .dat files made by Archivo in this test. xUnit disposes the test
    ''' class instance after each test, so every file a test writes is deleted when that test ends.
    ''' </summary>
    Private ReadOnly archivos As New List(Of String)

    Public Sub Dispose() Implements IDisposable.Dispose
        ' File.Delete does not throw for a path that no longer exists, so a file that is already
        ' gone does not make Dispose fail.
        archivos.ForEach(AddressOf File.Delete)
    End Sub

    ''' <summary>
    ''' Opens FormBootLoader as a user does, runs accion on it, closes it and gives back the texts of
    ''' the message boxes shown meanwhile.
    ''' </summary>
    Private Shared Function EnBootLoader(ByVal accion As Action(Of FormBootLoader)) As List(Of String)
        ' Filled inside the FormBootLoader handler below and returned after the start screen run
        ' has ended.
        Dim mensajes As New List(Of String)
        Ui.Run(Sub() StartTests.EnPantallaInicio("en",
            Sub(f)
                ' The handler is registered before butBootLoader is clicked, because that click is
                ' what opens FormBootLoader.
                Ui.CuandoAbra(Of FormBootLoader)(
                    Sub(b)
                        accion(b)
                        ' The action may already have closed the form (for example through
                        ' butExit), so Close is called only while it is still shown.
                        If b.Visible Then b.Close()
                        ' Ui.Mensajes is shared by every form the test opens. Copying it here and
                        ' then clearing it keeps these boxes from reaching later checks.
                        mensajes.AddRange(Ui.Mensajes)
                        Ui.Mensajes.Clear()
                    End Sub)
                f.butBootLoader.PerformClick()
            End Sub))
        Return mensajes
    End Function

    ''' <summary>A 2 KB firmware image with the header fields FormBootLoader reads at &amp;H410..&amp;H432.</summary>
    Private Shared Function Firmware(ByVal marca As String, Optional ByVal boot As Integer = 1, Optional ByVal lab As String = "REL0", Optional ByVal largo As Integer = 2048) As Byte()
        Dim d(largo - 1) As Byte
        ' Fills the image with a varied pattern, so a missing or shifted byte shows up when images
        ' are compared. For example, i = 0 gives 3 and i = 1 gives 10.
        For i = 0 To largo - 1 : d(i) = CByte((i * 7 + 3) Mod 251) : Next
        ' The header is "1.0080.0", then marca, then "0", then the digit for boot (ChrW(&H30 + 1)
        ' = "1", boot:=3 gives "3"), then lab, then "1.00    ". That is 26 ASCII bytes starting at
        ' &H410. The first 8 bytes are what lVersion shows.
        Text.Encoding.ASCII.GetBytes("1.0080.0" & marca & "0" & ChrW(&H30 + boot) & lab & "1.00    ").CopyTo(d, &H410)
        ' Overwrites the pattern byte at the last header offset with zero.
        d(&H432) = 0
        Return d
    End Function

    ''' <summary>A *.dat file holding the images one after the other.</summary>
    Private Function Archivo(ByVal ParamArray imagenes()() As Byte) As String
        ' A new GUID in each name keeps tests that run together or again from sharing a file.
        Dim nombre As String = Path.Combine(Path.GetTempPath(), "swift-" & Guid.NewGuid().ToString() & ".dat")
        ' The images are joined in order. Two 2048-byte images make a 4096-byte file, with the
        ' second image starting at offset 2048.
        File.WriteAllBytes(nombre, imagenes.SelectMany(Function(x) x).ToArray())
        archivos.Add(nombre)
        Return nombre
    End Function

    ''' <summary>Browse..., then Mono's file dialog answered with the file's name and Open, as a user types it.</summary>
    Private Shared Sub ElegirArchivo(ByVal b As FormBootLoader, ByVal nombre As String)
        ' Reads a non-public field of b.OpenFile through FileDialog by reflection.
        ' fileNameComboBox and openSaveButton are the field names used by Mono's dialog.
        Dim campo = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(b.OpenFile)
        ' The dialog's window is a non-public nested type, so its Type can only be found by
        ' reflection.
        Dim dialogo As Type = GetType(CommonDialog).GetNestedType("DialogForm", BindingFlags.NonPublic)
        ' CuandoAbra is generic, and DialogForm cannot be named in code. MakeGenericMethod and
        ' Invoke register the handler anyway, before butExaminar opens the dialog.
        GetType(Ui).GetMethod("CuandoAbra").MakeGenericMethod(dialogo).Invoke(Nothing, {New Action(Of Form)(
            Sub(d)
                DirectCast(campo("fileNameComboBox"), ComboBox).Text = nombre
                DirectCast(campo("openSaveButton"), Button).PerformClick()
            End Sub)})
        b.butExaminar.PerformClick()
    End Sub

    ''' <summary>
    ''' Search device: FormDirectDeviceSelect by serial number with the PIN, then Accept, or, when
    ''' Accept stays disabled, the window's close box. Returns whether Accept was enabled.
    ''' </summary>
    Private Shared Function Buscar(ByVal b As FormBootLoader, ByVal pin As String) As Boolean
        ' Set inside the handler while the modal FormDirectDeviceSelect is open, which happens
        ' during the butRemoteSearch click. It therefore holds its value by the time of Return.
        Dim aceptar As Boolean
        Ui.CuandoAbra(Of FormDirectDeviceSelect)(
            Sub(s)
                s.rbAccessBySNR.Checked = True
                ' The serial number the search finds. SearchShowsTheDeviceFound reads it back as
                ' "12345678".
                s.txtSNR.Text = "12345678"
                s.txtPIN_Access.Text = pin
                s.butAcceder.PerformClick()
                aceptar = s.butACEPTAR.Enabled
                ' With a wrong PIN, butACEPTAR stays disabled. Closing the window lets the click
                ' return instead of leaving the dialog open.
                If aceptar Then s.butACEPTAR.PerformClick() Else s.Close()
            End Sub)
        b.butRemoteSearch.PerformClick()
        Return aceptar
    End Function

    Private Shared Function Flash(ByVal equipo As Indicator, ByVal largo As Integer) As Byte()
        ' Copies the first largo bytes while holding the same lock the tests take when they change
        ' Flash, so the copy is not taken in the middle of one of those changes.
        SyncLock equipo
            Return equipo.Flash.Take(largo).ToArray()
        End SyncLock
    End Function

    <Fact>
    Public Sub ChoosingAFirmwareFileEnablesUpdate()
        Dim equipo As Indicator = Dispositivo.Equipo()
        Dim nombre As String = Archivo(Firmware("AV00"))
        Dim activo As Boolean, elegido As String = Nothing, version As String = Nothing
        Dim mensajes = EnBootLoader(
            Sub(b)
                ElegirArchivo(b, nombre)
                activo = b.butActualizar.Enabled
                elegido = b.txtArchivo.Text
                version = b.lVersion.Text
            End Sub)
        ' Choosing a valid file shows no message box. txtArchivo keeps the full path, and lVersion
        ' shows the first 8 header bytes.
        Assert.Empty(mensajes)
        Assert.True(activo)
        Assert.Equal(nombre, elegido)
        Assert.Equal("1.0080.0", version)
    End Sub

    <Fact>
    Public Sub WrongFirmwareFilesAreRefused()
        Dim equipo As Indicator = Dispositivo.Equipo()
        ' The four files, in the order of the expected messages: unknown marca "XX00", boot digit
        ' 3, lab "LABT" with marca "AV10", and 2050 bytes instead of 2048.
        Dim casos = {Archivo(Firmware("XX00")), Archivo(Firmware("AV00", boot:=3)), Archivo(Firmware("AV10", lab:="LABT")), Archivo(Firmware("AV00", largo:=2050))}
        Dim activo As New List(Of Boolean), elegido As New List(Of String)
        Dim mensajes = EnBootLoader(
            Sub(b)
                For Each nombre In casos
                    ElegirArchivo(b, nombre)
                    activo.Add(b.butActualizar.Enabled)
                    elegido.Add(b.txtArchivo.Text)
                Next
            End Sub)
        ' Each refused file gives exactly one box, in the order the files were chosen. Each
        ' refused file also leaves butActualizar disabled and txtArchivo empty.
        Assert.Equal({SWIFT.My.Resources.textos.CompatibleIndicator, SWIFT.My.Resources.textos.ErrVersionSWNoCompatible,
                      SWIFT.My.Resources.textos.LoadError, SWIFT.My.Resources.textos.ErrorFichero}, mensajes)
        Assert.All(activo, Sub(a) Assert.False(a))
        Assert.All(elegido, Sub(t) Assert.Equal("", t))
    End Sub

    <Theory>
    <InlineData("AV00")>
    <InlineData("AV10")>
    Public Sub UpdateWritesTheImageIntoTheDevice(ByVal chip As String)
        Dim equipo As Indicator = Dispositivo.Equipo()
        equipo.Chip = chip
        Declaraciones.RemoteSNRSelected = 0
        ' One file holding both images, the GD one first: the Kinetis one starts at offset 2048.
        Dim imagenes = {Firmware("AV10"), Firmware("AV00")}
        Dim nombre As String = Archivo(imagenes)
        Dim info As String = Nothing, tamano As String = Nothing, mensajes As List(Of String)
        ' The Finally block puts the chip back to "AV00" even if opening or updating throws, so
        ' later tests do not see it changed.
        Try
            mensajes = EnBootLoader(
                Sub(b)
                    ElegirArchivo(b, nombre)
                    b.butActualizar.PerformClick()
                    info = b.txtInfo.Text
                    tamano = b.lTamaño.Text
                End Sub)
        Finally
            equipo.Chip = "AV00"
        End Try
        Assert.Empty(mensajes)
        Assert.Contains(SWIFT.My.Resources.textos.UpdateFinished, info)
        ' Only one 2048-byte image is written, even though the file holds two and is 4096 bytes
        ' long.
        Assert.Equal("2048 bytes", tamano)
        ' For "AV10" the device must hold imagenes(0), the image at offset 0. For "AV00" it must
        ' hold imagenes(1), the image at offset 2048.
        Assert.Equal(imagenes(If(chip = "AV10", 0, 1)), Flash(equipo, 2048))
        Assert.False(equipo.BootMode)
    End Sub

    <Fact>
    Public Sub UpdateOfALargeImageErasesOnlyTheSectorsItUses()
        Dim equipo As Indicator = Dispositivo.Equipo()
        Declaraciones.RemoteSNRSelected = 0
        ' 20480 bytes, which is 10 sectors of 2048 bytes.
        Dim imagen As Byte() = Firmware("AV00", largo:=20480)
        Dim nombre As String = Archivo(imagen)
        ' Sector 20: past the image's 10 sectors and the 9 that take the boot area's copy.
        SyncLock equipo
            ' 40960 / 2048 = 20, so this is the first byte of sector 20. The existing comment
            ' explains why no erase should reach it.
            equipo.Flash(40960) = &H5A
        End SyncLock
        Dim mensajes = EnBootLoader(
            Sub(b)
                ElegirArchivo(b, nombre)
                b.butActualizar.PerformClick()
            End Sub)
        Assert.Empty(mensajes)
        Assert.Equal(imagen, Flash(equipo, 20480))
        ' Reading 40961 bytes includes index 40960. If it still holds &H5A, that sector was not
        ' erased.
        Assert.Equal(&H5A, Flash(equipo, 40961)(40960))
    End Sub

    <Fact>
    Public Sub VerificationMismatchIsReported()
        Dim equipo As Indicator = Dispositivo.Equipo()
        Declaraciones.RemoteSNRSelected = 0
        Dim nombre As String = Archivo(Firmware("AV00"))
        Dim info As String = Nothing
        ' A flash cell that loses its value once written: the image's first byte (3), copied to 2048.
        Dim celda As New Windows.Forms.Timer With {.Interval = 1}
        AddHandler celda.Tick,
            Sub()
                SyncLock equipo
                    ' Acts only once the first image byte, 3 (the pattern value at i = 0), has
                    ' arrived at 2048. It then changes the byte to 2 and stops, so verification
                    ' reads back a different value.
                    If equipo.Flash(2048) = 3 Then equipo.Flash(2048) = 2 : celda.Stop()
                End SyncLock
            End Sub
        Dim mensajes = EnBootLoader(
            Sub(b)
                ElegirArchivo(b, nombre)
                celda.Start()
                b.butActualizar.PerformClick()
                ' Disposed once the click returns, so no tick can reach later tests.
                celda.Dispose()
                info = b.txtInfo.Text
            End Sub)
        ' The only box is the bare text "VF_VERIF_FAIL". txtInfo shows the verification error and
        ' not UpdateOK.
        Assert.Equal({"VF_VERIF_FAIL"}, mensajes)
        Assert.Contains(SWIFT.My.Resources.textos.VerifError, info)
        Assert.DoesNotContain(SWIFT.My.Resources.textos.UpdateOK, info)
        ' Lets work still running after the click finish before BootMode is read.
        Threading.Thread.Sleep(200)
        Assert.False(equipo.BootMode)
    End Sub

    <Fact>
    Public Sub WriteRefusedByTheDeviceStopsTheUpdate()
        Dim equipo As Indicator = Dispositivo.Equipo()
        ' With Busy set, the device refuses the write. The expected result is two boxes, ConError
        ' and then one that starts with ErrGen, and no UpdateOK.
        equipo.Busy = True
        Declaraciones.RemoteSNRSelected = 0
        Dim nombre As String = Archivo(Firmware("AV00"))
        Dim info As String = Nothing
        Dim mensajes = EnBootLoader(
            Sub(b)
                ElegirArchivo(b, nombre)
                b.butActualizar.PerformClick()
                info = b.txtInfo.Text
            End Sub)
        Assert.Equal(2, mensajes.Count)
        Assert.Equal(SWIFT.My.Resources.textos.ConError, mensajes(0))
        Assert.StartsWith(SWIFT.My.Resources.textos.ErrGen, mensajes(1))
        Assert.DoesNotContain(SWIFT.My.Resources.textos.UpdateOK, info)
    End Sub

    <Fact>
    Public Sub SearchShowsTheDeviceFound()
        Dim equipo As Indicator = Dispositivo.Equipo()
        Dim datos As String = Nothing, visible As Boolean
        Dim mensajes = EnBootLoader(
            Sub(b)
                Buscar(b, "1234")
                datos = b.lblSNR.Text & " " & b.lblBusAddress.Text & " " & b.lblSWVersion.Text
                ' Uses And, not AndAlso, so both Visible properties are read. The result is True
                ' only when GroupBox2 is shown and lblPROTECTED is hidden.
                visible = b.GroupBox2.Visible And Not b.lblPROTECTED.Visible
            End Sub)
        Assert.Empty(mensajes)
        ' Shows the serial number from Buscar, bus address 1 and software version "1.0070.0",
        ' joined with spaces.
        Assert.Equal("12345678 1 1.0070.0", datos)
        Assert.True(visible)
    End Sub

    <Fact>
    Public Sub TestReadShowsAddressAndSerialNumberFromTheBootloader()
        Dim equipo As Indicator = Dispositivo.Equipo()
        ' Chip "AV10" with BootMode set is restored to "AV00" in the Finally below.
        equipo.Chip = "AV10"
        equipo.BootMode = True
        Dim mensajes As List(Of String)
        Try
            mensajes = EnBootLoader(Sub(b) b.cmdTestRead.PerformClick())
        Finally
            equipo.Chip = "AV00"
        End Try
        ' The single box is a fixed text with address 1 and serial number 12345678. It is not
        ' taken from the "en" resources.
        Assert.Equal({"Lectura correcta :  1 , 12345678"}, mensajes)
    End Sub

    <Fact>
    Public Sub UpdateOfASealedDeviceOpensTheSealWithThePin()
        Dim equipo As Indicator = Dispositivo.Equipo()
        ' Input(36) = 1 is the closed software seal (see
        ' CalibrationTests.ProtectedDeviceRefusesEveryCalibration).
        equipo.Input(36) = 1
        Dim imagen As Byte() = Firmware("AV00")
        Dim nombre As String = Archivo(imagen)
        Dim mensajes = EnBootLoader(
            Sub(b)
                Buscar(b, "1234")
                ElegirArchivo(b, nombre)
                ' Yes answers the question boxes the update raises. The FormEntrarPin handler is
                ' registered before the click that opens it.
                Ui.Respuesta = DialogResult.Yes
                Ui.CuandoAbra(Of FormEntrarPin)(
                    Sub(p)
                        p.txtPIN_Access.Text = "1234"
                        p.butACEPTAR.PerformClick()
                    End Sub)
                b.butActualizar.PerformClick()
            End Sub)
        Assert.Single(mensajes)
        ' A single box that starts with CAL_SWITCH_SW_Closed. Input(36) goes back to 0 and the
        ' image is still written.
        Assert.StartsWith(SWIFT.My.Resources.textos.CAL_SWITCH_SW_Closed, mensajes(0))
        Assert.Equal(0, equipo.Input(36))
        Assert.Equal(imagen, Flash(equipo, 2048))
    End Sub

    <Fact>
    Public Sub UpdateWithAWrongPinIsRefused()
        Dim equipo As Indicator = Dispositivo.Equipo()
        Dim nombre As String = Archivo(Firmware("AV00"))
        Dim aceptar As Boolean = True
        Dim mensajes = EnBootLoader(
            Sub(b)
                ' "4321" leaves Accept disabled, so Buscar closes the search window and returns
                ' False.
                aceptar = Buscar(b, "4321")
                ElegirArchivo(b, nombre)
                ' Drops the boxes raised by the search and the file choice, so only the update's
                ' boxes are compared.
                Ui.Mensajes.Clear()
                b.butActualizar.PerformClick()
            End Sub)
        Assert.False(aceptar)
        Assert.Equal({SWIFT.My.Resources.textos.PIN_Incorrecto & vbCrLf}, mensajes)
        Assert.False(equipo.BootMode)
        ' Every byte is still &HFF, so nothing was written to the device.
        Assert.All(Flash(equipo, 2048), Sub(x) Assert.Equal(&HFF, x))
    End Sub

    <Fact>
    Public Sub PortMenuChoosesTheBootloaderPort()
        Dim equipo As Indicator = Dispositivo.Equipo()
        ' Only these two entries are set, so the menu lists exactly "COM 1" and "COM 3". COM 1
        ' starts checked while the PuertoBL setting is "1".
        listaPuertos(1) = True
        listaPuertos(3) = True
        Dim puertos As String = Nothing, marcado As String = Nothing, nombre As String = Nothing, guardado As String = Nothing
        Try
            EnBootLoader(
                Sub(b)
                    Dim items = b.PuertoSerieToolStripMenuItem.DropDownItems.Cast(Of ToolStripMenuItem)()
                    puertos = String.Join(",", items.Select(Function(i) i.Text & If(i.Checked, "*", "")))
                    ' The last item is COM 3. Clicking it moves the check, sets
                    ' GlobalSerialPort.PortName to "COM3" and stores "3" in PuertoBL.
                    items.Last().PerformClick()
                    marcado = String.Join(",", items.Where(Function(i) i.Checked).Select(Function(i) i.Text))
                    nombre = GlobalSerialPort.PortName
                    guardado = SWIFT.My.MySettings.Default.PuertoBL
                End Sub)
        Finally
            listaPuertos(1) = False
            listaPuertos(3) = False
            ' Restores and saves the "1" that the COM 1 check relied on, so other runs start from
            ' it.
            SWIFT.My.MySettings.Default.PuertoBL = "1"
            SWIFT.My.MySettings.Default.Save()
        End Try
        Assert.Equal("COM 1*,COM 3", puertos)
        Assert.Equal("COM 3", marcado)
        Assert.Equal("3", guardado)
        Assert.Equal("COM3", nombre)
    End Sub

    <Fact>
    Public Sub ExitResetsTheDevicesPutInPcControlMode()
        Dim equipo As Indicator = Dispositivo.Equipo()
        EnBootLoader(
            Sub(b)
                Buscar(b, "1234")
                ' The search put the device under PC control. butExit has to release it and clear
                ' bResetearEquiposAlSalir, which is checked after a 200 ms pause.
                b.butExit.PerformClick()
            End Sub)
        Threading.Thread.Sleep(200)
        Assert.False(equipo.Remote)
        Assert.False(bResetearEquiposAlSalir)
    End Sub

End Class
