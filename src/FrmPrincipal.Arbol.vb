' Reads device values over Modbus into the form's tagged TextBox and ComboBox controls, or only
' compares what the controls hold against the device and colours each one by the result; it also
' switches the visible settings panel when a node of the options tree is selected. The Modbus walk
' reads fields of each control's '#'-separated Tag, puts the start register and register count in
' the shared m_StartReg and m_NumRegs fields, calls LeerDatosModBus and then checks nStatus. The
' Modbus fields and buffers get their starting values in one initialiser. A tree selection goes
' from the AfterSelect handler to CambioNodo, which lays out the chosen panel with
' ControlesEnColumnas, shows it, hides the others and retitles grpDatos.
Partial Public Class FrmPrincipal
    Inherits Form

#Region "Funciones generales ModBus"
    ''' <summary>
    ''' Walks cont recursively and, for each tagged control, either loads the device value
    ''' (SoloComparar False) or only compares it and sets BackColor to colorCambios, colorNoCambios
    ''' or colorErrorLectura (SoloComparar True). It returns False as soon as a read reports
    ''' ST_CONFIG_ERROR, which also abandons the rest of the walk, including the parent calls
    ''' through the recursive check; otherwise the final statement returns True.
    ''' </summary>
    Private Function GetControlesModBus2(ByVal cont As Control, Optional ByVal SoloComparar As Boolean = False) As Boolean
        ' Reset on every call, recursive ones included, so a count left over from a previous
        ' control or container does not carry into the first read.
        m_NumRegs = 1
        For Each ctrl As Control In cont.Controls
            Dim etiqueta As String = CStr(ctrl.Tag)
            ' Field 1 of the Tag gives the control kind. Controls whose Tag yields another kind
            ' are skipped without a read.
            Dim tipo As String = Pis(etiqueta, 1, "#")
            If TypeOf ctrl Is TextBox Then
                ' Fields 2 and 3 must both be non-empty. Field 2 is the width marker ("2NUM" or
                ' anything else) and field 3 is the start register.
                If (tipo = "TXTPARAM" Or tipo = "TXTPARAM2") And
                    Pis(etiqueta, 2, "#") <> "" And
                    Pis(etiqueta, 3, "#") <> "" Then
                    ' m_StartReg and m_NumRegs are assigned before every LeerDatosModBus call in
                    ' this method, so each read runs after both are set for the current control.
                    m_StartReg = Pis(etiqueta, 3, "#")
                    m_NumRegs = 1
                    ' A "2NUM" field spans two registers, and the read result is handled as
                    ' vbCrLf-separated lines, not as one string.
                    If Pis(etiqueta, 2, "#") = "2NUM" Then
                        m_NumRegs = 2
                        Dim d() As String = Split(LeerDatosModBus(), vbCrLf) ' String con los estados de las vrs
                        ' Any non-zero nStatus counts as a failed read. A configuration error
                        ' stops the whole walk. Any other failure only marks this control and
                        ' moves on to the next one.
                        If nStatus <> 0 Then
                            If nStatus = SMRN.SMRNControl.MB_STATUS.ST_CONFIG_ERROR Then Return False
                            ctrl.BackColor = colorErrorLectura
                        Else
                            ' The second line d(1) is passed before the first line d(0). A reply
                            ' with fewer than two lines would make d(1) fail.
                            Dim num As Integer = DosString2Integer(d(1), d(0))
                            ' A non-empty field 7 means the value is kept in ListaValoresTextBox
                            ' under the control's name instead of in its Text, and
                            ' MuestraTextBoxTipoCalculadora displays it. Compare mode therefore
                            ' checks the stored value and not the visible text.
                            If Pis(etiqueta, 7, "#") <> "" Then
                                If SoloComparar Then
                                    If CInt(ListaValoresTextBox(ctrl.Name)) <> num Then
                                        ctrl.BackColor = colorCambios
                                        ' ResultadoComparacion is only ever set to True here,
                                        ' never cleared, so a True from an earlier difference or
                                        ' an earlier walk remains.
                                        ResultadoComparacion = True
                                    Else
                                        ctrl.BackColor = colorNoCambios
                                    End If
                                Else
                                    ListaValoresTextBox(ctrl.Name) = num
                                    MuestraTextBoxTipoCalculadora(ctrl)
                                End If
                            Else
                                If SoloComparar Then
                                    ' Text that is not numeric counts as changed without any
                                    ' comparison, so an empty box is always reported as different.
                                    If IsNumeric(ctrl.Text) Then
                                        ' Val is used, so the comparison is numeric: Text "05"
                                        ' against a device value of 5 is equal and gets
                                        ' colorNoCambios.
                                        If Val(ctrl.Text) <> num Then
                                            ctrl.BackColor = colorCambios
                                            ResultadoComparacion = True
                                        Else
                                            ctrl.BackColor = colorNoCambios
                                        End If
                                    Else
                                        ctrl.BackColor = colorCambios
                                        ResultadoComparacion = True
                                    End If
                                    ' This control also gets the extra check in Compara_BLQTEC,
                                    ' which receives the two-register value.
                                    If ctrl.Name = "OPT_BLQTEC" Then Compara_BLQTEC(num)
                                Else
                                    ctrl.Text = num
                                End If
                            End If
                        End If
                    Else
                        ' For single-register fields the raw read string is used as is, with no
                        ' splitting or conversion.
                        Dim d As String = LeerDatosModBus() : If nStatus <> 0 Then
                            If nStatus = SMRN.SMRNControl.MB_STATUS.ST_CONFIG_ERROR Then Return False
                            ctrl.BackColor = colorErrorLectura
                        Else
                            If Pis(etiqueta, 7, "#") <> "" Then
                                If SoloComparar Then
                                    ' Here the stored value and the read string are compared
                                    ' directly.
                                    If ListaValoresTextBox(ctrl.Name) <> d Then
                                        ctrl.BackColor = colorCambios
                                        ResultadoComparacion = True
                                    Else
                                        ctrl.BackColor = colorNoCambios
                                    End If
                                Else
                                    ListaValoresTextBox(ctrl.Name) = d
                                    MuestraTextBoxTipoCalculadora(ctrl)
                                End If
                            Else
                                If SoloComparar Then
                                    If IsNumeric(ctrl.Text) Then
                                        ' Unlike the two-register branch, this compares strings:
                                        ' Text "05" against a read of "5" differs and is marked
                                        ' with colorCambios.
                                        If ctrl.Text <> d Then
                                            ctrl.BackColor = colorCambios
                                            ResultadoComparacion = True
                                        Else
                                            ctrl.BackColor = colorNoCambios
                                        End If
                                    Else
                                        ctrl.BackColor = colorCambios
                                        ResultadoComparacion = True
                                    End If
                                    ' Same extra check as the two-register branch, but it is
                                    ' passed the raw read string.
                                    If ctrl.Name = "OPT_BLQTEC" Then Compara_BLQTEC(d)
                                Else
                                    ctrl.Text = d
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf TypeOf ctrl Is ComboBox Then
                ' Combo entries whose Tag yields CMBPARAM hold an identifier. The device value
                ' picks the entry whose ID matches it, not the entry at that position.
                If Pis(ctrl.Tag, 1, "#") = "CMBPARAM" And Not Pis(ctrl.Tag, 2, "#") = "" Then
                    ' The width marker is applied the same way as for text boxes, and the count is
                    ' reset to 1 first so every combo sets it afresh.
                    m_NumRegs = 1 : If Pis(ctrl.Tag, 2, "#") = "2NUM" Then m_NumRegs = 2
                    m_StartReg = Pis(ctrl.Tag, 3, "#")
                    Dim d As String = LeerDatosModBus() : If nStatus <> 0 Then
                        If nStatus = SMRN.SMRNControl.MB_STATUS.ST_CONFIG_ERROR Then Return False
                        ctrl.BackColor = colorErrorLectura
                    Else
                        If SoloComparar Then
                            Dim cmb_par As ComboBox = ctrl
                            ' In compare mode the selected entry's identifier from
                            ' DameIdentificador is compared with the read converted by CInt. An
                            ' equal ID keeps colorNoCambios.
                            If DameIdentificador(cmb_par) <> CInt(d) Then
                                ctrl.BackColor = colorCambios
                                ResultadoComparacion = True
                            Else
                                ctrl.BackColor = colorNoCambios
                            End If
                        Else
                            Dim cmb_par As ComboBox = ctrl
                            ' An entry is selected only if an entry with that ID exists. Otherwise
                            ' SelectedIndex is left as it was and a warning names the control and
                            ' the value.
                            If ExisteEnColeccion(cmb_par, d) Then
                                cmb_par.SelectedIndex = DameIndexSegunID(cmb_par, d)
                            Else
                                MsgBox("Error en " & cmb_par.Name & vbCrLf & _
                                       "El valor " & CStr(d) & " se encuentra fuera de la lista de parámetros", MsgBoxStyle.Exclamation)
                                GetControlesModBus2 = False
                            End If
                        End If
                    End If
                End If
                ' This is a second, separate test on the same ComboBox. Because tipo holds a
                ' single value, at most one of the two combo branches runs for a given control.
                If tipo = "CMBPARAMVAL" And Not Pis(etiqueta, 2, "#") = "" Then
                    m_NumRegs = 1 : If Pis(etiqueta, 2, "#") = "2NUM" Then m_NumRegs = 2
                    m_StartReg = Pis(etiqueta, 3, "#")
                    Dim d As String = LeerDatosModBus() : If nStatus <> 0 Then
                        If nStatus = SMRN.SMRNControl.MB_STATUS.ST_CONFIG_ERROR Then Return False
                        ctrl.BackColor = colorErrorLectura
                    Else
                        If SoloComparar Then
                            Dim cmb_par As ComboBox = ctrl
                            ' CMBPARAMVAL combos carry the value as their Text, so both compare
                            ' and load work on the raw read string with no ID lookup.
                            If cmb_par.Text <> d Then
                                ctrl.BackColor = colorCambios
                                ResultadoComparacion = True
                            Else
                                ctrl.BackColor = colorNoCambios
                            End If
                        Else
                            Dim cmb_par As ComboBox = ctrl
                            cmb_par.Text = d
                        End If
                    End If
                End If
            Else
                ' Containers and any other non-text, non-combo control are searched recursively.
                ' cont always has children while this loop runs, so every such control is visited,
                ' and a control with no children returns True at once. A False from below is
                ' passed straight up.
                If cont.HasChildren Then If Not GetControlesModBus2(ctrl, SoloComparar) Then Return False
            End If
        Next
        Return True
    End Function

    'Propiedades para los parámetros de la conexión Modbus
    Private Sub IniVariablesModbus()
        ' The array has 70 elements (indices 0 to 69), since VB array bounds are upper bounds and
        ' not lengths.
        m_FloatArray = New Single(69) {} 'Inicializamos la matriz con los valores leidos
        m_FloatArray.Initialize()
        ' 2100 UInt16 elements, indices 0 to 2099.
        m_RegArray = New UInt16(2099) {} 'Inicializamos la matriz con los valores leidos
        m_RegArray.Initialize()

        m_SlaveAddress = 113 'Dirección del equipo
        ' GetControlesModBus2 overwrites this and m_NumRegs for each tagged control before every
        ' read, so these values only apply until the first control is read.
        m_StartReg = 0 'recogerá la primera dirección del cmb_direc
        m_NumRegs = 1 'número de registros a leer/escribir
        m_RegAccess = ACCESS.HOLDING_REGISTERS 'el registro es de lectura y escritura
        m_DataFormat = FORMATD.DECU 'Formato de lectura: decimal sin signo, que luego se transforma
        m_LastAccessButton = LAST_BUTTON.READ 'Leer de la memoria del MSR145
        'Constantes auxiliares
        m_TotalMessages = 0
        m_ErrorMessages = 0
        'Parámetros de solicitud de una instrucción de la tabla MODBUS
        m_UserRequestSlaveAddress = 1
        m_UserRequestFunctionCode = 0
        m_UserRequestDataLength = 0
        'Buffers de mensaje 
        m_RawRequestBuffer = New Byte(299) {} 'Buffer raw request
        m_RawResponseBuffer = New Byte(299) {} 'Buffer raw response
    End Sub
#End Region
#Region "Arbol de opciones"

    ''' <summary>
    ''' The panels are switched first, and then the newly selected node is coloured blue. Nothing
    ''' here restores the colour of the node that was selected before, so nodes stay blue once they
    ''' have been visited.
    ''' </summary>
    Private Sub arbol_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles arbol.AfterSelect
        CambioNodo(e.Node)
        arbol.SelectedNode.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Matches the application panel to the APPLI_APP selection. Index 1 shows the CHECK panel and
    ''' index 2 the FILL panel. Index 0, no selection (-1) or any other index hides both.
    ''' </summary>
    Private Sub MuestraAplicacionActiva()
        Select Case APPLI_APP.SelectedIndex
        Case 1 : PanelAPPLI_FILL.Visible = False : PanelAPPLI_CHECK.Visible = True
        Case 2 : PanelAPPLI_CHECK.Visible = False : PanelAPPLI_FILL.Visible = True
        Case Else : PanelAPPLI_CHECK.Visible = False : PanelAPPLI_FILL.Visible = False
        End Select
    End Sub
    ''' <summary>
    ''' Switches the settings area by node Name. Each matched case lays out its panel's controls
    ''' with ControlesEnColumnas (NodoSD and NodoFB skip this), then makes that panel the only
    ''' visible one of the list. Only after a match is grpDatos retitled with the node's Text.
    ''' </summary>
    Private Sub CambioNodo(ByVal e As TreeNode)

        Select Case e.Name

        'Marco General
        Case ("NodoDEF")
            ' The layout runs while the panel is still hidden and becomes visible a few lines
            ' later.
            ControlesEnColumnas(PanelDEF)
            PanelDEF.Visible = True
            PanelOPT.Visible = False
            PanelRS485.Visible = False
            PanelRS232.Visible = False
            PanelSA.Visible = False
            PanelSD1.Visible = False
            PanelED.Visible = False
            PanelSD2.Visible = False
            PanelSD3.Visible = False
            PanelSD4.Visible = False
            PanelCAL1.Visible = False
            PanelCAL2.Visible = False
            PanelAPPLI.Visible = False
            PanelSD.Visible = False
            PanelFB.Visible = False
            PanelFBPROFIBUS.Visible = False
            PanelFBPROFINET.Visible = False
            PanelFBETHERNETIP.Visible = False
        Case ("NodoOPT")
            ' The options panel is the only one laid out by ControlesEnColumnas2 instead of
            ' ControlesEnColumnas.
            ControlesEnColumnas2(PanelOPT)
            PanelDEF.Visible = False
            PanelOPT.Visible = True
            PanelRS485.Visible = False
            PanelRS232.Visible = False
            PanelSA.Visible = False
            PanelSD1.Visible = False
            PanelED.Visible = False
            PanelSD2.Visible = False
            PanelSD3.Visible = False
            PanelSD4.Visible = False
            PanelCAL1.Visible = False
            PanelCAL2.Visible = False
            PanelAPPLI.Visible = False
            PanelSD.Visible = False
            PanelFB.Visible = False
            PanelFBPROFIBUS.Visible = False
            PanelFBPROFINET.Visible = False
            PanelFBETHERNETIP.Visible = False

            'Interfaces
        Case ("NodoRS485")
            ControlesEnColumnas(PanelRS485)
            PanelDEF.Visible = False
            PanelOPT.Visible = False
            PanelRS485.Visible = True
            PanelRS232.Visible = False
            PanelSA.Visible = False
            PanelSD1.Visible = False
            PanelED.Visible = False
            PanelSD2.Visible = False
            PanelSD3.Visible = False
            PanelSD4.Visible = False
            PanelCAL1.Visible = False
            PanelCAL2.Visible = False
            PanelAPPLI.Visible = False
            PanelSD.Visible = False
            PanelFB.Visible = False
            PanelFBPROFIBUS.Visible = False
            PanelFBPROFINET.Visible = False
            PanelFBETHERNETIP.Visible = False
        Case ("NodoRS232")
            ControlesEnColumnas(PanelRS232)
            PanelDEF.Visible = False
            PanelOPT.Visible = False
            PanelRS485.Visible = False
            PanelRS232.Visible = True
            PanelSA.Visible = False
            PanelSD1.Visible = False
            PanelED.Visible = False
            PanelSD2.Visible = False
            PanelSD3.Visible = False
            PanelSD4.Visible = False
            PanelCAL1.Visible = False
            PanelCAL2.Visible = False
            PanelAPPLI.Visible = False
            PanelSD.Visible = False
            PanelFB.Visible = False
            PanelFBPROFIBUS.Visible = False
            PanelFBPROFINET.Visible = False
            PanelFBETHERNETIP.Visible = False

            'Entradas
        Case ("NodoSA")
            ControlesEnColumnas(PanelSA)
            PanelDEF.Visible = False
            PanelOPT.Visible = False
            PanelRS485.Visible = False
            PanelRS232.Visible = False
            PanelSA.Visible = True
            PanelSD1.Visible = False
            PanelED.Visible = False
            PanelSD1.Visible = False
            PanelSD2.Visible = False
            PanelSD3.Visible = False
            PanelSD4.Visible = False
            PanelCAL1.Visible = False
            PanelCAL2.Visible = False
            PanelAPPLI.Visible = False
            PanelSD.Visible = False
            PanelFB.Visible = False
            PanelFBPROFIBUS.Visible = False
            PanelFBPROFINET.Visible = False
            PanelFBETHERNETIP.Visible = False

            'Salidas
        Case ("NodoSD")
            ' The outputs node lays nothing out and only shows PanelSD. Its sub-panels are laid
            ' out when their own nodes are selected.
            PanelDEF.Visible = False
            PanelOPT.Visible = False
            PanelRS485.Visible = False
            PanelRS232.Visible = False
            PanelSA.Visible = False
            PanelSD1.Visible = False
            PanelED.Visible = False
            PanelSD2.Visible = False
            PanelSD3.Visible = False
            PanelSD4.Visible = False
            PanelCAL1.Visible = False
            PanelCAL2.Visible = False
            PanelAPPLI.Visible = False
            PanelSD.Visible = True
            PanelFB.Visible = False
            PanelFBPROFIBUS.Visible = False
            PanelFBPROFINET.Visible = False
            PanelFBETHERNETIP.Visible = False
        Case ("NodoSD_1")
            ControlesEnColumnas(PanelSD1)
            PanelDEF.Visible = False
            PanelOPT.Visible = False
            PanelRS485.Visible = False
            PanelRS232.Visible = False
            PanelSA.Visible = False
            PanelSD1.Visible = True
            PanelED.Visible = False
            PanelSD2.Visible = False
            PanelSD3.Visible = False
            PanelSD4.Visible = False
            PanelCAL1.Visible = False
            PanelCAL2.Visible = False
            PanelAPPLI.Visible = False
            PanelSD.Visible = False
            PanelFB.Visible = False
            PanelFBPROFIBUS.Visible = False
            PanelFBPROFINET.Visible = False
            PanelFBETHERNETIP.Visible = False
        Case ("NodoSD_2")
            ControlesEnColumnas(PanelSD2)
            PanelDEF.Visible = False
            PanelOPT.Visible = False
            PanelRS485.Visible = False
            PanelRS232.Visible = False
            PanelSA.Visible = False
            PanelSD1.Visible = False
            PanelED.Visible = False
            PanelSD2.Visible = True
            PanelSD3.Visible = False
            PanelSD4.Visible = False
            PanelCAL1.Visible = False
            PanelCAL2.Visible = False
            PanelAPPLI.Visible = False
            PanelSD.Visible = False
            PanelFB.Visible = False
            PanelFBPROFIBUS.Visible = False
            PanelFBPROFINET.Visible = False
            PanelFBETHERNETIP.Visible = False
        Case ("NodoSD_3")
            ControlesEnColumnas(PanelSD3)
            PanelDEF.Visible = False
            PanelOPT.Visible = False
            PanelRS485.Visible = False
            PanelRS232.Visible = False
            PanelSA.Visible = False
            PanelSD1.Visible = False
            PanelED.Visible = False
            PanelSD2.Visible = False
            PanelSD3.Visible = True
            PanelSD4.Visible = False
            PanelCAL1.Visible = False
            PanelCAL2.Visible = False
            PanelAPPLI.Visible = False
            PanelSD.Visible = False
            PanelFB.Visible = False
            PanelFBPROFIBUS.Visible = False
            PanelFBPROFINET.Visible = False
            PanelFBETHERNETIP.Visible = False
        Case ("NodoSD_4")
            ControlesEnColumnas(PanelSD4)
            PanelDEF.Visible = False
            PanelOPT.Visible = False
            PanelRS485.Visible = False
            PanelRS232.Visible = False
            PanelSA.Visible = False
            PanelSD1.Visible = False
            PanelED.Visible = False
            PanelSD2.Visible = False
            PanelSD3.Visible = False
            PanelSD4.Visible = True
            PanelCAL1.Visible = False
            PanelCAL2.Visible = False
            PanelAPPLI.Visible = False
            PanelSD.Visible = False
            PanelFB.Visible = False
            PanelFBPROFIBUS.Visible = False
            PanelFBPROFINET.Visible = False
            PanelFBETHERNETIP.Visible = False
            'Procesos
        Case ("NodoED")
            ' The three sub-panels are laid out one by one. The panel that holds them, PanelED, is
            ' the one made visible.
            ControlesEnColumnas(PanelED1)
            ControlesEnColumnas(PanelED2)
            ControlesEnColumnas(PanelED3)
            PanelDEF.Visible = False
            PanelOPT.Visible = False
            PanelRS485.Visible = False
            PanelRS232.Visible = False
            PanelSA.Visible = False
            PanelSD1.Visible = False
            PanelED.Visible = True
            PanelSD2.Visible = False
            PanelSD3.Visible = False
            PanelSD4.Visible = False
            PanelCAL1.Visible = False
            PanelCAL2.Visible = False
            PanelAPPLI.Visible = False
            PanelSD.Visible = False
            PanelFB.Visible = False
            PanelFBPROFIBUS.Visible = False
            PanelFBPROFINET.Visible = False
            PanelFBETHERNETIP.Visible = False
        Case ("NodoCAL1")
            ControlesEnColumnas(PanelCAL1)
            PanelDEF.Visible = False
            PanelOPT.Visible = False
            PanelRS485.Visible = False
            PanelRS232.Visible = False
            PanelSA.Visible = False
            PanelSD1.Visible = False
            PanelED.Visible = False
            PanelSD2.Visible = False
            PanelSD3.Visible = False
            PanelSD4.Visible = False
            PanelCAL1.Visible = True
            PanelCAL2.Visible = False
            PanelAPPLI.Visible = False
            PanelSD.Visible = False
            PanelFB.Visible = False
            PanelFBPROFIBUS.Visible = False
            PanelFBPROFINET.Visible = False
            PanelFBETHERNETIP.Visible = False
        Case ("NodoCAL2")
            ControlesEnColumnas(PanelCAL2)
            PanelDEF.Visible = False
            PanelOPT.Visible = False
            PanelRS485.Visible = False
            PanelRS232.Visible = False
            PanelSA.Visible = False
            PanelSD1.Visible = False
            PanelED.Visible = False
            PanelSD2.Visible = False
            PanelSD3.Visible = False
            PanelSD4.Visible = False
            PanelCAL1.Visible = False
            PanelCAL2.Visible = True
            PanelAPPLI.Visible = False
            PanelSD.Visible = False
            PanelFB.Visible = False
            PanelFBPROFIBUS.Visible = False
            PanelFBPROFINET.Visible = False
            PanelFBETHERNETIP.Visible = False
        Case ("NodoAPPLI")
            ' Besides the panel itself, both application sub-panels and every tab are laid out
            ' each time this node is selected, whichever sub-panel ends up visible.
            ControlesEnColumnas(PanelAPPLI)


            ' AutoScroll is off while ControlesEnColumnas runs on this panel and set back to True
            ' afterwards, whatever its value was before.
            PanelAPPLI_CHECK.AutoScroll = False
            ControlesEnColumnas(PanelAPPLI_CHECK)
            PanelAPPLI_CHECK.AutoScroll = True

            ' Around the FILL panel's layout it is TabPROC's AutoScroll that is turned off and
            ' back on, not the FILL panel's. TabPROC is laid out again further down with
            ' AutoScroll already on.
            TabPROC.AutoScroll = False
            ControlesEnColumnas(PanelAPPLI_FILL)
            TabPROC.AutoScroll = True

            ControlesEnColumnas(TabSTART)
            ControlesEnColumnas(TabPROC)
            ControlesEnColumnas(TabEND)
            ControlesEnColumnas(TabDSRELAYS)
            ControlesEnColumnas(TabDSINPUTS)
            PanelDEF.Visible = False
            PanelOPT.Visible = False
            PanelRS485.Visible = False
            PanelRS232.Visible = False
            PanelSA.Visible = False
            PanelSD1.Visible = False
            PanelED.Visible = False
            PanelSD2.Visible = False
            PanelSD3.Visible = False
            PanelSD4.Visible = False
            PanelCAL1.Visible = False
            PanelCAL2.Visible = False
            PanelAPPLI.Visible = True
            ' Called after PanelAPPLI is visible, so opening this node always shows the CHECK or
            ' FILL sub-panel that matches the current APPLI_APP selection.
            MuestraAplicacionActiva()
            PanelSD.Visible = False
            PanelFB.Visible = False
            PanelFBPROFIBUS.Visible = False
            PanelFBPROFINET.Visible = False
            PanelFBETHERNETIP.Visible = False
        ' Like NodoSD, the fieldbus group node only shows its panel. PROFIBUS, PROFINET and
        ' EtherNet/IP are laid out under their own nodes.
        Case ("NodoFB")
            PanelDEF.Visible = False
            PanelOPT.Visible = False
            PanelRS485.Visible = False
            PanelRS232.Visible = False
            PanelSA.Visible = False
            PanelSD1.Visible = False
            PanelED.Visible = False
            PanelSD2.Visible = False
            PanelSD3.Visible = False
            PanelSD4.Visible = False
            PanelCAL1.Visible = False
            PanelCAL2.Visible = False
            PanelAPPLI.Visible = False
            PanelSD.Visible = False
            PanelFB.Visible = True
            PanelFBPROFIBUS.Visible = False
            PanelFBPROFINET.Visible = False
            PanelFBETHERNETIP.Visible = False
        Case ("NodoFBPROFIBUS")
            ControlesEnColumnas(PanelFBPROFIBUS)
            PanelDEF.Visible = False
            PanelOPT.Visible = False
            PanelRS485.Visible = False
            PanelRS232.Visible = False
            PanelSA.Visible = False
            PanelSD1.Visible = False
            PanelED.Visible = False
            PanelSD2.Visible = False
            PanelSD3.Visible = False
            PanelSD4.Visible = False
            PanelCAL1.Visible = False
            PanelCAL2.Visible = False
            PanelAPPLI.Visible = False
            PanelSD.Visible = False
            PanelFB.Visible = False
            PanelFBPROFIBUS.Visible = True
            PanelFBPROFINET.Visible = False
            PanelFBETHERNETIP.Visible = False
        Case ("NodoFBPROFINET")
            ControlesEnColumnas(PanelFBPROFINET)
            PanelDEF.Visible = False
            PanelOPT.Visible = False
            PanelRS485.Visible = False
            PanelRS232.Visible = False
            PanelSA.Visible = False
            PanelSD1.Visible = False
            PanelED.Visible = False
            PanelSD2.Visible = False
            PanelSD3.Visible = False
            PanelSD4.Visible = False
            PanelCAL1.Visible = False
            PanelCAL2.Visible = False
            PanelAPPLI.Visible = False
            PanelSD.Visible = False
            PanelFB.Visible = False
            PanelFBPROFIBUS.Visible = False
            PanelFBPROFINET.Visible = True
            PanelFBETHERNETIP.Visible = False
        Case ("NodoFBETHERNETIP")
            ControlesEnColumnas(PanelFBETHERNETIP)
            PanelDEF.Visible = False
            PanelOPT.Visible = False
            PanelRS485.Visible = False
            PanelRS232.Visible = False
            PanelSA.Visible = False
            PanelSD1.Visible = False
            PanelED.Visible = False
            PanelSD2.Visible = False
            PanelSD3.Visible = False
            PanelSD4.Visible = False
            PanelCAL1.Visible = False
            PanelCAL2.Visible = False
            PanelAPPLI.Visible = False
            PanelSD.Visible = False
            PanelFB.Visible = False
            PanelFBPROFIBUS.Visible = False
            PanelFBPROFINET.Visible = False
            PanelFBETHERNETIP.Visible = True
        Case Else
            ' A node name with no matching case leaves every panel and the grpDatos title as they
            ' were.
            Exit Sub
        End Select

        'Modifica el texto del grupo de controles según el nodo seleccionado
        grpDatos.Text = e.Text

    End Sub
#End Region


End Class
