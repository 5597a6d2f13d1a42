' Polls the device over Modbus through SmrnControl1 on a timer and mirrors its six-digit display,
' decimal point and four lamps on the form. TimerDisplay_Tick drives everything. It stops itself
' while talking to the device, sends any key, DAC or span writes queued in form fields, reads the
' data and status registers, passes a number or a message to one of the two DisplayText overloads,
' and restarts. Repeated read failures slow the timer and clear NumeroSerie, so the next good poll
' runs PrimeraConexionEquipo again. ObtenerVersionSNR reads the version, serial number and
' calibration count and decides compatibility, using HexToString for the version text.
Imports SMRN
Imports System.Text

Partial Public Class FrmPrincipal
    Inherits System.Windows.Forms.Form

#Region "Temporizador de lecturas del Equipo"
    Private Sub TimerDisplay_Tick(sender As Object, e As System.EventArgs) Handles TimerDisplay.Tick
        ' Counts consecutive failed reads across ticks; it keeps its value between calls and a
        ' good read sets it back to 0.
        Static q As Integer

        If SmrnControl1.PortOpen() Then
            ' The timer stays off for the whole tick so a slow Modbus exchange cannot overlap
            ' another tick; each exit inside this branch turns it back on, the last one only while
            ' the port is still open.
            TimerDisplay.Enabled = False
            If (bVisualizacionOnlineON) Then
                ' Leemos en el equipo los datos del Display
                If Not (bNuevaLecturaOnline) Then
                    ' Online mode reads seven input registers from 22 on slave 114 into
                    ' SegmentosOnline, but only after the previous block has been taken:
                    ' bNuevaLecturaOnline is set true here and blocks new reads until something
                    ' else clears it.
                    m_NumRegs = 7
                    m_StartReg = 22
                    ' lectura de los segmentos de la representasión online
                    nStatus = SmrnControl1.MbReadInputRegs(114, m_StartReg, m_NumRegs, SegmentosOnline)
                    If nStatus = SMRNControl.MB_STATUS.OK Then
                        bNuevaLecturaOnline = True
                        ' The connection-OK notice is redrawn only when recovering from failures
                        ' or when the state is not already connected, not on every tick.
                        If q > 0 Or enStConnexio <> EstadoConexion.ST_CON_CONECTADO Then
                            q = 0
                            MuestraConexionOK()
                        End If
                    Else
                        ' q becomes 1, 2 and 3 over three failures. The fourth consecutive failure
                        ' clears the serial number, slows the timer to retrasoTimer and shows the
                        ' error. q then stays at 3, so each further failure repeats this.
                        If q > 2 Then
                            NumeroSerie = ""
                            TimerDisplay.Interval = retrasoTimer
                            MuestraErrorConexión()
                        Else
                            q += 1
                        End If
                        TimerDisplay.Enabled = True
                        Exit Sub
                    End If
                End If
                ' Comprobamos si se ha pulsado alguna tecla para enviarsela al SWIFT
                If (uiCodiTeclaModbus <> 0) Then
                    ' Enviamos la tecla pulsada a través de Modbus hasta el equipo
                    m_StartReg = 1002
                    m_NumRegs = 1
                    ' A key code, where 0 means none, goes to register 1002 and then 129 goes to
                    ' register 1000, both on slave 114; the code is cleared afterwards whatever
                    ' nStatus returns.
                    m_RegArray(0) = uiCodiTeclaModbus
                    nStatus = SmrnControl1.MbPresetSingleReg(114, m_StartReg, m_RegArray(0))
                    ' Indicamos al Equipo que actualice la información de los Displays
                    m_StartReg = 1000
                    m_NumRegs = 1
                    m_RegArray(0) = 129
                    nStatus = SmrnControl1.MbPresetSingleReg(114, m_StartReg, m_RegArray(0))

                    uiCodiTeclaModbus = 0
                End If
                ' Online mode ends the tick here, so the DAC, span and display steps below never
                ' run while it is on.
                TimerDisplay.Interval = TimerDisplayOnline
                TimerDisplay.Enabled = True
                Exit Sub
            End If

            ' Comprobamos si se ha actualizado el valor del DAC (Salida Analogica)
            If (uiValUpdateDAC <> &H20000000) Then
                ' &H20000000 marks that no DAC value is pending. The value is split high half
                ' first into registers 1001 and 1002, so &H00012345 gives &H0001 and &H2345. Then
                ' 128 goes to register 1000 and the marker is restored.
                m_StartReg = 1001
                m_NumRegs = 2
                m_RegArray(0) = uiValUpdateDAC >> 16
                m_RegArray(1) = uiValUpdateDAC And &HFFFF
                nStatus = SmrnControl1.MbPresetMultipleRegs(m_SlaveAddress, m_StartReg, m_NumRegs, m_RegArray)

                ' Indicamos al Equipo que actualice la información de los Displays
                m_StartReg = 1000
                m_NumRegs = 1
                m_RegArray(0) = 128

                nStatus = SmrnControl1.MbPresetSingleReg(m_SlaveAddress, m_StartReg, m_RegArray(0))

                uiValUpdateDAC = &H20000000
            End If

            ' comprobamos si hay que ajustar el SPAN
            If (iValUpdateSPAN <> 0) Then
                m_StartReg = 1241
                m_NumRegs = 2
                ' 0 means no span change is pending. Each half is masked to 16 bits, so a signed
                ' -2 is sent as &HFFFF then &HFFFE; the field is cleared whatever nStatus returns.
                m_RegArray(0) = (iValUpdateSPAN >> 16) And &HFFFF  ' Send MSB first
                m_RegArray(1) = (iValUpdateSPAN And &HFFFF)
                nStatus = SmrnControl1.MbPresetMultipleRegs(m_SlaveAddress, m_StartReg, m_NumRegs, m_RegArray)
                iValUpdateSPAN = 0
            End If

            ' Leemos localmente estado SWIFT(0001) y los Datos (0000 y 0002)
            m_NumRegs = 7
            m_StartReg = 9

            ' Seven input registers from 9 supply the two value halves and the status word decoded
            ' below.
            nStatus = SmrnControl1.MbReadInputRegs(m_SlaveAddress, m_StartReg, m_NumRegs, m_RegArray)
            If nStatus <> SMRNControl.MB_STATUS.OK Then
                ' This uses the same failure count as online mode, but a response timeout here
                ' slows the timer and clears the serial number at once without waiting for the
                ' count.
                q += 1
                If q > 2 Then
                    NumeroSerie = ""
                    TimerDisplay.Interval = retrasoTimer
                End If

                If nStatus = SMRN.SMRNControl.MB_STATUS.RESPONSE_TIMEOUT Then
                    TimerDisplay.Interval = retrasoTimer ' comprobamos si intenta conectar con un SWIFT*
                    NumeroSerie = ""
                End If

                MuestraErrorConexión()
                DisplayText("------", False, False, False, False, 0)
                TimerDisplay.Enabled = True
                Exit Sub
            End If
            ' A good read resets the count and restores the normal interval if the timer had been
            ' slowed.
            q = 0
            If TimerDisplay.Interval = retrasoTimer Then
                TimerDisplay.Interval = IntervaloTimerEquipo
            End If
            ' Aqui ya tenemos la plaja de datos antes leida *m_RegArray(n-7)
            ' visualizar los LEDs, display, pesox10, errores
            Dim strArray() As String = Split(SetRegisterData, vbNewLine)
            If nStatus <> SMRNControl.MB_STATUS.OK Then
                MuestraErrorConexión()
                DisplayText("------", False, False, False, False, 0)
                TimerDisplay.Enabled = True
                Exit Sub
            End If

            Dim iAviso As Integer
            ' Element 6 of the split register text is the status word. Bits 0 to 7 give the lamps
            ' and flags, bits 8 to 10 give the decimal count, and bits 12 and 13 are two more
            ' error flags.
            iAviso = strArray(6)
            Dim MODE_SP As Boolean = IIf((iAviso And &H1) = &H1, True, False)
            Dim LED_ZERO As Boolean = IIf((iAviso And &H2) = &H2, True, False)
            Dim LED_STABLE As Boolean = IIf((iAviso And &H4) = &H4, True, False)
            Dim LED_PT As Boolean = IIf((iAviso And &H8) = &H8, True, False)
            Dim LED_NET As Boolean = IIf((iAviso And &H20) = &H20, True, False)
            Dim LED_GR_UNDERL As Boolean = IIf((iAviso And &H10) = &H10, True, False)
            Dim LED_GR_OVERL As Boolean = IIf((iAviso And &H40) = &H40, True, False)
            Dim bADC_OK As Boolean = IIf((iAviso And &H80) = &H80, True, False)
            Dim bADC_REF_ERROR As Boolean = IIf((iAviso And &H1000) = &H1000, True, False)
            Dim bADC_CAL_FAULT As Boolean = IIf((iAviso And &H2000) = &H2000, True, False)
            Dim iVal As Integer = 0
            ' Elements 1 and 0 are passed to DosString2Integer in that order; if either is not
            ' numeric, dashes are shown and the tick ends.
            If IsNumeric(strArray(1 + 0)) And IsNumeric(strArray(0 + 0)) Then
                iVal = DosString2Integer(strArray(1 + 0), strArray(0 + 0))
            Else
                DisplayText("------", False, False, False, False, 0)
                TimerDisplay.Enabled = True
                Exit Sub
            End If

            ' Bits 8 to 10 hold the decimal places: a status of &H0204 gives &H200 / 256 = 2.
            Dim iDecimalOn As Integer = (iAviso And &H700) / 256
            ' When bMostrarPesox10 is on, three input registers from 1002 replace the decimal
            ' count (element 0) and the value (elements 2 and 1), and the value is kept in
            ' iPesox10Actual. If that read fails, the first read's values remain.
            If bMostrarPesox10 Then
                ' Leemos Pesox10 para visualizar Pesox10
                m_NumRegs = 3
                m_StartReg = 1002
                nStatus = SmrnControl1.MbReadInputRegs(m_SlaveAddress, m_StartReg, m_NumRegs, m_RegArray)
                If nStatus = SMRNControl.MB_STATUS.OK Then
                    strArray = Split(SetRegisterData, vbNewLine)
                    iDecimalOn = strArray(0)
                    If IsNumeric(strArray(2 + 0)) And IsNumeric(strArray(1 + 0)) Then
                        iVal = DosString2Integer(strArray(2 + 0), strArray(1 + 0))
                        iPesox10Actual = iVal
                    End If
                End If
            End If

            picConexion.BackColor = Color.LimeGreen
            ' The reset text takes priority over everything. Next, any alarm bit shows a message
            ' instead of the value, checked in the order bit 13, bit 12, bit 6, bit 7. After that,
            ' underload draws underscores and net draws backslashes; when both are set, the second
            ' call overwrites the first.
            If bIndicarTextoResetDisplay Then
                DisplayText("RESET ", False, False, False, False, 0)

            ElseIf LED_NET Or LED_GR_UNDERL Or LED_GR_OVERL Or bADC_OK Or bADC_REF_ERROR Or bADC_CAL_FAULT Then
                ' 1000 = bADC_REF_ERROR, 0x2000 = bADC_CAL_FAULT
                If bADC_CAL_FAULT Then
                    DisplayText("Lo_bAt", False, False, False, False, 0)
                ElseIf bADC_REF_ERROR Then
                    DisplayText("AdCFAU", False, False, False, False, 4)
                ElseIf LED_GR_OVERL Then '0x40 = bADC_OVERL
                    DisplayText("ErrRef", False, False, False, False, 4)
                ElseIf bADC_OK Then
                    DisplayText("ADCErr", False, False, False, False, 4)
                Else
                    If LED_GR_UNDERL Then
                        DisplayText("______", False, False, False, False, 0)
                    End If
                    If LED_NET Then
                        DisplayText("\\\\\\", False, False, False, False, 0)
                    End If
                End If
            Else
                ' Bits 0 to 3 light the stable, zero, net and PT lamps in that order, as FormONLINE's
                ' status word lights the same four lamps in reverse order.
                DisplayText(iVal, MODE_SP, LED_ZERO, LED_STABLE, LED_PT, iDecimalOn)
            End If

            ' leer estado sistema
            m_NumRegs = 1
            ' The low four bits of holding register 1003 give the system state. State 2 shows the
            ' execution error text with the number and any other state shows connected; both keep
            ' the connection-OK picture.
            m_StartReg = 1003
            nStatus = SmrnControl1.MbReadHoldingRegs(m_SlaveAddress, m_StartReg, m_NumRegs, m_RegArray)
            If nStatus <> SMRNControl.MB_STATUS.OK Then
                MuestraErrorConexión()
                TimerDisplay.Enabled = True
                Exit Sub
            End If
            Dim iStatus As Integer
            iStatus = CInt(SetRegisterData()) And &HF
            If iStatus = 2 Then
                lStatus.Text = My.Resources.textos.ErrorEjecución & CStr(iStatus)
                picConexion.Image = My.Resources.ConexionOK
            Else
                picConexion.Image = My.Resources.ConexionOK
                lStatus.Text = My.Resources.textos.Conectado
            End If

            ' An empty serial number, whether never read or cleared after failed reads, makes this
            ' tick run PrimeraConexionEquipo.
            If NumeroSerie = "" Then
                PrimeraConexionEquipo()
            End If

            ' Polling restarts only if the port is still open after the steps above.
            If SmrnControl1.PortOpen Then
                TimerDisplay.Enabled = True
            End If
        Else
            ' With the port closed, the tick shows the control's last error, disconnects and warns
            ' the user, leaving the timer off.
            lStatus.Text = CStr(SmrnControl1.LastErrorNumber()) & " " & SmrnControl1.LastErrorString()
            Dim strMSGERROR As String = CStr(SmrnControl1.LastErrorNumber()) & " " & SmrnControl1.LastErrorString()
            Desconexion()
            MsgBox(strMSGERROR, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
        End If
    End Sub
#End Region
#Region "Funciones para visualizar el estado actual del equipo"
    ''' <summary>
    ''' Shows a signed integer as six right-aligned characters with pDecimal digits after the point.
    ''' Only digits that change are reassigned, and the four booleans colour LedEstable, LedZero,
    ''' LedNET and LedPT red or black.
    ''' </summary>
    Private Sub DisplayText(v As Integer, vLedEstable As Boolean, vLedZero As Boolean, vLedTara As Boolean, vLedPT As Boolean, pDecimal As Integer)
        Dim strMostrar As String
        Dim iValAux As Integer
        iValAux = v
        If iValAux < 0 Then iValAux = -iValAux
        ' Zeros are padded in so at least one digit precedes the point: v = -5, pDecimal = 2 gives
        ' "  -005" with the point on Display7Seg4, read as -0.05, while 12345 gives " 12345", read
        ' as 123.45. Longer results keep only the rightmost six characters.
        If Len(CStr(iValAux)) < pDecimal + 1 Then
            Dim TextoSign As String
            If v < 0 Then
                TextoSign = "-"
            Else
                TextoSign = ""
            End If
            strMostrar = Microsoft.VisualBasic.Right("      " & TextoSign & Microsoft.VisualBasic.Right("000000", 1 + pDecimal - Len(CStr(iValAux))) & CStr(iValAux), 6)  ' 1  signo + 1 cifra mas
        Else
            strMostrar = Microsoft.VisualBasic.Right("      " & CStr(v), 6)  ' 1  signo + 1 cifra mas
        End If

        If Display7Seg6.Value <> Mid(strMostrar, 6, 1) Then
            Display7Seg6.Value = Mid(strMostrar, 6, 1)
        End If
        If Display7Seg5.Value <> Mid(strMostrar, 5, 1) Then
            Display7Seg5.Value = Mid(strMostrar, 5, 1)
        End If
        If Display7Seg4.Value <> Mid(strMostrar, 4, 1) Then
            Display7Seg4.Value = Mid(strMostrar, 4, 1)
        End If
        If Display7Seg3.Value <> Mid(strMostrar, 3, 1) Then
            Display7Seg3.Value = Mid(strMostrar, 3, 1)
        End If
        If Display7Seg2.Value <> Mid(strMostrar, 2, 1) Then
            Display7Seg2.Value = Mid(strMostrar, 2, 1)
        End If
        If Display7Seg1.Value <> Mid(strMostrar, 1, 1) Then
            Display7Seg1.Value = Mid(strMostrar, 1, 1)
        End If

        ' pDecimal 1 to 5 lights the point on Display7Seg5 down to Display7Seg1; 0 or any other
        ' value lights none.
        If Display7Seg5.DecimalOn <> (pDecimal = 1) Then Display7Seg5.DecimalOn = pDecimal = 1
        If Display7Seg4.DecimalOn <> (pDecimal = 2) Then Display7Seg4.DecimalOn = pDecimal = 2
        If Display7Seg3.DecimalOn <> (pDecimal = 3) Then Display7Seg3.DecimalOn = pDecimal = 3
        If Display7Seg2.DecimalOn <> (pDecimal = 4) Then Display7Seg2.DecimalOn = pDecimal = 4
        If Display7Seg1.DecimalOn <> (pDecimal = 5) Then Display7Seg1.DecimalOn = pDecimal = 5

        LedEstable.BackColor = IIf(vLedEstable, Color.Red, Color.Black)
        LedZero.BackColor = IIf(vLedZero, Color.Red, Color.Black)
        LedNET.BackColor = IIf(vLedTara, Color.Red, Color.Black)
        LedPT.BackColor = IIf(vLedPT, Color.Red, Color.Black)

    End Sub

    ''' <summary>
    ''' Shows text right-aligned in six characters, keeping the rightmost six if longer. Its decimal
    ''' mapping is one place off the numeric overload: pDecimal 2 to 6 lights Display7Seg5 to
    ''' Display7Seg1, so 4 lights Display7Seg3.
    ''' </summary>
    Private Sub DisplayText(v As String, vLedEstable As Boolean, vLedZero As Boolean, vLedTara As Boolean, vLedPT As Boolean, pDecimal As Integer)
        Dim strMostrar As String
        strMostrar = Microsoft.VisualBasic.Right("      " & v, 6)

        If Display7Seg6.Value <> Mid(strMostrar, 6, 1) Then
            Display7Seg6.Value = Mid(strMostrar, 6, 1)
        End If
        If Display7Seg5.Value <> Mid(strMostrar, 5, 1) Then
            Display7Seg5.Value = Mid(strMostrar, 5, 1)
        End If
        If Display7Seg4.Value <> Mid(strMostrar, 4, 1) Then
            Display7Seg4.Value = Mid(strMostrar, 4, 1)
        End If
        If Display7Seg3.Value <> Mid(strMostrar, 3, 1) Then
            Display7Seg3.Value = Mid(strMostrar, 3, 1)
        End If
        If Display7Seg2.Value <> Mid(strMostrar, 2, 1) Then
            Display7Seg2.Value = Mid(strMostrar, 2, 1)
        End If
        If Display7Seg1.Value <> Mid(strMostrar, 1, 1) Then
            Display7Seg1.Value = Mid(strMostrar, 1, 1)
        End If

        If Display7Seg5.DecimalOn <> (pDecimal = 2) Then Display7Seg5.DecimalOn = pDecimal = 2
        If Display7Seg4.DecimalOn <> (pDecimal = 3) Then Display7Seg4.DecimalOn = pDecimal = 3
        If Display7Seg3.DecimalOn <> (pDecimal = 4) Then Display7Seg3.DecimalOn = pDecimal = 4
        If Display7Seg2.DecimalOn <> (pDecimal = 5) Then Display7Seg2.DecimalOn = pDecimal = 5
        If Display7Seg1.DecimalOn <> (pDecimal = 6) Then Display7Seg1.DecimalOn = pDecimal = 6

        LedEstable.BackColor = IIf(vLedEstable, Color.Red, Color.Black)
        LedZero.BackColor = IIf(vLedZero, Color.Red, Color.Black)
        LedNET.BackColor = IIf(vLedTara, Color.Red, Color.Black)
        LedPT.BackColor = IIf(vLedPT, Color.Red, Color.Black)

    End Sub
    ''' <summary>
    ''' Reads the software version, serial number and calibration count in that order. Returns False
    ''' if the port is closed, if the version or serial read fails, or if the version is judged too
    ''' old; otherwise returns True.
    ''' </summary>
    Private Function ObtenerVersionSNR() As Boolean
        If SmrnControl1.PortOpen Then
            m_NumRegs = 4
            m_StartReg = 29
            ' HEX4 makes the register text hexadecimal for HexToString; the format goes back to
            ' DECU on both exits so later reads are decimal again.
            m_DataFormat = FORMATD.HEX4

            ' Pedimos la versión de SW
            nStatus = SmrnControl1.MbReadInputRegs(m_SlaveAddress, m_StartReg, m_NumRegs, m_RegArray)
            If nStatus <> SMRNControl.MB_STATUS.OK Then
                m_DataFormat = FORMATD.DECU  ' Put initial display format
                Return False
            End If

            Dim strArray() As String = Split(SetRegisterData, vbNewLine)

            VersionSWIFT = HexToString(strArray(0) & strArray(1) & strArray(2) & strArray(3))
            m_DataFormat = FORMATD.DECU  ' Put initial display format


            ' Pedimos el número de serie
            m_NumRegs = 2
            m_StartReg = 33
            nStatus = SmrnControl1.MbReadInputRegs(m_SlaveAddress, m_StartReg, m_NumRegs, m_RegArray)
            ' A failed serial read returns False with VersionSWIFT already updated.
            If nStatus <> SMRNControl.MB_STATUS.OK Then
                Return False
            End If
            Dim strArray1() As String = Split(SetRegisterData, vbNewLine)
            Dim iSerie As Integer
            iSerie = DosString2Integer(strArray1(1), strArray1(0))
            NumeroSerie = iSerie.ToString
            m_DataFormat = FORMATD.DECU

            ' Pedimos el contador de calibraciones
            m_NumRegs = 1
            m_StartReg = 35
            nStatus = SmrnControl1.MbReadInputRegs(m_SlaveAddress, m_StartReg, m_NumRegs, m_RegArray)
            ' The count is taken directly from m_RegArray(0); 1000000 is stored when the read
            ' fails.
            If nStatus = SMRNControl.MB_STATUS.OK Then
                ContadorCalibraciones = m_RegArray(0)   ' Parece que en formato Entero
            Else
                ContadorCalibraciones = 1000000
            End If


            ' The version text is judged here only when LeerVersionEquipo returns False, by
            ' comparing its first six characters. Below "1.0002" the device is disconnected and
            ' refused; from "1.0010" VersionParametros becomes &H100; in between, such as
            ' "1.0005", it is 0.
            If Not LeerVersionEquipo() Then
                If String.Compare(VersionSWIFT, 0, "1.0002", 0, 6) < 0 Then
                    ' Mirar si versión antigua del Software (1.0002)
                    Desconexion()           ' Se desconecta el equipo
                    MsgBox(My.Resources.textos.ErrVersionSWNoCompatible, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
                    Return False
                Else
                    If String.Compare(VersionSWIFT, 0, "1.0010", 0, 6) >= 0 Then
                        VersionParametros = &H100
                    Else
                        VersionParametros = 0
                    End If
                End If
            End If

            Return True
        Else
            Return False
        End If
    End Function
#End Region
#Region "Funciones para conectar y desconectar"
    ' Obtenemos una cadena de texto a partir de una cadena HEX
    Public Function HexToString(hex As String) As String
        ' Each pair of hex digits becomes one character through Chr, so "414243" gives "ABC". A
        ' trailing odd digit is ignored, an empty string gives an empty result, and a non-hex pair
        ' makes Convert.ToByte throw.
        Dim text As New StringBuilder(hex.Length \ 2)
        For i As Integer = 0 To hex.Length - 2 Step 2
            text.Append(Chr(Convert.ToByte(hex.Substring(i, 2), 16)))
        Next
        Return text.ToString
    End Function


#End Region


    Private Sub butUpload_Click(sender As System.Object, e As System.EventArgs) Handles butUpload.Click
        ' The upload is refused with a message if the connection test fails. Otherwise the buttons
        ' stay disabled during EnviaDatosAlEquipoSWIFT, and bEscrituraEnEquipo is set only after
        ' they are enabled again.
        If Not bTestConexionConEquipo() Then
            MsgBox(My.Resources.textos.ErrCom, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
            Exit Sub
        End If
        DisableButtons_Conectado()
        ' actualizar los datos al equipo (no displays)
        EnviaDatosAlEquipoSWIFT(False)
        EnableButtons_Conectado()

        bEscrituraEnEquipo = True  ' Incicicado de escritura

    End Sub

End Class   ' FrmPrincipal
