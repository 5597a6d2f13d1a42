Option Explicit On

Imports System.Drawing
Imports SMRN

Partial Public Class FrmPrincipal
    Inherits System.Windows.Forms.Form

#Region "Declaraciones Globales del Formulario"

#End Region

#Region "Funciones locales form principal"

    ''' <summary>
    ''' Loads every parameter control under cont from the file, recursing into containers. AllOK is
    ''' only ever cleared here, never set, so the caller must set it True before the first call.
    ''' </summary>
    Private Function GetControles(ByVal cont As Control) As Boolean
        Dim ValoresTextBox() As String
        Dim ValorDato As String
        Dim prefijoTag As String
        For Each c As Control In cont.Controls
            prefijoTag = Pis(CType(c.Tag, String), 1, "#")
            If TypeOf c Is TextBox Then
                'es un textbox hay que buscar en el fichero de parametros
                If prefijoTag = "TXTPARAM" Or prefijoTag = "TXTPARAM2" Then ' por ahora no hay 4 decimales
                    ' The control name must hold section and key separated by "_", as in
                    ' SECTION_KEY. A name without "_" fails on ValoresTextBox(1).
                    ValoresTextBox = Split(c.Name, "_")
                    ValorDato = archivo.getParametro(ValoresTextBox(0), ValoresTextBox(1))
                    c.BackColor = colorNoCambios
                    If Pis(c.Tag, 2, "#") = "NUM" Or Pis(c.Tag, 2, "#") = "2NUM" Then
                        If IsNumeric(ValorDato) Then
                            ' A seventh tag field marks a calculator-style box. Its raw value is
                            ' kept in ListaValoresTextBox and only the formatted text is shown.
                            If Pis(c.Tag, 7, "#") <> "" Then
                                ListaValoresTextBox(c.Name) = ValorDato
                                MuestraTextBoxTipoCalculadora(CType(c, TextBox))
                            Else
                                c.Text = ValorDato
                            End If
                        Else
                            ValoresPorDefectoControles(c)
                            AllOK = False
                        End If
                    ElseIf Pis(c.Tag, 2, "#") = "TXT" Then
                        c.Text = ValorDato
                    Else
                        ValoresPorDefectoControles(c)
                        AllOK = False
                    End If

                End If
            ElseIf TypeOf c Is ComboBox Then
                If prefijoTag = "CMBPARAM" Then
                    ValoresTextBox = Split(c.Name, "_")
                    Dim CMB = CType(c, ComboBox)
                    ' The file stores the ID and the text joined by "-". For "3-Prog", ValSplit(0)
                    ' is "3" and ValSplit(1) is "Prog".
                    Dim ValSplit() As String = Split(archivo.getParametro(ValoresTextBox(0), ValoresTextBox(1)), "-")  'Splitamos el valor del fichero de parametros p.ej 3-"Prog","PCrem.Off"

                    ' A non-numeric ID loads the defaults, but the Try below still runs. It may
                    ' then override them or fall into the Catch.
                    If Not IsNumeric((ValSplit(0))) Then
                        ValoresPorDefectoControles(c)
                        AllOK = False
                    End If

                    Try ' Como los  combobox de estado pueden ser varios IDs y en el archivo de parametros grabamos el ID con que se escribre al equipo, puede que haya varios combos en el fichero de parametros
                        ' The "####" padding guarantees a fifth tag field. A leading "^" there
                        ' means the combo is matched by its text, otherwise by its numeric ID.
                        If Mid(Split(CStr(c.Tag) & "####", "#")(4), 1, 1) = "^" Then
                            CMB.SelectedIndex = DameIndexSegunValor(CMB, ValSplit(1))
                        Else
                            CMB.SelectedIndex = DameIndexSegunID(CMB, CInt(ValSplit(0)))
                        End If
                        If CMB.SelectedIndex = -1 Then
                            ValoresPorDefectoControles(CMB)
                            AllOK = False
                        End If
                    Catch
                        ValoresPorDefectoControles(c)
                        AllOK = False
                    End Try

                    CMB.BackColor = colorNoCambios


                End If

                If prefijoTag = "CMBPARAMVAL" Then 'Cumobobox donde solo se escribe el nombre en el archivo de parametros
                    ValoresTextBox = Split(c.Name, "_")
                    Dim CMB = CType(c, ComboBox)
                    Dim ValSplit() As String = Split(archivo.getParametro(ValoresTextBox(0), ValoresTextBox(1)), "-")  'Splitamos el valor del fichero de parametros p.ej 3-"Prog","PCrem.Off"

                    ' A value without "-" throws on ValSplit(1). The defaults are then loaded
                    ' and AllOK is cleared.
                    Try
                        ' Como los  combobox de estado pueden ser varios IDs y en el archivo de parametros grabamos el ID con que se escribre al equipo, puede que haya varios combos en el fichero de parametros
                        CMB.Text = ValSplit(1)
                    Catch ex As Exception
                        ValoresPorDefectoControles(c)
                        AllOK = False
                    End Try

                    CMB.BackColor = colorNoCambios
                End If


            ElseIf cont.HasChildren Then
                GetControles(c)
            Else
                GetControles = AllOK
            End If

        Next
        GetControles = AllOK

    End Function

    ''' <summary>
    ''' Only TXTPARAM and CMBPARAM controls are placed, using the fourth tag field as column. Labels
    ''' use the first field unless it is "E", and labels whose name starts with FIX_ are not moved.
    ''' A non-numeric field makes CInt throw.
    ''' </summary>
    Private Sub ControlesEnColumnas(ByVal cont As Control)
        Dim s() As String
        Dim layout As String
        For Each c As Control In cont.Controls
            If TypeOf c Is TextBox Then
                If Pis(c.Tag, 1, "#") = "TXTPARAM" Then
                    s = Split(c.Tag, "#")
                    PosicionaControl(c, CInt(s(3)), False, False)
                End If
            ElseIf TypeOf c Is ComboBox Then
                If Pis(c.Tag, 1, "#") = "CMBPARAM" Then
                    s = Split(c.Tag, "#")
                    PosicionaControl(c, CInt(s(3)), False, False)
                End If
            ElseIf TypeOf c Is Label Then
                'no podemos usar substr() porque el label puede tener tag y no contener el nombre FIX_
                If InStr(c.Name, "FIX_", CompareMethod.Text) <> 1 Then 'No dar información en columna
                    If Pis(c.Tag, 1, "#") <> "" Then ' si tiene una etiqueta en el TAG, se usa para situar el texto con respecto a unos parámetros
                        s = Split(c.Tag, "#")
                        layout = s(0)
                        If layout <> "E" Then
                            PosicionaControl(c, CInt(s(0)), True, False)
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same placement as ControlesEnColumnas but with the last PosicionaControl argument True. FIX_
    ''' labels are not skipped here, and PanelOPT_BLQTEC is placed too.
    ''' </summary>
    Private Sub ControlesEnColumnas2(ByVal cont As Control)
        Dim s() As String
        Dim layout As String
        For Each c As Control In cont.Controls
            If TypeOf c Is TextBox Then
                If Pis(c.Tag, 1, "#") = "TXTPARAM" Then
                    s = Split(c.Tag, "#")
                    PosicionaControl(c, CInt(s(3)), False, True)
                End If
            ElseIf TypeOf c Is ComboBox Then
                If Pis(c.Tag, 1, "#") = "CMBPARAM" Then
                    s = Split(c.Tag, "#")
                    PosicionaControl(c, CInt(s(3)), False, True)
                End If
            ElseIf TypeOf c Is Label Then
                'no podemos usar substr() porque el label puede tener tag y no contener el nombre FIX_
                If Pis(c.Tag, 1, "#") <> "" Then ' Dar información en columna y si no tiene Tag,NO se sitúa
                    s = Split(c.Tag, "#")
                    layout = s(0)
                    If layout <> "E" Then
                        PosicionaControl(c, CInt(s(0)), True, True)
                    End If
                End If
            ElseIf TypeOf c Is Panel And c.Name = "PanelOPT_BLQTEC" Then
                s = Split(c.Tag, "#")
                PosicionaControl(c, CInt(s(3)), False, True)
            End If
        Next
    End Sub

    Private Sub ValoresPorDefectoControles(ByVal c As Control)
        Dim sArr() As String

        If TypeOf c Is TextBox Then
            If Pis(c.Tag, 1, "#") = "TXTPARAM" Or Pis(c.Tag, 1, "#") = "TXTPARAM2" Or Pis(c.Tag, 1, "#") = "TXTPARAM3" Then
                ' Padding with "####" guarantees sArr(4) exists. The fifth tag field holds the
                ' default value, and it is empty when the tag is shorter.
                sArr = Split(c.Tag & "####", "#")

                If Pis(c.Tag, 7, "#") <> "" Then
                    ListaValoresTextBox(c.Name) = sArr(4)
                    MuestraTextBoxTipoCalculadora(CType(c, TextBox))
                Else
                    c.Text = sArr(4)
                End If

            End If
        ElseIf TypeOf c Is ComboBox Then
            If Pis(c.Tag, 1, "#") = "CMBPARAM" Or Pis(c.Tag, 1, "#") = "CMBPARAMVAL" Then 'SOLO SE ESCRIBE EL NOMBRE
                sArr = Split(c.Tag & "####", "#")
                Dim cm As ComboBox = CType(c, ComboBox)
                ' A numeric default is used directly as the item index, not as an ID.
                If IsNumeric(sArr(4)) Then
                    cm.SelectedIndex = CInt(sArr(4))  'si es numerico, es el indice del combobox, si no se busca 
                Else
                    ' After the "^", the rest is a value searched for in the items. Index 0 is
                    ' used when it is not found.
                    If Mid(sArr(4), 1, 1) = "^" Then 'El parámetro en el word es el CAMPO del ID (con el ^ al principio)
                        cm.SelectedIndex = 0
                        Dim val As String = Mid(sArr(4), 2)
                        Dim Ind As Integer = iGetIndexComboBoxForValue(cm, val)
                        If Ind >= 0 Then
                            cm.SelectedIndex = Ind
                        Else
                            cm.SelectedIndex = 0
                        End If
                    Else
                        cm.SelectedIndex = 0   'cualquier etiqueta que sea numérica debería entrar en el IF superior, si llega aquí es que el Index es el Text del combo
                    End If
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' CancelaCambiosDP stays True for the whole reset so that DP changes made by the defaults do
    ''' not start updates of other controls. It is cleared only at the end.
    ''' </summary>
    Public Sub VaciaControles()
        LastControlTB = Nothing
        CancelaCambiosDP = True
        txtObservacionesFichero.Text = ""
        ValorDPactual = "0"
        ValorDPfichero = "0"

        VaciaControles(Me)

        RellenaOPT_BLQTEC()

        FBPROFINET_NAME.Text = "001"
        ' Set after the standard name so the custom name is built from the reset value "001".
        FBPROFINET_CUSTOMNAME.Text = ActualizarNombreStandarProfinet()

        CancelaCambiosDP = False

    End Sub
    Private Sub VaciaControles(ByVal cont As Control)
        For Each c As Control In cont.Controls
            If TypeOf c Is TextBox Then
                If Pis(c.Tag, 1, "#") = "TXTPARAM" Or Pis(c.Tag, 1, "#") = "TXTPARAM2" Or Pis(c.Tag, 1, "#") = "TXTPARAM3" Then
                    Dim ValoresControl() As String = Split(c.Name, "_")
                    ' Cleared first so a missing default (empty fifth tag field) leaves the box
                    ' empty rather than keeping the old value.
                    c.Text = ""
                    ValoresPorDefectoControles(c)
                    c.BackColor = colorNoCambios
                End If
            ElseIf TypeOf c Is ComboBox Then
                If Pis(c.Tag, 1, "#") = "CMBPARAM" Or Pis(c.Tag, 1, "#") = "CMBPARAMVAL" Then
                    Dim ValoresControl() As String = Split(c.Name, "_")
                    Dim cmb = CType(c, ComboBox)
                    cmb.SelectedIndex = -1  'en lugar del 0 se pone -1 para que ponga el valor todo de seguido (y no se ponga el primero del combobox)
                    ValoresPorDefectoControles(c)
                    cmb.BackColor = colorNoCambios
                End If
            ElseIf cont.HasChildren Then
                VaciaControles(c)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each call adds another Click handler to the DP and D1 to D4 boxes, so it should run once per
    ''' control.
    ''' </summary>
    Private Sub PreparaControles(ByVal cont As Control)
        For Each c As Control In cont.Controls
            If TypeOf c Is TextBox Then
                If Pis(c.Tag, 1, "#") = "TXTPARAM" Then
                    Dim ValoresControl() As String = Split(c.Name, "_")
                    c.Text = ""
                    CType(c, TextBox).TextAlign = HorizontalAlignment.Right 'Los TextBox alineados a la derecha para que los valores de las filas se lean mejor
                End If

                Select Case Pis(c.Tag, 7, "#")
                    Case "DP", "DP1", "D1", "D2", "D3", "D4"
                        AddHandler CType(c, TextBox).Click, New EventHandler(AddressOf CursorADerecha) 'para que si clickas en el textbox, el cursos se ponga AL FINAL

                End Select


            ElseIf TypeOf c Is ComboBox Then
                If Pis(c.Tag, 1, "#") = "CMBPARAM" Then
                    Dim ValoresControl() As String = Split(c.Name, "_")
                    Dim cmb = CType(c, ComboBox)
                    cmb.SelectedIndex = -1  'en lugar del 0 se pone -1 para que ponga el valor todo de seguido (y no se ponga el primero del combobox)
                    cmb.DropDownStyle = ComboBoxStyle.DropDownList
                    cmb.FlatStyle = FlatStyle.Flat
                End If
            ElseIf cont.HasChildren Then
                PreparaControles(c)
            End If
        Next
    End Sub

    Private Sub PanelOPT_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelOPT.Paint
    End Sub

#End Region

#Region "Conexión y Comunicaciones"
    Private Sub GestionClickSeleccionPuerto(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The COM port cannot be switched while a connection is open, so the user is asked to
        ' close it first.
        If SmrnControl1.PortOpen = True Then 'si el puerto esta abierto se pide que se cierre la conexion antes de cambiar de puerto
            MsgBox(My.Resources.textos.CerrarConexion, MsgBoxStyle.Exclamation, My.Resources.textos.Atención)
            Exit Sub
        End If

        For Each it As ToolStripMenuItem In ToolStripMenuItem2.DropDownItems
            it.Checked = False
        Next

        CType(sender, ToolStripMenuItem).Checked = True
        ' The menu text is expected to be "COM" followed by the number, so "COM3" gives 3. Any
        ' other text makes CInt throw.
        SmrnControl1.CommPort = CInt(sender.ToString.Substring(3))
        My.Settings.Puerto = SmrnControl1.CommPort.ToString
        My.Settings.Save()

        ' SerialPort.PortName cannot be changed while the port is open, so it is closed first.
        If GlobalSerialPort.IsOpen Then GlobalSerialPort.Close()
        GlobalSerialPort.PortName = "COM" & My.Settings.Puerto
    End Sub

    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        If ConfirmarPerderCambios() Then
            ' The device port is closed before the form closes.
            SmrnControl1.PortOpen = False
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns the 1-based piece of txt split by d, or "" when there are fewer pieces.
    ''' Pis("TXTPARAM#NUM#x#3", 4) gives "3", and piece 5 gives "".
    ''' </summary>
    Private Function Pis(ByVal txt As String, ByVal Piece As Long, Optional ByVal d As String = "#") As String
        Dim part() As String
        part = Split(txt, d)
        If Piece - 1 <= UBound(part) Then
            Return part(Piece - 1)
        Else
            Return ""
        End If
    End Function

    Private Sub Conectar_Desconectar(ByVal ConectarConSWIFT As Boolean, Optional ByVal OnlineMode As Boolean = False)
        ' Indices 0 to 60 give a 61-byte reply buffer.
        Dim DatosRespuesta(60) As Byte

        ' This cleanup runs only on a disconnect request when the port is already closed and the
        ' search button is still hidden, so the disconnected screen state is applied once.
        If Not ConectarConSWIFT And Not SmrnControl1.PortOpen And Not butRemoteSearch.Visible Then
            'El cursor debería cambiarse en todo el Thread si no ahora en la primera descarga no funciona el cambio de cursor, porque el Primer DownloadFile tarda mucho
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            TimerDisplay.Enabled = False
            SmrnControl1.PortOpen = False ' cerrar puerto com para cuando se pulse Desconectar

            DisplayText("", False, False, False, False, 0)

            lVER.Text = "-"
            lSNR.Text = "-"
            lCalCounter.Visible = False
            NumeroSerie = ""
            VersionSWIFT = ""

            butUpload.Visible = False
            butLeer.Visible = False
            cmbOptUpload.Visible = False
            lOptUpload.Visible = False
            butDesconectar.Visible = False
            butTestOnline.Visible = False
            butRemoteSearch.Visible = True
            System.Windows.Forms.Cursor.Current = Cursors.Default

            picConexion.Image = My.Resources.NoConexion
            picConexion.BackColor = Color.Red
            lStatus.Text = My.Resources.textos.Desconectado

        End If

        ' The Else branch below runs for every disconnect request and also for a connect request
        ' when the port is already open.
        If ConectarConSWIFT And Not SmrnControl1.PortOpen Then

            SmrnControl1.Settings = "38400,N,8,1"
            SmrnControl1.RcvTimeout = 150 'reducimos el rcvtimeout que por defecto es 1500ms porque en caso de cable desconectado es muy lento

            m_UserRequestSlaveAddress = 113
            m_UserRequestFunctionCode = 16
            m_UserRequestDataLength = 15

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor 'cambiar el cursos a Reloj de arena
            SmrnControl1.PortOpen = True
            System.Windows.Forms.Cursor.Current = Cursors.Default

            ' On a failed open, the buttons keep their disconnected state because the method exits
            ' before switching them.
            If SmrnControl1.LastErrorNumber() <> 0 Then
                MsgBox(My.Resources.textos.ErrAbriendoPuertoSerie & vbCrLf & "(" & SmrnControl1.LastErrorString() & ")", MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
                Exit Sub
            End If

            butRemoteSearch.Visible = False
            butReconectar.Visible = False
            butUpload.Visible = True
            butLeer.Visible = True
            cmbOptUpload.Visible = True
            lOptUpload.Visible = True
            butDesconectar.Visible = True
            butTestOnline.Visible = True

            picConexion.BackColor = Color.Orange
            picConexion.Image = My.Resources.ErrorConexion
            lStatus.Text = My.Resources.textos.Conectando_
            PrimeraConexionEquipo()

            ' PrimeraConexionEquipo may close the port. The polling timer only starts if the port
            ' is still open afterwards.
            If SmrnControl1.PortOpen Then
                TimerDisplay.Interval = IntervaloTimerEquipo
                TimerDisplay.Enabled = True
            End If

        Else

            butPrecinto.Visible = False
            lblPROTECTED.Visible = False
            lblUNPROTECTED.Visible = False
            ResetEquipoRapido(OnlineMode)

            Desconexion()

            'esta llamada existe porque si el SWIFT está en modo PCcontrol, esta función después de enviarle el equipo al protocolo de logo y de haerle un RESET,
            'espera 15ms y lee el puerto y si no lo lee lanza un error. Aquí lo leemos sin hacer caso al timeout y así el SWIFT se mete en PCContrOff y ya no responde.
            'Para StartStop hemos hecho una función específica parecida a esto llamada SendMsgRESETToSWIFT_Adr
            RemoteFunctions.SendMsgCNTRLToSWIFT_Adr(GlobalSerialPort, 0, "E", DatosRespuesta, TimerDisplayOnline, True)

            If GlobalSerialPort.IsOpen Then GlobalSerialPort.Close()
            ' The flag is True only during the 1000 ms wait after the reset.
            bIndicarTextoResetDisplay = True
            DelayProg(1000)
            bIndicarTextoResetDisplay = False
            bEquiposEnModoPCControl = False
            bEscrituraEnEquipo = False
            lblPROTECTED.Visible = False

        End If

        butReconectar.Visible = False
        ' Reconnect is offered only in the disconnected state and only after a serial number has
        ' been stored in LastSNR.
        If butRemoteSearch.Visible = True Then
            If LastSNR <> 0 Then butReconectar.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Returns an empty string both when the port is closed and when the read fails. Callers must
    ''' check nStatus, not the text.
    ''' </summary>
    Public Function LeerDatosModBus() As String
        Dim Result As String = ""

        ' No request is sent when the port is closed. nStatus is set so the caller still sees a
        ' failure.
        If Not SmrnControl1.PortOpen Then
            Result = ""
            nStatus = SMRNControl.MB_STATUS.ERR_READING_FROM_PORT
        Else
            'Read
            nStatus = SmrnControl1.MbReadHoldingRegs(m_SlaveAddress, m_StartReg, m_NumRegs, m_RegArray)
            If nStatus = SMRNControl.MB_STATUS.SUCCESS Then
                Result = SetRegisterData()
            Else
                Result = ""
            End If
        End If

        Return Result

    End Function
    Private Function SetRegisterData() As String
        Dim Ret As String
        Dim RegisterStr As String = ""
        Dim Data As String = ""
        Dim Num As Integer

        If m_DataFormat = FORMATD.FLOAT Then
            ' Two registers make one float, so 4 registers give 2 values. The loop runs over the
            ' count RegsToFloat returns, not over m_NumRegs.
            For Num = 0 To SmrnControl1.RegsToFloat(m_NumRegs / 2, m_RegArray, m_FloatArray) - 1
                Data = String.Format("{0:G}", m_FloatArray(Num))
                RegisterStr &= Data & vbCrLf
            Next
        Else
            For Num = 0 To m_NumRegs - 1
                Select Case m_DataFormat
                    Case FORMATD.HEX4
                        Data = String.Format("{0:X4}", m_RegArray(Num))
                    Case FORMATD.DECS
                        Dim nTmp As Integer = m_RegArray(Num)
                        ' Two's complement read of a 16-bit register: 65535 becomes -1 and 32768
                        ' becomes -32768. Values up to 32767 are left as they are.
                        If nTmp > 32767 Then
                            nTmp -= 65536
                        End If
                        Data = String.Format("{0:D}", nTmp)
                    Case FORMATD.DECU
                        Data = String.Format("{0:D}", m_RegArray(Num))
                End Select

                ' A single register is returned with no trailing line break, so callers such as
                ' bCheckLINisON can pass the result straight to CInt.
                If m_NumRegs = 1 Then
                    RegisterStr = Data
                Else
                    RegisterStr &= Data & vbCrLf
                End If

            Next
        End If

        Ret = RegisterStr
        Return Ret

    End Function

    Private Sub butLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLeer.Click
        DisableButtons_Conectado()
        LeerParametrosdelSWIFT(False, False, False)
        ' The flag brackets ReformatSD_VL_text so that reformatting after the read does not
        ' trigger DP-driven updates. The buttons stay disabled for the whole read.
        CancelaCambiosDP = True
        ReformatSD_VL_text("")
        CancelaCambiosDP = False
        EnableButtons_Conectado()


    End Sub

    ''' <summary>
    ''' A combo whose colour is still colorNoCambios is taken as matching the device, so no read is
    ''' made. Otherwise one register is read at the address in the third tag field, and that field
    ''' must be a number that fits a UInt16. Index 1 means linearization is on.
    ''' </summary>
    Private Function bCheckLINisON() As Boolean
        Dim tag, s As String
        If CAL1_LIN.BackColor = colorNoCambios Then
        Else
            tag = CAL1_LIN.Tag
            m_StartReg = Pis(tag, 3, "#")
            m_NumRegs = 1
            s = LeerDatosModBus()
            If nStatus = SMRNControl.MB_STATUS.SUCCESS Then
                ' Only a successful read updates the selection and marks it unchanged. On failure
                ' the current selection decides the result.
                CAL1_LIN.SelectedIndex = DameIndexSegunID(CAL1_LIN, CInt(s))
                CAL1_LIN.BackColor = colorNoCambios

            End If
        End If
        If CAL1_LIN.SelectedIndex = 1 Then bCheckLINisON = True Else bCheckLINisON = False
    End Function

#End Region

End Class
