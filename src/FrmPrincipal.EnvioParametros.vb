Imports SMRN

Partial Public Class FrmPrincipal
    Inherits System.Windows.Forms.Form

    'COLORES...
    'VARIABLES PARA TEMPORIZACIONES CON DECIMALES EN DP.
    'VARIABLES PARA EL CAMBIO DE TIPO DE ERROR NEGATIVO/POSITIVO
    'DICCIONARIO DE VALORES QUE RECIBEN LOS CONTROLES. LOS NO VISIBLES    

    ''' <summary>
    ''' BackColor carries each parameter's state. colorNoCambios means it matches the device,
    ''' colorErrorLectura means it could not be read, colorError means it was rejected, and any
    ''' other colour means it is pending. Returns False at the first rejected control.
    ''' </summary>
    Private Function SetControlesModBus(ByVal cont As Windows.Forms.Control) As Boolean

        m_NumRegs = 1 'predefinido para un registro modbus
        SetControlesModBus = True

        ' The first control that fails ends the whole walk. Controls after it keep their colour
        ' and are not sent, and only the failing one is passed to vMemorizaParametroConError.
        For Each ctl As System.Windows.Forms.Control In cont.Controls

            Dim stTemp As String = ctl.Tag

            ' A control marked with colorErrorLectura is skipped whole. When it is a container,
            ' none of its children are visited either.
            If ctl.BackColor <> colorErrorLectura Then 'Si el parámetro se ha leido bien.

                If TypeOf (ctl) Is System.Windows.Forms.TextBox Then
                    '       ONLY CONTROLS WITH
                    'TAG("TXTPARAM#2NUM#StartRegIdx#dsa") AND BACKCOLOR<>COLORNOCAMBIOS 
                    '      OR CONTROLS WITH 
                    'TAG("TXTPARAM2#NoNUM#StartRegIdx#dsa") AND BACKCOLOR<>COLORNOCAMBIOS &
                    If Not ((Pis(stTemp, 1, "#") = "TXTPARAM" Or Pis(stTemp, 1, "#") = "TXTPARAM2") And
                        (Pis(stTemp, 6, "#") <> "MANUAL") And (Pis(stTemp, 2, "#") <> "") And (Pis(stTemp, 3, "#") <> "") And
                        (ctl.BackColor <> colorNoCambios Or EnviaTodo())) Then
                        Continue For
                    End If

                    ' Tag field 3 is the register number. CUShort throws unless it is numeric and
                    ' within 0 to 65535.
                    m_StartReg = CUShort(Pis(stTemp, 3, "#"))

                    m_NumRegs = 1 'predefinido para un registro modbus

                    Dim nameTB, valorString As String

                    'TIPO "2NUM" ENVIO DOS REGISTROS
                    If Pis(stTemp, 2, "#") = "2NUM" Then
                        m_NumRegs = 2 'ENVIA DOS REGISTROS
                        Select Case (Pis(stTemp, 7, "#"))
                            Case "DP", "D1", "D2", "D3", "D4", "DP1"
                                nameTB = ctl.Name
                                ' Fields whose tag field 7 names a DP setting send the raw value
                                ' stored under the control's Name, not the displayed text with
                                ' decimals. A Name missing from ListaValoresTextBox throws
                                ' KeyNotFoundException.
                                valorString = ListaValoresTextBox.Item(nameTB)
                            Case Else
                                'Aqui enviare valor visible en controles visibles.
                                valorString = ctl.Text
                        End Select
                        ' An empty box is sent as zero rather than being coloured as an error.
                        If valorString = "" Then
                            'ERROR DE TEXTO NO TENGO NUMEROS DUMMY-----------------
                            valorString = "0"
                        End If
                        ' UInt32.MaxValue + 1 widens to Long 4294967296, so the bound itself does
                        ' not overflow. Values from -2147483648 to 4294967295 pass. Or does not
                        ' short-circuit, but Val returns 0 for non-numeric text, so the later
                        ' tests do not throw.
                        If Not IsNumeric(valorString) Or Val(valorString) >= UInt32.MaxValue + 1 Or Val(valorString) < Int32.MinValue Then
                            ctl.BackColor = colorError
                            SetControlesModBus = False
                            vMemorizaParametroConError(ctl)
                            Exit Function
                        End If
                        vCargarLongStringToMB_Regs(valorString)

                        'TIPO No "2NUM" ENVIO SOLO UN REGISTRO
                    Else
                        Select Case (Pis(stTemp, 7, "#"))
                            Case "DP", "D1", "D2", "D3", "D4", "DP1"
                                nameTB = ctl.Name
                                valorString = ListaValoresTextBox.Item(nameTB)
                            Case Else
                                'Aqui enviare valor visible en controles visibles.
                                valorString = ctl.Text
                        End Select
                        If valorString = "" Then
                            'ERROR DE TEXTO NO TENGO NUMEROS DUMMY-----------------
                            valorString = "0"
                        End If
                        ' The accepted range is -32768 to 65535. Negatives are stored below
                        ' through their low 16 bits.
                        If Not IsNumeric(valorString) Or Val(valorString) >= UInt16.MaxValue + 1 Or Val(valorString) < Int16.MinValue Then
                            ctl.BackColor = colorError
                            SetControlesModBus = False
                            vMemorizaParametroConError(ctl)
                            Exit Function
                        End If
                        If Val(valorString) >= 0 Then
                            m_RegArray(0) = CUShort(valorString)
                        Else
                            ' A negative value is sent as its 16-bit two's complement: CInt gives
                            ' four bytes and only the low two are kept. For example, -1 becomes
                            ' 65535 and -5 becomes 65531.
                            Dim bytes() As Byte = BitConverter.GetBytes(CInt(valorString))
                            m_RegArray(0) = BitConverter.ToUInt16(bytes, 0)
                        End If
                    End If

L11:                'Sube el valor del parametro.-----------------
                    ' Resetting the colour on success means later passes skip this control unless
                    ' EnviaTodo() asks for everything.
                    If UploadParametro() Then
                        'Controlo condiciones adicionales de no subida de parámetros.
                        ctl.BackColor = colorNoCambios
                    Else
                        ctl.BackColor = colorError
                        SetControlesModBus = False
                        vMemorizaParametroConError(ctl)
                        Exit Function
                    End If
                    'END AQUI-------------------------------------------

                ElseIf TypeOf (ctl) Is System.Windows.Forms.ComboBox Then
                    '     AQUI ONLY COMBO CONTROLS WITH
                    'TAG("CMBPARAM#B#StartRegIdx") AND BACKCOLOR<>COLORNOCAMBIO
                    'TAG("CMBPARAMVAL#B#StartRegIdx#nbits") AND BACKCOLOR=colornocambio
                    If Pis(stTemp, 1, "#") = "CMBPARAM" And
                         (Pis(stTemp, 6, "#") <> "MANUAL") And (Pis(stTemp, 2, "#") <> "") And
                         (ctl.BackColor <> colorNoCambios Or EnviaTodo()) Then

                        ' Combo tags also need the register number in field 3, or CUShort throws
                        ' here.
                        m_StartReg = CUShort(Pis(stTemp, 3, "#"))
                        m_NumRegs = 1  'IDENTIFICADOR
                        Dim combo As System.Windows.Forms.ComboBox = ctl
                        ' The identifier must fit 0 to 65535, or CUShort throws OverflowException.
                        m_RegArray(0) = CUShort(DameIdentificador(combo))
                        If UploadParametro() Then
                            ctl.BackColor = colorNoCambios
                        Else
                            ctl.BackColor = colorError
                            SetControlesModBus = False
                            vMemorizaParametroConError(ctl)
                            Exit Function
                        End If
                    End If
                    ' This is a separate If rather than ElseIf. A tag's first field can equal only
                    ' one of the two prefixes, so at most one block sends.
                    If Pis(stTemp, 1, "#") = "CMBPARAMVAL" And
                      (Pis(stTemp, 6, "#") <> "MANUAL") And (Pis(stTemp, 2, "#") <> "") And
                      (ctl.BackColor <> colorNoCambios Or EnviaTodo()) Then
                        m_StartReg = CUShort(Pis(stTemp, 3, "#"))
                        m_NumRegs = 1  'VALOR
                        Dim combo As System.Windows.Forms.ComboBox = ctl
                        ' Val reads only the leading number of the text, and text that does not
                        ' start with one is sent as 0.
                        m_RegArray(0) = CUShort(Val(combo.Text))

                        If UploadParametro() Then
                            ctl.BackColor = colorNoCambios
                        Else
                            ctl.BackColor = colorError
                            SetControlesModBus = False
                            vMemorizaParametroConError(ctl)
                            Exit Function
                        End If
                    End If

                ElseIf cont.HasChildren Then
                    If Not SetControlesModBus(ctl) Then
                        SetControlesModBus = False
                        Exit Function
                    End If
                End If
L12:
            End If
        Next

        'FIN BUCLE DE CONTROLES VISIBLES.
        ControlConError = 0
        PanelConError = 0
        ControlConError_Nombre = ""
        PanelConError_Nombre = ""

    Exit_SetControlesModBus:
    End Function
    ''' <summary>
    ''' Handles one control without recursing into children. Returns True without sending anything
    ''' when the control is already colorNoCambios (even if EnviaTodo() is set) or was not read.
    ''' Returns False when the tag does not qualify or the send fails.
    ''' </summary>
    Private Function bEnviaControlAEquipo(ByVal c As Windows.Forms.Control) As Boolean

        Dim ctl As System.Windows.Forms.Control = c

        If ctl.BackColor = colorNoCambios Then

            'Si ya ha sido modificado este valor, podemos actualizarlo en el informe si ha habido cambios.
            'U si lo que se envía todo.
            bEnviaControlAEquipo = True
        Else

            bEnviaControlAEquipo = False 'por defecto.

            Dim stTemp As String = ctl.Tag

            If ctl.BackColor <> colorErrorLectura Then 'Si el parámetro se ha leido bien.

                If TypeOf (ctl) Is System.Windows.Forms.TextBox Then
                    '       ONLY CONTROLS WITH
                    'TAG("TXTPARAM#2NUM#StartRegIdx#dsa") AND BACKCOLOR<>COLORNOCAMBIOS 
                    '      OR CONTROLS WITH 
                    'TAG("TXTPARAM2#NoNUM#StartRegIdx#dsa") AND BACKCOLOR<>COLORNOCAMBIOS &
                    If ((Pis(stTemp, 1, "#") = "TXTPARAM" Or Pis(stTemp, 1, "#") = "TXTPARAM2") And
                        (Pis(stTemp, 6, "#") <> "MANUAL") And (Pis(stTemp, 2, "#") <> "") And (Pis(stTemp, 3, "#") <> "")) _
                        And (ctl.BackColor <> colorNoCambios Or EnviaTodo()) Then

                        m_StartReg = CUShort(Pis(stTemp, 3, "#"))

                        m_NumRegs = 1 'predefinido para un registro modbus

                        Dim nameTB, valorString As String

                        'TIPO "2NUM" ENVIO DOS REGISTROS
                        If Pis(stTemp, 2, "#") = "2NUM" Then
                            m_NumRegs = 2 'ENVIA DOS REGISTROS
                            Select Case (Pis(stTemp, 7, "#"))
                                Case "DP", "D1", "D2", "D3", "D4", "DP1"
                                    nameTB = ctl.Name
                                    valorString = ListaValoresTextBox.Item(nameTB)
                                Case Else
                                    'Aqui enviare valor visible en controles visibles.
                                    valorString = ctl.Text
                            End Select
                            If valorString = "" Then
                                'ERROR DE TEXTO NO TENGO NUMEROS DUMMY-----------------
                                valorString = "0"
                            End If
                            If Not IsNumeric(valorString) Or Val(valorString) >= UInt32.MaxValue + 1 Or Val(valorString) < Int32.MinValue Then
                                ctl.BackColor = colorError
                                bEnviaControlAEquipo = False
                                vMemorizaParametroConError(ctl)
                                ' Jumps to the end with the result still False. The value is
                                ' already flagged through vMemorizaParametroConError.
                                GoTo Exit_SetControlesModBus
                            End If
                            vCargarLongStringToMB_Regs(valorString)

                            'TIPO No "2NUM" ENVIO SOLO UN REGISTRO
                        Else
                            Select Case (Pis(stTemp, 7, "#"))
                                Case "DP", "D1", "D2", "D3", "D4", "DP1"
                                    nameTB = ctl.Name
                                    valorString = ListaValoresTextBox.Item(nameTB)
                                Case Else
                                    'Aqui enviare valor visible en controles visibles.
                                    valorString = ctl.Text
                            End Select
                            If valorString = "" Then
                                'ERROR DE TEXTO NO TENGO NUMEROS DUMMY-----------------
                                valorString = "0"
                            End If
                            If Not IsNumeric(valorString) Or Val(valorString) >= UInt16.MaxValue + 1 Or Val(valorString) < Int16.MinValue Then
                                ctl.BackColor = colorError
                                bEnviaControlAEquipo = False
                                vMemorizaParametroConError(ctl)
                                GoTo Exit_SetControlesModBus
                            End If
                            If Val(valorString) >= 0 Then
                                m_RegArray(0) = CUShort(valorString)
                            Else
                                ' Same 16-bit two's complement as in SetControlesModBus: -5 is
                                ' sent as 65531.
                                Dim bytes() As Byte = BitConverter.GetBytes(CInt(valorString))
                                m_RegArray(0) = BitConverter.ToUInt16(bytes, 0)
                            End If
                        End If

                        'Sube el valor del parametro.-----------------
                        If UploadParametro() Then
                            'Controlo condiciones adicionales de no subida de parámetros.
                            ctl.BackColor = colorNoCambios
                            bEnviaControlAEquipo = True
                        Else
                            ctl.BackColor = colorError
                            bEnviaControlAEquipo = False
                            vMemorizaParametroConError(ctl)
                        End If
                        'END AQUI--------------------------------------------

                    End If
                ElseIf TypeOf (ctl) Is System.Windows.Forms.ComboBox Then
                    '     AQUI ONLY COMBO CONTROLS WITH
                    'TAG("CMBPARAM#B#StartRegIdx") AND BACKCOLOR<>COLORNOCAMBIO
                    'TAG("CMBPARAMVAL#B#StartRegIdx#nbits") AND BACKCOLOR=colornocambio
                    If Pis(stTemp, 1, "#") = "CMBPARAM" And
                         (Pis(stTemp, 6, "#") <> "MANUAL") And (Pis(stTemp, 2, "#") <> "") And
                         (ctl.BackColor <> colorNoCambios Or EnviaTodo()) Then

                        m_StartReg = CUShort(Pis(stTemp, 3, "#"))
                        m_NumRegs = 1  'IDENTIFICADOR
                        Dim combo As System.Windows.Forms.ComboBox = ctl
                        m_RegArray(0) = CUShort(DameIdentificador(combo))
                        If UploadParametro() Then
                            ctl.BackColor = colorNoCambios
                            bEnviaControlAEquipo = True
                        Else
                            ctl.BackColor = colorError
                            bEnviaControlAEquipo = False
                            vMemorizaParametroConError(ctl)
                            ' A failed identifier send skips the CMBPARAMVAL test below.
                            GoTo Exit_SetControlesModBus
                        End If
                    End If
                    If Pis(stTemp, 1, "#") = "CMBPARAMVAL" And
                      (Pis(stTemp, 6, "#") <> "MANUAL") And (Pis(stTemp, 2, "#") <> "") And
                      (ctl.BackColor <> colorNoCambios Or EnviaTodo()) Then
                        m_StartReg = CUShort(Pis(stTemp, 3, "#"))
                        m_NumRegs = 1  'VALOR
                        Dim combo As System.Windows.Forms.ComboBox = ctl
                        m_RegArray(0) = CUShort(Val(combo.Text))

                        If UploadParametro() Then
                            ctl.BackColor = colorNoCambios
                            bEnviaControlAEquipo = True
                        Else
                            ctl.BackColor = colorError
                            bEnviaControlAEquipo = False
                            vMemorizaParametroConError(ctl)
                        End If
                    End If

                End If
            Else
                bEnviaControlAEquipo = True
            End If
        End If
