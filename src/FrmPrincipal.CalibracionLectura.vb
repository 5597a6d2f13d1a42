' Runs zero and span calibration, reads the device's parameters into the form, and handles
' disconnection and decimal-point conversion for a device reached over Modbus through
' SmrnControl1. Every bus access goes through the shared fields m_StartReg, m_NumRegs and
' m_RegArray, which must be set just before calling UploadParametro or LeerDatosModBus; the status
' of the last transfer is then read from nStatus. Device commands follow one handshake: write a
' value to register 1000, poll register 1003 until the answer is no longer SMRN_ERROR_CAL_MODE,
' and expect 1 in the low four bits. While any of this runs, Cargando is True, TimerDisplay is off
' and the form is disabled.
Imports System
Imports System.Drawing.Color
Imports System.IO.Ports
Imports System.Threading.Thread
Imports System.Windows
Imports System.Threading
Imports SMRN
Imports SMRN.SMRNControl
Imports SWIFT.Declaraciones
Imports SWIFT.ModuloComun
Imports SWIFT.ModuloFormPrincipal

Partial Public Class FrmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zero calibration: after the user confirms, writes 16 to register 1000, waits for the
    ''' handshake, then reads registers 1239–1240 into CAL1_ZERO and reloads all parameters. Every
    ''' exit path restores Cargando, TimerDisplay, the cursor, RcvTimeout 150 and Me.Enabled, so any
    ''' new exit must do the same.
    ''' </summary>
    Private Sub butZero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butZero.Click
        Dim nStatusMB As Integer

        ' Cargando blocks re-entry while another read or calibration is running, including clicks
        ' queued by the DoEvents calls below.
        If Not Cargando Then
            If SmrnControl1.PortOpen = True Then

                If vCheckUnprotectedMode() = False Then Exit Sub

                ' The display timer is stopped so that its periodic reads do not share the bus or
                ' the m_ registers with the calibration sequence.
                TimerDisplay.Enabled = False
                Cargando = True
                Me.Enabled = False

                If MsgBox(My.Resources.textos.VerificarNoPeso, vbOKCancel + MsgBoxStyle.Question, My.Resources.textos.AtencionZeroCal) = vbCancel Then
                    Cargando = False
                    TimerDisplay.Enabled = True
                    Me.Enabled = True
                    Exit Sub
                End If

                Dim myFrm As New frmAccion
                myFrm.lINFO.Text = My.Resources.textos.RealizandoZero
                myFrm.TopMost = True
                myFrm.Show(Me)
                Activate()

                ' Lets the progress form paint before the blocking Modbus calls start.
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Application.DoEvents()

                m_StartReg = 1000
                m_NumRegs = 1
                m_RegArray(0) = 16

                ' The calibration command can take longer to answer, so the timeout is raised from
                ' the normal 150 to 3000 and restored on every exit.
                SmrnControl1.RcvTimeout = 3000
                Cursor.Current = Cursors.WaitCursor

                If UploadParametro() = 0 Then
                    Activate()
                    myFrm.Close()
                    MsgBox(My.Resources.textos.ErrCom, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
                    Cargando = False
                    TimerDisplay.Enabled = True
                    Cursor.Current = Cursors.Default
                    SmrnControl1.RcvTimeout = 150
                    Me.Enabled = True
                    Exit Sub
                End If

                ' Polls status register 1003. A successful read is masked to 0–15 and so can never
                ' be -1, which means it always ends the loop; only an SMRN_ERROR_CAL_MODE reply
                ' repeats the read. No retry count is kept.
                Do
                    m_NumRegs = 1
                    m_StartReg = 1003

                    nStatus = CType(SmrnControl1.MbReadHoldingRegs( _
                                        m_SlaveAddress, _
                                        m_StartReg, _
                                        m_NumRegs, _
                                        m_RegArray), MB_STATUS)

                    If nStatus <> MB_STATUS.SMRN_SUCCESS And nStatus <> MB_STATUS.SMRN_ERROR_CAL_MODE Then
                        Activate()
                        myFrm.Close()
                        MsgBox(My.Resources.textos.ErrCom, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
                        Cargando = False
                        TimerDisplay.Enabled = True
                        Cursor.Current = Cursors.Default
                        SmrnControl1.RcvTimeout = 150
                        Me.Enabled = True
                        Exit Sub
                    End If

                    If nStatus = MB_STATUS.SMRN_ERROR_CAL_MODE Then
                        nStatusMB = -1
                    Else
                        nStatusMB = SetRegisterData()
                        nStatusMB = nStatusMB And &HF
                    End If
                Loop Until nStatusMB <> -1

                ' Only a masked status of exactly 1 counts as success. For example, 0x0011 masks
                ' to 1 and passes, while 0x0012 masks to 2 and shows ErrGen.
                If nStatusMB <> 1 Then
                    Activate()
                    myFrm.Close()
                    MsgBox(My.Resources.textos.ErrGen, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
                    Cargando = False
                    TimerDisplay.Enabled = True
                    Cursor.Current = Cursors.Default
                    SmrnControl1.RcvTimeout = 150
                    Me.Enabled = True
                    Exit Sub
                End If

                SmrnControl1.RcvTimeout = 150

                Activate()

                myFrm.Close()

                Dim linea() As String

                m_StartReg = 1239
                m_NumRegs = 2
                ' LeerDatosModBus returns one line per register, separated by vbCrLf. Its status
                ' is judged through nStatus on the next line, not through the returned text.
                linea = Split(LeerDatosModBus(), vbCrLf)

                If nStatus <> 0 Then
                    MsgBox(My.Resources.textos.ErroralleerdelEquipo, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
                Else
                    ' The second register's line is passed first to build the displayed value.
                    CAL1_ZERO.Text = DosString2Integer(linea(1), linea(0))
                    MessageBox.Show(My.Resources.textos.CalibracionExito, _
                    My.Resources.textos.ProcesoFinalizado, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    bEscrituraEnEquipo = True
                End If

                ' NoComprobarCargando is True because Cargando is still set here. Without it, the
                ' reload would be skipped.
                LeerParametrosdelSWIFT(False, True)

                Cargando = False
                TimerDisplay.Enabled = True
                Cursor.Current = Cursors.Default
                Me.Enabled = True
                Me.Focus()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Span calibration: asks for the reference value, converts it to an integer using the current
    ''' decimal point, writes it to registers 1001–1002, then sends 17 to register 1000 and runs the
    ''' same handshake as zero calibration. The result is read from 1241–1242 into CAL1_SPAN.
    ''' </summary>
    Private Sub butSPAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSPAN.Click
        Dim nStatusMB As Integer

        If Not Cargando Then
            If SmrnControl1.PortOpen = True Then

                If vCheckUnprotectedMode() = False Then Exit Sub

                ' If linearization is reported as on, the user must confirm again before the span
                ' is changed.
                If bCheckLINisON() Then
                    If (MsgBox(My.Resources.textos.AtencionLinActivada, vbOKCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, My.Resources.textos.AtencionSPANCal) = vbCancel) Then
                        Cargando = False
                        TimerDisplay.Enabled = True
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If

                TimerDisplay.Enabled = False
                Cargando = True
                Me.Enabled = False

                If (MsgBox(My.Resources.textos.PonerMasaCalibracion, vbOKCancel + MsgBoxStyle.Question, My.Resources.textos.AtencionSPANCal) = vbCancel) Then
                    Cargando = False
                    TimerDisplay.Enabled = True
                    Me.Enabled = True
                    Exit Sub
                End If

                Dim myFormIntroduccion As New FormIntroduccionPeso
                Dim ValorConDP As Double
                ' The entry dialog receives the current decimal point so it can show and accept
                ' the value with the right number of decimals.
                myFormIntroduccion.miDP = ValorDPactual
                If myFormIntroduccion.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ValorConDP = myFormIntroduccion.valor
                Else
                    Cargando = False
                    TimerDisplay.Enabled = True
                    Me.Enabled = True
                    Exit Sub
                End If

                Dim myFrm As New frmAccion
                myFrm.lINFO.Text = My.Resources.textos.RealizandoSPAN
                myFrm.TopMost = True
                myFrm.Show(Me)
                Activate()

                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Application.DoEvents()

                ' Both the entered value and its scaled integer must fit in 32 bits unsigned. For
                ' example, 500000.0 with DP "4" scales to 5000000000, which is at least 4294967296
                ' and is rejected.
                If Val(ValorConDP) >= 4294967296 Or Val(ValorConDP) < 0 OrElse Val(ConvierteConDP(ValorConDP, ValorDPactual)) >= 4294967296 Then
                    Activate()
                    myFrm.Close()
                    MsgBox(My.Resources.textos.Valor32bits, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónErrordeTipo)
                    Cargando = False
                    TimerDisplay.Enabled = True
                    Me.Enabled = True
                    Exit Sub
                End If

                Dim vaLorAEnviar As Long
                vaLorAEnviar = CType(ConvierteConDP(ValorConDP, ValorDPactual), Long)

                m_StartReg = 1001
                m_NumRegs = 2
                ' The 32-bit value is split high word first. For 100000, register 1001 gets 100000
                ' >> 16 = 1 and register 1002 gets 100000 And &HFFFF = 34464, since 1*65536+34464
                ' = 100000.
                m_RegArray(0) = vaLorAEnviar >> 16 'Valor más significativo 
                m_RegArray(1) = vaLorAEnviar And &HFFFF 'Valor menos significativo

                ' The value is written before the timeout is raised. Only the calibration command
                ' that follows uses the 3000 timeout.
                If UploadParametro() = 0 Then
                    Activate()
                    myFrm.Close()
                    MsgBox(My.Resources.textos.ErrCom, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
                    Cargando = False
                    TimerDisplay.Enabled = True
                    Cursor.Current = Cursors.Default
                    Me.Enabled = True
                    Exit Sub
                End If

                SmrnControl1.RcvTimeout = 3000
                m_StartReg = 1000
                m_NumRegs = 1
                m_RegArray(0) = 17

                Cursor.Current = Cursors.WaitCursor

                If UploadParametro() = 0 Then
                    Activate()
                    myFrm.Close()
                    MsgBox(My.Resources.textos.ErrCom, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
                    Cargando = False
                    TimerDisplay.Enabled = True
                    Cursor.Current = Cursors.Default
                    SmrnControl1.RcvTimeout = 150
                    Me.Enabled = True
                    Exit Sub
                End If

                Do
                    m_NumRegs = 1
                    m_StartReg = 1003

                    nStatus = CType(SmrnControl1.MbReadHoldingRegs( _
                                        m_SlaveAddress, _
                                        m_StartReg, _
                                        m_NumRegs, _
                                        m_RegArray), MB_STATUS)

                    If nStatus <> MB_STATUS.SMRN_SUCCESS And nStatus <> MB_STATUS.SMRN_ERROR_CAL_MODE Then
                        Activate()
                        myFrm.Close()
                        MsgBox(My.Resources.textos.ErrCom, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
                        Cargando = False
                        TimerDisplay.Enabled = True
                        Cursor.Current = Cursors.Default
                        SmrnControl1.RcvTimeout = 150
                        Me.Enabled = True
                        Exit Sub
                    End If

                    If nStatus = MB_STATUS.SMRN_ERROR_CAL_MODE Then
                        nStatusMB = -1
                    Else
                        nStatusMB = SetRegisterData()
                        nStatusMB = nStatusMB And &HF
                    End If

                Loop Until nStatusMB <> -1

                Activate()

                If nStatusMB <> 1 Then
                    Activate()
                    myFrm.Close()
                    MsgBox(My.Resources.textos.ErrGen, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
                    Cargando = False
                    TimerDisplay.Enabled = True
                    Cursor.Current = Cursors.Default
                    SmrnControl1.RcvTimeout = 150
                    Me.Enabled = True
                    Exit Sub
                End If

                Activate()

                m_StartReg = 1241
                m_NumRegs = 2

                Activate()
                myFrm.Close()

                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Application.DoEvents()

                Dim linea() As String
                linea = Split(LeerDatosModBus(), vbCrLf)

                If nStatus <> 0 Then
                    MsgBox(My.Resources.textos.ErroralleerdelEquipo, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
                Else
                    CAL1_SPAN.Text = DosString2Integer(linea(1), linea(0))
                    MsgBox(My.Resources.textos.CalibracionExito, MsgBoxStyle.Information, _
                    My.Resources.textos.ProcesoFinalizado)
                    bEscrituraEnEquipo = True
                End If

                SmrnControl1.RcvTimeout = 150

                LeerParametrosdelSWIFT(False, True)


                Cargando = False
                TimerDisplay.Enabled = True
                Cursor.Current = Cursors.Default
                Me.Enabled = True
                Me.Focus()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the UI language to the given culture name, then redraws the page of the selected
    ''' tree node so its texts are reloaded. The two handlers below work the same way.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        SeleccionaNuevoIdioma_frmPrincipal("en")
        CambioNodo(Me.arbol.SelectedNode)
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        SeleccionaNuevoIdioma_frmPrincipal("es-ES")
        CambioNodo(Me.arbol.SelectedNode)
    End Sub

    Private Sub ToolStripMenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        SeleccionaNuevoIdioma_frmPrincipal("zh-Hans")
        CambioNodo(Me.arbol.SelectedNode)
    End Sub

    ''' <summary>
    ''' Closes the port and returns the form to its unconnected state: status shown in red, connect
    ''' button text and search button shown, upload, read and test controls hidden, and serial
    ''' number and version cleared.
    ''' </summary>
    Private Sub Desconexion()

        Cursor.Current = Cursors.WaitCursor

        TimerDisplay.Enabled = False
        ' Exceptions while closing the port are ignored, so the interface reset below always runs
        ' even if the port was already gone.
        Try
            SmrnControl1.PortOpen = False
        Catch ex As Exception

        End Try
        Call DisplayText("", False, False, False, False, 0)
        lVER.Text = "-"
        lSNR.Text = "-"
        lCalCounter.Visible = False
        NumeroSerie = ""
        VersionSWIFT = ""
        butModBus.Tag = ""
        butUpload.Visible = False
        butLeer.Visible = False
        cmbOptUpload.Visible = False
        lOptUpload.Visible = False
        butDesconectar.Visible = False
        butTestOnline.Visible = False
        butRemoteSearch.Visible = True
        Cursor.Current = Cursors.Default
        picConexion.Image = My.Resources.NoConexion
        picConexion.BackColor = Color.Red
        lStatus.Text = My.Resources.textos.Desconectado
        butModBus.Text = My.Resources.textos.Conectar
    End Sub

    ''' <summary>
    ''' Returns False when capacity divided by the division size, expressed in the chosen decimal
    ''' point, exceeds 500000 intervals. For example, CAP 3000, DIV 5 and DP "0.00" give 3000 / 0.05
    ''' = 60000, which returns True.
    ''' </summary>
    Function VerificaDivisiones(ByVal tCAP As String, ByVal tDIV As String, ByVal tDP As String) As Boolean
        Dim dCAP As Integer
        Dim dDIV As Integer
        Dim dDP As Double
        Dim Intervalos As Double

        ' IsNumeric accepts text such as "1.5", but the TryParse check below rejects it, so only
        ' whole numbers get through.
        If Not IsNumeric(tCAP) Or Not IsNumeric(tDIV) Then
            Return False
        End If


        If Not Integer.TryParse(tCAP, Nothing) Or Not Integer.TryParse(tDIV, Nothing) Then
            Return False
        End If

        dCAP = Val(tCAP)
        dDIV = Val(tDIV)

        ' A tDP outside these five formats leaves dDP at 0. A positive capacity then divides to
        ' Infinity and returns False.
        Select Case tDP
            Case "0"
                dDP = dDIV
            Case "0.0"
                dDP = dDIV / 10
            Case "0.00"
                dDP = dDIV / 100
            Case "0.000"
                dDP = dDIV / 1000
            Case "0.0000"
                dDP = dDIV / 10000
        End Select

        Intervalos = dCAP / dDP

        If Intervalos > 500000 Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Reads one register at Direccion into Resultado as text. On a failed transfer it returns
    ''' False and leaves Resultado empty.
    ''' </summary>
    Function ObtenerValorParametro(ByVal Direccion As Integer, _
    ByRef Resultado As String) As Boolean

        ObtenerValorParametro = True
        m_StartReg = Direccion
        m_NumRegs = 1
        Dim lResultado As String
        lResultado = LeerDatosModBus()

        If nStatus <> MB_STATUS.SMRN_SUCCESS Then
            Resultado = ""
            Return False
        End If

        Resultado = lResultado
        Return True

    End Function

    ''' <summary>
    ''' Index 0 of the upload option means only fields marked as changed are sent. Any other index
    ''' makes senders such as EnvioDEF_DP send every field.
    ''' </summary>
    Private Function EnviaTodo() As Boolean
        If cmbOptUpload.SelectedIndex = 0 Then
            EnviaTodo = False
        Else
            EnviaTodo = True
        End If
    End Function

    ''' <summary>
    ''' Either loads every parameter into the controls (normal mode) or compares the device against
    ''' the values already on screen (ModoComparador). ModoSinVentana suppresses the progress form.
    ''' NoComprobarCargando lets callers that already hold Cargando run it.
    ''' </summary>
    Private Sub LeerParametrosdelSWIFT(Optional ByVal ModoComparador As Boolean = False, _
    Optional ByVal NoComprobarCargando As Boolean = False, Optional ByVal ModoSinVentana As Boolean = False)
        Dim myFrm As frmAccion
        Dim TimerEstado As Boolean

        If (NoComprobarCargando) Or (Not Cargando) Then
            If SmrnControl1.PortOpen = True Then

                myFrm = New frmAccion

                If Not ModoSinVentana Then
                    If ModoComparador Then
                        myFrm.lINFO.Text = My.Resources.textos.ComprobandoParametros
                    Else
                        myFrm.lINFO.Text = My.Resources.textos.LeyendoParametros
                    End If

                    myFrm.Show(Me)

                End If

                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Application.DoEvents()


                Cursor.Current = Cursors.WaitCursor

                ' The timer state is saved and restored, not forced on, so callers that had
                ' stopped it keep it stopped.
                TimerEstado = TimerDisplay.Enabled

                If TimerDisplay.Enabled Then TimerDisplay.Enabled = False
                Cargando = True

                If Not ModoComparador Then
                    ' In normal mode the controls are cleared and the DP read from the device
                    ' becomes the reference value (ValorDPfichero) for later comparisons.
                    Call vActualizaParamUNLOAD(APPLIFILL_UNLOAD, False)
                    Call VaciaControles()

                    ValorDPactual = ObtenerDP()

                    ValorDPfichero = ValorDPactual

                    ' A failed DP read returns "", and Val("") is 0, so the selector falls back to
                    ' index 0, the same as for values of 5 and above.
                    If Val(ValorDPfichero) < 5 Then
                        DEF_DP.SelectedIndex = Val(ValorDPfichero)
                    Else
                        DEF_DP.SelectedIndex = 0
                    End If

                    If GetControlesModBus2(Me, False) Then
                        RellenaOPT_BLQTEC()
                        ObtenerVersionSNR()
                        lSNR.Text = "  SNR: " & NumeroSerie
                        lVER.Text = My.Resources.textos.Versión & ": " & VersionSWIFT
                        ' A counter value of 1000000 hides the calibration counter label. Any
                        ' other value is shown.
                        If ContadorCalibraciones <> 1000000 Then
                            lCalCounter.Text = " CAL.CNT: " & CStr(ContadorCalibraciones)
                            lCalCounter.Visible = True
                        Else
                            lCalCounter.Visible = False
                        End If

                        ' BusDeCampo is set by LeerVersionEquipo. The value 2 enables the PROFINET
                        ' station name controls; any other value greys them out.
                        If BusDeCampo = 2 Then
                            LeerStationNamePROFINET(False)
                            ControlProfinetTextBoxsNameEnabled()
                        Else
                            PonerControlesPROFINETEnGris()
                        End If

                        vAdaptarAPPLITILL_UNLOAD()

                    Else
                        MsgBox(My.Resources.textos.ErrReadParam, MsgBoxStyle.Critical, My.Resources.textos.Atención)
                    End If
                Else
                    ValorDPactual = ObtenerDP()
                    ' In comparison mode, a device DP that differs from the reference marks SPAN
                    ' and DEADLOAD as changed. PermitirCambiosSPANDEADLOAD limits this to once
                    ' until something sets it again.
                    If ValorDPactual <> ValorDPfichero Then
                        If PermitirCambiosSPANDEADLOAD Then
                            PermitirCambiosSPANDEADLOAD = False
                            CAL1_SPAN.BackColor = colorCambios
                            CAL1_DEADLOAD.BackColor = colorCambios
                            ResultadoComparacion = True
                        End If
                    End If

                    If Not GetControlesModBus2(Me, True) Then
                        MsgBox(My.Resources.textos.ErrReadParam, MsgBoxStyle.Critical, My.Resources.textos.Atención)
                    End If

                    If BusDeCampo = 2 Then
                        LeerStationNamePROFINET(True)
                    Else
                        PonerControlesPROFINETEnGris()
                    End If

                End If

                Cargando = False

                ' The progress form is created in every mode but closed only when it was shown.
                If Not ModoSinVentana Then myFrm.Close()

                TimerDisplay.Enabled = TimerEstado
                Cursor.Current = Cursors.Default

            End If

        End If

    End Sub

    ''' <summary>
    ''' Reads two input registers starting at the address held in retrasoTimer: the parameter
    ''' version and the hardware word. BusDeCampo and the fourth-output flag are then taken from the
    ''' hardware word. On failure both versions are 0 and BusDeCampo stays 0.
    ''' </summary>
    Private Function LeerVersionEquipo() As Boolean

        BusDeCampo = 0

        If SmrnControl1.PortOpen = True Then

            nStatus = CType(SmrnControl1.MbReadInputRegs( _
                        m_SlaveAddress, _
                        retrasoTimer, _
                        2, _
                        m_RegArray), MB_STATUS)

            If nStatus <> 0 Then
                VersionParametros = 0
                VersionHardware = 0
                Return False
            End If

            VersionParametros = m_RegArray(0)
            VersionHardware = m_RegArray(1)
            ' Bits 2–6 give the fieldbus code. For example, a hardware word of &H108 gives (&H108
            ' And &H7C) >> 2 = 2, and its &H100 bit marks a fourth digital output.
            BusDeCampo = (VersionHardware And &H7C) >> 2

            If VersionHardware And &H100 Then
                bCuarta_DOUT_Presente = True
            Else
                bCuarta_DOUT_Presente = False
            End If
        Else
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns the decimal-point register as text, or "" when the read fails. EnvioDEF_DP treats ""
    ''' as an error.
    ''' </summary>
    Private Function ObtenerDP() As String

        ObtenerDP = ""

        m_NumRegs = 1
        m_StartReg = direccionModBus_DEF_DP

        Dim lResultado As String
        lResultado = LeerDatosModBus()

        If nStatus <> 0 Then
            Return ""
        End If

        Return lResultado

    End Function

    ''' <summary>
    ''' Accepts outputs 1 to 3 and maps them to the zero-based address table. It returns 0 for an
    ''' out-of-range output and also for a failed read, so 0 does not always mean a read type.
    ''' </summary>
    Private Function ObtenerDigitalOutType(ByVal NumOut As Integer) As Integer
        Dim Resultado As String
        ObtenerDigitalOutType = 0
        If (NumOut > 0) And (NumOut < 4) Then
            NumOut = NumOut - 1
            m_NumRegs = 1
            m_StartReg = direccionModBus_SDx_TYPE(NumOut)

            Resultado = LeerDatosModBus()

            If nStatus <> 0 Then
                Return 0
            End If
            Return Val(Resultado)
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Writes the decimal-point selection when it is marked as changed or when everything is being
    ''' sent, saves it to the device's memory, and reads it back into ValorDPactual. Returns True
    ''' when nothing had to be sent. Any failure marks the control with colorError.
    ''' </summary>
    Private Function EnvioDEF_DP() As Boolean
        ' Envío del DEF_DP

        EnvioDEF_DP = True

        If (DEF_DP.BackColor <> colorNoCambios) Or EnviaTodo() Then

            ' The register address comes from the control's Tag through Pis, and the value sent is
            ' the selected index.
            m_StartReg = Pis(DEF_DP.Tag, 3, "#")
            m_NumRegs = 1
            m_RegArray(0) = CType(DEF_DP.SelectedIndex, UInt16)

            If UploadParametro() Then
                DEF_DP.BackColor = colorNoCambios
                If Not EnviaComandoSalvarAMemoria() Then
                    Return False
                End If

                ValorDPactual = ObtenerDP()

                If ValorDPactual = "" Then
                    DEF_DP.BackColor = colorError
                    Return False
                End If
            Else
                DEF_DP.BackColor = colorError
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Writes 32 to register 1000 and runs the same status-register handshake as calibration.
    ''' Communication failures also clear Cargando and turn TimerDisplay back on, so callers in the
    ''' middle of an operation find those changed.
    ''' </summary>
    Public Function EnviaComandoSalvarAMemoria() As Boolean
        Dim nStatusMB As Integer
        SmrnControl1.RcvTimeout = 3000
        m_StartReg = 1000
        m_NumRegs = 1
        m_RegArray(0) = 32

        If UploadParametro() = 0 Then
            MsgBox(My.Resources.textos.ErrCom, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
            Cargando = False
            SmrnControl1.RcvTimeout = 150
            TimerDisplay.Enabled = True
            Cursor.Current = Cursors.Default
            Return False
        End If

        Do
            m_NumRegs = 1
            m_StartReg = 1003

            nStatus = CType(SmrnControl1.MbReadHoldingRegs( _
                                m_SlaveAddress, _
                                m_StartReg, _
                                m_NumRegs, _
                                m_RegArray), MB_STATUS)

            If nStatus <> MB_STATUS.SMRN_SUCCESS And nStatus <> MB_STATUS.SMRN_ERROR_CAL_MODE Then
                MsgBox(My.Resources.textos.ErrCom, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
                Cargando = False
                SmrnControl1.RcvTimeout = 150
                TimerDisplay.Enabled = True
                Cursor.Current = Cursors.Default
                Return False
            End If

            If nStatus = MB_STATUS.SMRN_ERROR_CAL_MODE Then
                nStatusMB = -1
            Else
                nStatusMB = SetRegisterData()
                nStatusMB = nStatusMB And &HF
            End If

        Loop Until nStatusMB <> -1

        If nStatusMB <> 1 Then
            MsgBox(My.Resources.textos.ErrGen, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
            SmrnControl1.RcvTimeout = 150
            Return False
        End If

        SmrnControl1.RcvTimeout = 150
        Return True
    End Function

    ''' <summary>
    ''' Formats the value with as many decimals as the DP string says, using the current DP when
    ''' none is given. For example, 12.5 with "2" gives "12.50". A non-numeric DP returns the plain
    ''' conversion of the value.
    ''' </summary>
    Private Function FormateaStringConDP(ByVal valor As Double, Optional ByVal OtroDP As String = "") As String
        Dim loDP As String

        If OtroDP = "" Then
            loDP = ValorDPactual
        Else
            loDP = OtroDP
        End If

        If IsNumeric(loDP) Then
            Return valor.ToString("F" & loDP)
        Else
            Return valor
        End If

    End Function

    ''' <summary>
    ''' Turns a raw device integer into a display value by dividing by a power of ten. For example,
    ''' 1234 with "2" gives 12.34. An unknown DP leaves the value unscaled.
    ''' </summary>
    Private Function FormateaConDP(ByVal valor As Integer, ByVal vDP As String) As Double

        Select Case vDP

            Case "0"
                FormateaConDP = valor

            Case "1"
                FormateaConDP = valor / 10

            Case "2"
                FormateaConDP = valor / 100

            Case "3"
                FormateaConDP = valor / 1000

            Case "4"
                FormateaConDP = valor / 10000

            Case Else
                FormateaConDP = valor

        End Select

    End Function

    ''' <summary>
    ''' The inverse of FormateaConDP: scales a typed value to the raw integer text. For example,
    ''' "12,34" with "2" becomes 12.34 and then "1234". Non-numeric input returns "".
    ''' </summary>
    Private Function ConvierteConDP(ByVal svalor As String, ByVal vDP As String) As String
        Dim Valor As Double

        If Not IsNumeric(svalor) Then Return ""

        ' The comma is replaced because Val only reads a point as the decimal separator.
        Valor = Val(svalor.Replace(",", "."))


        Select Case vDP
            Case "0"
                ' CLng rounds halves to even, so 0.125 with DP "2" gives 12.5 and then 12, not 13.
                ConvierteConDP = CStr(CLng(Valor))
            Case "1"
                ConvierteConDP = CStr(CLng(Valor * 10))
            Case "2"
                ConvierteConDP = CStr(CLng(Valor * 100))
            Case "3"
                ConvierteConDP = CStr(CLng(Valor * 1000))
            Case "4"
                ConvierteConDP = CStr(CLng(Valor * 10000))
            Case Else
                ConvierteConDP = CStr(CLng(Valor))
        End Select


    End Function

End Class
