' Handles device-side operations for the main form: restricted numeric key entry, loading or
' comparing a PROFINET station name, Modbus connection checks and remote login, locking or
' unlocking the software calibration seal, IP/mask octet validation, and sizing or calibration
' dialogs. Most device calls share form-level state: m_StartReg, m_NumRegs and m_RegArray are set
' up before each UploadParametro or SmrnControl1 call, and the result lands in nStatus. The seal
' flow runs in order: butPrecinto_Click asks for a PIN, CambiarEstadoPrecintoSoftware writes it
' and reads back the status register, and ComprobarEstadoProteccionEquipo then rebuilds the button
' text and its "UN"/"LO" tag from the device.
Partial Public Class FrmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' KeyDown filter that builds the new text itself instead of letting the TextBox insert the
    ''' key. Only Ctrl+C leaves early. Every other key is suppressed and turned into an edit of a
    ''' copy of the text. The copy is written back only if it parses as an Int32 (or is empty or
    ''' "-") and does not exceed MaxValue. With the default MaxDigits of 0, no digit can ever be
    ''' added.
    ''' </summary>
    Private Sub EntradaNumericaLimitada(ByVal valortxt As System.Windows.Forms.TextBox, ByVal e As KeyEventArgs, Optional ByVal MaxDigits As Integer = 0, Optional ByVal MaxValue As Integer = 0)
        Dim valor As String = valortxt.Text
        ' Kept so a value above MaxValue can be rolled back to what was shown before this key.
        Dim valor_old As String = valor

        If e.Control Then
            ' Ctrl+V, Ctrl+X and Ctrl+Delete have empty branches, so they fall through to the
            ' suppression below and change nothing.
            If e.KeyCode = Keys.V Then
            ElseIf e.KeyCode = Keys.C Then
                If valor <> "" Then
                    ' Copying an empty string is skipped, so the clipboard keeps its previous
                    ' content.
                    System.Windows.Forms.Clipboard.SetText(valor)
                End If
                e.SuppressKeyPress = True
                Exit Sub
            ElseIf e.KeyCode = Keys.X Then
            ElseIf e.KeyCode = Keys.Delete Then
            End If
        End If

        ' Suppressing here means the control never inserts the character itself. Any change made
        ' below reaches the box only through the assignment at the end.
        e.SuppressKeyPress = True

        ' The "-" sign counts toward MaxDigits. With MaxDigits 3, "-12" is full and no further
        ' digit is accepted.
        If valor.Length < MaxDigits Then
            ' Each pair is the top-row digit key code and its numeric-keypad code, so both
            ' keyboards give the same digit.
            Select Case e.KeyValue
                Case 48, 96
                    valor = valor & "0"
                Case 49, 97
                    valor = valor & "1"
                Case 50, 98
                    valor = valor & "2"
                Case 51, 99
                    valor = valor & "3"
                Case 52, 100
                    valor = valor & "4"
                Case 53, 101
                    valor = valor & "5"
                Case 54, 102
                    valor = valor & "6"
                Case 55, 103
                    valor = valor & "7"
                Case 56, 104
                    valor = valor & "8"
                Case 57, 105
                    valor = valor & "9"
                Case 109, 189 'TRATAR el "-"
                    ' The sign is always put in front, whatever the caret position, and never
                    ' twice. Pressing "-" on "45" gives "-45".
                    If Not valor.Contains("-") Then valor = "-" & valor
                Case 107, 187 'TRATAR el "+"
                    'se usa cuando es un valor positivo, es el valor por defecto no se pone y se quita si existe 
                    If valor.Contains("-") Then valor = valor.Replace("-", "")
                Case 8 'TRATAR el "back"
                Case 13 'TRATAR el "ENTER"
            End Select
        End If
        ' Delete (46) and Escape (27) clear the whole value. An empty result then passes the check
        ' below and is written back.
        If (e.KeyCode = 46) Or e.KeyCode = 27 Then
            valor = ""
        End If
        ' Backspace is handled outside the length check, so it still works when the field is full.
        If e.KeyCode = 8 AndAlso valor <> "" Then
            valor = valor.Substring(0, Len(valor) - 1)
            ' A lone "-" left by the backspace is dropped. For example, "-5" becomes "-" and then
            ' "".
            If valor = "-" Then valor = ""
        End If

        Select Case e.KeyCode
            Case 35
            Case 40
            Case 39
            Case 37
            Case 38
        End Select

        ' Receives the TryParse result. Only the success flag is used; the range check uses Val.
        Dim si As Integer = 0

        ' Text that is not a valid Int32 is discarded and the box keeps its old value. For
        ' example, eleven digits overflow Int32 and are ignored.
        If Int32.TryParse(valor, si) = False And valor <> "" And valor <> "-" Then
        Else
            ' A MaxValue of 0 turns the range check off. With MaxValue 255, typing 6 after "25"
            ' gives "256", which is rolled back to "25".
            If MaxValue <> 0 AndAlso Val(valor) > MaxValue Then
                valor = valor_old
            End If
            valortxt.Text = valor
            ' Puts the caret at the end, because the text was replaced as a whole.
            valortxt.SelectionStart = Len(valortxt.Text)
        End If
    End Sub
    
    
    'PROFINET Funcions
    Private Sub CargarOCompararStationNamePROFINET(ByVal Name As String, ByVal SoloComparar As Boolean)
        ' A name counts as standard only if it is 16 characters long, starts with the fixed
        ' 13-character prefix, and ends in a 3-digit number from 1 to 254. An empty name is also
        ' treated as standard. With SoloComparar the controls are only coloured against Name and
        ' ResultadoComparacion is set to True on a difference; it is never reset to False here.
        ' Otherwise the controls are loaded from Name.
        Dim iNum As Integer
        Dim bStandar As Boolean = False

        If Name.Length = 16 Then
            If Mid(Name, 1, 13) = "solvorix-prt-" Then
                ' Val returns 0 for a non-numeric suffix, so a suffix such as "abc" or "000" fails
                ' the 1..254 test. iNum stays 0 for every non-standard or empty name.
                iNum = Val(Mid(Name, 14, 3))
                If ((iNum > 0) And (iNum <= 254)) Then bStandar = True
            End If
        End If

        If Name.Length = 0 Then
            bStandar = True
        End If

        If SoloComparar = True Then
            If bStandar Then
                If RBStandarName.Checked = False Then
                    RBStandarName.BackColor = colorCambios
                    RBCustomName.BackColor = colorCambios
                    ResultadoComparacion = True
                Else
                    RBStandarName.BackColor = Color.LightSteelBlue
                    RBCustomName.BackColor = Color.LightSteelBlue
                End If

                If (FBPROFINET_CUSTOMNAME.Text <> Name) Then
                    FBPROFINET_CUSTOMNAME.BackColor = colorCambios
                    ResultadoComparacion = True
                Else
                    FBPROFINET_CUSTOMNAME.BackColor = colorNoCambios
                End If
                ' For an empty name iNum is 0, so a field showing "000" compares as unchanged.
                If iNum <> Val(FBPROFINET_NAME.Text) Then
                    FBPROFINET_NAME.BackColor = colorCambios
                    ResultadoComparacion = True
                Else
                    FBPROFINET_NAME.BackColor = colorNoCambios
                End If
            Else
                If RBStandarName.Checked = True Then
                    RBStandarName.BackColor = colorCambios
                    RBCustomName.BackColor = colorCambios
                Else
                    RBStandarName.BackColor = Color.LightSteelBlue
                    RBCustomName.BackColor = Color.LightSteelBlue
                End If
                FBPROFINET_NAME.BackColor = colorNoCambios
                If (FBPROFINET_CUSTOMNAME.Text <> Name) Then
                    ResultadoComparacion = True
                    FBPROFINET_CUSTOMNAME.BackColor = colorCambios
                Else
                    FBPROFINET_CUSTOMNAME.BackColor = colorNoCambios
                End If
            End If
        Else
            FBPROFINET_NAME.BackColor = colorNoCambios
            FBPROFINET_CUSTOMNAME.BackColor = colorNoCambios

            ' The two radio buttons are kept mutually exclusive by deriving the custom choice from
            ' the standard one.
            RBStandarName.Checked = bStandar
            RBCustomName.Checked = (RBStandarName.Checked = False)

            RBStandarName.BackColor = Color.LightSteelBlue
            RBCustomName.BackColor = Color.LightSteelBlue

            If Name.Length = 0 Then
                ' An empty name loads as station number "000" with no custom text.
                FBPROFINET_NAME.Text = "000"
                FBPROFINET_CUSTOMNAME.Text = ""
            Else
                If bStandar Then
                    ' Format pads to three digits, so iNum 7 is shown as "007".
                    FBPROFINET_NAME.Text = Format(iNum, "000")
                    FBPROFINET_CUSTOMNAME.Text = ActualizarNombreStandarProfinet()
                Else
                    FBPROFINET_CUSTOMNAME.Text = Name
                    FBPROFINET_NAME.Text = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes at most two attempts to read one input register at address 9. It returns True on the
    ''' first reply with MBSTAT_OK and False if both attempts fail. The read overwrites m_RegArray
    ''' and nStatus.
    ''' </summary>
    Private Function bTestConexionConEquipo() As Boolean
        Dim conexionOK As Boolean
        Dim iNumIntentos As Integer

        iNumIntentos = 2
        conexionOK = False
        Do Until (iNumIntentos <= 0)
            iNumIntentos = iNumIntentos - 1
            nStatus = SmrnControl1.MbReadInputRegs(m_SlaveAddress, 9, 1, m_RegArray)
            If nStatus = SMRN.SMRNControl.MB_STATUS.MBSTAT_OK Then
                conexionOK = True
                Exit Do
            End If
        Loop
        bTestConexionConEquipo = conexionOK
    End Function

    ''' <summary>
    ''' Finds the item by walking the combo's selection from index 0 upward, so on return the combo
    ''' is left showing the found item. If the value is absent, stepping past the last item raises
    ''' an exception, which the Catch turns into -1. An empty combo fails at the first assignment in
    ''' the same way.
    ''' </summary>
    Private Function iGetIndexComboBoxForValue(ByVal cb As ComboBox, ByVal ValorBuscado As String) As Integer

        Dim encontrado As Boolean = False

        Try
            cb.SelectedIndex = 0

            Do
                ' The comparison is a late-bound equality between the selected item object and the
                ' string, so it is sensitive to the item's string form.
                If (cb.SelectedItem = ValorBuscado) Then
                    encontrado = True
                Else
                    cb.SelectedIndex = cb.SelectedIndex + 1
                End If
            Loop Until encontrado

            If encontrado Then
                iGetIndexComboBoxForValue = cb.SelectedIndex
            Else
                iGetIndexComboBoxForValue = -1
            End If
        Catch ex As Exception
            iGetIndexComboBoxForValue = -1
        End Try

    End Function

    ''' <summary>
    ''' Reports whether a device answers directly on the Modbus port by reading two input registers
    ''' starting at &amp;H21. The port's open state and m_DataFormat are restored afterwards. If the
    ''' port was closed on entry, it is closed again before returning.
    ''' </summary>
    Private Function MirarSiHayEquipoEnRemoto() As Boolean
        Dim iFormatOld As FORMATD
        Dim PortOpenOLD As Boolean

        PortOpenOLD = SmrnControl1.PortOpen
        ' The port is opened with fixed settings only when closed, so an existing connection keeps
        ' its configuration and timeout.
        If SmrnControl1.PortOpen = False Then
            'Open Sensor modbus port 1
            SmrnControl1.Settings = "38400,N,8,1"
            SmrnControl1.RcvTimeout = 150
            m_UserRequestSlaveAddress = 113
            m_UserRequestFunctionCode = 16
            m_UserRequestDataLength = 15
            Cursor.Current = Cursors.WaitCursor
            SmrnControl1.PortOpen = True
            Cursor.Current = Cursors.Default
            SmrnControl1.LastErrorNumber()
        End If

        iFormatOld = m_DataFormat

        '----------------------------------------------
        'Momentaneamente usamos m_DataFormat = DECU
        m_DataFormat = FORMATD.DECU

        m_NumRegs = 2
        m_StartReg = &H21
        nStatus = SmrnControl1.MbReadInputRegs(m_SlaveAddress, m_StartReg, m_NumRegs, m_RegArray)
        If (nStatus <> SMRN.SMRNControl.MB_STATUS.MBSTAT_OK) Then
            ' Any status other than MBSTAT_OK, including a timeout, is taken as no device present.
            MirarSiHayEquipoEnRemoto = False 'no hay sensor modbus
        Else
            MirarSiHayEquipoEnRemoto = True
        End If

        m_DataFormat = iFormatOld
        'fin read equipo
        '----------------------------------------------

        SmrnControl1.PortOpen = PortOpenOLD
    End Function
    ''' <summary>
    ''' When no device answers directly, the user picks a remote unit, and a login message with the
    ''' PIN is sent to that serial number over GlobalSerialPort. The connection is opened only after
    ''' a positive reply. A directly reachable device skips the login and connects at once.
    ''' </summary>
    Private Sub butRemoteSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRemoteSearch.Click
        ' Receive buffer of 31 bytes. Only the first three are examined below.
        Dim RXDATA(30) As Byte
        ' This local variable hides the shared nStatus, so the login exchange does not overwrite
        ' the status used by other methods.
        Dim nStatus As Integer
        Dim status As String
        Dim form As FormDirectDeviceSelect
        Dim bLoginOk As Boolean = False

        If MirarSiHayEquipoEnRemoto() = False Then
            form = New FormDirectDeviceSelect
            form.bInBootloaderForm = False
            form.ShowDialog()
            form.Dispose()

            status = ""
            ' RemoteSNRSelected is read after the dialog closes. A value of 0 skips the login, so
            ' no connection is made.
            If (RemoteSNRSelected <> 0) Then
                nStatus = SendMsgCNTRLToSWIFT_SNR(GlobalSerialPort, RemoteSNRSelected, "C" & UserPIN, RXDATA, retrasoTimer)
                If nStatus = 0 Then
                    ' The first reply byte alone decides success. On failure, bytes 1 and 2 each
                    ' add their own message line when they equal &H49, and both can appear
                    ' together.
                    If RXDATA(0) = &H41 Then
                        bLoginOk = True
                    Else
                        If RXDATA(1) = &H49 Then status = status & My.Resources.textos.PIN_Incorrecto & vbNewLine
                        If RXDATA(2) = &H49 Then status = status & My.Resources.textos.CAL_SWITCH_Closed & vbNewLine
                        MsgBox(status, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Resources.textos.AtenciónError)
                    End If
                Else
                    MsgBox(My.Resources.textos.EquipoNoEncontrado, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Resources.textos.AtenciónError)
                End If
            End If
            ' The serial port is closed whether or not login worked, before Conectar_Desconectar
            ' takes over the connection.
            If (GlobalSerialPort.IsOpen) Then
                GlobalSerialPort.Close()
            End If
            If bLoginOk Then
                ' The serial number and PIN are stored only after a successful login.
                LastSNR = RemoteSNRSelected
                LastPIN = UserPIN
                Conectar_Desconectar(True, False)
            End If
        Else
            Conectar_Desconectar(True, False)
        End If
    End Sub

    ''' <summary>
    ''' Writes the value 29 to the register whose address is held in retrasoTimer. Offline it goes
    ''' to m_SlaveAddress; online it goes to the fixed slave address 114. The resulting nStatus is
    ''' not examined here.
    ''' </summary>
    Private Sub ResetEquipoRapido(ByVal ModoOnline As Boolean)
        m_StartReg = retrasoTimer
        m_NumRegs = 1
        m_RegArray(0) = 29
        If ModoOnline = False Then
            nStatus = SmrnControl1.MbPresetSingleReg(m_SlaveAddress, m_StartReg, m_RegArray(0))

        Else
            nStatus = SmrnControl1.MbPresetSingleReg(114, m_StartReg, m_RegArray(0))
        End If

    End Sub

    ''' <summary>
    ''' Two writes through UploadParametro, which works from the shared m_StartReg, m_NumRegs and
    ''' m_RegArray. The second write, &amp;H7F to the register addressed by retrasoTimer, is sent
    ''' only if the first write of &amp;H5B5A to register 1001 succeeded. The result is True only
    ''' when both succeed.
    ''' </summary>
    Private Function bPasarA_ONLINE() As Boolean
        m_StartReg = &H3E9 '1001
        m_NumRegs = 1
        m_RegArray(0) = &H5B5A
        If UploadParametro() = True Then
            m_StartReg = retrasoTimer
            m_NumRegs = 1
            m_RegArray(0) = &H7F
            If UploadParametro() = True Then
                bPasarA_ONLINE = True
            Else
                bPasarA_ONLINE = False
            End If
        Else
            bPasarA_ONLINE = False
        End If
    End Function

    'Precitnar
    Private Sub butPrecinto_Click(sender As Object, e As EventArgs) Handles butPrecinto.Click
        ' Tag "UN" or "LO" is set by ComprobarEstadoProteccionEquipo and chooses the state value
        ' sent: 0 for "UN", 1 otherwise. Whatever the outcome, the method ends by re-reading the
        ' device, so the button text and tag finally reflect the device and not the local
        ' assignments below.
        Dim pin_int As Integer
        MsgBox(My.Resources.textos.PIN_Requerido_cambio_precinto_sw, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.textos.Atención)

        ' Only the "UN" case asks for confirmation. Cancelling refreshes the state and leaves
        ' without asking for a PIN.
        If butPrecinto.Tag = "UN" AndAlso MsgBox(My.Resources.textos.AtencionCalCounterInc, CType(MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, MsgBoxStyle), My.Resources.textos.Atención) <> MsgBoxResult.Ok Then
            ComprobarEstadoProteccionEquipo()
            Exit Sub
        End If
        Dim formPin As FormEntrarPin
        formPin = New FormEntrarPin
        formPin.ShowDialog()
        formPin.Dispose()
        ' The PIN typed in the dialog is read from UserPinDesbloqueo with Val, so non-numeric
        ' input becomes 0.
        pin_int = Val(UserPinDesbloqueo)

        If (butPrecinto.Tag = "UN") Then
            If CambiarEstadoPrecintoSoftware(0, pin_int) Then       'LOCK
                butPrecinto.Tag = "LO"
                ' NumeroSerie is cleared only after a successful change in the "UN" direction.
                NumeroSerie = ""
            End If
        Else
            If CambiarEstadoPrecintoSoftware(1, pin_int) Then        'UNLOCK
                butPrecinto.Tag = "UN"
            End If
        End If
        ComprobarEstadoProteccionEquipo()
    End Sub

    ''' <summary>
    ''' Reads holding register 1003 into Registro. It returns False and sets Registro to 0 when the
    ''' read does not complete with MBSTAT_OK. The receive timeout is changed to TimerDisplayOnline
    ''' and stays changed after the call.
    ''' </summary>
    Private Function LeerRegistroEstado(ByRef Registro As UInt16) As Boolean
        SmrnControl1.RcvTimeout = TimerDisplayOnline
        m_StartReg = &H3EB  '1003
        m_NumRegs = 1
        m_RegArray(0) = &H14   'Vale cualquier valor
        ' Address and count are passed as literals, so the m_StartReg and m_NumRegs values set
        ' above do not affect this read.
        nStatus = SmrnControl1.MbReadHoldingRegs(m_SlaveAddress, &H3EB, 1, m_RegArray)
        If (nStatus = SMRN.SMRNControl.MB_STATUS.MBSTAT_OK) Then
            Registro = m_RegArray(0)
            LeerRegistroEstado = True
        Else
            Registro = 0
            LeerRegistroEstado = False
        End If
    End Function

    ''' <summary>
    ''' Runs in three steps, each only if the previous one succeeded: write the PIN and new state to
    ''' registers 1001-1002, write &amp;H14 to the register addressed by retrasoTimer, then read
    ''' status register 1003. The change counts as successful only when the status reads back with
    ''' low byte 1 and high byte 20. Communication failures and a wrong status each show their own
    ''' message.
    ''' </summary>
    Private Function CambiarEstadoPrecintoSoftware(ByVal NuevoEstado As Integer, ByVal Pin_entrado As UInt16) As Boolean
        Dim iReg As UInt16
        Dim bError As Boolean = False

        SmrnControl1.RcvTimeout = TimerDisplayOnline
        m_StartReg = &H3E9  '1001
        m_NumRegs = 2
        m_RegArray(0) = Pin_entrado
        m_RegArray(1) = NuevoEstado

        If (UploadParametro() = True) Then
            ' The shorter 300 ms timeout applies to the single-register write. LeerRegistroEstado
            ' then switches back to TimerDisplayOnline for the read.
            SmrnControl1.RcvTimeout = 300
            m_StartReg = retrasoTimer
            m_NumRegs = 1
            m_RegArray(0) = &H14   'Vale cualquier valor
            nStatus = SmrnControl1.MbPresetSingleReg(m_SlaveAddress, m_StartReg, m_RegArray(0))
            If (nStatus = SMRN.SMRNControl.MB_STATUS.MBSTAT_OK) Then
                If LeerRegistroEstado(iReg) = False Then
                    bError = True
                End If
            Else
                ' Only a timeout is flagged as a communication error. Other failure statuses leave
                ' bError False and iReg at 0, so they end in the wrong-status message instead.
                If nStatus = SMRN.SMRNControl.MB_STATUS.MBSTAT_TIMEOUT Then
                    bError = True
                ElseIf nStatus = SMRN.SMRNControl.MB_STATUS.MBSTAT_EXCEPT_ADDRESS Then

                ElseIf nStatus = SMRN.SMRNControl.MB_STATUS.MBSTAT_EXCEPT_FUNCTION Then

                ElseIf nStatus = SMRN.SMRNControl.MB_STATUS.MBSTAT_EXCEPT_CRC Then

                ElseIf nStatus = SMRN.SMRNControl.MB_STATUS.MBSTAT_EXCEPT_LRC Then

                ElseIf nStatus = SMRN.SMRNControl.MB_STATUS.MBSTAT_EXCEPT_MBTCP Then

                ElseIf nStatus = SMRN.SMRNControl.MB_STATUS.MBSTAT_EXCEPT_DATA Then

                ElseIf nStatus = SMRN.SMRNControl.MB_STATUS.MBSTAT_EXCEPT_CHARTIMEOUT Then

                Else

                End If
            End If
        Else
            bError = True
        End If

        If bError Then
            MsgBox(My.Resources.textos.ErrCom, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Resources.textos.AtenciónError)
            CambiarEstadoPrecintoSoftware = False
        Else
            ' Splits the 16-bit status into bytes. For example, &H1401 gives high byte 20 and low
            ' byte 1, which is success; an unread 0 gives 0 and 0, which is failure.
            Dim byteAlto As UInt16 = (iReg >> 8) And 255
            Dim byteBajo As UInt16 = iReg And 255

            If ((byteBajo = 1) And (byteAlto = 20)) Then
                CambiarEstadoPrecintoSoftware = True
            Else
                'esto es que no ha exitado codigo por lo tanto la operacion no ha sido correcta tener en cuenta que al aceder al equipo directo el estado de seguridad es distinto
                MsgBox(My.Resources.textos.ErrorCambioPrecintoSW, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Resources.textos.AtenciónError)
                CambiarEstadoPrecintoSoftware = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Reads input register &amp;H3E7 and decodes three bits. Bit value 2 clear means calibration
    ''' switch protected, bit value 4 clear means CAL not OK, and bit value 8 set enables the seal
    ''' button. The labels and the seal button's text, tag and visibility are updated from these. If
    ''' the read fails, the defaults (CAL OK, not protected, bit 8 off) show PROTECTED and hide the
    ''' button.
    ''' </summary>
    Private Sub ComprobarEstadoProteccionEquipo()
        Dim bCALOK, bProtected_CalSW, b_Noseque As Boolean

        bCALOK = True
        bProtected_CalSW = False

        If SmrnControl1.MbReadInputRegs(m_SlaveAddress, &H3E7, 1, m_RegArray) = SMRN.SMRNControl.MB_STATUS.MBSTAT_OK Then
            Dim iReg As UInt16 = m_RegArray(0)

            ' Example: a register value of 12 (&H0C) leaves bit value 2 clear, so the switch
            ' counts as protected, and has bit values 4 and 8 set, so CAL is OK and the button
            ' logic below runs.
            If (iReg And 2) = 0 Then bProtected_CalSW = True

            If (iReg And 4) = 0 Then bCALOK = False

            If (iReg And 8) = 0 Then
                b_Noseque = False
            Else
                b_Noseque = True
            End If
        End If


        'una vez que conocemos el "Estado de seguridad" podemos ver que les podemos hacer a los sellos de protección software 
        If (bCALOK = True) Then
            lblUNPROTECTED.Visible = False
            lblPROTECTED.Visible = True
        Else
            lblPROTECTED.Visible = False
            lblUNPROTECTED.Visible = True
        End If

        'y aqui un poco mas de los mismo
        If (b_Noseque = True) Then
            ' The button is shown only when bit value 8 is set, the switch is protected, and
            ' bST_PIN_Entered is True. In every other case it is hidden.
            If ((bProtected_CalSW = True) And (bST_PIN_Entered = True)) Then
                ' Input register &H24 greater than 0 marks the unit as protected, which gives the
                ' Unlock text and tag "UN". A zero value or a failed read gives the Lock text and
                ' tag "LO".
                If SmrnControl1.MbReadInputRegs(m_SlaveAddress, &H24, 1, m_RegArray) = SMRN.SMRNControl.MB_STATUS.MBSTAT_OK Then
                    Dim iReg As UInt16 = m_RegArray(0)
                    If iReg > 0 Then
                        ''El Cal SW Password se esta usando (fue configurado) y esta protgido por tanto necesita un PIN para poder cambiarlo si se puede precintar o no

                        bEquipoProtegidoCALS_SW = True

                    Else
                        ''El cal SW password no esta configurado asi que no requiere un password para ser cambiado entoces no se puede precintar o deprecintar el cal SW 
                        bEquipoProtegidoCALS_SW = False

                    End If
                Else
                    'lee mal estado desconocido no se puede precintar
                    bEquipoProtegidoCALS_SW = False
                End If
                If bEquipoProtegidoCALS_SW Then
                    butPrecinto.Text = My.Resources.textos.UnlockCALSW_SW     'es que esta precntado y hay que despecintar si se quiere hacer una calibracion software
                    butPrecinto.Tag = "UN"
                Else
                    butPrecinto.Text = My.Resources.textos.LockCALSW_SW
                    butPrecinto.Tag = "LO"
                End If
                butPrecinto.Visible = True
            Else
                butPrecinto.Visible = False
            End If
        Else
            butPrecinto.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Busy-waits for the given number of milliseconds measured with Environment.TickCount.
    ''' DoEvents keeps the UI responsive, which means other event handlers can run during the wait.
    ''' A value of 0 returns at once.
    ''' </summary>
    Public Sub DelayProg(ByVal temps_ms As Long)
        Dim temps_act As Long = System.Environment.TickCount
        If temps_ms = 0 Then Exit Sub
        While (temps_act + temps_ms > System.Environment.TickCount)
            System.Windows.Forms.Application.DoEvents()
        End While
    End Sub
    'hasta aqui 

    Private Function ETHERNETIP_IP_MAC_Check(ByVal TextBoxObj As System.Windows.Forms.TextBox, Optional ByVal bLostFocus As Boolean = False) As Boolean
        ' Checks one IP or mask octet for the range 0 to 255. Out-of-range numbers are clamped:
        ' above 255 becomes "255", below 0 becomes "0". The user is warned, focus returns to the
        ' box, and the method returns False. While typing (bLostFocus False), empty or non-numeric
        ' text is accepted. On leaving the box, empty text becomes "0" and non-numeric text is
        ' replaced by "0" with a message.
        Dim Resultado As Integer
        Dim bEmpty As Boolean = False

        If bLostFocus And TextBoxObj.Text = "" Then bEmpty = True
        If IsNumeric(TextBoxObj.Text) Or bEmpty Then
            If Val(TextBoxObj.Text) < 0 Or Val(TextBoxObj.Text) > 255 Or bEmpty Then
                ' Example: "300" has Val 300, so the text becomes "255". Setting Text raises
                ' TextChanged again, and that second check passes because the value is now in
                ' range.
                If Val(TextBoxObj.Text) > 255 Then TextBoxObj.Text = "255"
                If Val(TextBoxObj.Text) < 0 Or bEmpty Then TextBoxObj.Text = "0"
                Resultado = MsgBox(My.Resources.textos.Err_IP_Adr_Mask_DemasiadoAlta, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Resources.textos.AtenciónError)
                TextBoxObj.Focus()
                TextBoxObj.SelectAll()
                ETHERNETIP_IP_MAC_Check = False
            Else
                ETHERNETIP_IP_MAC_Check = True
            End If
        Else
            If bLostFocus Then
                Resultado = MsgBox(My.Resources.textos.ValorIncorrecto_Numerico, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Resources.textos.AtenciónError)
                TextBoxObj.Text = "0"
                TextBoxObj.Focus()
                TextBoxObj.SelectAll()
                ETHERNETIP_IP_MAC_Check = False
            Else
                ETHERNETIP_IP_MAC_Check = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Shared KeyPress filter for all eight octet boxes. Any character other than backspace (8) or
    ''' the digits '0' to '9' (codes 48 to 57) is swallowed. Pasted text is not filtered here, which
    ''' is why the range check also handles non-numeric input.
    ''' </summary>
    Private Sub ETHERNETIP_IP1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ETHERNETIP_IP2.KeyPress, ETHERNETIP_IP1.KeyPress, ETHERNETIP_IP4.KeyPress, ETHERNETIP_IP3.KeyPress, ETHERNETIP_MASK4.KeyPress, ETHERNETIP_MASK3.KeyPress, ETHERNETIP_MASK2.KeyPress, ETHERNETIP_MASK1.KeyPress
        If (Not (Asc(e.KeyChar) = 8)) Then
            'Si tecla pulsada no es un número 
            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' After a valid edit, three characters move focus to the next octet box and select its text,
    ''' so an address can be typed without pressing Tab.
    ''' </summary>
    Private Sub ETHERNETIP_IP1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ETHERNETIP_IP1.TextChanged
        Dim tbIPMAC As System.Windows.Forms.TextBox
        tbIPMAC = CType(sender, System.Windows.Forms.TextBox)
        If (ETHERNETIP_IP_MAC_Check(tbIPMAC)) Then
            If (ETHERNETIP_IP1.TextLength >= 3) Then
                ETHERNETIP_IP2.Focus()
                ETHERNETIP_IP2.SelectAll()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the strict check, which fills an empty or non-numeric octet with "0", when any of the
    ''' eight boxes loses focus.
    ''' </summary>
    Private Sub ETHERNETIP_IP1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ETHERNETIP_IP2.LostFocus, ETHERNETIP_IP1.LostFocus, ETHERNETIP_IP4.LostFocus, ETHERNETIP_IP3.LostFocus, ETHERNETIP_MASK4.LostFocus, ETHERNETIP_MASK3.LostFocus, ETHERNETIP_MASK2.LostFocus, ETHERNETIP_MASK1.LostFocus
        Dim tbIPMAC As System.Windows.Forms.TextBox
        tbIPMAC = CType(sender, System.Windows.Forms.TextBox)
        ETHERNETIP_IP_MAC_Check(tbIPMAC, True)
    End Sub

    ''' <summary>
    ''' Same auto-advance as the first octet, moving from the second to the third box.
    ''' </summary>
    Private Sub ETHERNETIP_IP2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ETHERNETIP_IP2.TextChanged
        Dim tbIPMAC As System.Windows.Forms.TextBox
        tbIPMAC = CType(sender, System.Windows.Forms.TextBox)
        If (ETHERNETIP_IP_MAC_Check(tbIPMAC)) Then
            If (ETHERNETIP_IP2.TextLength >= 3) Then
                ETHERNETIP_IP3.Focus()
                ETHERNETIP_IP3.SelectAll()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same auto-advance as the first octet, moving from the third to the fourth box.
    ''' </summary>
    Private Sub ETHERNETIP_IP3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ETHERNETIP_IP3.TextChanged
        Dim tbIPMAC As System.Windows.Forms.TextBox
        tbIPMAC = CType(sender, System.Windows.Forms.TextBox)
        If (ETHERNETIP_IP_MAC_Check(tbIPMAC)) Then
            If (ETHERNETIP_IP3.TextLength >= 3) Then
                ETHERNETIP_IP4.Focus()
                ETHERNETIP_IP4.SelectAll()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Last address octet: it is only validated, because there is no next box to move to.
    ''' </summary>
    Private Sub ETHERNETIP_IP4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ETHERNETIP_IP4.TextChanged
        Dim tbIPMAC As System.Windows.Forms.TextBox
        tbIPMAC = CType(sender, System.Windows.Forms.TextBox)
        If (ETHERNETIP_IP_MAC_Check(tbIPMAC)) Then
        End If
    End Sub

    ''' <summary>
    ''' Same auto-advance pattern for the mask, moving from the first to the second mask box.
    ''' </summary>
    Private Sub ETHERNETIP_MASK1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ETHERNETIP_MASK1.TextChanged
        Dim tbIPMAC As System.Windows.Forms.TextBox
        tbIPMAC = CType(sender, System.Windows.Forms.TextBox)
        If (ETHERNETIP_IP_MAC_Check(tbIPMAC)) Then
            If (ETHERNETIP_MASK1.TextLength >= 3) Then
                ETHERNETIP_MASK2.Focus()
                ETHERNETIP_MASK2.SelectAll()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves from the second to the third mask box after three valid characters.
    ''' </summary>
    Private Sub ETHERNETIP_MASK2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ETHERNETIP_MASK2.TextChanged
        Dim tbIPMAC As System.Windows.Forms.TextBox
        tbIPMAC = CType(sender, System.Windows.Forms.TextBox)
        If (ETHERNETIP_IP_MAC_Check(tbIPMAC)) Then
            If (ETHERNETIP_MASK2.TextLength >= 3) Then
                ETHERNETIP_MASK3.Focus()
                ETHERNETIP_MASK3.SelectAll()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves from the third to the fourth mask box after three valid characters.
    ''' </summary>
    Private Sub ETHERNETIP_MASK3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ETHERNETIP_MASK3.TextChanged
        Dim tbIPMAC As System.Windows.Forms.TextBox
        tbIPMAC = CType(sender, System.Windows.Forms.TextBox)
        If (ETHERNETIP_IP_MAC_Check(tbIPMAC)) Then
            If (ETHERNETIP_MASK3.TextLength >= 3) Then
                ETHERNETIP_MASK4.Focus()
                ETHERNETIP_MASK4.SelectAll()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Last mask octet: it is only validated, with no focus change.
    ''' </summary>
    Private Sub ETHERNETIP_MASK4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ETHERNETIP_MASK4.TextChanged
        Dim tbIPMAC As System.Windows.Forms.TextBox
        tbIPMAC = CType(sender, System.Windows.Forms.TextBox)
        If (ETHERNETIP_IP_MAC_Check(tbIPMAC)) Then
        End If
    End Sub

    ''' <summary>
    ''' DP_x10 is the selected DEF_DP index plus 1, minus 1 when the division value is 10 or more.
    ''' For example, index 2 with division 5 gives 3, and index 2 with division 20 gives 2. With no
    ''' selection the index is -1, giving 0 or -1.
    ''' </summary>
    Private Sub CalcularDP_x10()
        Dim iIndexDEF_DP As Integer
        Dim iDef_Div As Integer

        iIndexDEF_DP = DEF_DP.SelectedIndex
        iDef_Div = Val(DEF_DIV.SelectedItem)

        DP_x10 = iIndexDEF_DP + 1

        If iDef_Div >= 10 Then DP_x10 = DP_x10 - 1

    End Sub

    ''' <summary>
    ''' Each of these KeyDown handlers sends its box to EntradaSegunDP with a per-field third
    ''' argument: "-", "1", "2" or a value derived from ValorDPfichero.
    ''' </summary>
    Private Sub APPLIFILL_TARELOW_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLIFILL_TARELOW.KeyDown
        EntradaSegunDP(APPLIFILL_TARELOW, e, "-")
    End Sub

    Private Sub APPLIFILL_TAREHIGH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLIFILL_TAREHIGH.KeyDown
        EntradaSegunDP(APPLIFILL_TAREHIGH, e, "-")
    End Sub

    Private Sub APPLIFILL_STARTDL_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLIFILL_STARTDL.KeyDown
        EntradaSegunDP(APPLIFILL_STARTDL, e, "1")
    End Sub

    Private Sub APPLIFILL_TARGET_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLIFILL_TARGET.KeyDown
        EntradaSegunDP(APPLIFILL_TARGET, e, "-")
    End Sub

    Private Sub APPLIFILL_FINE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLIFILL_FINE.KeyDown
        EntradaSegunDP(APPLIFILL_FINE, e, "-")
    End Sub

    Private Sub APPLIFILL_CNTRLDL2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLIFILL_CNTRLDL2.KeyDown
        EntradaSegunDP(APPLIFILL_CNTRLDL2, e, "2")
    End Sub

    Private Sub APPLIFILL_INFLIGHT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLIFILL_INFLIGHT.KeyDown
        EntradaSegunDP(APPLIFILL_INFLIGHT, e, ValorDPfichero + 1)
    End Sub

    Private Sub APPLIFILL_ERRPOS_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLIFILL_ERRPOS.KeyDown
        ' The third argument depends on the error type: index 0 uses "-", and any other index uses
        ' 1.
        If APPLIFILL_ERRORTYPE.SelectedIndex = 0 Then
            EntradaSegunDP(APPLIFILL_ERRPOS, e, "-")
        Else
            EntradaSegunDP(APPLIFILL_ERRPOS, e, 1)
        End If
    End Sub

    Private Sub APPLIFILL_ERRNEG_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLIFILL_ERRNEG.KeyDown
        ' Same choice as for the positive error field, driven by the same APPLIFILL_ERRORTYPE
        ' combo.
        If APPLIFILL_ERRORTYPE.SelectedIndex = 0 Then
            EntradaSegunDP(APPLIFILL_ERRNEG, e, "-")
        Else
            EntradaSegunDP(APPLIFILL_ERRNEG, e, 1)
        End If
    End Sub

    Private Sub APPLIFILL_PARENDFUNC_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLIFILL_PARENDFUNC.KeyDown
        EntradaSegunDP(APPLIFILL_PARENDFUNC, e, "1")
    End Sub

    ''' <summary>
    ''' Fits both panels 8 pixels inside grpDatos and the tab control 16 pixels narrower and 140
    ''' pixels shorter. For example, a group of 800x600 gives panels of 792x592 and tabs of 784x460.
    ''' It then lays out the controls of the three tabs again.
    ''' </summary>
    Private Sub SetPanelAppliFillSize()
        Dim DataDialogSize As Size = New Size
        DataDialogSize.Height = grpDatos.Size.Height - 8
        DataDialogSize.Width = grpDatos.Size.Width - 8
        PanelAPPLI_FILL.Size = DataDialogSize
        PanelAPPLI.Size = DataDialogSize

        DataDialogSize.Height = grpDatos.Size.Height - 140
        DataDialogSize.Width = grpDatos.Size.Width - 16
        APPLIFILL_TABS.Size = DataDialogSize

        ControlesEnColumnas(TabPROC)
        ControlesEnColumnas(TabSTART)
        ControlesEnColumnas(TabEND)
    End Sub

    ''' <summary>
    ''' Keeps the panel layout tracking the group box whenever it is resized.
    ''' </summary>
    Private Sub grpDatos_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grpDatos.SizeChanged
        SetPanelAppliFillSize()
    End Sub

    Private Sub PanelSA_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelSA.Paint

    End Sub

    ''' <summary>
    ''' Opens the analog output adjustment dialog only when SA_TYPE is not showing the read-error
    ''' colour and the port is open. The dialog starts from the current TW min, TW full and DAC
    ''' mode. On OK the edited values are copied back. bUpdateCalibDAC(0) runs after either result,
    ''' and the dialog is disposed on every path, including when it was never shown.
    ''' </summary>
    Private Sub butCalibrarSalidaAnalogica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCalibrarSalidaAnalogica.Click
        Dim AurConfig As FormAjusteSalidaAnalogica
        AurConfig = New FormAjusteSalidaAnalogica

        If SA_TYPE.BackColor <> colorErrorLectura Then
            If SmrnControl1.PortOpen = True Then
                AurConfig.lTWMin = Val(SA_TWM.Text)
                AurConfig.lTWFull = Val(SA_TWF.Text)
                AurConfig.txtTwMin.Text = AurConfig.lTWMin.ToString
                AurConfig.txtTwFull.Text = AurConfig.lTWFull.ToString
                AurConfig.ModeDac = CType(SA_OUT.SelectedIndex, DAC_MODE)
                AurConfig.StartPosition = FormStartPosition.CenterParent

                If AurConfig.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    SA_TWM.Text = AurConfig.txtTwMin.Text
                    SA_TWF.Text = AurConfig.txtTwFull.Text
                    SA_OUT.SelectedIndex = CType(AurConfig.ModeDac, Integer)
                    TimerDisplay.Enabled = True
                Else
                    ' On cancel the loading flag is cleared and the form and display timer are
                    ' re-enabled, restoring an interactive state.
                    Cargando = False
                    TimerDisplay.Enabled = True
                    Me.Enabled = True
                End If

                bUpdateCalibDAC(0)
            End If
        End If
        AurConfig.Dispose()

    End Sub

    ''' <summary>
    ''' Opens the span calibration dialog only when the port is open and vCheckUnprotectedMode()
    ''' returns True. bMostrarPesox10 is True only while the dialog is showing. On OK the span text
    ''' is copied back to CAL1_SPAN, and on cancel the same interactive state as for the analog
    ''' output dialog is restored.
    ''' </summary>
    Private Sub butTWSPAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTWSPAN.Click
        Dim Form_TWSPAN As FormTWSpan
        Dim DialogResult As DialogResult

        Form_TWSPAN = New FormTWSpan

        If SmrnControl1.PortOpen = True Then

            If vCheckUnprotectedMode() Then

                Form_TWSPAN.txtSpanCalib.Text = CAL1_SPAN.Text
                Form_TWSPAN.lDivisio = Val(DEF_DIV.Text)
                Form_TWSPAN.StartPosition = FormStartPosition.CenterParent
                bMostrarPesox10 = True
                DialogResult = Form_TWSPAN.ShowDialog()
                If (DialogResult = System.Windows.Forms.DialogResult.OK) Then
                    CAL1_SPAN.Text = Form_TWSPAN.txtSpanCalib.Text
                    TimerDisplay.Enabled = True
                Else
                    Cargando = False
                    TimerDisplay.Enabled = True
                    Me.Enabled = True
                End If
                bMostrarPesox10 = False
            End If
        End If
        Form_TWSPAN.Dispose()
    End Sub

    ''' <summary>
    ''' butTestOnline is enabled only when VersionParametros is &amp;H105 or higher. On older
    ''' versions it keeps its current state.
    ''' </summary>
    Private Sub EnableButtons_Conectado()
        butLeer.Enabled = True
        butUpload.Enabled = True
        butDesconectar.Enabled = True
        If VersionParametros >= &H105 Then
            butTestOnline.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Disables all four connection-dependent buttons, including butTestOnline, regardless of the
    ''' parameter version.
    ''' </summary>
    Private Sub DisableButtons_Conectado()
        butLeer.Enabled = False
        butUpload.Enabled = False
        butDesconectar.Enabled = False
        butTestOnline.Enabled = False
    End Sub

    ''' <summary>
    ''' The whole form is disabled while Conectar_Desconectar(False, False) runs, so no other action
    ''' can start during it. The buttons are then enabled again through EnableButtons_Conectado,
    ''' with the same version rule for butTestOnline.
    ''' </summary>
    Private Sub butDesconectar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDesconectar.Click
        Me.Enabled = False
        DisableButtons_Conectado()
        Conectar_Desconectar(False, False)
        EnableButtons_Conectado()
        Me.Enabled = True

    End Sub

End Class