Exit_SetControlesModBus:
    End Function

    ''' <summary>
    ''' Sends CAL1_LINC, then CAL1_LINI, then CAL1_LIN, each only if changed or if everything is
    ''' sent. The first failure returns False, and the later ones are not sent.
    ''' </summary>
    Public Function EnvioLINC_LINI_LIN_OK() As Boolean

        ' Or does not short-circuit, so EnviaTodo() is called even when the colour alone already
        ' decides.
        If (CAL1_LINC.BackColor <> colorNoCambios Or EnviaTodo()) Then
            m_StartReg = CUShort(Pis(CStr(CAL1_LINC.Tag), 3, "#"))
            m_NumRegs = 1 'predefinido para un registro modbus
            '   COMPROBAR EL SEGUNDO APARTADO DEL TAG PARA VER SI USAREMOS UNO O DOS REGS
            If Pis(CStr(CAL1_LINC.Tag), 2, "#") = "2NUM" Then
                m_NumRegs = 2
                Dim nameTB As String = CAL1_LINC.Name
                Dim texto As String
                texto = ListaValoresTextBox.Item(nameTB)
                'Função para converter 
                vCargarLongStringToMB_Regs(texto)
            Else
                m_RegArray(0) = CUShort(CAL1_LINC.Text)
            End If

            If UploadParametro() Then
                CAL1_LINC.BackColor = colorNoCambios
            Else
                CAL1_LINC.BackColor = colorError
                EnvioLINC_LINI_LIN_OK = False
                vMemorizaParametroConError(CAL1_LINC) 'causa de no envio del equipo al informe
                GoTo Exit_EnvioLINC_LINI_LIN_OK
            End If

        End If

        If (CAL1_LINI.BackColor <> colorNoCambios Or EnviaTodo()) Then
            m_StartReg = CUShort(Pis(CStr(CAL1_LINI.Tag), 3, "#"))
            m_NumRegs = 1 'predefinido para un registro modbus

            '   COMPROBAR EL SEGUNDO APARTADO DEL TAG PARA VER SI USAREMOS UNO O DOS REGS
            '   AQUI LOAD LINLINI
            If Pis(CStr(CAL1_LINI.Tag), 2, "#") = "2NUM" Then
                m_NumRegs = 2
                Dim nameTB As String = CAL1_LINI.Name
                Dim texto As String
                texto = ListaValoresTextBox.Item(nameTB)
                'Funçao para converter...
                vCargarLongStringToMB_Regs(texto)
            Else
                m_RegArray(0) = CUShort(CAL1_LINI.Text)
            End If
            If UploadParametro() Then
                CAL1_LINI.BackColor = colorNoCambios
            Else
                CAL1_LINI.BackColor = colorError
                vMemorizaParametroConError(CAL1_LINI)  'causa de no envio del equipo al informe
                EnvioLINC_LINI_LIN_OK = False
                GoTo Exit_EnvioLINC_LINI_LIN_OK
            End If
        End If

        'Escribimos el LINEALIZATION SITUATION-SIMP O NORMAL.

        If (CAL1_LIN.BackColor <> colorNoCambios Or EnviaTodo()) Then
            m_StartReg = CUShort(Pis(CStr(CAL1_LIN.Tag), 3, "#"))
            m_NumRegs = 1 'predefinido para un registro modbus

            ' The list position itself is the register value, so the item order in CAL1_LIN must
            ' match what the device expects.
            m_RegArray(0) = CUShort(CAL1_LIN.SelectedIndex)
            If UploadParametro() Then
                CAL1_LIN.BackColor = colorNoCambios
            Else
                CAL1_LIN.BackColor = colorError
                vMemorizaParametroConError(CAL1_LIN)  'causa de no envio del equipo al informe
                EnvioLINC_LINI_LIN_OK = False
                GoTo Exit_EnvioLINC_LINI_LIN_OK
            End If

            CAL1_LIN.BackColor = colorNoCambios
        End If
        EnvioLINC_LINI_LIN_OK = True
        'Fin sript---------------------

