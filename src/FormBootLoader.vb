' Updates device firmware over a serial port. The user picks a .dat file, and the code finds an
' image inside it by a four-character hardware mark at image offset &H418. It then asks the device
' for its hardware id and bootloader state, erases, writes and checksum-verifies flash, and sends
' a final restart command. butActualizar_Click runs bConectarConEquipo,
' bCompruebaCompatibilidadBinario and Actualiza in that order, and each later step relies on the
' device type, image offset, size and boot state the earlier ones hand back ByRef. All device
' exchanges go through ucSendCommand2 or ucSendFlashData, which build STX-framed packets,
' optionally re-encode them in pseudo-binary form, and poll FlagLectura and BufRx for the reply.
' State shared between methods includes GlobalSerialPort, PseudoBinFormat, HW_Connected_Info,
' SW_Functions_Info, CntReintentosCom and the Flash_Data staging buffer.
Imports System.IO
Imports System.IO.Ports

Public Class FormBootLoader

    ''' <summary>
    ''' ACK = 6 is the same byte value the reply checks look for at BufRx(1) to recognise an
    ''' acknowledgement.
    ''' </summary>
    Enum comEstado
        ACK = 6
        MAX_BUF_RX = 2000
        MAX_BUF_FLASH_DATA = 2000
    End Enum

    ''' <summary>
    ''' Verification results. VF_OK is 1, so callers that test "bResult &lt;&gt; 1" treat every
    ''' other member as a failure. GetVerificationErrorText turns each member into its name for the
    ''' message box.
    ''' </summary>
    Enum comErroresV
        VF_OK = 1
        VF_VERIF_FAIL
        VF_VISOR_ERROR
        VF_FILE_ERROR
    End Enum

    ''' <summary>
    ''' Erase and write results, numbered from 1 so that WF_OK has the value 1 that callers of
    ''' EraseFlashSectors and ProgFlashBlock test for success. WF_FAIL is 2, WF_TIMEOUT 3 and
    ''' WF_BAD_PARAM 4.
    ''' </summary>
    Enum comErroresR
        WF_OK = 1
        WF_FAIL
        WF_TIMEOUT
        WF_BAD_PARAM
    End Enum

    ''' <summary>
    ''' Reply classification returned by the send routines. RX_ACK is 1, which is why the retry
    ''' loops in ucSendCommand2 and ucSendFlashData, and many callers, compare the returned Byte
    ''' with the literal 1.
    ''' </summary>
    Enum comResp
        RX_ACK = 1
        RX_NAK
        RX_TIMEOUT
        RX_BADCHECKSUM
        RX_BADFORMAT
    End Enum

    Const MAX_BUF_FLASH_DATA = 2000

    ''' <summary>
    ''' Staging buffer for one data frame. VB bounds are inclusive, so it holds 2001 bytes.
    ''' ProgFlashBlock fills at most indices 0 to 63 from the file and passes it to ucSendFlashData,
    ''' and it also passes it with length 0 for the end-of-write frame.
    ''' </summary>
    Dim Flash_Data(MAX_BUF_FLASH_DATA) As Byte

    ''' <summary>
    ''' Running count of bytes sent to flash during one Actualiza call. It is reset there and passed
    ''' ByRef to each ProgFlashBlock, so the progress text keeps counting across the several write
    ''' blocks of one update.
    ''' </summary>
    Dim ContadorBytesGrabados As Long
    ''' <summary>
    ''' Count of data-frame attempts that did not get an ACK. Actualiza zeroes it and ProgFlashBlock
    ''' adds one per failed attempt.
    ''' </summary>
    Dim FallosRx As Integer

    ''' <summary>
    ''' Decides how InfoArchivo treats images carrying the LABT mark at file offset 1054. When False
    ''' such a file is refused; when True it is accepted and lLabVersion is shown.
    ''' </summary>
    Dim bLabMode As Boolean = False
    ''' <summary>
    ''' Sector size for the uniform layout. It is also the unit of the bootloader size
    ''' (BootSizeSectors * 2048) even on the GD layout, and it sizes the block count sent with the
    ''' final M command.
    ''' </summary>
    Dim FLASH_BLOCK_SIZE As Long = 2048
    Dim archivo As GestionArchivos
    Dim bBinarioGigaDevice As Boolean

    Private Const HW_Id_4DigitDCELL_SWIFT As String = "AV00"
    Private Const HW_Id_4DigitDCELL_SWIFT_GD As String = "AV10"

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs)

    End Sub

