' Lays out the form's parameter controls on a printed page during a PrintPage event. It also holds
' the calibration command, the APPLIFILL_ERRORTYPE sender and accessors for the digital input and
' output combos. ImprimeControles2 walks a container, picks controls by the "#"-separated fields
' of their Tag, and passes each one with its slot number to ImprimeControl or
' ImprimeControlOPT_BLQTEC, which turn the slot into a row and column on a fixed grid. The Modbus
' routines depend on m_StartReg, m_NumRegs and m_RegArray being set just before each call.
' Cargando, TimerDisplay and Me.Enabled are restored on each exit after the confirmation prompt.
Imports System.Math


Partial Public Class FrmPrincipal
    Inherits System.Windows.Forms.Form

#Region "Declaraciones generales"
#End Region
#Region "IP Humanas"
#Region "Etiquetas"
#End Region
#End Region
#Region "Combos"
#End Region
#Region "Temas Generales - Entornos Usuario Avanzado"
    ''' <summary>
    ''' Only direct children of cont are visited, so nested panels must be passed in separately.
    ''' Split is zero-based, so campos(3) is the fourth "#" field of the Tag and gives the grid
    ''' slot; a Tag with fewer fields makes that index fail. PosicionY shifts the whole block down
    ''' the page.
    ''' </summary>
    Private Sub ImprimeControles2(ByVal cont As Control, ByVal e As System.Drawing.Printing.PrintPageEventArgs, Optional ByVal PosicionY As Single = 0)
        Dim campos() As String
        For Each c As Control In cont.Controls
            If TypeOf (c) Is TextBox Then
                ' A TextBox is printed only when Pis returns "TXTPARAM" for its Tag. OPT_BLQTEC
                ' goes to its own routine, which prints five option values and their captions in
                ' one slot.
                If Pis(CStr(c.Tag), 1, "#") = "TXTPARAM" Then
                    campos = Split(CStr(c.Tag), "#")
                    If c.Name <> "OPT_BLQTEC" Then
                        ImprimeControl(c, CInt(campos(3)), e, False, PosicionY)
                    Else
                        ImprimeControlOPT_BLQTEC(c, CInt(campos(3)), e, False, PosicionY)
                    End If
                End If
            ElseIf TypeOf (c) Is ComboBox Then
                ' A combo is printed when Pis returns either "CMBPARAM" or "CMBPARAMVAL", using
                ' the same fourth Tag field as its slot.
                If Pis(CStr(c.Tag), 1, "#") = "CMBPARAM" Or Pis(CStr(c.Tag), 1, "#") = "CMBPARAMVAL" Then
                    campos = Split(CStr(c.Tag), "#")
                    If c.Name <> "OPT_BLQTEC" Then
                        ImprimeControl(c, CInt(campos(3)), e, False, PosicionY)
                    Else
                        ImprimeControlOPT_BLQTEC(c, CInt(campos(3)), e, False, PosicionY)
                    End If
                End If
            ElseIf TypeOf (c) Is Label Then
                ' For a label, the slot is the first Tag field. Labels whose first field is "E"
                ' are extra captions; they are skipped here and drawn by ImprimeControl next to
                ' the label whose slot matches their second field.
                If Pis(CStr(c.Tag), 1, "#") <> "" Then
                    campos = Split(CStr(c.Tag), "#")
                    If campos(0) <> "E" Then
                        ImprimeControl(c, CInt(CStr(campos(0))), e, True, PosicionY)
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Maps the 1-based slot t onto a grid with five columns. Rows are 16 units apart and columns
    ''' 35 apart, starting at x = 27. A value is drawn 3 units right of and 5 units below the
    ''' caption of the same slot. Example: t = 7 gives ifila 1 and columna 1, so the caption starts
    ''' at (62, 16 + PosicionY) and the value at (65, 21 + PosicionY), before EspacioTituloCourier
    ''' is added to y.
    ''' </summary>
    Private Sub ImprimeControl(ByVal c As Control, ByVal t As Long, ByVal e As System.Drawing.Printing.PrintPageEventArgs, Optional ByVal EsLabel As Boolean = False, Optional ByVal PosicionY As Single = 0)
        Dim nparal As Long = 5                                                                                                                                           'n# de params por columna
        Dim ifila As Integer = CInt((t - 1) \ nparal)
        Dim columna As Integer = CInt((t - 1) Mod nparal)
        Dim HAbs As Single = CSng((16 * ifila) + IIf(EsLabel, 0, 5) + PosicionY)
        Dim Wabs As Single = CSng(27 + (35 * columna) + IIf(EsLabel, 0, 3))
        ' Before drawing a caption, sibling labels are searched for one tagged "E" with slot t.
        ' Only the first match is drawn, in Courier New 9, 5 units left of the column start and
        ' without the EspacioTituloCourier offset that the caption gets.
        If EsLabel Then
            'buscando si hay label extra
            For Each c2 As Control In c.Parent.Controls
                If TypeOf (c2) Is Label Then
                    If CStr(c2.Tag) <> "" Then
                        Dim campos() As String = Split(CStr(c2.Tag), "#")
                        If campos(0) = "E" Then
                            If CLng(campos(1)) = t Then
                                Dim heje As Single = CSng((16 * ifila)) + PosicionY
                                Dim ancho As Single = CSng(27 + (35 * columna)) - 5
                                Using fuenteExtra As New Font("Courier New", 9)
                                    e.Graphics.DrawString(c2.Text, fuenteExtra, Brushes.Black, New Drawing.PointF(ancho, heje))
                                End Using
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
        End If
        ' Captions are drawn at a point, so their text is not clipped. Values are drawn into a
        ' rectangle 16 units high, so DrawString wraps and clips them to its width.
        If EsLabel Then
            Using fuenteTitulo As New Font("Calibri", 8, FontStyle.Bold)
                e.Graphics.DrawString(c.Text, fuenteTitulo, Brushes.Black, New Drawing.PointF(Wabs, HAbs + EspacioTituloCourier))
            End Using
        Else
            Dim layoutRectangle As New RectangleF
            Dim nombreFuente As String
            ' PROFINET_CUSTOMNAME gets a 130-wide rectangle, wider than three column pitches, and
            ' the Consolas font. Every other value is limited to 30 units, which is less than the
            ' 35-unit pitch.
            If c.Name = "PROFINET_CUSTOMNAME" Then
                layoutRectangle.Width = 130
                nombreFuente = "Consolas"
            Else
                layoutRectangle.Width = 30
                nombreFuente = "Arial"
            End If
            layoutRectangle.Height = 16
            ' The rectangle starts at the origin, so Offset places it exactly at the slot
            ' position.
            layoutRectangle.Offset(Wabs, HAbs + EspacioTituloCourier)
            ' The four SD*_TYPE combos are moved 5 left and widened to 43, so they end at Wabs +
            ' 38, which is 3 units past where the next slot's value begins.
            If c.Name = "SD1_TYPE" Or c.Name = "SD2_TYPE" Or c.Name = "SD3_TYPE" Or c.Name = "SD4_TYPE" Then
                layoutRectangle.Offset(-5, 0)
                layoutRectangle.Width = 43
            End If
            Dim texto As String = c.Text
            ' An empty value is printed as two double-quote characters, so a blank field still
            ' shows on paper.
            If texto = "" Then texto = ControlChars.Quote & ControlChars.Quote
            Using fuenteValor As New Font(nombreFuente, 10, FontStyle.Bold)
                e.Graphics.DrawString(texto, fuenteValor, Brushes.Black, layoutRectangle)
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Uses the same five-column grid but ignores c. It prints OPT_BLQTEC0 to OPT_BLQTEC4 stacked 4
    ''' units apart, each followed 7 units to the right by "- " and the matching lBLQ caption. The
    ''' last line starts 16 units below the first, which is exactly the height of the next row's
    ''' values.
    ''' </summary>
    Private Sub ImprimeControlOPT_BLQTEC(ByVal c As Control, ByVal t As Long, ByVal e As System.Drawing.Printing.PrintPageEventArgs, Optional ByVal EsLabel As Boolean = False, Optional ByVal PosicionY As Single = 0)
        Dim nparal As Long = 5                                                                                                                                           'n# de params por columna
        Dim ifila As Integer = CInt((t - 1) \ nparal)
        Dim columna As Integer = CInt((t - 1) Mod nparal)
        Dim HAbs As Single = CSng((16 * ifila) + IIf(EsLabel, 0, 5) + PosicionY)
        Dim Wabs As Single = CSng(27 + (35 * columna) + IIf(EsLabel, 0, 3))
        Using fuenteValor As New Font("Arial", 9, FontStyle.Bold)
            e.Graphics.DrawString(OPT_BLQTEC0.Text, fuenteValor, Brushes.Black, New Drawing.PointF(Wabs, HAbs + EspacioTituloCourier))
            e.Graphics.DrawString(OPT_BLQTEC1.Text, fuenteValor, Brushes.Black, New Drawing.PointF(Wabs, HAbs + EspacioTituloCourier + 4))
            e.Graphics.DrawString(OPT_BLQTEC2.Text, fuenteValor, Brushes.Black, New Drawing.PointF(Wabs, HAbs + EspacioTituloCourier + 8))
            e.Graphics.DrawString(OPT_BLQTEC3.Text, fuenteValor, Brushes.Black, New Drawing.PointF(Wabs, HAbs + EspacioTituloCourier + 12))
            e.Graphics.DrawString(OPT_BLQTEC4.Text, fuenteValor, Brushes.Black, New Drawing.PointF(Wabs, HAbs + EspacioTituloCourier + 16))
            e.Graphics.DrawString("- " & lBLQ0.Text, fuenteValor, Brushes.Black, New Drawing.PointF(Wabs + 7, HAbs + EspacioTituloCourier))
            e.Graphics.DrawString("- " & lBLQ1.Text, fuenteValor, Brushes.Black, New Drawing.PointF(Wabs + 7, HAbs + EspacioTituloCourier + 4))
            e.Graphics.DrawString("- " & lBLQ2.Text, fuenteValor, Brushes.Black, New Drawing.PointF(Wabs + 7, HAbs + EspacioTituloCourier + 8))
            e.Graphics.DrawString("- " & lBLQ3.Text, fuenteValor, Brushes.Black, New Drawing.PointF(Wabs + 7, HAbs + EspacioTituloCourier + 12))
            e.Graphics.DrawString("- " & lBLQ4.Text, fuenteValor, Brushes.Black, New Drawing.PointF(Wabs + 7, HAbs + EspacioTituloCourier + 16))
        End Using
    End Sub
    ''' <summary>
    ''' Uses a three-column grid and joins four octet fields into a dotted address. The address is
    ''' printed one pitch (35) right of the slot and the mask two pitches right. Example: t = 1
    ''' gives Wabs = 30, so the address starts at x = 65 and the mask at x = 100. The fields are
    ''' joined as typed, so an empty octet leaves two adjacent dots.
    ''' </summary>
    Private Sub ImprimeControlFBETHERNETIP(ByVal t As Long, ByVal e As System.Drawing.Printing.PrintPageEventArgs, Optional ByVal EsLabel As Boolean = False, Optional ByVal PosicionY As Single = 0)
        Dim nparal As Long = 3                                                                                                                                           'n# de params por columna
        Dim ifila As Integer = CInt((t - 1) \ nparal)
        Dim columna As Integer = CInt((t - 1) Mod nparal)
        Dim HAbs As Single = CSng((16 * ifila) + IIf(EsLabel, 0, 5) + PosicionY)
        Dim Wabs As Single = CSng(27 + (35 * columna) + IIf(EsLabel, 0, 3))
        Dim ip As String = ETHERNETIP_IP1.Text & "." & ETHERNETIP_IP2.Text & "." & ETHERNETIP_IP3.Text & "." & ETHERNETIP_IP4.Text
        Using fuenteValor As New Font("Arial", 9, FontStyle.Bold)
            e.Graphics.DrawString(ip, fuenteValor, Brushes.Black, New Drawing.PointF(Wabs + 35, HAbs + EspacioTituloCourier))
            ip = ETHERNETIP_MASK1.Text & "." & ETHERNETIP_MASK2.Text & "." & ETHERNETIP_MASK3.Text & "." & ETHERNETIP_MASK4.Text
            e.Graphics.DrawString(ip, fuenteValor, Brushes.Black, New Drawing.PointF(Wabs + 70, HAbs + EspacioTituloCourier))
        End Using
    End Sub
#Region "Calibraciones (GENERICO)"
    Private Sub CAL1_LCAP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CAL1_LCAP.KeyDown
        EntradaSegunDP(CAL1_LCAP, e, "-")
    End Sub
    ''' <summary>
    ''' Runs calibration in this order: guards, confirmation, EnviaDatosAlEquipoSWIFT(True), the
    ''' start write, polling of a status register, then reloading parameters on success. Cargando
    ''' stays True while it runs, so a second click returns at once.
    ''' </summary>
    Private Sub butCalibrar_Click(sender As Object, e As EventArgs) Handles butCalibrar.Click
        If Cargando = True Then Exit Sub
        If SmrnControl1.PortOpen = False Then Exit Sub
        If vCheckUnprotectedMode() = False Then Exit Sub

        ' Cancel only resets Cargando, TimerDisplay and Me.Enabled to their running state, since
        ' nothing has been changed yet.
        Dim Respuesta As MsgBoxResult = MsgBox(My.Resources.textos.ConfirmarCalibracion, MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, My.Resources.textos.Atención)
        If Respuesta = MsgBoxResult.Cancel Then
            Cargando = False
            TimerDisplay.Enabled = True
            Me.Enabled = True
            Exit Sub
        End If

        ' If EnviaDatosAlEquipoSWIFT(True) reports failure, the start command is never written and
        ' the form is handed back.
        If EnviaDatosAlEquipoSWIFT(True) = False Then
            Cargando = False
            TimerDisplay.Enabled = True
            Me.Enabled = True
            Exit Sub
        End If

        Cargando = True

        ' Disabling the form blocks input while the blocking Modbus calls below run on the UI
        ' thread. Every exit path after this line sets Me.Enabled back to True.
        Me.Enabled = False

        ' frmAccion is owned by this form and set TopMost so the calibrating message stays
        ' visible. The three DoEvents calls let it paint before the blocking calls start.
        Dim frm As New frmAccion
        frm.lINFO.Text = My.Resources.textos.Calibrando
        frm.TopMost = True
        frm.Show(Me)
        Me.Activate()

        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()

        ' Writes the value 18 into register 18 as a single-register write. UploadParametro takes
        ' no arguments, so all three shared fields must be set before it is called.
        m_StartReg = 18
        m_NumRegs = 1
        m_RegArray(0) = 18

        Cursor.Current = Cursors.WaitCursor

        Dim fin As Integer

        If UploadParametro() = False Then 'Restauramos TODOS los valores por defecto

            Me.Activate()
            frm.Close()
            MsgBox(My.Resources.textos.ErrCom, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
            Cargando = False
            TimerDisplay.Enabled = True
            Cursor.Current = Cursors.Default
            Me.Enabled = True
            Exit Sub
        End If

        ' Polling para no sobrecargar el puerto en el proceso de calibración
        Do
            ' m_StartReg and m_NumRegs are reset on each pass because they are shared fields.
            ' Register 1003 is read one word at a time into m_RegArray.
            m_NumRegs = 1
            m_StartReg = 1003
            nStatus = SmrnControl1.MbReadHoldingRegs(m_SlaveAddress, m_StartReg, m_NumRegs, m_RegArray)

            ' MB_CONVERT_EXC is not treated as a communication error; it sets fin to -1 so the
            ' loop reads again. Any other status besides NO_ERROR closes the progress form and
            ' aborts.
            If nStatus <> SMRN.SMRNControl.MB_STATUS.NO_ERROR And nStatus <> SMRN.SMRNControl.MB_STATUS.MB_CONVERT_EXC Then

                Me.Activate()
                frm.Close()
                MsgBox(My.Resources.textos.ErrCom, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
                Cargando = False
                TimerDisplay.Enabled = True
                Cursor.Current = Cursors.Default
                Me.Enabled = True
                Exit Sub
            End If

            ' Only the low four bits of SetRegisterData are kept, so fin is between 0 and 15 and
            ' is never -1. The loop therefore repeats only on MB_CONVERT_EXC. A masked value of 1
            ' means success. For example, &H21 masks to 1 and succeeds, while &H22 masks to 2 and
            ' shows the general error.
            If nStatus <> SMRN.SMRNControl.MB_STATUS.MB_CONVERT_EXC Then
                fin = CInt(SetRegisterData())
                fin = fin And &HF
            Else
                fin = -1
            End If

        Loop While fin = -1

        ' Gestión de errores
        If fin <> 1 Then

            ' Any masked status other than 1 is reported with the general error text, not the
            ' communication one.
            frm.Close()
            Me.Activate()
            MsgBox(My.Resources.textos.ErrGen, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)

            Cargando = False
            TimerDisplay.Enabled = True
            Cursor.Current = Cursors.Default
            Me.Enabled = True
            Exit Sub
        End If

        ' The parameters are read back with LeerParametrosdelSWIFT while Cargando is still True.
        LeerParametrosdelSWIFT(False, True, True)

        Me.Activate()

        Cargando = False

        frm.Close()

        ' The receive timeout is set to 150 only on the success path; the early exits leave it
        ' unchanged.
        SmrnControl1.RcvTimeout = 150
        Me.Enabled = True
        TimerDisplay.Enabled = True
    End Sub
#End Region

#End Region

#Region "Alarmas"
    ''' <summary>
    ''' Sends the value only when BackColor is colorCambios or colorError, or when EnviaTodo() is
    ''' True. Otherwise it returns True without using the port. Or does not short-circuit, so
    ''' EnviaTodo() runs on every call.
    ''' </summary>
    Private Function EnvioAPPLIFILL_ERRORTYPE() As Boolean 'Función que Envia el valor al Equipo de APPLIFILL_ERRORTYPE
        'Si esta en blanco _Saliramos
        If APPLIFILL_ERRORTYPE.BackColor = colorCambios Or _
        APPLIFILL_ERRORTYPE.BackColor = colorError Or _
        EnviaTodo() = True Then

            ' The target register is the third Tag field returned by Pis. The value written is
            ' SelectedIndex, so the combo's item order is the code sent to the device, and with
            ' nothing selected -1 is sent.
            m_StartReg = Pis(CStr(APPLIFILL_ERRORTYPE.Tag), 3, "#")
            m_NumRegs = 1
            m_RegArray(0) = APPLIFILL_ERRORTYPE.SelectedIndex
            If UploadParametro() = True Then
                APPLIFILL_ERRORTYPE.BackColor = colorNoCambios
                ' After a good write the field is marked colorNoCambios first. A failed
                ' save-to-memory command then returns False without changing the colour again.
                If EnviaComandoSalvarAMemoria() = False Then Return False
                ValorDPactual = ObtenerDP()
                ' An empty result from ObtenerDP counts as failure. It paints the field
                ' colorError, so the next call sends it again.
                If ValorDPactual = "" Then
                    APPLIFILL_ERRORTYPE.BackColor = colorError
                    Return False
                End If
            Else
                APPLIFILL_ERRORTYPE.BackColor = colorError
                Return False
            End If
        End If
        Return True
    End Function

#End Region
#Region "Funciones"
#Region "Salidas Digitales"
    ''' <summary>
    ''' Sets the combo for output nSalida and paints it colorCambios, the colour
    ''' EnvioAPPLIFILL_ERRORTYPE treats as pending. An nSalida outside 1 to 4 does nothing. A
    ''' Funcion below -1, or at or beyond the item count, makes SelectedIndex throw
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub CambiarFuncionSalidaDigital(ByVal nSalida As Integer, ByVal Funcion As Integer) 'Param1 nSalida   = Nº de Salida digital ( De 1 a 4 )
        'Param2 Funcion   =  Nª de Funcion a poner en la Salida digital
        '    0 = SD_GE (Salida Digital general)
        '    1 = SD_SP1 (Salida digital para setpoint 1)
        '    2 = SD_DV (Salida Digital comparador desviación de variable)
        '    4 = SD_SP2 (Salida digital para setpoint 2)
        'Fun: Esta subrutina es para hacer mas legible el acceso a las salidas digitales
        '    controlador.CambiarFuncionSalidaDigital(2,1) 'Cambio la función de salida digital
        ' Al estilo Courier

        Select Case nSalida
            Case 1
                SD1_TYPE.SelectedIndex = Funcion
                SD1_TYPE.BackColor = colorCambios
            Case 2
                SD2_TYPE.SelectedIndex = Funcion
                SD2_TYPE.BackColor = colorCambios
            Case 3
                SD3_TYPE.SelectedIndex = Funcion
                SD3_TYPE.BackColor = colorCambios
            Case 4
                SD4_TYPE.SelectedIndex = Funcion
                SD4_TYPE.BackColor = colorCambios
        End Select
    End Sub
    ''' <summary>
    ''' An nSalida outside 1 to 4 returns 0, the same as function 0. A combo with no selection
    ''' returns -1.
    ''' </summary>
    Private Function LeerFuncionSalidaDigital(ByVal nSalida As Integer) As Integer     'Param1 Nº de Salida digital ( De 1 a 4 )
        'Func: Devuelve la función que hay en la salida digital
        '    0 = SD_GE (Salida Digital general)
        '    1 = SD_SP1 (Salida digital para setpoint 1)
        '    2 = SD_DV (Salida Digital comparador desviación de variable)
        '    3 = DV_SP2 (Salida digital para setpoint 2)
        'ej: controlador.LeerFuncionSalidaDigital(2)  '=2
        Dim nfuncion As Integer = 0
        Select Case nSalida
            Case 1 : nfuncion = SD1_TYPE.SelectedIndex
            Case 2 : nfuncion = SD2_TYPE.SelectedIndex
            Case 3 : nfuncion = SD3_TYPE.SelectedIndex
            Case 4 : nfuncion = SD4_TYPE.SelectedIndex
        End Select
        Return nfuncion
    End Function
#End Region
#Region "Entradas Digitales"
    ''' <summary>
    ''' Follows the same pattern for ED1_TYPE to ED3_TYPE: it sets the index and paints the combo
    ''' colorCambios. Any other nEntrada is ignored.
    ''' </summary>
    Private Sub CambiarFuncionEntradaDigital(ByVal nEntrada As Integer, ByVal Funcion As Integer)
        'Uso: Cambiar_funcion_entrada_digital(Nª de Entrada , Nª de Funcion )'
        'Param1 nEntrada = Nº de Entrada digital  ( De 1 a 3 )
        'Param2 Funcion  = Nª de Funcion a poner en la Entrada digital
        '    0 = sin función
        '    1 = RESET
        '    2 = SET
        'Fun: Esta subrutina es para hacer mas legible el cambio de función en las Entradas digitales
        '    controlador.Cambiar_funcion_entrada_digital(2,1) Cambio la función de la Entrada digital 2, a función Reset
        ' Al estilo Courier
        Select Case nEntrada
            Case 1
                ED1_TYPE.SelectedIndex = Funcion
                ED1_TYPE.BackColor = colorCambios
            Case 2
                ED2_TYPE.SelectedIndex = Funcion
                ED2_TYPE.BackColor = colorCambios
            Case 3
                ED3_TYPE.SelectedIndex = Funcion
                ED3_TYPE.BackColor = colorCambios
        End Select
    End Sub
    ''' <summary>
    ''' An nEntrada outside 1 to 3 returns 0, which cannot be told apart from "no function". An
    ''' unselected combo returns -1.
    ''' </summary>
    Private Function LeerFuncionEntradaDigital(ByVal nEntrada As Integer) As Integer     'param nEntrada = Nº de Entrada digital ( De 1 a 3 )
        'Func: Devuelve la función que hay en la Entrada digital
        '    0 = sin función
        '    1 = RESET
        '    2 = SET
        'ej: controlador.LeerFuncionEntradaDigital(2)
        Dim nfuncion As Integer = 0
        Select Case nEntrada
            Case 1 : nfuncion = ED1_TYPE.SelectedIndex
            Case 2 : nfuncion = ED2_TYPE.SelectedIndex
            Case 3 : nfuncion = ED3_TYPE.SelectedIndex
        End Select
        Return nfuncion
    End Function
#End Region
#End Region

End Class
