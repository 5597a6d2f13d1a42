''' <summary>
''' Dialog that finds one device on a serial link by serial number, by bus address or by direct
''' access, checks the user's PIN, and shows the device's serial number, bus address, software
''' version and protection state. The Acceder button, or Enter in any of the text boxes, runs
''' BuscarYMostrarDatos. That calls BuscarEquipo, which queries the device over
''' FormAccesoManual.SerialPort1 and then sends the PIN over GlobalSerialPort. On success,
''' LeerInformacionEquipo reads the details and AtualizaInformacionEquipo shows them. The outcome is
''' passed back through the shared RemoteSNRSelected and RemoteAdrSelected, where 0 means nothing
''' was selected. Accept saves the chosen search method to My.Settings.SearchOption, and Load and
''' Shown read it back the next time.
''' </summary>
Public Class FormDirectDeviceSelect
    ''' <summary>
    ''' Set by the caller; it chooses which follow-up hint (remote keyboard or update keyboard) is
    ''' added to every "device not found" message.
    ''' </summary>
    Public bInBootloaderForm As Boolean
    Private bBusquedaFeta As Boolean

    ''' <summary>
    ''' Exactly one of the two protection labels is made visible, so the pair always matches
    ''' SW_protected.
    ''' </summary>
    Private Sub AtualizaInformacionEquipo(ByVal SNR As Long, ByVal BusAdr As Integer, ByVal SW_Ver As String, ByVal SW_protected As Boolean)

        lblSNR.Text = SNR.ToString
        lblBusAddress.Text = BusAdr.ToString
        lblSWVersion.Text = SW_Ver
        lblPROTECTED.Visible = SW_protected
        lblUNPROTECTED.Visible = Not SW_protected

    End Sub

    ''' <summary>
    ''' Called before each search; Refresh repaints the placeholders at once, because the search
    ''' that follows blocks the UI thread and the old values would otherwise stay on screen until it
    ''' ends.
    ''' </summary>
    Private Sub BorraInformacionEquipo()
        lblSNR.Text = "···"
        lblBusAddress.Text = "···"
        lblSWVersion.Text = "···"


        lblSNR.Refresh()
        lblBusAddress.Refresh()
        lblSWVersion.Refresh()

        lblUNPROTECTED.Visible = False
        lblPROTECTED.Visible = False

    End Sub

    ''' <summary>
    ''' Opens the port, checks the PIN format, then tries the one search method whose radio button
    ''' is checked. Any runtime error jumps to ErrBuscarEquipo. Returns True only when a serial
    ''' number was read back and a required PIN was not refused.
    ''' </summary>
    Private Function BuscarEquipo() As Boolean
        Dim i As Integer
        Dim AccessResult As Integer
        Dim TempAdrinFunction As Integer
        Dim TempPINinFunctions As Integer
        Dim TempStatusInFunction As Integer
        Dim DataFromSWIFT(60) As Byte

        On Error GoTo ErrBuscarEquipo
        ' Closing first means Open does not fail on a port left open by earlier use; if Open
        ' itself fails, error 5 is reported by the handler below with the port-busy text.
        If (FormAccesoManual.SerialPort1.IsOpen) Then FormAccesoManual.SerialPort1.Close()
        FormAccesoManual.SerialPort1.Open()
        ' The selection is cleared before anything can exit, so any early return leaves
        ' RemoteSNRSelected at 0, which the final check reads as "not found".
        RemoteAdrSelected = 0
        RemoteSNRSelected = 0
        BorraInformacionEquipo()

        'Chequear PIN
        If (txtPIN_Access.TextLength < 4 And bExigirPIN) = True Then GoTo PinFormatoIncorrecto

        UserPIN = txtPIN_Access.Text


        If (txtPIN_Access.TextLength < 4) Then UserPIN = "0000"

        ByteFinalDeMensaje = 243
        System.Threading.Thread.Sleep(50) 'antes de emepzar reconocimiento, esperar un rato más

        If rbAccessBySNR.Checked Then
            ' Val returns 0 for an empty box, so it fails the 1000 minimum; a number too large for
            ' Integer raises an overflow that ends in the generic branch of the error handler.
            i = Val(txtSNR.Text)
            If i < 1000 Then GoTo NumeroSerieIncorrecto
PasoIntentoAcceso1:

            ' Each attempt first puts the devices into PC control mode and then sends the "S"
            ' query with a 1000 timeout; a nonzero result gets exactly one retry before the error
            ' is shown.
            RemoteFunctions.PonerEquiposEnPCControlMode(FormAccesoManual.SerialPort1)
            AccessResult = RemoteFunctions.SendMsgCNTRLToSWIFT_SNR(FormAccesoManual.SerialPort1, i, "S", DataFromSWIFT, 1000)
            If (AccessResult <> 0) Then
                'Una segunda oportunidad al proceso de compronar acceso
                AccessResult = RemoteFunctions.SendMsgCNTRLToSWIFT_SNR(FormAccesoManual.SerialPort1, i, "S", DataFromSWIFT, 1000)
            End If

            If AccessResult = 0 Then
                ' The serial number is decoded from the reply bytes starting at index 8; a nonzero
                ' value here is what marks the device as found.
                RemoteSNRSelected = RemoteFunctions.lDecodificarNumeroPseudoBinarioArray(DataFromSWIFT, 8)
                RemoteAdrSelected = TempAdrinFunction
            Else
                'Access error on SNR
                If Not bInBootloaderForm Then
                    MsgBox(My.Resources.textos.EquipoNoEncontrado & vbCrLf & vbCrLf & My.Resources.textos.WarEnterRemoteKeyboard, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
                Else
                    MsgBox(My.Resources.textos.EquipoNoEncontrado & vbCrLf & vbCrLf & My.Resources.textos.WarEnterUpdateKeyboard, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
                End If
            End If
        End If

        If rbAccessByBusAdr.Checked Then

            TempAdrinFunction = Val(txtBusAddress.Text)

            ' Only bus addresses 1 to 99 are accepted ("0" or "150" go to BusAddressIncorrecto),
            ' so the CByte conversions below always get a value that fits in a byte.
            If TempAdrinFunction > 99 Or TempAdrinFunction < 1 Then GoTo BusAddressIncorrecto
PasoIntentoAcceso2:

            RemoteFunctions.PonerEquiposEnPCControlMode(FormAccesoManual.SerialPort1)

            AccessResult = RemoteFunctions.SendMsgCNTRLToSWIFT_Adr(FormAccesoManual.SerialPort1, CByte(TempAdrinFunction), "S", DataFromSWIFT, 1000, True)
            If (AccessResult <> 0) Then
                'Una segunda oportunidad al proceso de compronar acceso
                AccessResult = RemoteFunctions.SendMsgCNTRLToSWIFT_Adr(FormAccesoManual.SerialPort1, CByte(TempAdrinFunction), "S", DataFromSWIFT, 1000, True)
            End If

            If AccessResult = 0 Then

                RemoteSNRSelected = RemoteFunctions.lDecodificarNumeroPseudoBinarioArray(DataFromSWIFT, 8)
                RemoteAdrSelected = TempAdrinFunction
            Else
                'Access error on bus address
                If Not bInBootloaderForm Then
                    MsgBox(My.Resources.textos.EquipoNoEncontrado & vbCrLf & vbCrLf & My.Resources.textos.WarEnterRemoteKeyboard, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
                Else
                    MsgBox(My.Resources.textos.EquipoNoEncontrado & vbCrLf & vbCrLf & My.Resources.textos.WarEnterUpdateKeyboard, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
                End If
            End If
        End If

        ' Direct access always queries address 126 and stores 0 as the selected address, so the
        ' caller sees only a serial number.
        If rbAccessDirect.Checked Then
PasoIntentoAcceso3:
            RemoteFunctions.PonerEquiposEnPCControlMode(FormAccesoManual.SerialPort1)

            AccessResult = RemoteFunctions.SendMsgCNTRLToSWIFT_Adr(FormAccesoManual.SerialPort1, 126, "S", DataFromSWIFT, 1000, True)
            If (AccessResult <> 0) Then
                'Una segunda oportunidad al proceso de compronar acceso
                AccessResult = RemoteFunctions.SendMsgCNTRLToSWIFT_Adr(FormAccesoManual.SerialPort1, 126, "S", DataFromSWIFT, 1000, True)
            End If


            If AccessResult = 0 Then

                RemoteSNRSelected = RemoteFunctions.lDecodificarNumeroPseudoBinarioArray(DataFromSWIFT, 8)
                RemoteAdrSelected = 0
            Else
                'Access error on direct access
                If Not bInBootloaderForm Then
                    MsgBox(My.Resources.textos.EquipoNoEncontrado & vbCrLf & vbCrLf & My.Resources.textos.WarEnterRemoteKeyboard, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
                Else
                    MsgBox(My.Resources.textos.EquipoNoEncontrado & vbCrLf & vbCrLf & My.Resources.textos.WarEnterUpdateKeyboard, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
                End If
            End If
        End If
        ' The port is closed before the PIN step, which sends through GlobalSerialPort instead.
        If (FormAccesoManual.SerialPort1.IsOpen) Then
            FormAccesoManual.SerialPort1.Close()
        End If

        ' A device that answered returns True even if the PIN is not sent or EntrarPIN_SNR returns
        ' False; only a reply of 129 while a PIN is required turns the result into False. The PIN
        ' is sent when it is required or is exactly 4 characters, so a 6-character PIN with no
        ' requirement is not sent.
        If RemoteSNRSelected <> 0 Then
            BuscarEquipo = True
            If (bExigirPIN = True) Or (UserPIN.Length = 4) Then
                If RemoteFunctions.EntrarPIN_SNR(GlobalSerialPort, RemoteSNRSelected, UserPIN, TempPINinFunctions, TempStatusInFunction) = True Then
                    If (TempPINinFunctions = 129) And (bExigirPIN = True) Then GoTo PININcorrecto
                End If
            End If
        Else
            BuscarEquipo = False
        End If
        Exit Function

' The port is closed first so the next search can reopen it. Error 57 is shown as "device not
' found", error 5 as port busy, and any other error with its description and number. The function
' then returns its default of False.
ErrBuscarEquipo:
        If (FormAccesoManual.SerialPort1.IsOpen) Then FormAccesoManual.SerialPort1.Close()
        If Err.Number = 57 Then 'Device I/O Faile
            If Not bInBootloaderForm Then
                MsgBox(My.Resources.textos.EquipoNoEncontrado & vbCrLf & vbCrLf & My.Resources.textos.WarEnterRemoteKeyboard, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
            Else
                MsgBox(My.Resources.textos.EquipoNoEncontrado & vbCrLf & vbCrLf & My.Resources.textos.WarEnterUpdateKeyboard, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
            End If
        ElseIf Err.Number = 5 Then
            MsgBox(Err.Description & vbCrLf & My.Resources.textos.ErrSerialPortBusy, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
        Else
            MsgBox(Err.Description & vbCrLf & "Error number:" & Err.Number.ToString, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
        End If
        Exit Function
' Each input-error label shows its message and returns the default False, leaving
' RemoteSNRSelected at 0.
NumeroSerieIncorrecto:
        MsgBox(My.Resources.textos.NumeroDeSerieInvalido, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
        Exit Function
BusAddressIncorrecto:
        MsgBox(My.Resources.textos.EntrarDireccionCorrecta, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
        Exit Function
PinFormatoIncorrecto:
        MsgBox(My.Resources.textos.FormatoPINIncorrecto, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
        Exit Function
PININcorrecto:
        MsgBox(My.Resources.textos.PIN_Incorrecto, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
        BuscarEquipo = False
        Exit Function

    End Function

    ''' <summary>
    ''' The buttons are disabled while the blocking search runs so it cannot be started again or
    ''' cancelled partway. Accept is turned back on only when the device details are read
    ''' successfully; Cancel and Acceder are always re-enabled at the end.
    ''' </summary>
    Private Sub BuscarYMostrarDatos()
        Dim SWIFT_Add As Integer
        Dim SWIFT_Type As Integer
        Dim SWIFT_Vers As Integer
        Dim BootLoaderProtected As Integer
        Dim CalibProtected As Integer
        Dim AccessResult As Integer
        Dim SWIFT_SW_Vers_Str As String
        SWIFT_SW_Vers_Str = ""
        Dim SWIFT_SW_protected As Boolean

        Dim SWIFT_PinStatusInFunction As Integer

        Me.Cursor = Cursors.WaitCursor
        butACEPTAR.Enabled = False
        butCANCEL.Enabled = False
        butAcceder.Enabled = False

        If BuscarEquipo() Then


            If RemoteFunctions.LeerInformacionEquipo(GlobalSerialPort, RemoteSNRSelected, SWIFT_Add, SWIFT_Type, SWIFT_Vers, BootLoaderProtected, CalibProtected, AccessResult, SWIFT_PinStatusInFunction, SWIFT_SW_Vers_Str) Then

                ' The software counts as unprotected only when both the bootloader and the
                ' calibration report 128; any other value in either one shows it as protected.
                If BootLoaderProtected = 128 And CalibProtected = 128 Then
                    SWIFT_SW_protected = False
                Else
                    SWIFT_SW_protected = True
                End If

                ' The shared bST_PIN_Entered records whether the device reported PIN status 128.
                If SWIFT_PinStatusInFunction = 128 Then
                    bST_PIN_Entered = True
                Else
                    bST_PIN_Entered = False
                End If

                AtualizaInformacionEquipo(RemoteSNRSelected, SWIFT_Add, SWIFT_SW_Vers_Str, SWIFT_SW_protected)
                butACEPTAR.Enabled = True
            Else
                SWIFT_Type = 999
            End If
        End If
        Me.Cursor = Cursors.Default
        butCANCEL.Enabled = True
        butAcceder.Enabled = True
    End Sub

    Private Sub butAcceder_Click(sender As System.Object, e As System.EventArgs) Handles butAcceder.Click

        ' The remembered serial number and PIN are cleared before every manual search.
        LastSNR = 0
        LastPIN = ""

        BuscarYMostrarDatos()
    End Sub

    Private Sub rbAccessByBusAdr_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbAccessByBusAdr.CheckedChanged
        txtSNR.Enabled = False
        txtBusAddress.Enabled = True
        txtBusAddress.Focus()
    End Sub

    Private Sub rbAccessBySNR_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbAccessBySNR.CheckedChanged
        txtSNR.Enabled = True
        txtBusAddress.Enabled = False
        txtSNR.Focus()
    End Sub

    Private Sub chkbShowPin_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkbShowPin.CheckedChanged
        If chkbShowPin.Checked Then
            ' An empty string converts to the null character, which shows the PIN unmasked.
            txtPIN_Access.PasswordChar = ""
        Else
            txtPIN_Access.PasswordChar = "*"
        End If


    End Sub

    Private Sub butCANCEL_Click(sender As System.Object, e As System.EventArgs) Handles butCANCEL.Click
        ' Zeroing both values tells the caller that no device was chosen.
        RemoteSNRSelected = 0
        RemoteAdrSelected = 0
        Me.Close()

    End Sub

    Private Sub txtPIN_Access_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPIN_Access.KeyDown
        ' KeyCode 13 is Enter; pressing it in any of the three text boxes runs the same search as
        ' the Acceder button.
        If e.KeyCode = 13 Then BuscarYMostrarDatos()
    End Sub

    Private Sub butACEPTAR_Click(sender As System.Object, e As System.EventArgs) Handles butACEPTAR.Click

        ' Codes: 0 is serial number, 1 is bus address, 2 is direct. Direct is the default, kept
        ' when neither of the other buttons is checked; Load and Shown map every value other than
        ' 0 and 1 to direct.
        My.Settings.SearchOption = 2
        If rbAccessBySNR.Checked Then My.Settings.SearchOption = 0
        If rbAccessByBusAdr.Checked Then My.Settings.SearchOption = 1
        My.Settings.Save()
        Me.Close()

    End Sub

    Private Sub txtBusAddress_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBusAddress.KeyDown
        If e.KeyCode = 13 Then BuscarYMostrarDatos()


    End Sub

    Private Sub txtSNR_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSNR.KeyDown
        If e.KeyCode = 13 Then BuscarYMostrarDatos()


    End Sub

    Private Sub rbAccessDirect_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbAccessDirect.CheckedChanged
        txtSNR.Enabled = False
        txtBusAddress.Enabled = False
    End Sub

    Private Sub FormDirectDeviceSelect_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        bBusquedaFeta = False

        ' Checking the saved radio button fires its CheckedChanged handler, which enables the
        ' matching text box; Shown sets the focus again once the form is on screen.
        Select Case My.Settings.SearchOption
            Case 0 'SNR
                rbAccessBySNR.Checked = True
                txtSNR.Focus()
            Case 1 'Bus Address
                rbAccessByBusAdr.Checked = True
            Case Else 'Direct
                rbAccessDirect.Checked = True
        End Select

    End Sub

    Private Sub txtSNR_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtSNR.KeyPress
        ' Printable non-digit characters are discarded; control characters below 32, such as
        ' Backspace, pass through so editing still works.
        If Not IsNumeric(e.KeyChar) Then
            If Asc(e.KeyChar) >= 32 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtBusAddress_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtBusAddress.KeyPress
        If Not IsNumeric(e.KeyChar) Then
            If Asc(e.KeyChar) >= 32 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtPIN_Access_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtPIN_Access.TextChanged
        ' Any change to the PIN disables Accept, so a new search must confirm the device with the
        ' current PIN before it can be accepted.
        butACEPTAR.Enabled = False
    End Sub

    Private Sub FormDirectDeviceSelect_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        Select Case My.Settings.SearchOption
            Case 0 'SNR
                txtSNR.Focus()
            Case 1 'Bus Address

                txtBusAddress.Focus()
            Case Else 'Direct
                txtPIN_Access.Focus()
        End Select
    End Sub


End Class