Exit_EnvioLINC_LINI_LIN_OK:
    End Function
    ''' <summary>
    ''' Relies on the caller having set m_SlaveAddress, m_StartReg, m_NumRegs and m_RegArray. Any
    ''' m_NumRegs other than 1 uses the multiple-register write. Only status 0 counts as success,
    ''' and the status is kept in nStatus.
    ''' </summary>
    Public Function UploadParametro() As Boolean

        If m_NumRegs = 1 Then
            nStatus = SmrnControl1.MbPresetSingleReg(m_SlaveAddress, m_StartReg, m_RegArray(0))
        Else
            nStatus = SmrnControl1.MbPresetMultipleRegs(m_SlaveAddress, m_StartReg, m_NumRegs, m_RegArray)
        End If

        If nStatus = 0 Then
            UploadParametro = True
        Else
            UploadParametro = False
        End If
    End Function

    ''' <summary>
    ''' Stores the value and returns the status of the most recent UploadParametro call. Nothing is
    ''' sent from here.
    ''' </summary>
    Public Function bUpdateCalibDAC(ByVal OutVal As UInt32) As SMRNControl.MB_STATUS
        uiValUpdateDAC = OutVal
        Return nStatus
    End Function
    Public Function bUpdateCalibSPAN(ByVal OutVal As Int32) As SMRNControl.MB_STATUS
        iValUpdateSPAN = OutVal
        Return nStatus
    End Function

#Region "Comprobación x teclado"
    Private Sub APPLI_CHECK_BANDA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLICHECK_BANDA.KeyDown
        EntradaSegunDP(APPLICHECK_BANDA, e, "-")
    End Sub
    Private Sub APPLI_CHECK_TRIGGER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLICHECK_TRIGGER.KeyDown
        EntradaSegunDP(APPLICHECK_TRIGGER, e, "-")
    End Sub
    Private Sub APPLI_CHECK_T_DEL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLICHECK_TDEL.KeyDown
        EntradaSegunDP(APPLICHECK_TDEL, e, "3")
    End Sub
    Private Sub APPLI_CHECK_T_ACC_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLICHECK_TACC.KeyDown
        EntradaSegunDP(APPLICHECK_TACC, e, "3")
    End Sub
    Private Sub APPLI_CHECK_T_DIS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLICHECK_TDIS.KeyDown
        EntradaSegunDP(APPLICHECK_TDIS, e, "3")
    End Sub
    Private Sub APPLICHECK_RELDELAY_Keydown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLICHECK_RELDELAY.KeyDown
        EntradaSegunDP(APPLICHECK_RELDELAY, e, "1")
    End Sub
    Private Sub APPLICHECK_RELHOLD_Keydown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLICHECK_RELHOLD.KeyDown
        EntradaSegunDP(APPLICHECK_RELHOLD, e, "1")
    End Sub
    Private Sub APPLICHECK_L1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLICHECK_L1.KeyDown
        EntradaSegunDP(APPLICHECK_L1, e, "-")
    End Sub
    Private Sub APPLICHECK_L2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLICHECK_L2.KeyDown
        EntradaSegunDP(APPLICHECK_L2, e, "-")
    End Sub
    ''' <summary>
    ''' Exactly one of the two name boxes is enabled at any time.
    ''' </summary>
    Private Sub ControlProfinetTextBoxsNameEnabled()
        If RBStandarName.Checked Then
            FBPROFINET_NAME.Enabled = True
            FBPROFINET_CUSTOMNAME.Enabled = False
        Else
            FBPROFINET_NAME.Enabled = False
            FBPROFINET_CUSTOMNAME.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' KeyDown is raised before the key changes Text, so anything read from FBPROFINET_NAME.Text at
    ''' this point does not include this keystroke.
    ''' </summary>
    Private Sub FBPROFINET_NAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FBPROFINET_NAME.KeyDown
        EntradaNumericaLimitada(CType(sender, System.Windows.Forms.TextBox), e, 3, 254)
        'Nombre profinet
        FBPROFINET_CUSTOMNAME.Text = ActualizarNombreStandarProfinet()
    End Sub
    Private Sub APPLIFILL_PARAMINIFUNC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLIFILL_PARAMINIFUNC.KeyDown
        EntradaSegunDP(APPLIFILL_PARAMINIFUNC, e, "1")
    End Sub
    Private Sub APPLIFILL_CNTRLDL1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLIFILL_CNTRLDL1.KeyDown
        EntradaSegunDP(APPLIFILL_CNTRLDL1, e, "2")
    End Sub
    Private Sub APPLIFILL_INFLILIMCO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLIFILL_INFLILIMCO.KeyDown
        Dim DPContador As Integer
        ' Allows one decimal more than ValorDPfichero: "2" allows 3. Empty or non-numeric text
        ' gives Val 0, which allows 1.
        DPContador = CInt(Val(ValorDPfichero))
        DPContador = DPContador + 1
        EntradaSegunDP(APPLIFILL_INFLILIMCO, e, DPContador.ToString)
    End Sub
    Private Sub APPLIFILL_WAITTIME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLIFILL_WAITTIME.KeyDown
        EntradaSegunDP(APPLIFILL_WAITTIME, e, "1")
    End Sub
    Private Sub APPLIFILL_ENDINDICATION_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLIFILL_ENDINDICATION.KeyDown
        EntradaSegunDP(APPLIFILL_ENDINDICATION, e, "1")
    End Sub
    Private Sub Entrada_1Decimal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles APPLIFILL_TENDCYCLE.KeyDown, APPLIFILL_TCLOSE.KeyDown, APPLIFILL_TUNLOAD.KeyDown, APPLIFILL_DENDCYCLE.KeyDown
        EntradaSegunDP(CType(sender, System.Windows.Forms.TextBox), e, "1")
    End Sub
    Private Sub GestionCambioFILLErrorType(ByVal CambioDPSistema As Boolean)
        '----FUNCION PARA CAMBIAR EL DP DEL TIPO DE ERROR NEGATIVO/POSITIVO----------
        '----Se inicia vez que se cambia el DP del sistema y el Cambio de error type..
        '----LA LISTA-----------------------------------  
        If ListaValoresTextBox.Count <> 0 Then
            ' A call made while this flag is set does nothing, so the Text assignments below
            ' cannot run this logic again even if their change events lead back here.
            If CambioFillErrMargin = False Then
                CambioFillErrMargin = True
                Dim valorTemp As Long
                '--------------------------Al cambiar el TIPO de ERROR, se resetea a las unidades DP original.
                If APPLIFILL_ERRORTYPE.SelectedIndex = 0 Then

                    'ERROR DE PESO
                    valorTemp = CLng(Val(ListaValoresTextBox.Item(APPLIFILL_ERRPOS.Name)))
                    ' DEF_DP's selected index is passed as the DP argument, so its item order must
                    ' match the decimal counts.
                    APPLIFILL_ERRPOS.Text = FormateaStringConDP(FormateaConDP(CInt(valorTemp), CStr(DEF_DP.SelectedIndex)), CStr(DEF_DP.SelectedIndex))
                    valorTemp = CLng(Val(ListaValoresTextBox.Item(APPLIFILL_ERRNEG.Name)))
                    APPLIFILL_ERRNEG.Text = FormateaStringConDP(FormateaConDP(CInt(valorTemp), CStr(DEF_DP.SelectedIndex)), CStr(DEF_DP.SelectedIndex))

                Else
                    'ERROR DE FLUJO
                    'Si no cambia el DP del sistema, No se cambia el DP.
                    If CambioDPSistema = False Then
                        '-- SE PONE EL MINIMO, QUE ES UNA DECIMA
                        valorTemp = CLng(Val(ListaValoresTextBox.Item(APPLIFILL_ERRPOS.Name)))
                        ' Flow errors always show one decimal whatever DEF_DP holds. When only the
                        ' system DP changed (CambioDPSistema True), the flow-error texts are left
                        ' untouched.
                        APPLIFILL_ERRPOS.Text = FormateaStringConDP(FormateaConDP(CInt(valorTemp), "1"), "1")
                        valorTemp = CLng(Val(ListaValoresTextBox.Item(APPLIFILL_ERRNEG.Name)))
                        APPLIFILL_ERRNEG.Text = FormateaStringConDP(FormateaConDP(CInt(valorTemp), "1"), "1")
                    End If
                End If
                CambioFillErrMargin = False
            End If
        End If

    End Sub
    Private Sub APPLIFILL_PLUS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLIFILL_PLUS.KeyDown
        EntradaSegunDP(APPLIFILL_PLUS, e, "1")
    End Sub
#End Region
End Class