#Region "// Controles etc."

    ''' <summary>
    ''' Lets the user choose a .dat file and stores its folder in settings. butActualizar is enabled
    ''' only when TestArchivoFirmware accepts the file, while butRemoteSearch is enabled in every
    ''' outcome.
    ''' </summary>
    Private Sub butExaminar_Click(sender As System.Object, e As System.EventArgs) Handles butExaminar.Click

        OpenFile.Filter = My.Resources.textos.ArchivoBinario + " (*.dat)|*.dat"
        OpenFile.FilterIndex = 2
        OpenFile.FileName = ""

        If My.Settings.DirBootLoader <> "" Then
            OpenFile.InitialDirectory = My.Settings.DirBootLoader
        End If

        If OpenFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'Necessitem esbrinar tots els fitxer binaris que estan en este directori...
            Dim infodir As System.IO.DirectoryInfo
            ' The DirectoryInfo built from the file path is only used to reach Parent, the folder
            ' that holds the file, which becomes the next InitialDirectory.
            infodir = New System.IO.DirectoryInfo(OpenFile.FileName)
            My.Settings.DirBootLoader = infodir.Parent.FullName
            My.Settings.Save()

            txtArchivo.Text = OpenFile.FileName
            ' With bMensajes True the validation itself shows why a file is refused. A refused
            ' file also clears the path, so later calls that read txtArchivo.Text stop with the
            ' select-a-file message.
            If Not TestArchivoFirmware(OpenFile.FileName, True) Then
                txtArchivo.Text = ""
                butActualizar.Enabled = False
                butRemoteSearch.Enabled = True
                Exit Sub
            Else
                butActualizar.Enabled = True
                butRemoteSearch.Enabled = True
            End If

            ' GroupBox1 is hidden while a new file is chosen; butActualizar_Click shows it again
            ' when an update starts.
            GroupBox1.Visible = False

        Else 'SI no s'ha seleccionat cap archivo, no fem res, degut a que el visor de Firmware se carega en Form_Load
            txtArchivo.Text = ""
            butActualizar.Enabled = False
            butRemoteSearch.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' DisableAllButtons keeps butExaminar disabled for the whole update, so its Enabled state
    ''' doubles as the busy flag that blocks closing mid-transfer.
    ''' </summary>
    Private Sub FormBootLoader_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not butExaminar.Enabled Then
            e.Cancel = True 'Si está ocupado, no permitirmos cerrar el form
            Exit Sub
        End If
        ' Undoes the True set in FormBootLoader_Load, before any reset is attempted.
        bInterrupcionModoBootloader = False

        'Resetejem els equips si està activada la opció de resetejar equips al sortir
        If Declaraciones.bResetearEquiposAlSalir Then
            ' The flag is cleared before the reset attempt. A failing reset, whose exception is
            ' swallowed below, therefore is not tried again on a later close.
            Declaraciones.bResetearEquiposAlSalir = False
            Try
                ResetearTodosLosEquipos(GlobalSerialPort)
                If GlobalSerialPort.IsOpen Then GlobalSerialPort.Close()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub PonerTituloProgBootloader()
        Dim miVersion As String = String.Format(My.Resources.textos.Version + " {0}", My.Application.Info.Version.ToString)
        Me.Text = My.Resources.textos.TituloProgBootloader + " - SWIFT PC " + miVersion
    End Sub

    ''' <summary>
    ''' Builds the port menu and the serial settings. On first run it defaults the saved port to 1,
    ''' and it asks to close the form when no COM port exists. It also sets the message end byte and
    ''' the PIN requirement used by the rest of the form.
    ''' </summary>
    Private Sub FormBootLoader_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        archivo = New GestionArchivos("")

        Me.Icon = My.Resources.Resources.swift00

        If My.Settings.PuertoBL = "" Then
            My.Settings.PuertoBL = "1"
            My.Settings.Save()
        End If

        PonerTituloProgBootloader()

        Dim index As Integer
        ' Probes COM1 to COM100 with listaPuertos and adds a menu item for each port it reports.
        ' The item matching the saved PuertoBL is checked and becomes GlobalSerialPort's port. The
        ' port is closed first because SerialPort refuses a PortName change while open.
        For index = 1 To 100

            If listaPuertos(index) Then
                Dim tstipPuerto As New ToolStripMenuItem("COM " & index, Nothing, AddressOf GestionClickSeleccionPuerto)
                PuertoSerieToolStripMenuItem.DropDownItems.Add(tstipPuerto)

                If My.Settings.PuertoBL = index.ToString Then
                    tstipPuerto.Checked = True
                    If GlobalSerialPort.IsOpen Then GlobalSerialPort.Close()
                    GlobalSerialPort.PortName = "COM" + My.Settings.PuertoBL
                End If

            End If
        Next

        ' UBound of an empty array is -1, so this fires only when the system reports no serial
        ' ports at all. Close is requested, but the remaining lines of Load still run.
        If UBound(System.IO.Ports.SerialPort.GetPortNames) < 0 Then
            MsgBox(My.Resources.textos.NoHayCOM, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
            Me.Close()
        End If

        bInterrupcionModoBootloader = True

        ' 13 is carriage return, the same value that ends every plain frame built by
        ' ucSendCommand2 and ucSendFlashData.
        ByteFinalDeMensaje = 13
        bExigirPIN = True

    End Sub

    ''' <summary>
    ''' One click handler shared by all the COM items created in Load. It unchecks every sibling,
    ''' checks the clicked item, saves the port number and retargets GlobalSerialPort, closing it
    ''' first.
    ''' </summary>
    Private Sub GestionClickSeleccionPuerto(ByVal sender As System.Object, ByVal e As System.EventArgs)

        For Each tsmi As ToolStripMenuItem In PuertoSerieToolStripMenuItem.DropDownItems
            tsmi.Checked = False
        Next
        CType(sender, ToolStripMenuItem).Checked = True

        ' The item text is "COM n", so Substring(3) yields " n" with a leading space, which CInt
        ' accepts. For "COM 12" the saved setting becomes "12".
        My.Settings.PuertoBL = CInt(sender.ToString.Substring(3))
        My.Settings.Save()

        If GlobalSerialPort.IsOpen Then GlobalSerialPort.Close()
        GlobalSerialPort.PortName = "COM" + My.Settings.PuertoBL

    End Sub

#End Region

    ''' <summary>
    ''' Checks that the chosen file holds an image for the connected device type and returns its
    ''' offset and size ByRef. BinSize stays 0 unless the result is True. Only SWIFT_GD and
    ''' SWIFT_KINETIS are handled; any other known type falls through to False with no message.
    ''' </summary>
    Private Function bCompruebaCompatibilidadBinario(ByVal TipoEquipoConectado As TIPO_EQUIPO, ByRef OffSetFirmw As Long, ByRef BinSize As Long, Optional ByVal NewSWPCAvailable_Alert As Boolean = False) As Boolean

        Dim binsizesal As Long
        BinSize = 0
        If TipoEquipoConectado = TIPO_EQUIPO.DESCONOCIDO Then Return False

        If txtArchivo.Text = "" Then
            MsgBox(My.Resources.textos.SeleccionaArchivoValido, MsgBoxStyle.Critical)
            Return False
        End If

        ' This stream is used by SearchFirmware and GetBootMark, which seek within it, while
        ' InfoArchivo opens its own stream on OpenFile.FileName.
        Dim Fitxer As New System.IO.FileStream(txtArchivo.Text, System.IO.FileMode.Open, System.IO.FileAccess.Read)

        If TipoEquipoConectado = TIPO_EQUIPO.SWIFT_GD Then
            If SearchFirmware(Fitxer, HW_Id_4DigitDCELL_SWIFT_GD, OffSetFirmw, binsizesal) Then
                If InfoArchivo(OffSetFirmw, TIPO_EQUIPO.SWIFT_GD) Then
                    lTamaño.Text = CStr(binsizesal) + " bytes"
                End If

                ' GetBootMark yields only the low nibble of the byte at offset + &H41D, and marks
                ' 0, 1 or 2 are accepted. A byte of &H23 gives mark 3, so that image is refused.
                If GetBootMark(Fitxer, OffSetFirmw) <= 2 Then
                    BinSize = binsizesal
                    Return True
                Else
                    If NewSWPCAvailable_Alert Then MsgBox(My.Resources.textos.CompatibleBootloader, MsgBoxStyle.Information)
                End If
            Else
                MsgBox(My.Resources.textos.CompatibleIndicator, MsgBoxStyle.Critical)
            End If

            'LLegim si és SWIFT
        End If

        ' Same sequence as the GD branch, but against HW_Id_4DigitDCELL_SWIFT. The GD branch
        ' returns only on success, so a failed GD check also reaches this test, which is then
        ' false for that type.
        If TipoEquipoConectado = TIPO_EQUIPO.SWIFT_KINETIS Then
            If SearchFirmware(Fitxer, HW_Id_4DigitDCELL_SWIFT, OffSetFirmw, binsizesal) Then

                If InfoArchivo(OffSetFirmw, TIPO_EQUIPO.SWIFT_KINETIS) Then
                    lTamaño.Text = CStr(binsizesal) + " bytes"
                End If

                'LLEGIM EL BOOTMARK I EL COMPAREM AMB EL DELS EQUIPS 
                If GetBootMark(Fitxer, OffSetFirmw) <= 2 Then
                    BinSize = binsizesal
                    Return True
                Else
                    If NewSWPCAvailable_Alert Then MsgBox(My.Resources.textos.CompatibleBootloader, MsgBoxStyle.Information)
                End If

            Else
                MsgBox(My.Resources.textos.CompatibleIndicator, MsgBoxStyle.Critical)
            End If

        End If

        Return False
    End Function

    ''' <summary>
    ''' Opens GlobalSerialPort at 115200 8N1. If a remote serial number was selected, it first runs
    ''' the PIN and switch handshake and sends the boot command; then it sends the update-mode
    ''' strings, synchronises, and reads system information to set TipoEquipo and bBootRunning. The
    ''' result is True whenever the information read answers, even when the hardware id matches
    ''' neither constant. In that case TipoEquipo stays DESCONOCIDO and the caller's compatibility
    ''' check fails.
    ''' </summary>
    Private Function bConectarConEquipo(ByRef TipoEquipo As TIPO_EQUIPO, ByRef bBootRunning As Boolean) As Boolean

        Dim SWFunctionsInfo As Integer = 0
        Dim totok As Boolean

        Dim BusAddress As Integer, SerialNumber As Integer, CalSwitch As Integer, CalSwitchSW As Integer
        Dim BootVersion As Integer, VSoft As String
        Dim ErrorCodePIN As Integer, ErrorCodeCalSwitch As Integer
        Dim SeZoneNum As Integer
        Dim BootSizeSectors As Integer

        Dim ResponsePayload(30) As Byte
        Dim txt As String, txtEstadoProteccion As String
        Dim bSinErrores As Boolean = False, bYaDesAutenticado As Boolean = False
        Dim txtSize As String = "", txtSoftVer As String = "", txtAprovedSoft As String = "", txtBootVer As String = "", txtHardID As String = "", txtIDSoft As String = ""

        TipoEquipo = TIPO_EQUIPO.DESCONOCIDO
        'Entramos en modo de Actualización.
        If GlobalSerialPort.IsOpen Then GlobalSerialPort.Close()
        GlobalSerialPort.PortName = "COM" + My.Settings.PuertoBL
        GlobalSerialPort.BaudRate = 115200

        GlobalSerialPort.Parity = Parity.None
        GlobalSerialPort.DataBits = 8
        GlobalSerialPort.StopBits = StopBits.One
        GlobalSerialPort.WriteBufferSize = 512
        ' Code page 1252 is a single-byte encoding, so each character of the string writes sent
        ' through this port goes out as one byte.
        GlobalSerialPort.Encoding = System.Text.Encoding.GetEncoding(1252)
        GlobalSerialPort.Open()

        ' A non-zero RemoteSNRSelected selects the addressed path. Only then are the PIN, switch
        ' and boot commands sent to that one serial number before update mode.
        If RemoteSNRSelected Then
            VSoft = ""
            If (EntrarPIN_SNR(GlobalSerialPort, RemoteSNRSelected, UserPIN, ErrorCodePIN, ErrorCodeCalSwitch)) Then
                ' &H80 is the PIN result treated as accepted. Any other value skips the unlock
                ' prompt and goes straight to the second information read below.
                If (ErrorCodePIN = &H80) Then
                    If (LeerInformacionEquipo(GlobalSerialPort, RemoteSNRSelected, BusAddress, SerialNumber, BootVersion, CalSwitch, CalSwitchSW, ErrorCodeCalSwitch, SeZoneNum, VSoft)) Then
                        Dim VSoftVal As Integer = Val(Replace(VSoft, ".", ""))
                        ' The unlock prompt is offered only when the hardware switch reads &H80
                        ' and the software switch &H81. bYaDesAutenticado is never set True in
                        ' this method, so its part of the test always holds.
                        If CalSwitch = &H80 And CalSwitchSW = &H81 And Not bYaDesAutenticado Then
                            If MsgBox(My.Resources.textos.CAL_SWITCH_SW_Closed + vbCrLf + My.Resources.textos.Abrir_CalSwitchSw_Mensaje + vbCrLf + My.Resources.textos.InfoPrecintoSeCerrará, MsgBoxStyle.YesNo + MsgBoxStyle.Critical, My.Resources.textos.AtenciónError) = MsgBoxResult.Yes Then
                                'FORMULARIO ON ES DEMANEN ELS DIGITS PER DES-BLOQUEJAR CALSWITCH SOFTWARE
                                Dim EntrarPin As New FormEntrarPin()
                                EntrarPin.ShowDialog()
                                EntrarPin.Dispose()
                                ' The switch change is attempted only when the digits entered in
                                ' FormEntrarPin equal UserPIN, the PIN already sent. The value 133
                                ' is passed to CambiarCalSwitchSoftware as it stands.
                                If (UserPinDesbloqueo = UserPIN) Then
                                    If (CambiarCalSwitchSoftware(GlobalSerialPort, RemoteSNRSelected, UserPinDesbloqueo, 133, ErrorCodePIN, ErrorCodeCalSwitch)) Then
                                        If (ErrorCodePIN = &H80) And (ErrorCodeCalSwitch = &H80) Then
                                            lblPROTECTED.Visible = False
                                        Else
                                            ' Builds one message from the failing codes: a PIN
                                            ' result other than &H80, switch result &H81, or
                                            ' switch result &H82 each add a text. Setting
                                            ' bSinErrores True marks that an error was already
                                            ' shown, and that value stops boot mode and the whole
                                            ' update below.
                                            txtEstadoProteccion = ""
                                            If (ErrorCodePIN <> &H80) Then
                                                txtEstadoProteccion &= My.Resources.textos.PIN_Incorrecto + vbCrLf
                                            End If
                                            If (ErrorCodeCalSwitch = &H81) Then
                                                txtEstadoProteccion &= My.Resources.textos.CAL_SWITCH_Closed + vbCrLf
                                            End If
                                            If (ErrorCodeCalSwitch = &H82) Then
                                                txtEstadoProteccion &= My.Resources.textos.ErrLimiteAlcanzadoCalCounter
                                            End If

                                            MsgBox(txtEstadoProteccion, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
                                            bSinErrores = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Reached after the optional unlock. The information is read again so that the
            ' protected label reflects any switch change made above.
            If Not bSinErrores And Not bYaDesAutenticado Then
                If (LeerInformacionEquipo(GlobalSerialPort, RemoteSNRSelected, BusAddress, SerialNumber, BootVersion, CalSwitch, CalSwitchSW, ErrorCodeCalSwitch, SeZoneNum, VSoft)) Then
                    lblSNR.Text = RemoteSNRSelected.ToString
                    lblBusAddress.Text = CStr(BusAddress)
                    ' Either switch at &H81 counts as protected, and a protected device is not
                    ' sent the boot command.
                    If (CalSwitch = &H81 Or CalSwitchSW = &H81) Then
                        lblPROTECTED.Visible = True

                    Else
                        lblPROTECTED.Visible = False
                    End If

                    lblSWVersion.Text = VSoft

                    'PASSAMOS AL BOOT MODE
                    txtEstadoProteccion = ""
                    If Not lblPROTECTED.Visible Then
                        ' Sends "B" followed by the PIN with a 1000 ms wait, and treats a return
                        ' of 0 as a reply. In that reply, byte 0 equal to "A" means acceptance;
                        ' otherwise "I" in byte 1 or in byte 2 selects the PIN message or the
                        ' switch message.
                        If (SendMsgCNTRLToSWIFT_SNR(GlobalSerialPort, RemoteSNRSelected, "B" + UserPIN, ResponsePayload, 1000) = 0) Then
                            If (ResponsePayload(0) <> Asc("A")) Then
                                If (ResponsePayload(1) = Asc("I")) Then
                                    txtEstadoProteccion &= My.Resources.textos.PIN_Incorrecto + vbCrLf
                                End If

                                If (ResponsePayload(2) = Asc("I")) Then
                                    txtEstadoProteccion &= My.Resources.textos.CAL_SWITCH_Closed + vbCrLf
                                End If
                                lblPROTECTED.Visible = True
                                MsgBox(txtEstadoProteccion, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
                                bSinErrores = True
                            End If
                        Else
                            MsgBox(My.Resources.textos.EquipoNoEncontrado, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
                            bSinErrores = True
                        End If
                    Else
                        txtEstadoProteccion = ""
                        ' Names the closed switch or switches. When both are &H81, the two texts
                        ' are joined with no separator.
                        If (CalSwitch = &H81) Then
                            txtEstadoProteccion = My.Resources.textos.CAL_SWITCH_Closed
                            If (CalSwitchSW = &H81) Then
                                txtEstadoProteccion &= My.Resources.textos.CAL_SWITCH_SW_Closed
                            End If
                        Else
                            If (CalSwitchSW = &H81) Then
                                txtEstadoProteccion &= My.Resources.textos.CAL_SWITCH_SW_Closed
                            End If
                        End If

                        MsgBox(txtEstadoProteccion, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
                        bSinErrores = True
                    End If
                    GroupBox2.Visible = True
                Else 'no encontro equipo con ese SNR
                    ' No device answered for that serial number, so the selection is cleared and
                    ' the next attempt takes the non-addressed path. bSinErrores stays False, so
                    ' the update-mode steps below still run.
                    GroupBox2.Visible = False
                    RemoteSNRSelected = 0
                End If
            Else
                bSinErrores = True
                MsgBox(My.Resources.textos.CompatibleIndicator, MsgBoxStyle.Critical)
            End If
        Else
            ' Without a remote selection, the device labels go back to placeholders and the
            ' update-mode steps below run directly.
            lblSNR.Text = "···"
            lblBusAddress.Text = "···"
            lblSWVersion.Text = "..."
            lblPROTECTED.Visible = False
            lblUNPROTECTED.Visible = False
            GroupBox2.Visible = False
        End If


        ' The port is closed here and reopened below, so the update-mode sequence starts on a
        ' fresh open at 115200.
        If GlobalSerialPort.IsOpen Then GlobalSerialPort.Close()

        If Not bSinErrores Then

            GlobalSerialPort.BaudRate = 115200

            GlobalSerialPort.Open()

            vPutAVinUpdateMode(GlobalSerialPort)

            ' The plain byte format is tried first. If the information read fails, the device is
            ' resynchronised in pseudo-binary form and asked again, and PseudoBinFormat then stays
            ' True for every later command of this update.
            PseudoBinFormat = False
            vSyncToCommandMode(GlobalSerialPort, PseudoBinFormat)

            'Obtenim informació de versió, etc.
            If ReadSystemAVInfo(GlobalSerialPort, txtSize, txtSoftVer, txtAprovedSoft, txtBootVer, txtHardID, txtIDSoft, bBootRunning, BootSizeSectors, HW_Connected_Info) Then

                txtInfo.Text = My.Resources.textos.ConOk + vbCrLf
                txtInfo.Text &= My.Resources.textos.IndSVersion + " " + txtSoftVer

                ' A hardware id other than the two constants leaves TipoEquipo at DESCONOCIDO
                ' while the method still returns True.
                If txtHardID = HW_Id_4DigitDCELL_SWIFT Then TipoEquipo = TIPO_EQUIPO.SWIFT_KINETIS
                If txtHardID = HW_Id_4DigitDCELL_SWIFT_GD Then TipoEquipo = TIPO_EQUIPO.SWIFT_GD

            Else
                'PUES QUIZAS USAR FORMATO PSEUDO-BINARYO, LO HAREMOS.
                PseudoBinFormat = True
                vSyncToCommandMode(GlobalSerialPort, PseudoBinFormat)
                If ReadSystemAVInfo(GlobalSerialPort, txtSize, txtSoftVer, txtAprovedSoft, txtBootVer, txtHardID, txtIDSoft, bBootRunning, BootSizeSectors, HW_Connected_Info) Then

                    txtInfo.Text = My.Resources.textos.ConOk + vbCrLf
                    txtInfo.Text &= My.Resources.textos.IndSVersion + " " + txtSoftVer

                    If txtHardID = HW_Id_4DigitDCELL_SWIFT Then TipoEquipo = TIPO_EQUIPO.SWIFT_KINETIS
                    If txtHardID = HW_Id_4DigitDCELL_SWIFT_GD Then TipoEquipo = TIPO_EQUIPO.SWIFT_GD
                Else

                    ' Both formats failed. PseudoBinFormat is restored to False so the next
                    ' attempt starts with the plain format again.
                    MsgBox(My.Resources.textos.ConError, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)

                    EnableAllButtons()
                    GlobalSerialPort.Close()
                    PseudoBinFormat = False
                    Return False
                End If

            End If

            ' The port is left closed on success; Actualiza reopens it with the same settings.
            If GlobalSerialPort.IsOpen Then GlobalSerialPort.Close()
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Runs the whole update with every button disabled: connect, check the file against the
    ''' device, then Actualiza. Afterwards it resets PseudoBinFormat and the device labels, and the
    ''' buttons are re-enabled on every path.
    ''' </summary>
    Private Sub butActualizar_Click(sender As System.Object, e As System.EventArgs) Handles butActualizar.Click

        Dim OffSetFirmw As Long, BinSize As Long
        Dim bBootRunning As Boolean
        Dim TipoEquipo As TIPO_EQUIPO

        Me.Cursor = Cursors.WaitCursor

        DisableAllButtons()

        If bConectarConEquipo(TipoEquipo, bBootRunning) Then
            If bCompruebaCompatibilidadBinario(TipoEquipo, OffSetFirmw, BinSize, False) Then

                GroupBox1.Visible = True
                Actualiza(GlobalSerialPort, OffSetFirmw, BinSize, bBootRunning)

                PseudoBinFormat = False

                lblSNR.Text = "···"
                lblBusAddress.Text = "···"
                lblSWVersion.Text = "..."
                lblPROTECTED.Visible = False
                lblUNPROTECTED.Visible = False
                GroupBox2.Visible = False

                ' Actualiza closes the port on its normal finish, so the reset of all devices runs
                ' only when an earlier exit left the port open.
                If GlobalSerialPort.IsOpen Then
                    GlobalSerialPort.Close()
                    ResetearTodosLosEquipos(GlobalSerialPort)
                End If
            End If
        End If

        Me.Cursor = Cursors.Default
        EnableAllButtons()

    End Sub

    ''' <summary>
    ''' butExaminar must be disabled here, because FormBootLoader_FormClosing reads its Enabled
    ''' state as the busy marker.
    ''' </summary>
    Private Sub DisableAllButtons()
        butExaminar.Enabled = False
        butActualizar.Enabled = False
        MenuStrip1.Enabled = False
        butExit.Enabled = False
        butREMOTEACC.Enabled = False
        butRemoteSearch.Enabled = False
    End Sub
    ''' <summary>
    ''' butActualizar is enabled whether or not a valid file is loaded. With an empty path, the next
    ''' update attempt is stopped by the select-a-file check in bCompruebaCompatibilidadBinario.
    ''' </summary>
    Private Sub EnableAllButtons()
        butExaminar.Enabled = True
        butActualizar.Enabled = True
        MenuStrip1.Enabled = True
        butExit.Enabled = True
        butREMOTEACC.Enabled = True
        butRemoteSearch.Enabled = True
    End Sub

    ''' <summary>
    ''' Maps a byte offset to a sector in a non-uniform table: four 16 KB sectors, one 64 KB sector,
    ''' then 128 KB sectors up to 512 KB. For example, offset 70000 lies between 65536 and 131072,
    ''' so it is in sector 4. Offsets of 524288 or more give -1, which Actualiza uses to rule out
    ''' the staging path.
    ''' </summary>
    Private Function GetGigadeviceSectorForOffset(ByVal offset As Long) As Long
        If offset < 16384 Then
            Return 0
        ElseIf offset < 32768 Then
            Return 1
        ElseIf offset < 49152 Then
            Return 2
        ElseIf offset < 65536 Then
            Return 3
        ElseIf offset < 131072 Then
            Return 4
        ElseIf offset < 262144 Then
            Return 5
        ElseIf offset < 393216 Then
            Return 6
        ElseIf offset < 524288 Then
            Return 7
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Chooses the sector layout by hardware id. The GD id uses the table above; every other id
    ''' divides by FLASH_BLOCK_SIZE, so offset 5000 is in sector 5000 \ 2048 = 2.
    ''' </summary>
    Public Function GetSectorForOffset(ByVal txtHardID As String, ByVal offset As Long) As Long
        If txtHardID = HW_Id_4DigitDCELL_SWIFT_GD Then
            Return GetGigadeviceSectorForOffset(offset)
        Else
            Return offset \ FLASH_BLOCK_SIZE
        End If
    End Function

    ''' <summary>
    ''' Inverse of GetGigadeviceSectorForOffset: sector 5 starts at 131072, and any sector outside 0
    ''' to 7 gives -1.
    ''' </summary>
    Private Function GetGigadeviceStartingOffsetForSector(ByVal sector As Long) As Long
        Select Case sector
            Case 0
                Return 0
            Case 1
                Return 16384
            Case 2
                Return 32768
            Case 3
                Return 49152
            Case 4
                Return 65536
            Case 5
                Return 131072
            Case 6
                Return 262144
            Case 7
                Return 393216
            Case Else
                Return -1
        End Select

    End Function

    ''' <summary>
    ''' For the uniform layout, sector n starts at n * 2048, so sector 3 starts at 6144. The GD id
    ''' uses the table instead.
    ''' </summary>
    Public Function GetStartingOffsetForSector(ByVal txtHardID As String, ByVal sector As Long) As Long
        If txtHardID = HW_Id_4DigitDCELL_SWIFT_GD Then
            Return GetGigadeviceStartingOffsetForSector(sector)
        Else
            Return sector * FLASH_BLOCK_SIZE
        End If
    End Function

    ''' <summary>
    ''' Only the GD id adds &amp;H8000000 to a file offset, so offset &amp;H400 becomes
    ''' &amp;H8000400. For other ids the address equals the offset.
    ''' </summary>
    Public Function GetAddressForOffset(ByVal txtHardID As String, ByVal offset As Long) As Long
        If txtHardID = HW_Id_4DigitDCELL_SWIFT_GD Then
            Return offset + &H8000000
        Else
            Return offset
        End If
    End Function

    ''' <summary>
    ''' Writes the image at OffSetFirmw, bBinariSize bytes long, to the device. If the bootloader is
    ''' not running, G is sent first; then system information is read again for the hardware id and
    ''' the bootloader size. Image bytes above the bootloader area are erased, written and verified
    ''' first. The lower part is then either staged in free sectors after the image and announced
    ''' with M, or written directly over the bootloader sectors in two pieces. Finally S is sent.
    ''' </summary>
    Private Sub Actualiza(ByRef PuertoSerie As SerialPort, ByVal OffSetFirmw As Long, ByVal bBinariSize As Long, ByVal bBootRunning As Boolean)
        Dim BootSizeSectors As Integer
        Dim txtSize As String = "", txtSoftVer As String = "", txtAprovedSoft As String = "", txtBootVer As String = "", txtHardID As String = "", txtIDSoft As String = ""
        On Error GoTo [error]
        Dim HardIdNum As Integer
        Dim answChkSum As Long

        Dim TimeoutVal As Integer, SectorsEraseOK As Integer

        Dim top As Integer, to_send As Integer, modu As Integer, gran As Integer
        Dim SeqCounter As Byte

        CntReintentosCom = 0

        ' Start time. The total shown at the end is (TickCount - STime) / 1000 seconds, with one
        ' decimal.
        Dim STime As Integer = Environment.TickCount()

        DisableAllButtons()

        If PuertoSerie.IsOpen Then
            PuertoSerie.Close()
        End If

        PuertoSerie.PortName = "COM" & My.Settings.PuertoBL
        PuertoSerie.BaudRate = 115200
        PuertoSerie.Parity = Parity.None
        PuertoSerie.DataBits = 8
        PuertoSerie.StopBits = StopBits.One
        PuertoSerie.WriteBufferSize = 512
        PuertoSerie.Encoding = System.Text.Encoding.GetEncoding(1252)

        ' This check comes before Open, so leaving here leaves the port closed; the caller
        ' re-enables the buttons.
        If txtArchivo.Text = "" Then
            MsgBox(My.Resources.textos.SeleccionaArchivoValido, MsgBoxStyle.Critical)
            Exit Sub
        End If

        PuertoSerie.Open()
        Dim conta_bytes As Integer

        Dim top_contador As Integer

        Dim Fitxer As New FileStream(txtArchivo.Text, System.IO.FileMode.Open, FileAccess.Read)

        FallosRx = 0
        ContadorBytesGrabados = 0

        top_contador = bBinariSize
        Dim sdatos(4) As Byte

        Fitxer.Seek(0 + OffSetFirmw, SeekOrigin.Begin)   'Nos posicionamos sobre los @CA5
        CntReintentosCom = 0

        ' Bit 0 of HW_Connected_Info is set by ReadSystemAVInfo for device codes 0713 and 0813.
        ' Bit 0 of SW_Functions_Info comes from the byte at image offset + 1074, read by
        ' InfoArchivo. When both bits are set, the update stops before anything is erased.
        If HW_Connected_Info And 1 Then
            'El equip NO soporta update  Hardware
            If SW_Functions_Info And 1 Then
                'El software es de versión Update. -> NO Compatibles
                MsgBox(My.Resources.textos.CompatibleIndicator, MsgBoxStyle.Critical)
                EnableAllButtons()
                Fitxer.Close()
                PuertoSerie.Close()
                Exit Sub
            End If
        End If


        ' Without a running bootloader, G is sent first. Its argument depends on the two
        ' HW_Connected_Info bits, and the 200 ms pause comes before the information is read again.
        If Not bBootRunning Then
            Dim EstadoError As Integer = EraseFlashInstalBootLoader(PuertoSerie)
            If EstadoError <> 1 Then
                MsgBox(My.Resources.textos.ErrorBootMode, MsgBoxStyle.Critical)
                EnableAllButtons()
                Fitxer.Close()
                PuertoSerie.Close()
                Exit Sub
            End If
            Threading.Thread.Sleep(200)
        Else
            txtInfo.Text &= vbCrLf + My.Resources.textos.UpdateOnly
        End If


        ' The information is read again here because txtHardID and BootSizeSectors drive all the
        ' sector arithmetic below. HardIdNum takes Val of the boot mark text.
        If Not ReadSystemAVInfo(PuertoSerie, txtSize, txtSoftVer, txtAprovedSoft, txtBootVer, txtHardID, txtIDSoft, bBootRunning, BootSizeSectors, HW_Connected_Info) Then
            MsgBox(My.Resources.textos.ConError, MsgBoxStyle.Critical)
            EnableAllButtons()
            Fitxer.Close()
            PuertoSerie.Close()
            Exit Sub
        Else
            HardIdNum = Val(txtBootVer)
        End If

        'Empecemos la Actualización propiamente dicha
        'Primer borramos todo
        txtInfo.Text &= vbCrLf
        txtInfo.Text &= My.Resources.textos.Erasingflash
        Cursor.Current = Cursors.WaitCursor
        ' bottomSectors is the bootloader size in bytes, always in 2048-byte units, and
        ' lastBootSector is the sector holding its last byte. Example on the uniform layout: 8
        ' boot sectors give 16384 bytes and lastBootSector 7, and a 50000-byte image gives
        ' ultim_sector = 49999 \ 2048 = 24.
        Dim bottomSectors As Long = BootSizeSectors * FLASH_BLOCK_SIZE, lastBootSector As Long
        lastBootSector = GetSectorForOffset(txtHardID, bottomSectors - 1)
        Dim ultim_sector As Long
        ultim_sector = GetSectorForOffset(txtHardID, top_contador - 1)
        Dim bytes1 As Integer = 0, bytes2 As Integer, packet_tam As Integer
        Dim first_sector As Long, offsetInicial As Integer, addressInicial As Integer, offsetFinal As Integer, sectorFinal As Long
        Dim bIgnoreSecondPart As Boolean, BloqueError As Integer, bResult As Integer
        Dim BytesAGrabar As Long, addressFinal As Long
        Dim EscribiendoFlash As String

        Dim BytesTotalesAGrabar As Integer

        ' The image reaches past the bootloader area, so that upper part is handled first. In the
        ' example, sectors 8 to 24 are erased (count 24 - 7 = 17), and 50000 - 16384 = 33616 bytes
        ' go from file offset OffSetFirmw + 16384 to address 16384. BytesAGrabar keeps 16384, the
        ' size of the lower part still to be written.
        If ultim_sector > lastBootSector Then
            first_sector = lastBootSector + 1
            offsetInicial = GetStartingOffsetForSector(txtHardID, first_sector)
            addressInicial = GetAddressForOffset(txtHardID, offsetInicial)
            BytesAGrabar = offsetInicial
            SectorsEraseOK = EraseFlashSectors(PuertoSerie, txtInfo, first_sector, ultim_sector - lastBootSector)
            If SectorsEraseOK <> 1 Then
                txtInfo.Text &= My.Resources.textos._Fail
                MsgBox(My.Resources.textos.ErrorEraseFlash, MsgBoxStyle.Critical)
                EnableAllButtons()
                Fitxer.Close()
                Exit Sub
            Else
                txtInfo.Text &= vbCrLf
                txtInfo.Text &= My.Resources.textos.EraseOK
                txtInfo.Text &= vbCrLf
                txtInfo.Text &= My.Resources.textos.EscribiendoFlash

                'ACTUALIZACION DE FIRMWARE PARTE DE CODIGO.
                EscribiendoFlash = txtInfo.Text
                BytesTotalesAGrabar = bBinariSize - offsetInicial
                ' Lengths are rounded up to a multiple of 4 because ProgFlashBlock returns 4 for a
                ' length or address that is not divisible by 4. For example, 33615 becomes 33616.
                modu = BytesTotalesAGrabar Mod 4
                If modu > 0 Then
                    BytesTotalesAGrabar += (4 - modu)
                End If

                bResult = ProgFlashBlock(PuertoSerie, OffSetFirmw + offsetInicial, addressInicial, BytesTotalesAGrabar, 0, txtInfo, Fitxer, ContadorBytesGrabados, bBinariSize)

                If bResult <> 1 Then
                    ' Chr(bResult + 48) shows the code as a digit, so WF_FAIL (2) appears as "2".
                    MsgBox(My.Resources.textos.ErrGen + vbCrLf + My.Resources.textos.ErrorCode + Chr(bResult + 48) + vbCrLf, MsgBoxStyle.Critical)
                    EnableAllButtons()
                    Exit Sub
                Else

                    bResult = VerifyDataWrited(PuertoSerie, Fitxer, OffSetFirmw + offsetInicial, addressInicial, BytesTotalesAGrabar)

                    If bResult <> 1 Then
                        txtInfo.Text &= (My.Resources.textos.VerifError + vbCrLf)
                        MsgBox(GetVerificationErrorText(bResult), MsgBoxStyle.Critical)
                        EnableAllButtons()
                        Fitxer.Close()
                        Exit Sub
                    End If

                End If
            End If
        Else

            ' The whole image lies within the bootloader sectors, so nothing is erased yet. The
            ' entire image, rounded up to 4 bytes, becomes the lower part written below; for
            ' example, 1001 bytes become 1004.
            txtInfo.Text &= vbCrLf
            txtInfo.Text &= My.Resources.textos.EraseOK
            txtInfo.Text &= vbCrLf
            txtInfo.Text &= My.Resources.textos.EscribiendoFlash

            'ACTUALIZACION DE FIRMWARE PARTE DE CODIGO.
            EscribiendoFlash = txtInfo.Text
            BytesAGrabar = bBinariSize
            modu = BytesAGrabar Mod 4
            If modu > 0 Then
                BytesAGrabar += (4 - modu)
            End If

        End If

        ' The staging area begins at the sector right after the image and spans the bootloader
        ' size. In the example, first_sector is 25, offsetInicial is 25 * 2048 = 51200,
        ' offsetFinal is 51200 + 16384 = 67584 and sectorFinal is 67584 \ 2048 = 33.
        first_sector = ultim_sector + 1
        offsetInicial = GetStartingOffsetForSector(txtHardID, first_sector)
        offsetFinal = offsetInicial + bottomSectors
        sectorFinal = GetSectorForOffset(txtHardID, offsetFinal)

        ' True selects the staging path. Direct writing is used instead when the staging area runs
        ' off the GD table (-1), when a non-GD sectorFinal reaches 246, or when the device
        ' software version is too low.
        bIgnoreSecondPart = True

        If sectorFinal < 0 Then
            bIgnoreSecondPart = False
        ElseIf txtHardID <> HW_Id_4DigitDCELL_SWIFT_GD And sectorFinal >= 246 Then
            bIgnoreSecondPart = False
        End If

        ' Versions are compared as strings, not numbers: "1.0059" sorts below "1.0060" and forces
        ' direct writing, and so does an empty version string.
        If bIgnoreSecondPart AndAlso txtSoftVer < "1.0060" Then
            bIgnoreSecondPart = False
        End If

        If bIgnoreSecondPart Then

            ' Restores the progress text saved in EscribiendoFlash, so the counter of this write
            ' replaces the previous one instead of being appended to it.
            txtInfo.Text = EscribiendoFlash
            'enviem el codigo de borrado i gravació en flash.

            addressFinal = GetAddressForOffset(txtHardID, offsetInicial)

            ' Erases sectorFinal - first_sector + 1 sectors, which in the example is 33 - 25 + 1 =
            ' 9 sectors starting at sector 25.
            SectorsEraseOK = EraseFlashSectors(PuertoSerie, txtInfo, first_sector, sectorFinal - first_sector + 1)

            If SectorsEraseOK <> 1 Then
                txtInfo.Text &= My.Resources.textos._Fail
                MsgBox(My.Resources.textos.ErrorEraseFlash, MsgBoxStyle.Critical)
                EnableAllButtons()
                Fitxer.Close()
                Exit Sub
            End If

            SeqCounter = 0

            ' Writes the lower BytesAGrabar bytes, taken from the start of the image, to the
            ' staging address. For the GD id that address includes the &H8000000 added by
            ' GetAddressForOffset.
            bResult = ProgFlashBlock(PuertoSerie, OffSetFirmw + 0, addressFinal, BytesAGrabar, SeqCounter, txtInfo, Fitxer, ContadorBytesGrabados, bBinariSize)

            If bResult <> 1 Then
                MsgBox(My.Resources.textos.ErrGen + vbCrLf + My.Resources.textos.ErrorCode & bResult & vbCrLf, MsgBoxStyle.Critical)
                EnableAllButtons()
                Exit Sub
            Else

                ' VerifyDataWrited2 takes the flash address before the file offset, the reverse of
                ' VerifyDataWrited's argument order.
                bResult = VerifyDataWrited2(PuertoSerie, Fitxer, addressFinal, OffSetFirmw + 0, BytesAGrabar)

                If bResult <> 1 Then
                    txtInfo.Text &= (My.Resources.textos.VerifError + vbCrLf)
                    MsgBox(GetVerificationErrorText(bResult), MsgBoxStyle.Critical)
                    EnableAllButtons()
                    Fitxer.Close()
                    Exit Sub
                End If

                Dim AutoIncremetacia As Integer

                ' Number of 2048-byte blocks staged, rounded up: 16384 bytes give 8, and 16385
                ' would give 9. It is sent as the length of M, whose address is &H5AA50000 plus
                ' the first staging sector.
                AutoIncremetacia = BytesAGrabar \ FLASH_BLOCK_SIZE
                If BytesAGrabar Mod FLASH_BLOCK_SIZE Then AutoIncremetacia += 1

                If ucSendCommand2(PuertoSerie, "M", &H5AA50000 + first_sector, AutoIncremetacia, 5, 2000, True, PseudoBinFormat) <> 1 Then
                    txtInfo.Text &= "Error finalizando actualización" + vbCrLf
                    MsgBox(GetVerificationErrorText(bResult), MsgBoxStyle.Critical)
                    EnableAllButtons()
                    Fitxer.Close()
                    Exit Sub
                End If

            End If

        Else

            ' Direct path: bootloader sectors 0 to lastBootSector are erased, that is
            ' lastBootSector + 1 sectors, and the lower part is then written in two pieces.
            SectorsEraseOK = EraseFlashSectors(PuertoSerie, txtInfo, 0, lastBootSector + 1)
            If SectorsEraseOK <> 1 Then
                txtInfo.Text &= My.Resources.textos._Fail
                MsgBox(My.Resources.textos.ErrorEraseFlash, MsgBoxStyle.Critical)
                EnableAllButtons()
                Fitxer.Close()
                Exit Sub
            End If

            Dim addressInicial2 As Long = GetAddressForOffset(txtHardID, 0)

            txtInfo.Text = EscribiendoFlash
            ' SeqCounter restarts at 0 for each ProgFlashBlock call. The first piece is the first
            ' 1024 bytes of the image, written at offset 0.
            SeqCounter = 0

            '1) Programem les primeres 2 pàgines (la de VECTORS, i la del BOOTLOADER + NUMERO DE SERIE)

            bResult = ProgFlashBlock(PuertoSerie, OffSetFirmw + 0, addressInicial2, 1024, SeqCounter, txtInfo, Fitxer, ContadorBytesGrabados, bBinariSize)
            If bResult <> 1 Then
                MsgBox(My.Resources.textos.ErrGen + vbCrLf + My.Resources.textos.ErrorCode & bResult & vbCrLf, MsgBoxStyle.Critical)
                EnableAllButtons()
                Exit Sub
            End If

            ' Verification compares the device's 16-bit checksum over the written range with
            ' ReadFileBinBlockChecksum over the same file bytes.
            bResult = VerifyDataWrited(PuertoSerie, Fitxer, OffSetFirmw + 0, addressInicial2, 1024)
            If bResult <> 1 Then
                txtInfo.Text &= (My.Resources.textos.VerifError + vbCrLf)
                MsgBox(GetVerificationErrorText(bResult), MsgBoxStyle.Critical)
                EnableAllButtons()
                Fitxer.Close()
                Exit Sub
            End If

            '2) Programem les restants


            Dim BytesRest As Long = BytesAGrabar - 1040
            ' The second piece starts at 1040, so bytes 1024 to 1039 are written by neither piece.
            ' BytesRest is BytesAGrabar - 1040 rounded up to 4; for example, 16384 - 1040 gives
            ' 15344.
            modu = BytesRest Mod 4
            If modu > 0 Then
                BytesRest += (4 - modu)
            End If

            Dim addressInici3 As Long = GetAddressForOffset(txtHardID, 1040)

            txtInfo.Text = EscribiendoFlash
            SeqCounter = 0

            bResult = ProgFlashBlock(PuertoSerie, OffSetFirmw + 1040, addressInici3, BytesRest, SeqCounter, txtInfo, Fitxer, ContadorBytesGrabados, bBinariSize)
            If bResult <> 1 Then
                MsgBox(My.Resources.textos.ErrGen + vbCrLf + My.Resources.textos.ErrorCode + Chr(bResult) + vbCrLf, MsgBoxStyle.Critical)
                EnableAllButtons()
                Exit Sub
            Else
                ' The progress line shows the image size as both done and total, whatever padding
                ' the rounding added.
                txtInfo.Text = EscribiendoFlash + "(" + Str(bBinariSize) + "/" + Str(bBinariSize) + ")"
                bResult = VerifyDataWrited(PuertoSerie, Fitxer, OffSetFirmw + 1040, addressInici3, BytesRest)
                If bResult <> 1 Then
                    txtInfo.Text &= vbCrLf & My.Resources.textos.VerifError + vbCrLf
                    MsgBox(GetVerificationErrorText(bResult), MsgBoxStyle.Critical)
                    EnableAllButtons()
                    Fitxer.Close()
                    Exit Sub
                End If

            End If
        End If

' Both paths end here. S is sent with a 300 ms wait; a failed reply is reported, but the file is
' still closed and the summary still written.
FinalizarFirmware:
        txtInfo.Text &= vbCrLf
        txtInfo.Text &= My.Resources.textos.UpdateOK + vbCrLf & My.Resources.textos.Reseting + vbCrLf

        bResult = ucSendCommand2(PuertoSerie, "S", &H55A005A, 0, 5, 300, True, PseudoBinFormat)
        If bResult <> 1 Then
            MsgBox(My.Resources.textos.ResetError, MsgBoxStyle.Critical)

        Else
            txtInfo.Text &= My.Resources.textos.UpdateFinished + vbCrLf
        End If

        Fitxer.Close()

        If PuertoSerie.IsOpen Then PuertoSerie.Close()

        ' CntReintentosCom counts every resend in ucSendCommand2 and ucSendFlashData and every
        ' failed attempt in ProgFlashBlock during this update. It is shown only when non-zero.
        If CntReintentosCom > 0 Then
            txtInfo.Text &= My.Resources.textos.Reintentos & CntReintentosCom.ToString & vbCrLf
        End If
        txtInfo.Text &= My.Resources.textos.TiempoTotal + ": " & FormatNumber((Environment.TickCount() - STime) / 1000, 1) + "s"

        EnableAllButtons()

        lblSNR.Text = "···"
        lblBusAddress.Text = "···"
        lblSWVersion.Text = "..."
        lblPROTECTED.Visible = False
        lblUNPROTECTED.Visible = False

        Exit Sub

[error]:
        ' Runtime errors from anywhere above land here. Error 75 gets a fixed text, any other
        ' error its description, and the buttons are re-enabled.
        If Err.Number = 75 Then
            MsgBox("File not found")
        Else
            MsgBox(Err.Description, MsgBoxStyle.Critical, "Error")
        End If
        EnableAllButtons()

    End Sub

#Region "// FUNCIONES De INFORMACION!!"

    ''' <summary>
    ''' Reads descriptive fields of the image at offset and fills the labels. paso1 stays True while
    ''' any check fails. It becomes False only when the mark is known, the boot mark is 2 or less,
    ''' and the mark fits equipo. The result is True only on that path, and only when the lab rule
    ''' admits the file. A runtime error jumps to [error] and returns the default False.
    ''' </summary>
    Private Function InfoArchivo(ByVal offset As Long, ByVal equipo As TIPO_EQUIPO) As Boolean
        Dim paso1 As Boolean = True
        On Error GoTo [error]
        Dim bBootVersionOK As Boolean

        ' Opens OpenFile.FileName rather than txtArchivo.Text; both hold the same path once a file
        ' has been accepted in butExaminar_Click.
        Dim Fitxer As New FileStream(OpenFile.FileName, System.IO.FileMode.Open, FileAccess.Read)

        Dim binSwMark As String = GetSwMark(Fitxer, offset)
        If binSwMark = HW_Id_4DigitDCELL_SWIFT Or binSwMark = HW_Id_4DigitDCELL_SWIFT_GD Then
            If GetBootMark(Fitxer, offset) <= 2 Then
                paso1 = False
            Else
                MsgBox(My.Resources.textos.ErrVersionSWNoCompatible, MsgBoxStyle.Critical)

            End If
        Else
            MsgBox(My.Resources.textos.CompatibleIndicator, MsgBoxStyle.Critical)

        End If

        If Not paso1 Then
            ' Cross-check against the requested device type. A known mark of the other type is
            ' refused, for example a GD image asked for as TIPO_EQUIPO.SWIFT_KINETIS.
            If equipo = TIPO_EQUIPO.SWIFT_KINETIS And binSwMark <> HW_Id_4DigitDCELL_SWIFT Then paso1 = True
            If equipo = TIPO_EQUIPO.SWIFT_GD And binSwMark <> HW_Id_4DigitDCELL_SWIFT_GD Then paso1 = True
            If paso1 Then
                MsgBox(My.Resources.textos.CompatibleIndicator, MsgBoxStyle.Critical)
            End If

        End If

        If Not paso1 Then
            ' Outside lab mode the labels are blanked first and a LABT file is refused. In lab
            ' mode the file is accepted and lLabVersion only shows whether it carries the mark.
            If Not bLabMode Then
                lLabVersion.Visible = False
                lTamaño.Text = "---"
                lVersion.Text = "----------"

                If (bCheckIfLabVersion(Fitxer)) Then
                    InfoArchivo = False
                    MsgBox(My.Resources.textos.LoadError, MsgBoxStyle.Critical)
                    Fitxer.Close()
                    Exit Function
                End If
            Else
                'mirem si es compatible.
                If bCheckIfLabVersion(Fitxer) Then
                    lLabVersion.Visible = True
                Else
                    lLabVersion.Visible = False
                End If

            End If

            InfoArchivo = True

            'Cargemos la versió de SW
            lVersion.Text = GetFileVersion(Fitxer, offset)
            ' These fields sit at fixed distances past offset: 8 characters at +1040, 8 at +1058,
            ' and the functions byte at +1074. The functions byte is kept in SW_Functions_Info for
            ' the compatibility test in Actualiza.
            lLegalVersion.Text = GetLegalSwVersion(Fitxer, offset)
            SW_Functions_Info = GetSWFunctionsInfo(Fitxer, offset)


        Else
            ' Any failed check clears the labels, so data from an earlier file is not left on
            ' screen.
            InfoArchivo = False
            lTamaño.Text = "---"
            lVersion.Text = "----------"
            lLegalVersion.Text = "----------"
            lLabVersion.Visible = False
        End If

        Fitxer.Close()
        Exit Function
[error]:

    End Function

    ''' <summary>
    ''' Reads four bytes at offset + &amp;H418 as characters. SearchFirmware finds images by the
    ''' same position, so for an image it found, this returns that image's hardware mark.
    ''' </summary>
    Public Function GetSwMark(ByVal fs As FileStream, ByVal offset As Long) As String

        Dim buffer(4) As Byte

        fs.Seek(offset + &H418, SeekOrigin.Begin)
        fs.Read(buffer, 0, 4)
        GetSwMark = Chr(buffer(0)) & Chr(buffer(1)) & Chr(buffer(2)) & Chr(buffer(3))

    End Function


    ''' <summary>
    ''' Reads two bytes at offset + &amp;H41C and returns the low nibble of the second byte, a value
    ''' from 0 to 15. Callers accept an image only when it is 2 or less.
    ''' </summary>
    Public Function GetBootMark(ByVal fs As FileStream, ByVal offset As Long) As Long

        Dim buffer(2) As Byte
        Dim mayor As Integer
        Dim menor As Integer

        fs.Seek(offset + &H41C, SeekOrigin.Begin)
        fs.Read(buffer, 0, 2)
        mayor = (buffer(0) And &HF) * 16
        menor = buffer(1) And &HF

        Return menor

    End Function

    ''' <summary>
    ''' True only when the four bytes at file offset 1054 read LABT.
    ''' </summary>
    Public Function bCheckIfLabVersion(ByVal fs As FileStream) As Boolean

        'Mirem si es version LAB
        If GetswLabMark(fs) = "LABT" Then
            bCheckIfLabVersion = True
        Else
            bCheckIfLabVersion = False
        End If

    End Function

    ''' <summary>
    ''' Position 1054 is absolute in the file, unlike the other readers here, which add the image
    ''' offset.
    ''' </summary>
    Public Function GetswLabMark(ByVal fs As FileStream) As String

        'Mirem si es version LAB
        Dim buffer(4) As Byte

        fs.Seek(1054, SeekOrigin.Begin)
        fs.Read(buffer, 0, 4)
        GetswLabMark = Chr(buffer(0)) & Chr(buffer(1)) & Chr(buffer(2)) & Chr(buffer(3))

    End Function

    ''' <summary>
    ''' Returns the 8 bytes at offset + 1040 as characters. Zero bytes are kept, since nothing is
    ''' trimmed.
    ''' </summary>
    Public Function GetFileVersion(ByVal fs As FileStream, ByVal offset As Long) As String

        'Recuperem el número de versió que està als primers 8 bytes de la fila de constants
        Dim buffer(8) As Byte


        fs.Seek(offset + 1040, SeekOrigin.Begin)
        fs.Read(buffer, 0, 8)
        GetFileVersion = ""
        For comptador As Integer = 0 To 7
            GetFileVersion &= Chr(buffer(comptador))
        Next

    End Function

    ''' <summary>
    ''' Same as GetFileVersion but 18 bytes further on, at offset + 1058.
    ''' </summary>
    Public Function GetLegalSwVersion(ByVal fs As FileStream, ByVal offset As Long) As String

        Dim buffer(8) As Byte


        fs.Seek(offset + 1058, SeekOrigin.Begin)
        fs.Read(buffer, 0, 8)
        GetLegalSwVersion = ""
        For comptador As Integer = 0 To 7
            GetLegalSwVersion &= Chr(buffer(comptador))
        Next

    End Function

    ''' <summary>
    ''' Returns the single byte at offset + 1074. Actualiza tests its bit 0 together with bit 0 of
    ''' HW_Connected_Info.
    ''' </summary>
    Public Function GetSWFunctionsInfo(ByVal fs As FileStream, ByVal offset As Long) As Integer

        Dim buffer(1) As Byte

        fs.Seek(offset + 1074, SeekOrigin.Begin)
        fs.Read(buffer, 0, 1)

        GetSWFunctionsInfo = buffer(0)

    End Function

    ''' <summary>
    ''' Looks through the file, in steps of 4 bytes, for the image whose hardware mark at
    ''' offset + &amp;H418 is HardId. The image runs to the next image's mark or to the end of the
    ''' file. Returns False when the file holds no such image.
    ''' </summary>
    Public Function SearchFirmware(ByVal fs As FileStream, ByVal HardId As String, ByRef offset As Long, ByRef size As Long) As Boolean
        ' The whole file is read into memory. The scan stops at Length - &H41C so the four-byte
        ' read at pos + &H418 ends exactly at the last byte. Example: a GD image found at 0,
        ' followed by an image carrying either mark at 40000, gets size 40000.
        Dim datos(CInt(fs.Length) - 1) As Byte
        Dim pos As Long, siguiente As Long

        fs.Seek(0, SeekOrigin.Begin)
        fs.Read(datos, 0, datos.Length)
        For pos = 0 To datos.Length - &H41C Step 4
            If System.Text.Encoding.ASCII.GetString(datos, pos + &H418, 4) = HardId Then
                offset = pos
                size = datos.Length - pos
                For siguiente = pos + 4 To datos.Length - &H41C Step 4
                    Dim marca As String = System.Text.Encoding.ASCII.GetString(datos, siguiente + &H418, 4)
                    If marca = HW_Id_4DigitDCELL_SWIFT Or marca = HW_Id_4DigitDCELL_SWIFT_GD Then
                        size = siguiente - pos
                        Exit For
                    End If
                Next
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True when the file holds a Kinetis or GD image that InfoArchivo accepts and whose length is
    ''' a multiple of 4. With bMensajes the reason for a refusal is shown.
    ''' </summary>
    Private Function TestArchivoFirmware(ByVal Archivo As String, ByVal bMensajes As Boolean) As Boolean
        Dim offset As Long, size As Long
        ' The HW_Id_4DigitDCELL_SWIFT mark is searched first, so a file holding both images is
        ' always validated here as TIPO_EQUIPO.SWIFT_KINETIS. bCompruebaCompatibilidadBinario
        ' later searches for the connected device's own mark.
        Dim equipo As TIPO_EQUIPO = TIPO_EQUIPO.SWIFT_KINETIS
        Dim Fitxer As New FileStream(Archivo, System.IO.FileMode.Open, FileAccess.Read)
        Dim encontrado As Boolean = SearchFirmware(Fitxer, HW_Id_4DigitDCELL_SWIFT, offset, size)

        If Not encontrado Then
            equipo = TIPO_EQUIPO.SWIFT_GD
            encontrado = SearchFirmware(Fitxer, HW_Id_4DigitDCELL_SWIFT_GD, offset, size)
        End If
        Fitxer.Close()

        If Not encontrado Then
            If bMensajes Then MsgBox(My.Resources.textos.CompatibleIndicator, MsgBoxStyle.Critical)
            Return False
        End If
        ' The image size must be a multiple of 4, matching the alignment ProgFlashBlock requires;
        ' a 40002-byte image is refused.
        If size Mod 4 <> 0 Then
            If bMensajes Then MsgBox(My.Resources.textos.ErrorFichero, MsgBoxStyle.Critical)
            Return False
        End If
        Return InfoArchivo(offset, equipo)
    End Function

#End Region

#Region "// FUNCIONES DEL MODO UPDATE. !!"

    Public Sub vPutAVinUpdateMode(ByRef PuertoSerie As SerialPort)
        Dim txt As String

        txt = "@CB" & Chr(13)
        For i = 1 To 3
            PuertoSerie.Write(txt)
            Threading.Thread.Sleep(10)
        Next

        Threading.Thread.Sleep(50)

        txt = "BL" & Chr(13)
        For i = 1 To 3
            PuertoSerie.Write(txt)
            Threading.Thread.Sleep(20)
        Next
        Threading.Thread.Sleep(100)

    End Sub

    ''' <summary>
    ''' Sends a run of filler bytes, then an empty "A" data frame with length 0 and counter 0, then
    ''' the same run again. The pseudo-binary form uses 140 bytes of &amp;H8D on each side, no
    ''' retry, and the global PseudoBinFormat rather than the PseudoBin argument. The plain form
    ''' uses 20 carriage returns and allows retries. Replies are not checked.
    ''' </summary>
    Public Sub vSyncToCommandMode(ByRef PuertoSerie As SerialPort, Optional ByVal PseudoBin As Boolean = False)

        Dim sendbufflush(1) As Byte
        Dim sendbuffer(2) As Byte

        If PseudoBin Then

            'este equipo soporta pseudo-bin

            sendbufflush(0) = &H8D
            For x As Integer = 1 To 140
                PuertoSerie.Write(sendbufflush, 0, 1)
            Next
            ucSendFlashData(PuertoSerie, sendbuffer, 0, 0, 200, False, PseudoBinFormat)
            For x As Integer = 1 To 140
                PuertoSerie.Write(sendbufflush, 0, 1)
            Next

        Else

            sendbufflush(0) = &HD
            For x As Integer = 1 To 20
                PuertoSerie.Write(sendbufflush, 0, 1)
            Next

            ucSendFlashData(PuertoSerie, sendbuffer, 0, 0, 300, True, False)

            For x As Integer = 1 To 20
                PuertoSerie.Write(sendbufflush, 0, 1)
            Next

        End If

    End Sub

    ''' <summary>
    ''' Sends I, expecting a &amp;H2B (43) byte reply, and decodes BufRx from index 3. Indices 3 to
    ''' 6 hold a four-character device code, 7 to 10 the size as hex, 11 to 18 the software version
    ''' with zero bytes dropped, and 19 to 22 the hardware id. The boot mark nibble is at 24, the
    ''' software id at 25 to 28 and the approved version at 29 to 36. At index 37, &amp;H0A marks a
    ''' running bootloader.
    ''' </summary>
    Public Function ReadSystemAVInfo(ByRef PuertoSerie As SerialPort, ByRef txtSize As String, ByRef txtSoftVer As String, ByRef txtAprovedSoft As String _
    , ByRef txtBootVer As String, ByRef txtHardID As String, ByRef txtIDSoft As String, ByRef bBootRunning As Boolean, ByRef BootSizeSectors As Integer _
    , ByRef HWInfo As Integer) As Boolean

        Dim resp As Byte
        Dim rx As Integer
        resp = ucSendCommand2(PuertoSerie, "I", 0, 0, &H2B, 200, True, PseudoBinFormat)
        If resp <> 1 Then Return False

        Dim txt As String
        txt = ""
        For rx = 3 To 3 + 3
            txt = txt + Chr(BufRx(rx))
        Next

        ' Characters above "9" move up by 7, so "0", "7", "1", "3" pass unchanged and give "0713",
        ' while ":" would become "A".
        txt = ConvertToRealASCII(txt)
        ' Bit 0 of HWInfo is set for codes ending in 13 and cleared for codes ending in 12. Bit 1
        ' is set for the 08xx codes and cleared otherwise. These two bits later choose the values
        ' EraseFlashSectors and EraseFlashInstalBootLoader send.
        If txt = "0713" Or txt = "0813" Then HWInfo = HWInfo Or 1
        If txt = "0712" Or txt = "0812" Then HWInfo = HWInfo And &HFFFFFFFE 'restem 1
        If txt = "0813" Or txt = "0812" Then
            HWInfo = HWInfo Or 2
        Else
            HWInfo = HWInfo And &HFFFFFFFD 'restem 2
        End If


        ' Any other code makes the reply unusable and blanks every text output. By then bit 1 of
        ' HWInfo has already been cleared.
        If txt <> "0712" And txt <> "0713" And txt <> "0812" And txt <> "0813" Then
            ReadSystemAVInfo = False
            txtSize = ""
            txtSoftVer = ""
            txtAprovedSoft = ""
            txtBootVer = ""
            txtHardID = ""
            txtIDSoft = ""
            Exit Function
        End If


        txt = ""
        For rx = 3 + 4 To 3 + 7
            txt = txt + Chr(BufRx(rx))
        Next

        txt = ConvertToRealASCII(txt)
        ' The four characters are read as hex. StringHexToLong gives 999999 for a character it
        ' cannot convert, and that number then appears as the size.
        txtSize = CStr(StringHexToLong(txt))

        txt = ""
        For rx = 3 + 8 To 3 + 15
            If BufRx(rx) <> 0 Then
                txt = txt + Chr(BufRx(rx))
            End If
        Next
        txtSoftVer = txt

        txt = ""
        For rx = 3 + 16 To 3 + 19
            txt = txt + Chr(BufRx(rx))
        Next
        txtHardID = txt

        rx = BufRx(3 + 20) And &HF
        rx = rx * 16

        ' Only the low nibble of BufRx(24) reaches txtBootVer. Str adds a leading space, as in "
        ' 3", which Val in Actualiza accepts.
        rx = BufRx(3 + 21) And &HF
        txtBootVer = Str(rx)

        txt = ""
        For rx = 3 + 22 To 3 + 25
            txt = txt + Chr(BufRx(rx))
        Next
        txtIDSoft = txt

        txt = ""
        For rx = 3 + 26 To 3 + 33 '3 frames numeriques + CR
            txt = txt + Chr(BufRx(rx))
        Next
        txtAprovedSoft = txt

        ' BootSizeSectors joins the low nibbles of BufRx(38) and BufRx(39) as two hex digits, so
        ' &H30 then &H38 give 16 * 0 + 8 = 8 sectors.
        If BufRx(3 + 34) = &HA Then

            'el bootloader es un bloque de 2K mínimo.  (como el resto de bloques tb). Set $10000 =65536  tam en hexa
            'El flash de C3 una Pag.


            bBootRunning = True

            'Si está en el binario devuelto que hay un 0A, es que el Bootloader está instalado.
            'Ha vuelto el tamaño que tiene el bootloader, en Bloques, después del Cmnd de la tecla "A".

            BootSizeSectors = 16 * (BufRx(3 + 35) And &HF) + (BufRx(3 + 36) And &HF)

        Else
            ' Without the marker, the bootloader counts as absent with size 0, and Actualiza then
            ' sends G before writing.
            bBootRunning = False
            BootSizeSectors = 0
        End If

        ReadSystemAVInfo = True

    End Function

    ''' <summary>
    ''' Text-frame variant of ucSendCommand2. The frame is STX, the command letter, the address as
    ''' eight characters, the length as two raw characters, two checksum characters and CR. It is
    ''' sent once with no retry, and the reply is classified the same way.
    ''' </summary>
    Public Function ucSendCommand_vella(ByRef PuertoSerie As SerialPort, ByVal cmd As String, ByVal adr As Long, ByVal Longitud As Long, ByVal LongRespuesta As Integer, ByVal timeout As Long, ByVal Espera As Boolean) As Byte

        Dim temps_inicial As Long

        Dim txt As String

        temps_inicial = Environment.TickCount()

        If Not PuertoSerie.IsOpen Then
            PuertoSerie.Open()
        End If
        PuertoSerie.DiscardInBuffer()
        txt = Chr(2) & cmd & LongToStringHexa(adr)
        txt &= IntToString(Longitud)
        txt = AddCheckSum(txt)
        txt = txt & Chr(13)    'Si afegim cada carácter per separat es molt lent

        RxCounter = 0
        NumBytesRx = LongRespuesta
        FlagLectura = "WAIT"
        PuertoSerie.Write(txt)

        If Espera Then
            ' Waits while FlagLectura is WAIT and the timeout has not passed, calling DoEvents so
            ' the form keeps processing messages during the wait.
            While FlagLectura = "WAIT" And ((temps_inicial + timeout) > Environment.TickCount())
                Application.DoEvents()
            End While

            If FlagLectura = "OK" Then
                If bTestCheckRx(LongRespuesta) Then
                    ucSendCommand_vella = comResp.RX_NAK
                    If BufRx(1) = 6 Then ucSendCommand_vella = comResp.RX_ACK
                    If BufRx(1) = 21 Then ucSendCommand_vella = comResp.RX_NAK
                Else
                    ucSendCommand_vella = comResp.RX_BADCHECKSUM
                End If
            Else
                ucSendCommand_vella = comResp.RX_TIMEOUT
            End If
        Else
            ucSendCommand_vella = comResp.RX_ACK
        End If

    End Function

    ''' <summary>
    ''' Re-encodes a frame so that each byte becomes two bytes, &amp;HC0 Or high nibble and &amp;HC0
    ''' Or low nibble, framed by &amp;H82 and &amp;H8D. Index 0 and the final byte are not encoded,
    ''' so for a 15-byte command frame, bytes 1 to 13 become 26 bytes and 28 are written. Byte
    ''' &amp;H4A becomes &amp;HC4, &amp;HCA. The 601-byte output fits frames of up to 301 bytes.
    ''' </summary>
    Public Sub SendPeudoBinFormatFrame(ByRef PuertoSerie As SerialPort, ByRef TramaOriginalBIN() As Byte, ByVal longTrama As Integer)

        Dim bytejeSalida(600) As Byte
        Dim MSB, LSB As Byte
        Dim cont As Long
        Dim posbuffer As Integer

        bytejeSalida(0) = &H82 ' startBYTE = Chr(&H82) &H82 130
        posbuffer = 1
        For cont = 1 To longTrama - 2 '-2 to NOT send the previous 2 amnountof bytes cause we need to code
            '2  and also the 'checksums (it is not a real checkSumBut it is a bytes Sum) in each frame.
            MSB = TramaOriginalBIN(cont) \ 16
            LSB = TramaOriginalBIN(cont) And &HF
            bytejeSalida(posbuffer) = &HC0 Or MSB
            posbuffer = posbuffer + 1
            bytejeSalida(posbuffer) = &HC0 Or LSB
            posbuffer = posbuffer + 1
        Next

        bytejeSalida(posbuffer) = &H8D

        PuertoSerie.Write(bytejeSalida, 0, posbuffer + 1)
    End Sub

    ''' <summary>
    ''' Builds the 15-byte command frame: STX, the command letter, the address as eight characters,
    ''' the length as two raw bytes, two checksum characters over the first 12 bytes, and CR. It is
    ''' sent up to 3 times until the reply is RX_ACK (1). Before each resend, W resynchronises the
    ''' link, any other command writes 91 bytes of &amp;H8D, and the resend is counted in
    ''' CntReintentosCom.
    ''' </summary>
    Function ucSendCommand2(ByRef PuertoSerie As SerialPort, ByVal cmd As String, ByVal adr As Long, ByVal Longitud As Long _
        , ByVal LongRespuesta As Integer, ByVal timeout As Long, ByVal Espera As Boolean, Optional ByVal PseudoBin As Boolean = False) As Byte

        Dim txtBIN(600) As Byte
        Dim sendEmpty(1) As Byte
        Dim temps_inicial As Long
        Dim tocat As Boolean
        Dim n_trama As Integer

        ' = cmd No | cmd  32bits = adr | (16bits) Longitud| 2bytes xsum
        ' answers: cmd ->ACK | 
        'Inicioo: byte de STX -> Chr(02)
        'cmd
        'linea destino
        'contador introducido automaticamente por el USART.

        'fields are separated with spaces -> 

        If Not PuertoSerie.IsOpen Then
            PuertoSerie.Open()
        End If

        'vuelve a cero el buffer de la CPU
        Response = "W"
        PuertoSerie.DiscardInBuffer()
        EndOfFrameKinetisBootMode = False

        txtBIN(0) = 2 'STX
        txtBIN(1) = Asc(Mid(cmd, 1, 1))
        LongToStringHexaBin(adr, txtBIN, 2)
        ' Only the low 16 bits of Longitud are sent, high byte first: 300 gives 1 and 44.
        txtBIN(10) = (Longitud \ 256)
        txtBIN(11) = (Longitud And &HFF)

        ' Writes the two checksum characters into indices 12 and 13.
        AddCheckSumBuffer(txtBIN, 12)

        txtBIN(14) = 13

        sendEmpty(0) = &H8D

        n_trama = 0
        Do 'nunca hacemos mas de 3 intentos de reenviar esta trama.
            n_trama += 1
            'si es le primer envio del comando, mandamos solo uno de estos bytes BST,CMD,4bytes Direcc.,
            If n_trama > 1 Then
                CntReintentosCom += 1

                If cmd = "W" Then
                    vSyncToCommandMode(PuertoSerie, PseudoBin)
                Else
                    For t = 0 To 90
                        PuertoSerie.Write(sendEmpty, 0, 1)
                    Next
                End If
            End If

            'vuelve a cero el buffer de la CPU
            RxCounter = 0
            NumBytesRx = LongRespuesta
            Response = "W"  'WAITING RESPONSE
            PuertoSerie.DiscardInBuffer()
            EndOfFrameKinetisBootMode = False

            FlagLectura = "WAIT"
            If PseudoBin Then
                SendPeudoBinFormatFrame(PuertoSerie, txtBIN, 15)
            Else
                PuertoSerie.Write(txtBIN, 0, 15)

            End If

            ' With Espera False the frame is sent once and reported as RX_ACK without any wait,
            ' which also ends the retry loop.
            If Espera Then

                temps_inicial = Environment.TickCount()

                While FlagLectura = "WAIT" And ((temps_inicial + timeout) > Environment.TickCount())
                    Application.DoEvents()
                End While
                If FlagLectura = "OK" Then
                    ' A reply that arrived is checked with bTestCheckRx over LongRespuesta bytes,
                    ' and then byte 1 decides the result: 6 gives RX_ACK, 21 and any other value
                    ' RX_NAK. A wait that ran out gives RX_TIMEOUT.
                    If bTestCheckRx(LongRespuesta) Then
                        ucSendCommand2 = comResp.RX_NAK
                        If BufRx(1) = 6 Then ucSendCommand2 = comResp.RX_ACK
                        If BufRx(1) = 21 Then ucSendCommand2 = comResp.RX_NAK
                    Else
                        ucSendCommand2 = comResp.RX_BADCHECKSUM
                    End If
                Else
                    ucSendCommand2 = comResp.RX_TIMEOUT
                End If
            Else
                ucSendCommand2 = comResp.RX_ACK
            End If

        Loop While Not (ucSendCommand2 = 1) And n_trama < 3

    End Function

    ''' <summary>
    ''' Sends F, using a base value chosen by the two HW_Connected_Info bits plus InitialSector as
    ''' the address and NumSectors as the length. There are at most two tries with a 5-second wait
    ''' each, and each try may resend three times inside ucSendCommand2. The result is WF_OK only on
    ''' an ACK; when no try is acknowledged it stays WF_TIMEOUT.
    ''' </summary>
    Public Function EraseFlashSectors(ByRef PuertoSerie As SerialPort, ByVal txtMsg As TextBox, ByVal InitialSector As Integer, ByVal NumSectors As Integer) As Integer
        Dim SectorInicial As Long
        Dim numintentos As Integer
        Dim resultado As Integer
        Dim resultadoCom As comResp = comResp.RX_TIMEOUT

        'Modificación 3
        If HW_Connected_Info And 2 Then
            'Viene de C2
            If HW_Connected_Info And 1 Then
                SectorInicial = &HAA55600
            Else
                SectorInicial = &H55AA600
            End If
        Else 'es una C3 o un carton
            If HW_Connected_Info And 1 Then
                SectorInicial = &HAA55500
            Else
                SectorInicial = &H55AA500
            End If
        End If


        '**************************************************
        SectorInicial += InitialSector
        'entramos en modo updarte

        resultado = comErroresR.WF_TIMEOUT
        numintentos = 0

        While numintentos < 2 And resultadoCom <> comResp.RX_ACK
            resultadoCom = ucSendCommand2(PuertoSerie, "F", SectorInicial, NumSectors, 5, 5000, True, PseudoBinFormat)

            If resultadoCom = comResp.RX_ACK Then
                If FlagLectura = "OK" Then
                    If bTestCheckRx(5) Then
                        resultado = comErroresR.WF_FAIL
                        If BufRx(1) = 6 Then resultado = comErroresR.WF_OK
                        If BufRx(1) = 21 Then resultado = comErroresR.WF_FAIL
                    Else
                        resultado = comErroresR.WF_BAD_PARAM
                    End If
                End If
            End If

            numintentos = numintentos + 1
        End While

        EraseFlashSectors = resultado

    End Function
    ''' <summary>
    ''' Turns each byte into one character with Chr, in order.
    ''' </summary>
    Private Function Byte2String(ByVal values() As Byte) As String
        Dim cadena As String
        cadena = ""
        For count = 0 To values.Length - 1
            cadena &= Chr(values(count))
        Next
        Return cadena
    End Function
    ''' <summary>
    ''' Checks a reply of Length bytes in BufRx. It sums bytes 0 to Length - 4, adds Length - 3, and
    ''' compares with the 16-bit value held in BufRx(Length - 3) and BufRx(Length - 2). For a 5-byte
    ''' reply starting 2, 6, the sum is 2 + 6 + 2 = 10, so the checksum bytes must be 0 and 10.
    ''' </summary>
    Public Function bTestCheckRx(ByVal Length As Integer) As Boolean

        Dim checkRx As Long
        Dim temp As Long
        Dim Checksum As Long
        checkRx = 0

        For c = 0 To Length - 4
            temp = BufRx(c)
            checkRx = checkRx + temp
        Next c

        'ajustamos el error de del AddCheckSum:

        checkRx = checkRx + Length - 3

        Checksum = BufRx(Length - 3)
        Checksum = Checksum * 256
        Checksum = Checksum + BufRx(Length - 2)

        If checkRx = Checksum Then
            bTestCheckRx = True
        Else
            bTestCheckRx = False
        End If

    End Function

    ''' <summary>
    ''' Writes Longitud bytes from file offset Origen to flash address Destino. It sends W with the
    ''' start address, then data frames of up to 64 bytes read from fs, each tried up to 6 times,
    ''' then an empty data frame. The result is 1, 4 for a misaligned address or length, or WF_FAIL.
    ''' disp_count is advanced ByRef so the progress text spans several calls.
    ''' </summary>
    Public Function ProgFlashBlock(ByRef PuertoSerie As SerialPort, ByVal Origen As Long, ByVal Destino As Long, ByVal Longitud As Long, ByVal SeqCounter As Byte, ByVal txt1 As TextBox, ByVal fs As FileStream, ByRef disp_count As Long, ByVal disp_end As Long) As Integer
        'fs = FileStream binary
        Dim iError As Byte
        Dim FinalDestino As Long
        Dim Contador As Long
        Dim a As Long
        Dim offsetFichero As Long
        Dim bytesleidos As Long
        Dim intentos As Byte
        Dim TxtDisplay As String

        If Destino Mod 4 Then Return 4
        If Longitud Mod 4 Then Return 4

        FinalDestino = Destino + Longitud
        offsetFichero = Origen

        ' Only W carries an address. The data frames hold just a length, a sequence counter and
        ' the data, so they must follow in order.
        iError = ucSendCommand2(PuertoSerie, "W", Destino, 0, 5, 200, True, PseudoBinFormat) 'prep. flash burn (Testit no)
        TxtDisplay = txt1.Text
        If iError <> 1 Then

            MsgBox(My.Resources.textos.ConError, MsgBoxStyle.Critical)
            Return comErroresR.WF_FAIL

        Else
            If Not PuertoSerie.IsOpen Then
                PuertoSerie.Open()
            End If

            'Algoritmo que parte el bloque de sectores a grabar en bloques de 64 bytes
            'y recuperado del fichero binario esos 64 bytes, el bloque se envia a la
            'funcion ucSendFlashData para ser enviado por la linea serie.

            fs.Seek(offsetFichero, SeekOrigin.Begin)
            Dim offset As Integer = 0
            ' Mientras no leamos todo el bloque
            While Destino < FinalDestino
                'Si se acaba el espacio para grabar el bloque de 0 a FinalDestino.

                If offset = 0 Then
                    ' The progress text is refreshed on the first frame and then on every 11th
                    ' frame, since offset counts down from 10 to 0 between refreshes.
                    txt1.Text = TxtDisplay + "(" + Str(disp_count) + "/" + Str(disp_end) + ")"
                    offset = 10
                Else
                    offset -= 1
                End If

                ' Example: Longitud 100 gives one 64-byte frame followed by one 36-byte frame.
                If (Destino + 64) <= FinalDestino Then
                    'bytesleidos = la longitud siempre
                    bytesleidos = 64
                Else
                    bytesleidos = FinalDestino - Destino
                End If
                'Si no hay más espacio alomenos el espacio de la trama de envío
                'que será de 64bytes, se lee del fichero el resto de bytes que
                'quedan para terminar. En caso de no quedar, el bucle no entra ya que

                'Bucle de lectura de Destino un espacio para 64 bytes
                For a = 0 To bytesleidos - 1
                    ' Bytes are read in sequence from the position set by the Seek above, so the
                    ' file position and Destino advance together.
                    Flash_Data(a) = fs.ReadByte()
                Next

                intentos = 0
                iError = comResp.RX_NAK
                ' Each frame is sent with no internal retry (Reintentar False) and an 800 ms wait,
                ' so this loop alone gives up to 6 attempts. Each failed attempt counts in both
                ' FallosRx and CntReintentosCom.
                While iError <> comResp.RX_ACK And intentos < 6
                    'Envio de la trama.
                    iError = ucSendFlashData(PuertoSerie, Flash_Data, bytesleidos, SeqCounter, 800, False, PseudoBinFormat)
                    If iError <> 1 Then

                        FallosRx += 1
                        CntReintentosCom += 1

                    End If

                    intentos += 1

                End While

                ' The counter wraps from 255 to 0: frame 1 of a call carries 0, frame 256 carries
                ' 255 and frame 257 carries 0 again.
                If SeqCounter = 255 Then
                    SeqCounter = 0
                Else
                    SeqCounter = SeqCounter + 1
                End If

                ' After six failures the stream is closed here, the link is resynchronised and an
                ' empty data frame is sent, and the result is WF_FAIL. The caller must not read fs
                ' after this.
                If iError <> 1 Then

                    txt1.Text = TxtDisplay + "(" + Str(disp_count) + "/" + Str(disp_end) + ")"

                    MsgBox(My.Resources.textos.ErrorWriteFlash)
                    fs.Close()
                    txt1.Text &= vbCrLf
                    txt1.Text &= My.Resources.textos.WriteFail + vbCrLf

                    'Here we must recover the BL mode by Finding a non ending Flash file transfer.  (FFFFFF)
                    vSyncToCommandMode(PuertoSerie, PseudoBinFormat)
                    If ucSendFlashData(PuertoSerie, Flash_Data, 0, 0, 300, False, PseudoBinFormat) <> 1 Then
                        MsgBox(My.Resources.textos.ErrorExitWriteMode)
                    End If

                    EnableAllButtons()
                    ProgFlashBlock = comErroresR.WF_FAIL
                    Exit Function

                End If
                Destino += bytesleidos
                disp_count += bytesleidos
            End While

            txt1.Text = TxtDisplay + "(" + Str(disp_count) + "/" + Str(disp_end) + ")"

            ' An empty data frame with retries ends the write sequence. A failure here is only
            ' reported, and the function still returns 1.
            If ucSendFlashData(PuertoSerie, Flash_Data, 0, 0, 300, True, PseudoBinFormat) <> 1 Then
                MsgBox(My.Resources.textos.ErrorExitWriteMode)
            End If

        End If
        ProgFlashBlock = 1

    End Function

    ''' <summary>
    ''' Sends G with one of four fixed argument values chosen by bits 1 and 0 of HW_Connected_Info,
    ''' waiting 1500 ms. Actualiza treats a result of 1 (RX_ACK) as success.
    ''' </summary>
    Public Function EraseFlashInstalBootLoader(ByRef PuertoSerie As SerialPort) As Byte
        Dim ContadorSectors As Long
        If HW_Connected_Info And 2 Then
            'Viene de C2
            If HW_Connected_Info And 1 Then
                ContadorSectors = &H55A01A5
            Else
                ContadorSectors = &H55A015A
            End If
        Else 'es una C3 o un carton
            If HW_Connected_Info And 1 Then
                ContadorSectors = &H55A00A5
            Else
                ContadorSectors = &H55A005A
            End If
        End If


        EraseFlashInstalBootLoader = ucSendCommand2(PuertoSerie, "G", ContadorSectors, 0, 5, 1500, True, PseudoBinFormat) 'erase flash (flash burn no testit)


    End Function

    ''' <summary>
    ''' Builds a data frame of Longitud + 8 bytes: STX, "A", length high and low, Counter, the data,
    ''' a 16-bit checksum and CR. A 64-byte block gives 72 bytes. The frame is sent up to 3 times
    ''' when Reintentar is True, and each resend is preceded by 145 &amp;H8D characters.
    ''' </summary>
    Public Function ucSendFlashData(ByRef PuertoSerie As SerialPort, ByVal DataBuffer() As Byte, ByVal Longitud As Long, ByVal Counter As Byte, ByVal timeout As Long, Optional ByVal Reintentar As Boolean = True, Optional ByVal PseudoBin As Boolean = False) As Byte
        Dim n_trama As Integer
        Dim i As Integer
        Dim temps_inicial As Long
        Dim tocat As Boolean
        Dim txtBIN(600) As Byte

        ' Any runtime error jumps to the end and returns the default 0, which every caller treats
        ' as failure because it is not 1.
        On Error GoTo EnviarDatosError

        If Not PuertoSerie.IsOpen Then
            PuertoSerie.Open()
        End If
        PuertoSerie.DiscardInBuffer()

        RxCounter = 0
        NumBytesRx = 5
        FlagLectura = "WAIT"

        txtBIN(0) = 2
        txtBIN(1) = Asc("A")
        txtBIN(2) = Longitud \ 256
        txtBIN(3) = Longitud And &HFF
        txtBIN(4) = Counter
        Dim checksum As Long
        checksum = 0
        For i = 0 To 4
            checksum = checksum + txtBIN(i)
        Next

        Dim BufferEscriptura As Long
        Dim a As Integer
        BufferEscriptura = 5

        For a = 0 To Longitud - 1
            txtBIN(BufferEscriptura) = DataBuffer(a)
            checksum = checksum + DataBuffer(a)
            BufferEscriptura = BufferEscriptura + 1
        Next

        ' The added Longitud + 5 equals the L - 3 rule bTestCheckRx applies to a frame of length
        ' L. For an empty frame, bytes 2, 65, 0, 0, 0 sum to 67, plus 5 gives 72, so the checksum
        ' bytes are 0 and 72.
        checksum = checksum + Longitud + 5

        ' Masking with 65280 keeps bits 8 to 15, so sums above 65535 lose their upper bits.
        txtBIN(Longitud + 5) = (checksum And 65280) \ 256
        txtBIN(Longitud + 6) = checksum And &HFF
        txtBIN(Longitud + 7) = &HD

        n_trama = 0
        Do
            n_trama += 1
            If n_trama > 1 Then
                CntReintentosCom += 1

                For i = 1 To 145
                    PuertoSerie.Write(Chr(&H8D))
                Next
            End If

            PuertoSerie.DiscardInBuffer()
            EndOfFrameKinetisBootMode = False
            'vuelve a cero el buffer de la CPU
            RxCounter = 0
            NumBytesRx = 5

            FlagLectura = "WAIT"

            If PseudoBin Then

                SendPeudoBinFormatFrame(PuertoSerie, txtBIN, Longitud + 8)
            Else
                PuertoSerie.Write(txtBIN, 0, Longitud + 8)

            End If
            temps_inicial = Environment.TickCount()
            While FlagLectura = "WAIT" And ((temps_inicial + timeout) > Environment.TickCount())
                Application.DoEvents()
            End While

            If FlagLectura = "OK" Then
                If bTestCheckRx(5) Then
                    ucSendFlashData = comResp.RX_NAK
                    If BufRx(1) = 6 Then ucSendFlashData = comResp.RX_ACK
                    If BufRx(1) = 21 Then ucSendFlashData = comResp.RX_NAK
                Else
                    ucSendFlashData = comResp.RX_BADCHECKSUM
                End If
            Else
                ucSendFlashData = comResp.RX_TIMEOUT
            End If
        Loop While Not (ucSendFlashData = 1) And n_trama < 3 And Reintentar

EnviarDatosError:
        Exit Function
    End Function

    ''' <summary>
    ''' Returns two characters, Val \ 256 and the low byte of Val, for the length field of
    ''' ucSendCommand_vella; 300 gives Chr(1) &amp; Chr(44).
    ''' </summary>
    Public Function IntToString(ByVal Val As Integer) As String
        Dim b As Long
        Dim a As Byte
        Dim txt1 As String
        txt1 = ""
        b = Int(Val / 256)
        a = Val And &HFF
        IntToString = txt1 & Chr(b) & Chr(a)
    End Function

    ''' <summary>
    ''' Sends two commands in order: C with the start address, then L with the end address,
    ''' expecting a 9-byte reply. BufRx(2) to BufRx(5) are read as four hex nibbles, most
    ''' significant first, so low nibbles 1, 2, 3, 4 give &amp;H1234. If either command fails,
    ''' check_recibido is 0 and that command's comResp code is returned.
    ''' </summary>
    Public Function ReadFlashBlockChecksum(ByRef PuertoSerie As SerialPort, ByVal Initial_adr As Long, ByVal End_adr As Long, ByRef check_recibido As Long) As Byte
        Dim iError As Byte
        iError = ucSendCommand2(PuertoSerie, "C", Initial_adr, 0, 5, 500, True, PseudoBinFormat)
        If iError <> 1 Then
            check_recibido = 0
            ReadFlashBlockChecksum = iError
        Else
            iError = ucSendCommand2(PuertoSerie, "L", End_adr, 0, 9, 1000, True, PseudoBinFormat)
            If iError <> 1 Then
                check_recibido = 0
                ReadFlashBlockChecksum = iError
            Else
                Dim n As Integer
                Dim suma As Long
                suma = 0
                For n = 2 To 5
                    suma = suma * 16
                    suma = suma + (BufRx(n) And &HF)
                Next
                check_recibido = suma
                ReadFlashBlockChecksum = iError
            End If
        End If
    End Function

    ''' <summary>
    ''' Compares the device checksum over Adr_Inici to Adr_Inici + Longitud - 1 with the file
    ''' checksum over the matching range. It returns 1, VF_VISOR_ERROR when the device command
    ''' fails, VF_FILE_ERROR when the file read fails, or VF_VERIF_FAIL on a mismatch. Both sums are
    ''' limited to 16 bits, so they compare directly.
    ''' </summary>
    Public Function VerifyDataWrited(ByRef PuertoSerie As SerialPort, ByVal fs As FileStream, ByVal Off_Inici As Long, ByVal Adr_Inici As Long, ByVal Longitud As Long) As Byte
        '
        'Funcion responsable de verificar que es tan fiable como lento.!

        'After writting the sectors with no error, read form flash the checksum and compare with the checksum of our data file adding the bytes in the selected zone
        'adr_inici = Starting address in flash memory
        'off_inici = starting address in the data file.

        Dim check_file As Long, check_rx As Long, iError As Byte
        Dim addr_fi As Long, AdrOffSetFi As Long
        addr_fi = Adr_Inici + Longitud - 1
        AdrOffSetFi = Off_Inici + Longitud - 1
        iError = ReadFlashBlockChecksum(PuertoSerie, Adr_Inici, addr_fi, check_rx)

        If iError <> 1 Then VerifyDataWrited = comErroresV.VF_VISOR_ERROR : Exit Function
        If Not ReadFileBinBlockChecksum(fs, Off_Inici, AdrOffSetFi, check_file) Then VerifyDataWrited = comErroresV.VF_FILE_ERROR : Exit Function
        If check_file <> check_rx Then VerifyDataWrited = comErroresV.VF_VERIF_FAIL : Exit Function
        VerifyDataWrited = 1
    End Function

    ''' <summary>
    ''' Same checks as VerifyDataWrited, with the flash address first and NumBytes as the length,
    ''' returning the comErroresV member directly.
    ''' </summary>
    Public Function VerifyDataWrited2(ByRef PuertoSerie As SerialPort, ByVal fs As FileStream, ByVal Adr_Inici_Flash As Long, ByVal Adr_Inici_Fitxer As Long, ByVal NumBytes As Long) As comErroresV
        Dim check_file As Long, check_rx As Long, iError As Byte

        iError = ReadFlashBlockChecksum(PuertoSerie, Adr_Inici_Flash, Adr_Inici_Flash + NumBytes - 1, check_rx)

        If iError <> 1 Then Return comErroresV.VF_VISOR_ERROR
        If Not ReadFileBinBlockChecksum(fs, Adr_Inici_Fitxer, Adr_Inici_Fitxer + NumBytes - 1, check_file) Then Return comErroresV.VF_FILE_ERROR
        If check_file <> check_rx Then Return comErroresV.VF_VERIF_FAIL
        Return comErroresV.VF_OK
    End Function

    'EXPERIMENTAL
    Public Function ReadFileBinBlockChecksum(ByVal fs As FileStream, ByVal Initial_adr As Long, ByVal End_adr As Long, ByRef check_fichero As Long) As Boolean
        ' Sums the range as 16-bit words, low byte first, keeping the total modulo 65536. For
        ' example, bytes 01 02 03 04 give &H0201 + &H0403 = &H0604. Stepping by 2, a 16-byte range
        ' reads 8 words. A read past the end of the file raises an error, which returns False with
        ' a checksum of 0.
        On Error GoTo error_lectura
        Dim a As Long, dada As Long, high_d As Long, low_d As Byte, check As Long
        fs.Seek(Initial_adr, SeekOrigin.Begin)
        check = 0

        For a = Initial_adr To End_adr Step 2
            low_d = fs.ReadByte
            high_d = CByte(fs.ReadByte)
            high_d = high_d * 256
            dada = high_d + low_d
            check = check + dada
            check = check And &HFFFF
        Next

        check_fichero = check
        Return True
error_lectura:

        'SI EL FICHERO BINARIO SE TERMINÓ, ENTONCES, SIMPLEMENTE CONTINUAMOS CONEL CHECKSUM
        check_fichero = 0
        Return False

    End Function


    ''' <summary>
    ''' Returns the comErroresV member's name for display, or "???" for any other code, such as a
    ''' comResp value passed on by mistake of type.
    ''' </summary>
    Public Function GetVerificationErrorText(ByVal codi As Integer) As String
        Select Case codi
            Case comErroresV.VF_VERIF_FAIL
                Return "VF_VERIF_FAIL"
            Case comErroresV.VF_VISOR_ERROR
                Return "VF_VISOR_ERROR"
            Case comErroresV.VF_OK
                Return "VF_OK"
            Case comErroresV.VF_FILE_ERROR
                Return "VF_FILE_ERROR"
        End Select
        Return "???"
    End Function

    ''' <summary>
    ''' Moves every character above "9" up 7 code points, so nibble characters ":" to "?" become "A"
    ''' to "F" and digits pass through; "0:3?" becomes "0A3F".
    ''' </summary>
    Public Function ConvertToRealASCII(ByVal strhex As String) As String
        'de strhex tal y como llega por el puerto serie a la float_display
        Dim cadena As String, cadena2 As String, inicial As String
        Dim counter As Long

        cadena = ""
        For counter = 1 To Len(strhex)
            cadena2 = Mid(strhex, counter, 1)
            If cadena2 > "9" Then cadena2 = Chr(Asc(cadena2) + 7)
            cadena += cadena2
        Next
        ConvertToRealASCII = cadena
    End Function

    ''' <summary>
    ''' Each character adds the low nibble of its code, after codes above 65 are lowered by 8. Any
    ''' code left outside 48 to 63 makes the whole result 999999. Digits contribute 0 to 9, so
    ''' "0100" gives 256.
    ''' </summary>
    Public Function StringHexToLong(ByVal value As String) As Long
        'De un string con valor hexa "FF112233" lo convierte  un valor long

        Dim temp As Long
        Dim bytetemp As Byte
        Dim counter As Integer
        Dim num As Long
        num = 0
        value = UCase(value)

        For counter = 1 To Len(value)
            bytetemp = Asc(Mid(value, counter, 1))
            If bytetemp > 65 Then bytetemp = bytetemp - 8
            If (bytetemp < 48) Or (bytetemp > (48 + 15)) Then
                StringHexToLong = 999999
                Exit Function
            Else
                bytetemp = bytetemp And &HF
                num = num * 16
                num = num + bytetemp
            End If
        Next

        StringHexToLong = num
    End Function

    ''' <summary>
    ''' Encodes Val as eight characters, two per byte starting with the most significant, each
    ''' nibble as Chr(nibble + 48). Nibbles 10 to 15 therefore become ":" to "?", so &amp;H1A2B
    ''' gives "00001:2;".
    ''' </summary>
    Public Function LongToStringHexa(ByVal Val As Long) As String
        Dim b As Long
        Dim LL, HH, a As Byte
        Dim txt1 As String
        txt1 = ""
        b = Int(Val / &H1000000)
        a = b And &HF
        b = (b And &HF0) \ 16
        txt1 = txt1 & Chr(b + 48) & Chr(a + 48)
        b = Int(Val / &H10000)
        a = b And &HF
        b = (b And &HF0) \ 16
        txt1 = txt1 & Chr(b + 48) & Chr(a + 48)
        b = Int(Val / &H100)
        a = b And &HF
        b = (b And &HF0) \ 16
        txt1 = txt1 & Chr(b + 48) & Chr(a + 48)
        b = Int(Val)
        a = b And &HF
        b = (b And &HF0) \ 16
        LongToStringHexa = txt1 & Chr(b + 48) & Chr(a + 48)
    End Function

    ''' <summary>
    ''' Writes the same eight codes into buf(pos) to buf(pos + 7); ucSendCommand2 places the address
    ''' at indices 2 to 9.
    ''' </summary>
    Public Sub LongToStringHexaBin(ByVal Val As Long, ByRef buf() As Byte, ByVal pos As Integer)
        'FUNCIO IDENTICA A LongToStringHexa , pero en comptes de generar un string, es va introduint en la poscio
        'corresponent d'un array de bytes, pel trameig binari que ha d'anar per el kinetis

        Dim b As Long
        Dim LL, HH, a As Byte

        b = Int(Val / &H1000000)
        a = b And &HF
        b = (b And &HF0) \ 16
        buf(pos + 0) = b + 48
        buf(pos + 1) = a + 48
        b = Int(Val / &H10000)
        a = b And &HF
        b = (b And &HF0) \ 16
        buf(pos + 2) = b + 48
        buf(pos + 3) = a + 48
        b = Int(Val / &H100)
        a = b And &HF
        b = (b And &HF0) \ 16
        buf(pos + 4) = b + 48
        buf(pos + 5) = a + 48
        b = Int(Val)
        a = b And &HF
        b = (b And &HF0) \ 16
        buf(pos + 6) = b + 48
        buf(pos + 7) = a + 48

    End Sub
    ''' <summary>
    ''' Adds the string length to the sum of its character codes, keeps the low byte, and appends it
    ''' as two nibble characters (nibble + 48). For "AB", 65 + 66 + 2 = 133 = &amp;H85, which gives
    ''' "AB85".
    ''' </summary>
    Public Function AddCheckSum(ByVal Instring As String) As String
        Dim a As Integer
        Dim l, c As Integer
        l = Len(Instring)
        c = 0
        For a = 1 To l
            c = c + Asc(Mid(Instring, a, 1))
        Next
        c = (c + l) And &HFF
        Dim b As Byte
        b = c And &HF
        c = (c And &HF0) \ 16
        AddCheckSum = Instring & Chr(c + 48) & Chr(b + 48)
    End Function

    ''' <summary>
    ''' Array form of AddCheckSum: sums buf(0) to buf(longBuffer - 1), adds longBuffer, and writes
    ''' the two characters at buf(longBuffer) and buf(longBuffer + 1). For a 12-byte command header
    ''' they land at indices 12 and 13.
    ''' </summary>
    Public Sub AddCheckSumBuffer(ByRef buf() As Byte, ByVal longBuffer As Integer)
        ' AGAFEM EL METODE D'ADDCKHKSUM, pero canviem Instrin per buffer de bytes
        '
        Dim a As Integer
        Dim l, c As Integer
        l = longBuffer
        c = 0
        For a = 0 To l - 1
            c = c + buf(a)
        Next
        c = (c + l) And &HFF
        Dim b As Byte
        b = c And &HF
        c = (c And &HF0) \ 16
        buf(l) = c + 48
        buf(l + 1) = b + 48
    End Sub
#End Region

    ''' <summary>
    ''' Closing goes through FormBootLoader_FormClosing, which refuses while an update keeps
    ''' butExaminar disabled.
    ''' </summary>
    Private Sub butExit_Click(sender As System.Object, e As System.EventArgs) Handles butExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The Spanish manual is chosen only for the exact culture name es-ES; every other culture,
    ''' including other Spanish ones, gets the English file.
    ''' </summary>
    Private Sub ContenidoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim strArchivoAyuda As String

        If Threading.Thread.CurrentThread.CurrentCulture.ToString = "es-ES" Then
            strArchivoAyuda = "SWIFT PC Manual Bootloader-es.pdf"
        Else
            strArchivoAyuda = "SWIFT PC Manual Bootloader-en.pdf"
        End If

        archivo.Abrir_Archivo_Externo(DirectoriPrograma + "\Manual\" + strArchivoAyuda, "", -1)

    End Sub

    ''' <summary>
    ''' Shows FormHelp modally and disposes it once it closes.
    ''' </summary>
    Private Sub AyudaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AyudaToolStripMenuItem.Click
        Dim frm As New FormHelp
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Sends D in plain format, expecting a 10-byte reply within 100 ms. BufRx(2) is the bus
    ''' address, and BufRx(3) to BufRx(6) each give two characters from their nibbles, so &amp;H12
    ''' &amp;H34 &amp;H56 &amp;H78 yields "12345678".
    ''' </summary>
    Public Function ReadExtraInfo(ByRef PuertoSerie As SerialPort, ByRef BusAdr As Integer, ByRef SNR As String) As Boolean
        Dim resp As Byte
        resp = ucSendCommand2(PuertoSerie, "D", 0, 0, 10, 100, True, False)
        If resp <> 1 Then
            Return False
        End If

        BusAdr = BufRx(2)
        SNR = ""
        For z = 3 To 6
            Dim MSB As Byte = BufRx(z) \ 16
            Dim lsb As Byte = BufRx(z) And 15
            SNR = SNR & Chr(&H30 + MSB) & Chr(&H30 + lsb)

        Next
        Return True
    End Function


    ''' <summary>
    ''' Applies the same 115200 8N1 settings as the update path and leaves the port closed;
    ''' ucSendCommand2 opens it when needed.
    ''' </summary>
    Private Sub cmdTestRead_Click(sender As System.Object, e As System.EventArgs) Handles cmdTestRead.Click
        Dim PuertoSerie As SerialPort
        Dim Bus As Integer
        Dim snr As String = ""
        Dim resp As Boolean

        PuertoSerie = GlobalSerialPort
        If PuertoSerie.IsOpen Then PuertoSerie.Close()
        PuertoSerie.PortName = "COM" + My.Settings.PuertoBL


        PuertoSerie.BaudRate = 115200
        PuertoSerie.Parity = Parity.None
        PuertoSerie.DataBits = 8
        PuertoSerie.StopBits = StopBits.One
        PuertoSerie.WriteBufferSize = 512
        PuertoSerie.Encoding = System.Text.Encoding.GetEncoding(1252)

        resp = ReadExtraInfo(PuertoSerie, Bus, snr)

        If resp Then
            MsgBox("Lectura correcta : " & Str(Bus) & " , " & snr)
        Else
            MsgBox("Fallo lectura")
        End If

    End Sub

    ''' <summary>
    ''' Writes a fixed byte sequence to the port, opening it first if needed, and reads nothing
    ''' back.
    ''' </summary>
    Private Sub butREMOTEACC_Click(sender As System.Object, e As System.EventArgs) Handles butREMOTEACC.Click
        Dim PuertoSerie As SerialPort
        Dim cmd As String
        PuertoSerie = GlobalSerialPort
        If Not PuertoSerie.IsOpen Then PuertoSerie.Open()

        'First_Step => Identifing Himself

        cmd = Chr(1) + Chr(240) + "**" + Chr(160) & Chr(215) + Chr(7) + "]" + Chr(129) + Chr(15) + "%:"
        cmd = cmd & "2802BA" & Chr(1) & "000" & Chr(224)

        PuertoSerie.Write(cmd)

    End Sub

    ''' <summary>
    ''' Same as butREMOTEACC_Click except for the last characters of the sequence; no reply is
    ''' awaited.
    ''' </summary>
    Private Sub Button1_Click_1(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim PuertoSerie As SerialPort
        Dim cmd As String
        PuertoSerie = GlobalSerialPort
        If Not PuertoSerie.IsOpen Then PuertoSerie.Open()

        'First_Step => Identifing Himself

        cmd = Chr(1) + Chr(240) + "**" + Chr(160) & Chr(215) + Chr(7) + "]" + Chr(129) + Chr(15) + "%:"
        cmd = cmd & "2802CA" & Chr(1) & "000" & Chr(225)

        PuertoSerie.Write(cmd)

    End Sub

    ''' <summary>
    ''' Lets the user pick a device in FormDirectDeviceSelect. If RemoteSNRSelected is then
    ''' non-zero, it sends the PIN and reads the device's information into the labels. A wrong PIN
    ''' (&amp;H81) is reported, but the information read still runs, and the port is closed at the
    ''' end either way.
    ''' </summary>
    Private Sub butRemoteSearch_Click(sender As System.Object, e As System.EventArgs) Handles butRemoteSearch.Click
        Dim Frm As New FormDirectDeviceSelect
        If GlobalSerialPort.IsOpen Then GlobalSerialPort.Close()

        lblPROTECTED.Visible = False

        Frm.bInBootloaderForm = True

        Frm.ShowDialog()

        Frm.Dispose()


        If RemoteSNRSelected Then
            Dim BusAddress As Integer, SerialNumber As Integer, CalSwitch As Integer, CalSwitchSW As Integer
            Dim BootVersion As Integer, VSoft As String
            Dim ErrorCodePIN As Integer, ErrorCodeCalSwitch As Integer
            Dim SeZoneNum As Integer

            txtInfo.Text = ""
            VSoft = ""

            If (EntrarPIN_SNR(GlobalSerialPort, RemoteSNRSelected, UserPIN, ErrorCodePIN, ErrorCodeCalSwitch)) Then
                If (ErrorCodePIN = &H81) Then
                    MsgBox(My.Resources.textos.PIN_Incorrecto, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
                End If
            End If

            If (LeerInformacionEquipo(GlobalSerialPort, RemoteSNRSelected, BusAddress, SerialNumber, BootVersion, CalSwitch, CalSwitchSW, ErrorCodeCalSwitch, SeZoneNum, VSoft)) Then
                lblSNR.Text = RemoteSNRSelected.ToString
                lblBusAddress.Text = CStr(BusAddress)

                ' This handler only ever shows the protected label; it was hidden at the start, so
                ' an unprotected device leaves it hidden.
                If (CalSwitch = &H81 Or CalSwitchSW = &H81) Then
                    lblPROTECTED.Visible = True
                End If

                lblSWVersion.Text = VSoft

            End If
            GroupBox2.Visible = True

        Else
            lblSNR.Text = "···"
            lblBusAddress.Text = "···"
            lblSWVersion.Text = "..."
            lblPROTECTED.Visible = False
            lblUNPROTECTED.Visible = False
            GroupBox2.Visible = False
        End If

        If GlobalSerialPort.IsOpen Then GlobalSerialPort.Close()
    End Sub

End Class
