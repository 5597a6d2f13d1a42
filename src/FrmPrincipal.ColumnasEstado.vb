' Manages the main configuration window: marking edited parameter controls, reacting to combo
' boxes that change other parts of the screen, placing parameter controls in a grid of columns,
' the file menu commands and the connection status display. Every tracked control's edit event
' goes to CambioTexto. While Cargando is False it highlights the control with colorCambios and
' runs the dependent helpers. While Cargando is True it only refreshes panels and formats without
' highlighting. Control Tag strings split on "#" link parameter controls to their caption labels,
' and the column count in My.Settings.Columnas drives PosicionaControl and the layout rebuilt
' through CambioNodo.
Imports SMRN.SMRNControl.MB_STATUS
Imports System.IO
Imports SMRN

Partial Public Class FrmPrincipal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' One handler for every tracked control. The same control can raise both TextChanged and
    ''' SelectedIndexChanged, so the body must give the same result when it runs twice for one edit.
    ''' </summary>
    Private Sub CambioTexto(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        OPT_TICKETID.TextChanged, OPT_MIN.TextChanged, OPT_FILT.TextChanged, OPT_FILT.SelectedIndexChanged, OPT_LANG.TextChanged, OPT_LANG.SelectedIndexChanged, _
        OPT_TICKET.TextChanged, OPT_TICKET.SelectedIndexChanged, OPT_BLQTAR.TextChanged, OPT_BLQTAR.SelectedIndexChanged, OPT_BAND.TextChanged, OPT_BAND.SelectedIndexChanged, _
        DEF_ZT.TextChanged, DEF_ZT.SelectedIndexChanged, DEF_UN.TextChanged, DEF_UN.SelectedIndexChanged, DEF_AZ.TextChanged, DEF_AZ.SelectedIndexChanged, _
        DEF_ZR.TextChanged, DEF_ZR.SelectedIndexChanged, DEF_DP.TextChanged, DEF_DP.SelectedIndexChanged, DEF_CAP.TextChanged, DEF_DIV.TextChanged, DEF_DIV.SelectedIndexChanged, _
        RS485_TYPE.TextChanged, RS485_TYPE.SelectedIndexChanged, RS485_PAR.TextChanged, RS485_PAR.SelectedIndexChanged, RS485_PROT.TextChanged, RS485_PROT.SelectedIndexChanged, _
        RS485_BR.TextChanged, RS485_BR.SelectedIndexChanged, RS485_DIR.TextChanged, RS485_FORMAT.TextChanged, RS485_FORMAT.SelectedIndexChanged, _
        RS485_TER.TextChanged, RS485_TER.SelectedIndexChanged, RS485_TASAT.TextChanged, RS485_TASAT.SelectedIndexChanged, _
        RS232_TER.TextChanged, RS232_TER.SelectedIndexChanged, RS232_TASAT.TextChanged, RS232_TASAT.SelectedIndexChanged, RS232_TYPE.TextChanged, RS232_TYPE.SelectedIndexChanged, _
        RS232_PAR.TextChanged, RS232_PAR.SelectedIndexChanged, RS232_BR.TextChanged, RS232_BR.SelectedIndexChanged, RS232_FOR.TextChanged, RS232_FOR.SelectedIndexChanged, _
        SA_FULL.TextChanged, SA_MIN.TextChanged, SA_TYPE.TextChanged, SA_TYPE.SelectedIndexChanged, SA_ERROR.TextChanged, SA_ERROR.SelectedIndexChanged, _
        SA_OUT.TextChanged, SA_OUT.SelectedIndexChanged, SA_TWF.TextChanged, SA_TWM.TextChanged, _
        SD1_DELAY.TextChanged, SD1_HYST.TextChanged, SD1_BAND.TextChanged, SD1_REL.TextChanged, SD1_REL.SelectedIndexChanged, SD1_TYPE.TextChanged, SD1_TYPE.SelectedIndexChanged, _
        SD1_DLOC.TextChanged, SD1_DLOC.SelectedIndexChanged, SD1_TRIP.TextChanged, SD1_TRIP.SelectedIndexChanged, SD1_VL.TextChanged, SD1_HOLD.TextChanged, _
        ED1_FUN.TextChanged, ED1_FUN.SelectedIndexChanged, ED1_TYPE.TextChanged, ED1_TYPE.SelectedIndexChanged, _
        SD2_DELAY.TextChanged, SD2_HYST.TextChanged, SD2_BAND.TextChanged, SD2_REL.TextChanged, SD2_REL.SelectedIndexChanged, SD2_TYPE.TextChanged, SD2_TYPE.SelectedIndexChanged, _
        SD2_DLOC.TextChanged, SD2_DLOC.SelectedIndexChanged, SD2_TRIP.TextChanged, SD2_TRIP.SelectedIndexChanged, SD2_VL.TextChanged, SD2_HOLD.TextChanged, _
        SD3_DELAY.TextChanged, SD3_HYST.TextChanged, SD3_BAND.TextChanged, SD3_REL.TextChanged, SD3_REL.SelectedIndexChanged, SD3_TYPE.TextChanged, SD3_TYPE.SelectedIndexChanged, _
        SD3_DLOC.TextChanged, SD3_DLOC.SelectedIndexChanged, SD3_TRIP.TextChanged, SD3_TRIP.SelectedIndexChanged, SD3_VL.TextChanged, SD3_HOLD.TextChanged, _
        ED2_FUN.TextChanged, ED2_FUN.SelectedIndexChanged, ED2_TYPE.TextChanged, ED2_TYPE.SelectedIndexChanged, _
        ED3_FUN.TextChanged, ED3_FUN.SelectedIndexChanged, ED3_TYPE.TextChanged, ED3_TYPE.SelectedIndexChanged, _
        DEF_UNDERL.TextChanged, DEF_UNDERL.SelectedIndexChanged, OPT_PERIOD.TextChanged, OPT_PERIOD.SelectedIndexChanged, _
        CAL1_LINI.TextChanged, CAL1_LINC.TextChanged, CAL1_SPAN.TextChanged, CAL1_ZERO.TextChanged, CAL1_LIN.TextChanged, CAL1_LIN.SelectedIndexChanged, _
        CAL1_DEADLOAD.TextChanged, CAL1_LSN.TextChanged, CAL1_LNO.TextChanged, CAL1_LCAP.TextChanged, _
        OPT_BLQTEC.TextChanged, OPT_BLQTEC4.TextChanged, OPT_BLQTEC4.SelectedIndexChanged, OPT_BLQTEC3.TextChanged, OPT_BLQTEC3.SelectedIndexChanged, _
        OPT_BLQTEC2.TextChanged, OPT_BLQTEC2.SelectedIndexChanged, OPT_BLQTEC1.TextChanged, OPT_BLQTEC1.SelectedIndexChanged, OPT_BLQTEC0.TextChanged, OPT_BLQTEC0.SelectedIndexChanged, _
        APPLI_APP.SelectedIndexChanged, APPLICHECK_TDEL.TextChanged, APPLICHECK_BANDA.TextChanged, APPLICHECK_TRIGGER.TextChanged, APPLICHECK_START.TextChanged, _
        APPLICHECK_CANCEL.TextChanged, APPLICHECK_TACC.TextChanged, APPLICHECK_TDIS.TextChanged, APPLICHECK_TOTALIZAR.TextChanged, APPLICHECK_PC.TextChanged, _
        RS232_DIR.TextChanged, OPT_SAVETARE.TextChanged, OPT_BLIND.TextChanged, FBPROFIBUS_ADR.TextChanged, FBPROFINET_ACTIVE.TextChanged, FBPROFINET_NAME.TextChanged, _
        RBCustomName.CheckedChanged, RBStandarName.CheckedChanged, FBPROFINET_CUSTOMNAME.TextChanged, APPLICHECK_FILT.TextChanged, _
        ETHERNETIP_IP2.TextChanged, ETHERNETIP_IP1.TextChanged, ETHERNETIP_IP4.TextChanged, ETHERNETIP_IP3.TextChanged, _
        ETHERNETIP_MASK4.TextChanged, ETHERNETIP_MASK3.TextChanged, ETHERNETIP_MASK2.TextChanged, ETHERNETIP_MASK1.TextChanged, ETHERNETIP_ACTIVE.TextChanged, _
        APPLIFILL_TYPE.SelectedIndexChanged, APPLIFILL_TRIGGER.TextChanged, APPLIFILL_TARELOW.TextChanged, APPLIFILL_STARTDL.TextChanged, APPLIFILL_TAREHIGH.TextChanged, _
        APPLIFILL_INITIALFUNC.TextChanged, APPLIFILL_PARAMINIFUNC.TextChanged, APPLIFILL_SPEEDS.TextChanged, APPLIFILL_SEQUENCE.TextChanged, APPLIFILL_ASK.TextChanged, _
        APPLIFILL_TARGET.TextChanged, APPLIFILL_FINE.TextChanged, APPLIFILL_CNTRLDL1.TextChanged, APPLIFILL_CNTRLDL2.TextChanged, APPLIFILL_INFLIGHT.TextChanged, _
        APPLIFILL_CORRECTION.TextChanged, APPLIFILL_INFLILIMCO.TextChanged, APPLIFILL_LACKMAT.TextChanged, APPLIFILL_WAITTIME.TextChanged, _
        APPLIFILL_ERRORTYPE.TextChanged, APPLIFILL_ERRNEG.TextChanged, APPLIFILL_ERRPOS.TextChanged, APPLIFILL_PARENDFUNC.TextChanged, APPLIFILL_ENDFUNC.TextChanged, _
        APPLIFILL_SENDPC.TextChanged, APPLIFILL_ENDINDICATION.TextChanged, APPLIFILL_RELAYCOARSE.TextChanged, APPLIFILL_RELAYFINE.TextChanged, _
        APPLIFILL_RELAYB.TextChanged, APPLIFILL_RELAYA.TextChanged, APPLIFILL_RELAYERROR.TextChanged, APPLIFILL_RELAYPAUSE.TextChanged, APPLIFILL_RELAYACTIVE.TextChanged, _
        APPLIFILL_INPUTBLOCK.TextChanged, APPLIFILL_INPUTCONTINUE.TextChanged, APPLIFILL_INPUTCANCEL.TextChanged, APPLIFILL_INPUTPAUSE.TextChanged, APPLIFILL_INPUTSTART.TextChanged, _
        APPLIFILL_STARTCHECK.SelectedIndexChanged, APPLIFILL_AOUT.SelectedIndexChanged, APPLIFILL_AFINE.TextChanged, APPLIFILL_ACOARS.TextChanged, APPLIFILL_PLUS.TextChanged, _
        APPLICHECK_DISPLAY.SelectedIndexChanged, APPLICHECK_PASS.SelectedIndexChanged, APPLICHECK_L1.TextChanged, APPLICHECK_L2.TextChanged, _
        APPLICHECK_REJECTOUT.SelectedIndexChanged, APPLICHECK_RELDELAY.TextChanged, APPLICHECK_RELHOLD.TextChanged, APPLICHECK_REJECTINP.SelectedIndexChanged, _
        APPLICHECK_SYNCOUT.SelectedIndexChanged, APPLICHECK_BUSYOUT.SelectedIndexChanged, _
        SD4_DELAY.TextChanged, SD4_HYST.TextChanged, SD4_BAND.TextChanged, SD4_REL.TextChanged, SD4_REL.SelectedIndexChanged, SD4_TYPE.TextChanged, SD4_TYPE.SelectedIndexChanged, _
        SD4_DLOC.TextChanged, SD4_DLOC.SelectedIndexChanged, SD4_TRIP.TextChanged, SD4_TRIP.SelectedIndexChanged, SD4_VL.TextChanged, SD4_HOLD.TextChanged, _
        APPLIFILL_CYCLES.TextChanged, APPLIFILL_NUMCYCLES.TextChanged, APPLIFILL_UNLOAD.TextChanged, APPLIFILL_WUNLOAD.TextChanged, APPLIFILL_TUNLOAD.TextChanged, _
        APPLIFILL_TCLOSE.TextChanged, APPLIFILL_TENDCYCLE.TextChanged, APPLIFILL_DENDCYCLE.TextChanged, APPLIFILL_RELENDCYCLE.TextChanged, _
        APPLIFILL_RELUNLOAD.TextChanged, APPLIFILL_INPUTUNLOAD.TextChanged

        ' Cargando False means the user made the change: the control is highlighted and dependent
        ' values may be reset. Otherwise only the display-sync helpers in the Else branch run, so
        ' loaded values are left untouched.
        If Cargando = False Then
            If TypeOf (sender) Is TextBox Then
                Dim textE As TextBox
                textE = CType(sender, TextBox)
                ' The highlight is skipped while CancelaCambiosDP is set. It also never replaces
                ' colorErrorLectura, so a failed-read marking stays visible after the user edits
                ' the field.
                If CancelaCambiosDP = False And textE.BackColor <> Me.colorErrorLectura Then
                    textE.BackColor = colorCambios
                End If
                'Revise rangos
                If textE.Name = "SD1_VL" Or textE.Name = "SD2_VL" Or textE.Name = "SD3_VL" Or textE.Name = "SD4_VL" Then
                    ' The SDn_VL text is reformatted on each keystroke, which raises TextChanged
                    ' again. ReformatSD_VL_text receives the control name, not the control.
                    ReformatSD_VL_text(textE.Name)
                End If

            End If

            If TypeOf (sender) Is ComboBox Then
                Dim comboE As ComboBox
                comboE = CType(sender, ComboBox)
                ' Combo highlighting follows the same two rules as text boxes: it is suppressed by
                ' CancelaCambiosDP and never overwrites the read-error colour.
                If CancelaCambiosDP = False Then
                    If comboE.BackColor <> Me.colorErrorLectura Then
                        comboE.BackColor = colorCambios
                    End If
                    ' The five OPT_BLQTEC0..4 combos together make up the OPT_BLQTEC parameter, so
                    ' changing any one of them also marks OPT_BLQTEC as changed.
                    If comboE.Name = "OPT_BLQTEC0" Or comboE.Name = "OPT_BLQTEC1" Or comboE.Name = "OPT_BLQTEC2" Or comboE.Name = "OPT_BLQTEC3" Or comboE.Name = "OPT_BLQTEC4" Then
                        If OPT_BLQTEC.BackColor <> colorErrorLectura Then
                            OPT_BLQTEC.BackColor = colorCambios
                        End If
                    End If
                End If
                ' DEF_DP is handled whether or not CancelaCambiosDP is set.
                If comboE.Name = "DEF_DP" Then
                    ' ValorDPfichero is compared with the index as text. For example, index 2
                    ' against "2" skips GestionCambioDP, while index 3 against "2" runs it.
                    If ValorDPfichero <> DEF_DP.SelectedIndex.ToString Then
                        GestionCambioDP()
                    End If
                    ' Both dependent sections are always refreshed with True after a DEF_DP
                    ' change, even when the index matches the stored value.
                    GestionCambioFILLErrorType(True)
                    GestionCambioUNLOADType(True)
                End If

                If comboE.Name = "APPLI_APP" Then
                    ' Index 1 shows only the check panel and index 2 shows only the fill panel.
                    ' Any other index, including 0 and -1 (no selection), hides both.
                    Select Case comboE.SelectedIndex
                        Case 1
                            PanelAPPLI_FILL.Visible = False
                            PanelAPPLI_CHECK.Visible = True
                        Case 2
                            PanelAPPLI_CHECK.Visible = False
                            PanelAPPLI_FILL.Visible = True
                        Case Else
                            PanelAPPLI_CHECK.Visible = False
                            PanelAPPLI_FILL.Visible = False
                    End Select
                End If

                ' Switching the fill error type resets the stored values of both error limits to
                ' "0" before GestionCambioFILLErrorType rebuilds that section. Old limits are
                ' therefore not carried over to the new type.
                If comboE.Name = "APPLIFILL_ERRORTYPE" Then
                    ListaValoresTextBox(APPLIFILL_ERRPOS.Name) = "0"
                    ListaValoresTextBox(APPLIFILL_ERRNEG.Name) = "0"
                    GestionCambioFILLErrorType(False)
                End If
                ' Changing the unload mode likewise resets the stored unload weight to "0" before
                ' the unload section is rebuilt.
                If comboE.Name = "APPLIFILL_UNLOAD" Then
                    ListaValoresTextBox(APPLIFILL_WUNLOAD.Name) = "0"
                    GestionCambioUNLOADType(False)
                End If
                'Revise rangos
                If comboE.Name = "SD1_TYPE" Or comboE.Name = "SD2_TYPE" Or comboE.Name = "SD3_TYPE" Or comboE.Name = "SD4_TYPE" Then
                    ReformatSD_VL_text(comboE.Name)
                End If
                ' Only fill type index 2 passes True to vActualizaParamUNLOAD for the
                ' APPLIFILL_UNLOAD control. Every other index passes False.
                If comboE.Name = "APPLIFILL_TYPE" Then
                    If comboE.SelectedIndex = 2 Then
                        vActualizaParamUNLOAD(APPLIFILL_UNLOAD, True)
                    Else
                        vActualizaParamUNLOAD(APPLIFILL_UNLOAD, False)
                    End If
                End If


            End If

            ' Unlike text boxes and combos, radio buttons are highlighted even while
            ' CancelaCambiosDP is set. After each change the PROFINET name fields are re-enabled
            ' or disabled to match the selected option.
            If TypeOf (sender) Is RadioButton Then
                Dim rbtE As RadioButton
                rbtE = CType(sender, RadioButton)
                If rbtE.BackColor <> Me.colorErrorLectura Then
                    rbtE.BackColor = colorCambios
                End If
                ControlProfinetTextBoxsNameEnabled()
            End If
        Else
            ' During loading the active application panel is chosen by MuestraAplicacionActiva
            ' rather than by the index switch above, and no values are reset.
            If TypeOf (sender) Is ComboBox Then
                Dim comboE As ComboBox
                comboE = CType(sender, ComboBox)
                If comboE.Name = "APPLI_APP" Then
                    MuestraAplicacionActiva()
                End If
                If comboE.Name = "APPLIFILL_ERRORTYPE" Then
                    GestionCambioFILLErrorType(False)
                End If
                If comboE.Name = "APPLIFILL_UNLOAD" Then
                    GestionCambioUNLOADType(False)
                End If

                If comboE.Name = "SD1_TYPE" Or comboE.Name = "SD2_TYPE" Or comboE.Name = "SD3_TYPE" Or comboE.Name = "SD4_TYPE" Then
                    ReformatSD_VL_text(comboE.Name)
                End If
            End If
            ' While loading, a new error-limit or unload-weight value rebuilds its section, and
            ' SDn_VL values are reformatted as they arrive.
            If TypeOf (sender) Is TextBox Then
                Dim txtE As TextBox
                txtE = CType(sender, TextBox)
                If txtE.Name = "APPLIFILL_ERRNEG" Or txtE.Name = "APPLIFILL_ERRPOS" Then
                    GestionCambioFILLErrorType(False)
                End If
                If txtE.Name = "APPLIFILL_WUNLOAD" Then
                    GestionCambioUNLOADType(False)
                End If
                If txtE.Name = "SD1_VL" Or txtE.Name = "SD2_VL" Or txtE.Name = "SD3_VL" Or txtE.Name = "SD4_VL" Then
                    ReformatSD_VL_text(txtE.Name)
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Joins two 16-bit words given as decimal strings: t is the low word and t1 the high word. For
    ''' example, t="10" and t1="1" give 10 + 1*65536 = 65546.
    ''' </summary>
    Private Function DosString2Integer(ByVal t As String, ByVal t1 As String) As Integer
        Dim v As Integer
        Dim vT1 As Integer
        ' The string converts to Integer implicitly, so a non-numeric t1 throws here.
        vT1 = t1
        ' Bit 15 of the high word decides the sign. When it is clear, plain arithmetic is used,
        ' which cannot overflow for values up to 32767 in the high word.
        If (vT1 And &H8000) <> 32768 Then
            v = CInt(t) + CInt(t1) * 65536
        Else
            ' When bit 15 is set, a 32-digit binary string is built with the low word padded to 16
            ' digits and parsed in base 2, so the result is the negative two's-complement value.
            ' For example, t1="65535" and t="65534" give 0xFFFFFFFE, which is -2.
            v = Convert.ToInt32(Convert.ToString(CInt(t1), 2) & Convert.ToString(CInt(t), 2).PadLeft(16, "0"), 2)
        End If
        Return v
    End Function

    ''' <summary>
    ''' Returns the caption of the Label in the same parent container whose Tag first field matches
    ''' a key taken from the control's Tag. If no label matches, the result is "".
    ''' </summary>
    Private Function DevuelveDescripcionControl(ByVal c As Control) As String
        Dim iP As IEnumerator

        Dim s As String
        Dim sR As String = ""
        Dim sTmp As String

        Dim a() As String
        Dim b() As String

        Dim t0 As String
        Dim t1 As String

        t0 = ""
        t1 = c.Tag

        ' TXTPARAM text boxes and CMBPARAM/CMBPARAMVAL combos take their key from the fourth "#"
        ' field, so their Tag must have at least four fields or this throws. A Label uses its own
        ' first field as the key.
        If TypeOf (c) Is TextBox Then
            If Pis(t1, 1, "#") = "TXTPARAM" Then
                a = Split(t1, "#")
                t0 = a(3)
            End If
        ElseIf TypeOf (c) Is ComboBox Then
            Select Case Pis(t1, 1, "#")
                Case "CMBPARAM", "CMBPARAMVAL"
                    a = Split(t1, "#")
                    t0 = a(3)
            End Select
        ElseIf TypeOf (c) Is Label Then
            If Pis(t1, 1, "#") <> "" Then
                a = Split(t1, "#")
                ' Labels whose first field is "E" are the ones PosicionaControl places beside a
                ' control. They are never used as description sources, either as keys or as
                ' matches.
                If a(0) <> "E" Then
                    t0 = a(0)
                End If
            End If
        ElseIf TypeOf (c) Is Panel Then
            ' A Panel has no caption label. Its whole Tag string is returned as the description.
            DevuelveDescripcionControl = t1
            Exit Function
        End If

        ' Only direct children of the control's parent are searched. Nested containers are not,
        ' and the first matching label wins.
        iP = c.Parent.Controls.GetEnumerator
        While iP.MoveNext()
            sTmp = iP.Current.tag
            If TypeOf iP.Current Is Label Then
                If sTmp <> "" Then
                    b = Split(sTmp, "#")
                    If b(0) <> "E" Then
                        If b(0) = t0 Then
                            sR = CType(iP.Current, Label).Text
                            Exit While
                        End If
                    End If
                End If
            End If
        End While

        DevuelveDescripcionControl = sR
    End Function
    ''' <summary>
    ''' Same key extraction as DevuelveDescripcionControl. The label is searched among grpDatos's
    ''' direct children instead of the control's own parent, for controls whose caption lives in
    ''' that group.
    ''' </summary>
    Private Function DevuelveDescripcionControl_PorNombre(ByVal c As Control) As String
        Dim iP As IEnumerator

        Dim s As String
        Dim sR As String = ""
        Dim sTmp As String

        Dim a() As String
        Dim b() As String

        Dim t0 As String
        Dim t1 As String

        t0 = ""
        t1 = c.Tag

        If TypeOf (c) Is TextBox Then
            If Pis(t1, 1, "#") = "TXTPARAM" Then
                a = Split(t1, "#")
                t0 = a(3)
            End If
        ElseIf TypeOf (c) Is ComboBox Then
            Select Case Pis(t1, 1, "#")
                Case "CMBPARAM", "CMBPARAMVAL"
                    a = Split(t1, "#")
                    t0 = a(3)
            End Select
        ElseIf TypeOf (c) Is Label Then
            If Pis(t1, 1, "#") <> "" Then
                a = Split(t1, "#")
                If a(0) <> "E" Then
                    t0 = a(0)
                End If
            End If
        ElseIf TypeOf (c) Is Panel Then
            DevuelveDescripcionControl_PorNombre = t1
            Exit Function
        End If

        ' Only the first matching Label in grpDatos is returned. The result is "" when none
        ' matches.
        iP = grpDatos.Controls.GetEnumerator

        While iP.MoveNext()
            sTmp = iP.Current.tag
            If TypeOf iP.Current Is Label Then
                If sTmp <> "" Then
                    b = Split(sTmp, "#")
                    If b(0) <> "E" Then
                        If b(0) = t0 Then
                            sR = CType(iP.Current, Label).Text
                            Exit While
                        End If
                    End If
                End If
            End If
        End While

        DevuelveDescripcionControl_PorNombre = sR
    End Function

    ''' <summary>
    ''' Same key extraction again, but the caption label is searched in the panel passed in. This
    ''' serves callers whose label sits in a different container from the control.
    ''' </summary>
    Private Function DevuelveDescripcionControl_Panel(ByVal pan As Panel, ByVal c As Control) As String
        Dim iP As IEnumerator

        Dim s As String
        Dim sR As String = ""
        Dim sTmp As String

        Dim a() As String
        Dim b() As String

        Dim t0 As String
        Dim t1 As String

        t0 = ""
        t1 = c.Tag

        If TypeOf (c) Is TextBox Then
            If Pis(t1, 1, "#") = "TXTPARAM" Then
                a = Split(t1, "#")
                t0 = a(3)
            End If
        ElseIf TypeOf (c) Is ComboBox Then
            Select Case Pis(t1, 1, "#")
                Case "CMBPARAM", "CMBPARAMVAL"
                    a = Split(t1, "#")
                    t0 = a(3)
            End Select
        ElseIf TypeOf (c) Is Label Then
            If Pis(t1, 1, "#") <> "" Then
                a = Split(t1, "#")
                If a(0) <> "E" Then
                    t0 = a(0)
                End If
            End If
        ElseIf TypeOf (c) Is Panel Then
            DevuelveDescripcionControl_Panel = t1
            Exit Function
        End If

        ' Returns the first pan child Label whose first Tag field equals the key. The result is ""
        ' if none matches.
        iP = pan.Controls.GetEnumerator

        While iP.MoveNext()
            sTmp = iP.Current.tag
            If TypeOf iP.Current Is Label Then
                If sTmp <> "" Then
                    b = Split(sTmp, "#")
                    If b(0) <> "E" Then
                        If b(0) = t0 Then
                            sR = CType(iP.Current, Label).Text
                            Exit While
                        End If
                    End If
                End If
            End If
        End While

        DevuelveDescripcionControl_Panel = sR
    End Function


    ''' <summary>
    ''' Places a control at the 1-based grid position t, filling rows left to right across Columnas
    ''' columns. With EsLabel the control is a caption, so it is raised 18 and moved left 3. Its
    ''' "E#t" companion label is then also placed to its right.
    ''' </summary>
    Private Sub PosicionaControl(ByVal c As Control, ByVal t As Long, Optional ByVal EsLabel As Boolean = False, Optional ByVal IncluirSaltoBLQTECLA As Boolean = False)
        Dim Columnas As Long
        Dim iP As IEnumerator
        Dim a() As String

        Dim i As Integer
        Dim EspacLabel As Integer
        Dim tTmp As Long

        Dim VariosAlt As Long

        ' Val of an empty or non-numeric setting gives 0, which the fallback below turns into 2
        ' columns.
        Columnas = CInt(Val(My.Settings.Columnas))
        VariosAlt = 0
        tTmp = t

        EspacLabel = 60

        ' Calibration panels start 80 pixels lower than other containers.
        If c.Parent.Name = "PanelCAL1" Or c.Parent.Name = "PanelCAL2" Then
            VariosAlt = 80
        End If

        ' The column width i is 190 for PanelAPPLI_CHECK and PanelOPT and 170 elsewhere.
        If c.Parent.Name = "PanelAPPLI_CHECK" Or c.Parent.Name = "PanelOPT" Then
            i = 190
        Else
            i = 170
        End If

        ' Accepted column counts are 1 to 4. 0 or anything above 4 becomes 2.
        If Columnas = 0 Or Columnas > 4 Then Columnas = 2

        ' On the fill application tabs, rows are 52 apart and each column widens by the spare
        ' width up to 90. For example, a tab control 600 wide with 2 columns gives 300 - 170 =
        ' 130, capped to 90, so i = 260. A narrow tab leaves i at 170.
        If c.Parent.Name = "TabPROC" Or c.Parent.Name = "TabSTART" Or c.Parent.Name = "TabEND" Then
            EspacLabel = 52
            i = 170
            Dim d As Integer
            d = APPLIFILL_TABS.Size.Width
            d = d / Columnas
            d = d - i
            If d > 90 Then d = 90
            If d > 0 Then
                i = i + d
            End If
        End If

        ' Row = (t-1)\Columnas and column = (t-1) Mod Columnas. For example, t=5 with 2 columns in
        ' a default container is row 2, column 0: Top = 28 + 60*2 = 148 and Left = 9, or 130 and 6
        ' for a caption label.
        c.Top = 28 + EspacLabel * ((t - 1) \ Columnas) - IIf(EsLabel, 18, 0) + VariosAlt
        c.Left = 9 + i * ((t - 1) Mod Columnas) - IIf(EsLabel, 3, 0)

        ' The companion label is found by Tag "E#n" with n equal to t. It is placed at the
        ' caption's top, just right of the caption's width. Only the first match is moved.
        If EsLabel Then
            iP = c.Parent.Controls.GetEnumerator
            While iP.MoveNext()
                If TypeOf (iP.Current) Is Label Then
                    If iP.Current.Tag <> "" Then
                        a = Split(iP.Current.Tag, "#")
                        If a(0) = "E" Then
                            ' CLng throws if the second field of an "E" tag is not numeric.
                            If CLng(a(1)) = tTmp Then
                                iP.Current.Top = 28 + EspacLabel * ((t - 1) \ Columnas) - 18 + VariosAlt
                                iP.Current.Left = 5 + i * ((t - 1) Mod Columnas) - 3 + c.Width
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End While
        End If

    End Sub


    ''' <summary>
    ''' Two menu items share this handler. The setting is saved before CambioNodo rebuilds the
    ''' selected node's page, because PosicionaControl reads the column count from My.Settings. Only
    ''' the 5/6/7 items get their check marks updated.
    ''' </summary>
    Private Sub ColumnasToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColumnasToolStripMenuItem1.Click, ColumnasToolStripMenuItem5.Click
        My.Settings.Columnas = "2"
        My.Settings.Save()

        Me.ColumnasToolStripMenuItem5.Checked = True
        Me.ColumnasToolStripMenuItem6.Checked = False
        Me.ColumnasToolStripMenuItem7.Checked = False

        CambioNodo(Me.arbol.SelectedNode)
    End Sub

    ''' <summary>
    ''' Same sequence for 3 columns: save the setting, update the checks, then rebuild the current
    ''' page.
    ''' </summary>
    Private Sub ColumnasToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColumnasToolStripMenuItem2.Click, ColumnasToolStripMenuItem6.Click
        My.Settings.Columnas = "3"
        My.Settings.Save()

        Me.ColumnasToolStripMenuItem5.Checked = False
        Me.ColumnasToolStripMenuItem6.Checked = True
        Me.ColumnasToolStripMenuItem7.Checked = False

        CambioNodo(Me.arbol.SelectedNode)
    End Sub

    ''' <summary>
    ''' Same sequence for 4 columns, which is the largest count PosicionaControl accepts.
    ''' </summary>
    Private Sub ColumnasToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColumnasToolStripMenuItem3.Click, ColumnasToolStripMenuItem7.Click
        My.Settings.Columnas = "4"
        My.Settings.Save()

        Me.ColumnasToolStripMenuItem5.Checked = False
        Me.ColumnasToolStripMenuItem6.Checked = False
        Me.ColumnasToolStripMenuItem7.Checked = True

        CambioNodo(Me.arbol.SelectedNode)
    End Sub

    Private Sub SalirToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem1.Click
        ' End stops the process at once, without further form closing logic. It runs only after
        ' ConfirmarPerderCambios agrees to discard changes.
        If ConfirmarPerderCambios() Then
            End
        End If
    End Sub


    ''' <summary>
    ''' A new document clears the screen, then attaches a GestionArchivos with an empty path. A
    ''' later plain save of it is expected to fail Salvar and fall through to Save As.
    ''' </summary>
    Private Sub NuevoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripMenuItem1.Click

        If ConfirmarPerderCambios() Then
            VaciaControles()
            archivo = New GestionArchivos("")
            PonerTituloProgPrincical(My.Resources.textos.ArchivoNuevo)
        End If

    End Sub

    Private Sub AbrirToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbrirToolStripMenuItem1.Click
        If ConfirmarPerderCambios() Then
            Me.OpenFile.Filter = "SWIFT Config File (*.ucfg)|*.ucfg"
            Me.OpenFile.FilterIndex = 2

            If OpenFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The controls are cleared before the new file is loaded, so values from the
                ' previous file cannot remain in fields the new file does not set. The title shows
                ' only the file name, without its folder.
                VaciaControles()
                archivo = New GestionArchivos(OpenFile.FileName)
                CargaParametrosEnPantalla()
                PonerTituloProgPrincical(OpenFile.SafeFileName)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The screen contents are copied into archivo before saving. When Salvar returns False, as for
    ''' a file that has no path yet, the Save As handler is run instead.
    ''' </summary>
    Private Sub GuardarToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripMenuItem1.Click
        VolcarPantallaAArchivo()

        If Not archivo.Salvar Then
            GuardarComoToolStripMenuItem_Click(sender, e)
        End If
    End Sub

    Private Sub GuardarcomoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarcomoToolStripMenuItem1.Click
        ' The screen is copied into archivo even if the dialog is then cancelled, so archivo holds
        ' the current screen values either way.
        VolcarPantallaAArchivo()

        SaveFileDialog1.Filter = "SWIFT Config File (*.ucfg)|*.ucfg"
        SaveFileDialog1.Title = My.Resources.textos.SalvarArchivodeConfiguración
        ' Only a confirmed dialog with a non-empty file name is saved.
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso SaveFileDialog1.FileName <> "" Then
            ' The title changes only after a successful save. On failure the old title stays and
            ' an error message is shown.
            If archivo.SalvarComo(SaveFileDialog1.FileName.ToString) Then
                MsgBox(My.Resources.textos.ArchivoSalvadoconÉxito, MsgBoxStyle.OkOnly, "SWIFT PC ")
                PonerTituloProgPrincical(System.IO.Path.GetFileName(SaveFileDialog1.FileName))
            Else
                MsgBox(My.Resources.textos.ErrSalvarArchivo, MsgBoxStyle.Exclamation)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Error state: orange background, error image, and enStConnexio set to ST_CON_ERROR.
    ''' </summary>
    Private Sub MuestraErrorConexión()
        picConexion.BackColor = Color.Orange
        lStatus.Text = My.Resources.textos.strError
        picConexion.Image = My.Resources.ErrorConexion
        enStConnexio = EstadoConexion.ST_CON_ERROR

    End Sub

    ''' <summary>
    ''' Connecting uses the same orange colour and error image as the error state. Only the status
    ''' text and enStConnexio tell the two apart.
    ''' </summary>
    Private Sub MuestraConectando()
        picConexion.BackColor = Color.Orange
        lStatus.Text = My.Resources.textos.Conectando_
        picConexion.Image = My.Resources.ErrorConexion
        enStConnexio = EstadoConexion.ST_CON_CONECTANDO

    End Sub

    ''' <summary>
    ''' Sets the connected look and enStConnexio so other code can check the link state.
    ''' </summary>
    Private Sub MuestraConexionOK()
        picConexion.BackColor = Color.LimeGreen
        lStatus.Text = My.Resources.textos.Conectado
        picConexion.Image = My.Resources.ConexionOK
        enStConnexio = EstadoConexion.ST_CON_CONECTADO
    End Sub

    ''' <summary>
    ''' Reads one input register at RegWorkMode from the slave into m_RegArray and returns True only
    ''' when parameter writing is allowed. A failed read returns False without any message.
    ''' </summary>
    Private Function vCheckUnprotectedMode() As Boolean
        vCheckUnprotectedMode = False
        nStatus = SmrnControl1.MbReadInputRegs(m_SlaveAddress, RegWorkMode, 1, m_RegArray)
        If nStatus <> SMRNControl.MB_STATUS.MBS_NORMAL Then
            Exit Function
        End If
        ' Masking with 5 keeps bits 0 and 2. Writing is allowed only when bit 0 is set and bit 2
        ' is clear. For example, 1 and 3 give True, while 0, 4 and 5 give False and show the
        ' permission message.
        If (m_RegArray(0) And 5) = 1 Then
            'Si es posible escribir
            vCheckUnprotectedMode = True
        Else
            MsgBox(My.Resources.textos.ErrPermisosWriteParam, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
        End If

    End Function

End Class
