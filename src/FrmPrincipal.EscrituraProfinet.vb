' Validates the parameters edited on the form, writes them to the connected device over the Modbus
' link through SmrnControl1, and saves them with a final command. It also provides helpers that
' pack option bits, map combo box items to ids, and read or write the PROFINET station name.
' EnviaDatosAlEquipoSWIFT runs a fixed order of steps: checks, decimal point, application
' settings, zero, digital I/O function reassignment, all form controls, station name, the save
' command, and finally a re-read of the parameters. The Cargando flag and the paused TimerDisplay
' keep polling and change handlers out while writing. Every register exchange first fills
' m_StartReg, m_NumRegs and m_RegArray, then calls UploadParametro or MbReadHoldingRegs.
Imports System
Imports System.Math
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Threading
Imports SMRN

Partial Public Class FrmPrincipal
    Inherits System.Windows.Forms.Form

    ' Some variables we need for our tests
    ' The address really needs to be 16-bits because the
    ' driver reads the address from the parameter instead of
    ' using the fixed address field in the MSCOMM1 object

    Private r As Integer

    ''Funcion que envía al equipo Swift la información contenida en los objetos de la person
    Private Function EnviaDatosAlEquipoSWIFT(Optional ByVal AlAcabarNoHabilitarReloj As Boolean = False) As Boolean
        Dim missatge As String
        Dim i As Integer, j As Integer
        Dim numRE As Integer
        Dim ErrorDosificadores As Boolean = False
        Dim ErrorDosificadoresEnt As Boolean = False
        Dim ErrorCheck As Boolean = False
        Dim FormularioReescritura As frmAccion

        ' The result stays False unless the whole sequence reaches the end. Nothing is shown when
        ' a load is already in progress (Cargando) or the port is closed.
        EnviaDatosAlEquipoSWIFT = False
        If Cargando Then Exit Function
        If Not SmrnControl1.PortOpen Then Exit Function

        ' Display polling is paused and Cargando is set so they do not run between the writes
        ' below. Each early exit restores both and closes the progress form.
        Me.TimerDisplay.Enabled = False
        Cargando = True
        FormularioReescritura = New frmAccion
        FormularioReescritura.lINFO.Text = My.Resources.textos.EscribiendoParametros
        FormularioReescritura.Show(Me)
        ' Lets the progress form paint before the blocking sequence takes over the UI thread.
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()

        ' Packs the five OPT_BLQTEC option combos into OPT_BLQTEC.Text, so the packed value is in
        ' place before the controls are written further down.
        CalculaOPT_BLQTEC()


        If APPLI_APP.SelectedIndex = enApp.DOSI Then

            'Revisar: (Que no se puedan poner dos salidas con la misma funcion)
            For i = 0 To 8
                ' Pairwise check across the nine relay combos. Index 0 means no output and is
                ' never counted as a clash. Only the later combo of a pair is coloured: if relays
                ' 2 and 5 both pick output 3, DosiReles(5) turns red.
                numRE = DosiReles(i).SelectedIndex
                For j = i + 1 To 8
                    If numRE > 0 And numRE = DosiReles(j).SelectedIndex Then
                        ErrorDosificadores = True 'Atención si han puesto la misma salida en dos sitios distintos
                        DosiReles(j).BackColor = colorError
                    End If
                Next
            Next
            ' The same pairwise check for the six dosing input combos.
            For i = 0 To 5
                numRE = DosiInputs(i).SelectedIndex
                For j = i + 1 To 5
                    If numRE > 0 And numRE = DosiInputs(j).SelectedIndex Then
                        ErrorDosificadoresEnt = True 'Atención si han puesto la misma entrada en dos sitios distintos
                        DosiInputs(j).BackColor = colorError
                    End If
                Next
            Next
            ' Validation fails here before anything is written, so the device is left untouched.
            If ErrorDosificadoresEnt Or ErrorDosificadores Then
                missatge = ""
                If ErrorDosificadores Then
                    missatge = missatge & My.Resources.textos.DosageRelayRepeated & vbCrLf
                End If
                If ErrorDosificadoresEnt Then
                    missatge = missatge & My.Resources.textos.DosageInputsRepeated & vbCrLf
                End If
                MsgBox(missatge, MsgBoxStyle.Critical, My.Resources.textos.Atención)
                Cargando = False
                Me.TimerDisplay.Enabled = True
                FormularioReescritura.Close()
                Exit Function
            End If
        End If

        ' Capacity, division and decimal point are checked together before any write. RcvTimeout
        ' has not been raised yet, so this exit does not need to restore it.
        If Not VerificaDivisiones(DEF_CAP.Text, DEF_DIV.Text, DEF_DP.Text) Then
            MsgBox(My.Resources.textos.ErrMaxDivisiones, MsgBoxStyle.Critical, My.Resources.textos.Atención)
            Cargando = False
            Me.TimerDisplay.Enabled = True
            FormularioReescritura.Close()
            Exit Function
        End If

        ' Writes get a 3000 ms receive timeout. Every exit from here on sets it back to 150.
        SmrnControl1.RcvTimeout = 3000


        If Not EnvioDEF_DP() Then
            ' MB_PDU_ERROR means the device answered with a rejection rather than failing to
            ' answer, so it gets the permissions message instead of the generic write error.
            If (nStatus = SMRNControl.MB_STATUS.MB_PDU_ERROR) Then
                MsgBox(My.Resources.textos.ErrPermisosWriteParam, MsgBoxStyle.Critical, My.Resources.textos.Atención)
            Else
                MsgBox(My.Resources.textos.ErrWriteParam, MsgBoxStyle.Critical, My.Resources.textos.Atención)
            End If
            Cargando = False
            Me.TimerDisplay.Enabled = True
            FormularioReescritura.Close()
            SmrnControl1.RcvTimeout = 150
            Exit Function
        End If

        If Not EnvioAPPLIFILL_ERRORTYPE() Then
            MsgBox(My.Resources.textos.ErrWriteParam, MsgBoxStyle.Critical, My.Resources.textos.Atención)
            Cargando = False
            Me.TimerDisplay.Enabled = True
            FormularioReescritura.Close()
            SmrnControl1.RcvTimeout = 150
            Exit Function
        End If

        If Not EnviaZERO() Then
            If (nStatus = SMRNControl.MB_STATUS.MB_PDU_ERROR) Then
                MsgBox(My.Resources.textos.ErrPermisosWriteParam, MsgBoxStyle.Critical, My.Resources.textos.Atención)
            Else
                missatge = My.Resources.textos.ErrWriteParam & vbCrLf
                ' PanelConError and ControlConError name the panel and the parameter in the
                ' message.
                missatge = missatge & My.Resources.textos.ErrWriteParamPanelError & DevuelveDescripcionControl_PorNombre(PanelConError) & vbCrLf
                missatge = missatge & My.Resources.textos.ErrWriteParamParameterError & DevuelveDescripcionControl_Panel(PanelConError, ControlConError)
                MsgBox(missatge, MsgBoxStyle.Critical, My.Resources.textos.Atención)
            End If
            Cargando = False
            Me.TimerDisplay.Enabled = True
            FormularioReescritura.Close()
            SmrnControl1.RcvTimeout = 150
            Exit Function
        End If

        ' For the dosing application, each output number chosen in the relay combos gets the
        ' DosageOutput function on the device. Each chosen input number gets DosageInput.
        If APPLI_APP.SelectedIndex = enApp.DOSI Then
            'Configuramos a  salida deseada
            For i = 0 To 8
                numRE = DosiReles(i).SelectedIndex
                If numRE > 0 Then
                    CambiarFuncionSalidaDigital(numRE, FunSD.DosageOutput)
                End If
            Next
            'Configuramos las entradas deseadas
            For i = 0 To 5
                numRE = DosiInputs(i).SelectedIndex
                If numRE > 0 Then
                    CambiarFuncionEntradaDigital(numRE, ENT_FUN.DosageInput)
                End If
            Next

            'Ahora colocamos el Analógica de salida a 0-20mA del equipo para las aplicaciones APPLIFILL en versiones >=70
            If APPLIFILL_AOUT.BackColor <> colorErrorLectura Then
                'La casuistica a contemplar es que SA_TYPE es 4-20mA desde el usuario, se cambia y el Comboaoutvalue déjo en None
                '                                           SA_TYPE es 4-20mA desde el usuario , se cambia y el Comboaoutvalue pasa a valor <None>
                '                                           SA_TYPE es None desde el usuario, se cambia y el Comboaoutvalue se queda en <None>
                '                                           SA_TYPE es None desde el usuario, se cambia y el APPLIFILL_AOUTse pasa a <4-20mA>
                'Las dos primeras casuisticas da lo mismo , se deja tal como esta (4-20mA) ya que el combosatype ya há cambiado el mismo
                'La 3ra casuistica debemos dejarlo sin cambiar el combosatype
                'La 4ta casuistica se debe cambiar el combosatype al valor de 0-20mA
                If APPLIFILL_AOUT.BackColor = colorCambios Then
                    If APPLIFILL_AOUT.SelectedIndex = 0 Then
                        SA_TYPE.SelectedIndex = 0
                        SA_TYPE.BackColor = colorCambios
                    End If
                End If

                ' Whether or not it was edited, APPLIFILL_AOUT at index 1 always forces SA_TYPE to
                ' index 2. SA_TYPE is coloured like an edited field.
                If APPLIFILL_AOUT.SelectedIndex = 1 Then
                    SA_TYPE.SelectedIndex = 2
                    SA_TYPE.BackColor = colorCambios
                End If
            End If
        Else 'No es DOSI, ponemos salidas a No Funcion
            ' When the application is not dosing, the combos are cleared. The device function is
            ' reset to NoFunction only if the device currently reports DosageOutput, so an output
            ' already given another function keeps it.
            For i = 0 To 8
                numRE = DosiReles(i).SelectedIndex
                If numRE > 0 Then
                    DosiReles(i).SelectedIndex = 0
                    DosiReles(i).BackColor = colorCambios

                    If LeerFuncionSalidaDigital(numRE) = FunSD.DosageOutput Then
                        CambiarFuncionSalidaDigital(numRE, FunSD.NoFunction)
                    End If
                End If
            Next
            'Configuramos las entradas deseadas
            For i = 0 To 5
                numRE = DosiInputs(i).SelectedIndex
                If numRE > 0 Then
                    DosiInputs(i).SelectedIndex = 0
                    DosiInputs(i).BackColor = colorCambios

                    If LeerFuncionEntradaDigital(numRE) = ENT_FUN.DosageInput Then
                        CambiarFuncionEntradaDigital(numRE, ENT_FUN.NoFunction)
                    End If
                End If
            Next

            ' Leaving dosing reverts SA_TYPE from index 2 back to index 0.
            If APPLIFILL_AOUT.BackColor <> colorErrorLectura Then
                If SA_TYPE.SelectedIndex = 2 Then
                    SA_TYPE.SelectedIndex = 0
                    SA_TYPE.BackColor = colorCambios
                End If
            End If
        End If


        ' Unlike the dosing check, this one colours both combos of a clashing pair. It runs after
        ' the earlier writes of this method, so failing it skips only the later steps, including
        ' the save command.
        If APPLI_APP.SelectedIndex = enApp.CHECKWEIGHER Then  'Checkweigher
            'Revisar : que el rele seleccionado para checkweigher este una sola vez
            For i = 0 To 2
                numRE = ChecwheigherReles(i).SelectedIndex
                For j = i + 1 To 2
                    If numRE > 0 And numRE = ChecwheigherReles(j).SelectedIndex Then
                        ErrorCheck = True
                        ChecwheigherReles(j).BackColor = colorError
                        ChecwheigherReles(i).BackColor = colorError
                    End If
                Next
            Next
            If ErrorCheck Then
                missatge = My.Resources.textos.CheckWRelayRepeated & vbCrLf
                MsgBox(missatge, MsgBoxStyle.Critical, My.Resources.textos.Atención)
                Cargando = False
                Me.TimerDisplay.Enabled = True
                FormularioReescritura.Close()
                SmrnControl1.RcvTimeout = 150
                Exit Function
            End If
        End If

        If APPLI_APP.SelectedIndex = enApp.CHECKWEIGHER Then
            ' APPLICHECK_PASS above 0 activates the checkweigher outputs. Index 2 also assigns the
            ' first checkweigher input.
            If APPLICHECK_PASS.SelectedIndex > 0 Then
                'Configuramos checkweigher
                For i = 0 To 2
                    numRE = ChecwheigherReles(i).SelectedIndex
                    If numRE > 0 Then
                        CambiarFuncionSalidaDigital(numRE, FunSD.CheckWeigher)
                    End If
                Next
                If APPLICHECK_PASS.SelectedIndex = 2 Then
                    numRE = ChecwheigherInputs(0).SelectedIndex
                    If numRE > 0 Then
                        CambiarFuncionEntradaDigital(numRE, ENT_FUN.CheckWeigher)
                    End If
                End If
            End If
        Else  'No es checkweigher ponemos salidas a No Funcion
            ' When the application is not checkweigher, the combos are cleared. Device functions
            ' are reset only where they are still CheckWeigher.
            For i = 0 To 2
                numRE = ChecwheigherReles(i).SelectedIndex
                If numRE > 0 Then
                    ChecwheigherReles(i).SelectedIndex = 0
                    ChecwheigherReles(i).BackColor = colorCambios

                    If LeerFuncionSalidaDigital(numRE) = FunSD.CheckWeigher Then
                        CambiarFuncionSalidaDigital(numRE, FunSD.NoFunction)
                    End If
                End If
            Next

            numRE = ChecwheigherInputs(0).SelectedIndex
            If numRE > 0 Then
                ChecwheigherInputs(0).SelectedIndex = 0
                ChecwheigherInputs(0).BackColor = colorCambios

                If LeerFuncionEntradaDigital(numRE) = ENT_FUN.CheckWeigher Then
                    CambiarFuncionEntradaDigital(numRE, ENT_FUN.NoFunction)
                End If
            End If
        End If


        ' A failed UNLOAD write only shows a message, and the sequence continues.
        If Not bEnviaControlAEquipo(APPLIFILL_UNLOAD) Then
            MsgBox("Error salvando UNLOAD", MsgBoxStyle.Critical)
        End If

        ' Writes the form's controls in one pass. A failure reports the panel and the parameter
        ' named by PanelConError and ControlConError.
        If Not SetControlesModBus(Me) Then
            If (nStatus = SMRNControl.MB_STATUS.MB_PDU_ERROR) Then
                MsgBox(My.Resources.textos.ErrPermisosWriteParam, MsgBoxStyle.Critical, My.Resources.textos.Atención)
            Else
                missatge = My.Resources.textos.ErrWriteParam & vbCrLf
                missatge = missatge & My.Resources.textos.ErrWriteParamPanelError & DevuelveDescripcionControl_PorNombre(PanelConError) & vbCrLf
                missatge = missatge & My.Resources.textos.ErrWriteParamParameterError & DevuelveDescripcionControl_Panel(PanelConError, ControlConError)
                MsgBox(missatge, MsgBoxStyle.Critical, My.Resources.textos.Atención)
            End If
            Cargando = False
            Me.TimerDisplay.Enabled = True
            FormularioReescritura.Close()
            SmrnControl1.RcvTimeout = 150
            Exit Function
        End If

        If Not EnvioLINC_LINI_LIN_OK() Then
            If (nStatus = SMRNControl.MB_STATUS.MB_PDU_ERROR) Then
                MsgBox(My.Resources.textos.ErrPermisosWriteParam, MsgBoxStyle.Critical, My.Resources.textos.Atención)
            Else
                missatge = My.Resources.textos.ErrWriteParam & vbCrLf
                missatge = missatge & My.Resources.textos.ErrWriteParamPanelError & DevuelveDescripcionControl_PorNombre(PanelConError) & vbCrLf
                missatge = missatge & My.Resources.textos.ErrWriteParamParameterError & DevuelveDescripcionControl_Panel(PanelConError, ControlConError)
                MsgBox(missatge, MsgBoxStyle.Critical, My.Resources.textos.Atención)
            End If
            Cargando = False
            Me.TimerDisplay.Enabled = True
            FormularioReescritura.Close()
            SmrnControl1.RcvTimeout = 150
            Exit Function
        End If
        If (BusDeCampo = EnumbusDeCampo.PROFINET) Then '' si es profinet solo se mira si ha cambiado de custom, o standard, si ha cambiado, el valor de custom a grabar en el PIS esta en fbprofinet_name
            'Primero hay que saber si el valor que hay en combobox fbprofinet_name se ha obtenido de flash directamente porque no está corrupto en RAM o bien se ha le.do de segundo plano y no es valido el del RAM y hay que grabarlo
            If FBPROFINET_CUSTOMNAME.BackColor <> colorErrorLectura AndAlso (FBPROFINET_CUSTOMNAME.BackColor <> colorNoCambios Or EnviaTodo()) Then
                If ((Not EnviaPROFINETstationName())) Then
                    FBPROFINET_CUSTOMNAME.BackColor = colorError
                    MsgBox(My.Resources.textos.PNWriteStationNameFail, MsgBoxStyle.Critical, My.Resources.textos.Atención)
                    Cargando = False
                    Me.TimerDisplay.Enabled = True
                    FormularioReescritura.Close()
                    SmrnControl1.RcvTimeout = 150
                    Exit Function
                End If

            End If
        End If

        ' The save-to-memory command is sent only after every earlier write has succeeded.
        Dim continuar As Boolean = False
        'Si todo lo anterior OK Enviamos comando de salvar a Memoria
        continuar = EnviaComandoSalvarAMemoria()
        If continuar = False Then
            MsgBox(My.Resources.textos.ErrorWriteFlash, MsgBoxStyle.Critical, My.Resources.textos.Atención)
            Cargando = False
            Me.TimerDisplay.Enabled = True
            FormularioReescritura.Close()
            SmrnControl1.RcvTimeout = 150
            Exit Function
        End If


        ' Re-reads the device so the form shows the values it actually holds after the save.
        LeerParametrosdelSWIFT(False, True, True) 'no cargando controles provocados, leyendo citas de parametros, mantener valor de SD_VL
        ' Para forzar sddto cargue el FrmCalibrarDTO pondremos la variable a True
        CancelaCambiosDP = True
        ReformatSD_VL_text("")
        CancelaCambiosDP = False

        Cargando = False
        FormularioReescritura.Close()

        SmrnControl1.RcvTimeout = 150


        ' Callers can pass True to keep display polling off after a successful write.
        If AlAcabarNoHabilitarReloj = False Then
            Me.TimerDisplay.Enabled = True
        End If
        Return True
    End Function

    ''' <summary>
    ''' Unpacks bits 0 to 4 of OPT_BLQTEC into five Yes/No combos, using index 1 for a set bit.
    ''' Non-numeric text counts as 0. For example, 5 sets combos 0 and 2 to index 1 and the others
    ''' to 0. All five combos are then marked as unchanged.
    ''' </summary>
    Private Sub RellenaOPT_BLQTEC()
        Dim t As Integer

        If Not IsNumeric(OPT_BLQTEC.Text) Then
            t = 0
        Else
            t = CInt(OPT_BLQTEC.Text)
        End If

        OPT_BLQTEC0.SelectedIndex = IIf(t And &H1, 1, 0)
        OPT_BLQTEC1.SelectedIndex = IIf(t And &H2, 1, 0)
        OPT_BLQTEC2.SelectedIndex = IIf(t And &H4, 1, 0)
        OPT_BLQTEC3.SelectedIndex = IIf(t And &H8, 1, 0)
        OPT_BLQTEC4.SelectedIndex = IIf(t And &H10, 1, 0)

        OPT_BLQTEC0.BackColor = colorNoCambios
        OPT_BLQTEC1.BackColor = colorNoCambios
        OPT_BLQTEC2.BackColor = colorNoCambios
        OPT_BLQTEC3.BackColor = colorNoCambios
        OPT_BLQTEC4.BackColor = colorNoCambios
    End Sub

    ''' <summary>
    ''' The inverse of RellenaOPT_BLQTEC: only index 1 adds a bit. For example, combos 1 and 4 at
    ''' index 1 give 2 + 16 = 18.
    ''' </summary>
    Sub CalculaOPT_BLQTEC()
        Dim t As Integer

        t = 0
        If OPT_BLQTEC0.SelectedIndex = 1 Then
            t += &H1
        End If
        If OPT_BLQTEC1.SelectedIndex = 1 Then
            t += &H2
        End If
        If OPT_BLQTEC2.SelectedIndex = 1 Then
            t += &H4
        End If
        If OPT_BLQTEC3.SelectedIndex = 1 Then
            t += &H8
        End If
        If OPT_BLQTEC4.SelectedIndex = 1 Then
            t += &H10
        End If

        OPT_BLQTEC.Text = t
    End Sub

    ''' <summary>
    ''' Compares each of the five low bits of v with its combo and colours only the combos that
    ''' differ as changed. Used to show which options differ from v.
    ''' </summary>
    Sub Compara_BLQTEC(ByVal v As Long)

        If IIf(v And &H1, 1, 0) <> OPT_BLQTEC0.SelectedIndex Then
            OPT_BLQTEC0.BackColor = colorCambios
        Else
            OPT_BLQTEC0.BackColor = colorNoCambios
        End If
        If IIf(v And &H2, 1, 0) <> OPT_BLQTEC1.SelectedIndex Then
            OPT_BLQTEC1.BackColor = colorCambios
        Else
            OPT_BLQTEC1.BackColor = colorNoCambios
        End If
        If IIf(v And &H4, 1, 0) <> OPT_BLQTEC2.SelectedIndex Then
            OPT_BLQTEC2.BackColor = colorCambios
        Else
            OPT_BLQTEC2.BackColor = colorNoCambios
        End If
        If IIf(v And &H8, 1, 0) <> OPT_BLQTEC3.SelectedIndex Then
            OPT_BLQTEC3.BackColor = colorCambios
        Else
            OPT_BLQTEC3.BackColor = colorNoCambios
        End If
        If IIf(v And &H10, 1, 0) <> OPT_BLQTEC4.SelectedIndex Then
            OPT_BLQTEC4.BackColor = colorCambios
        Else
            OPT_BLQTEC4.BackColor = colorNoCambios
        End If

    End Sub
    ''' <summary>
    ''' Returns the ElementoLista id when the selected item is one. Otherwise it returns the plain
    ''' position, which is -1 with nothing selected.
    ''' </summary>
    Private Function DameIdentificador(ByVal cmb As ComboBox) As Integer
        If TypeOf (cmb.SelectedItem) Is ElementoLista Then
            Return (CType(cmb.SelectedItem, ElementoLista)).indice
        Else
            Return cmb.SelectedIndex
        End If
    End Function

    Private Function DameTexto(ByVal cmb As ComboBox) As String
        If TypeOf (cmb.SelectedItem) Is ElementoLista Then
            Return (CType(cmb.SelectedItem, ElementoLista)).texto
        Else
            Return cmb.Text
        End If
    End Function
    ''' <summary>
    ''' Items(0) decides the mode, so the combo must hold at least one item. For ElementoLista
    ''' items, i is matched against their ids. For plain items, i is treated as a position.
    ''' </summary>
    Private Function ExisteEnColeccion(ByVal cmb As ComboBox, ByVal i As Integer) As Boolean
        If TypeOf (cmb.Items(0)) Is ElementoLista Then
            For Each elemento As Object In cmb.Items
                If (CType(elemento, ElementoLista)).indice = i Then
                    Return True
                End If
            Next
            Return False
        Else
            If (i >= 0 And i < cmb.Items.Count) Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Turns an id into a list position. For example, ids 0, 5 and 9 with p = 5 give index 1, and p
    ''' = 7 gives -1. Plain items accept p only when it is a valid position.
    ''' </summary>
    Private Function DameIndexSegunID(ByVal cmb As ComboBox, ByVal p As Integer) As Integer
        Dim retorno As Integer = -1

        'Si el objeto del combo es del tipo custom que he definido. (con Id y texto) ElementoLista
        If TypeOf (cmb.Items(0)) Is ElementoLista Then
            For index As Integer = 0 To cmb.Items.Count - 1
                If (CType(cmb.Items(index), ElementoLista)).indice = p Then
                    retorno = index
                    Exit For
                End If
            Next
        Else
            If (p >= 0 And p < cmb.Items.Count) Then
                retorno = p
            Else
                retorno = -1
            End If

        End If

        Return retorno

    End Function

    ''' <summary>
    ''' Lookup by value is delegated to iGetIndexComboBoxForValue.
    ''' </summary>
    Private Function DameIndexSegunValor(ByVal cmb As ComboBox, ByVal val As String) As Integer
        Dim i As Integer = iGetIndexComboBoxForValue(cmb, val)
        Return i
    End Function

    'Esta funcion es para cambiar objetos de combo de texto, a objetos del tipo custom definido por mi. (con Id y texto) ElementoLista
    Private Sub CambiaObjetosCombo(ByVal cmb As ComboBox)
        Dim nuevoObjeto As ElementoLista
        For index As Integer = 0 To cmb.Items.Count - 1
            nuevoObjeto = New ElementoLista
            ' Items that are already ElementoLista are left as they are, so calling this twice
            ' does not change converted items. The id comes from the second '#' field and the text
            ' from the first.
            If Not TypeOf (cmb.Items(index)) Is ElementoLista Then
                nuevoObjeto.indice = Pis(cmb.Items(index), 2, "#")
                nuevoObjeto.texto = Pis(cmb.Items(index), 1, "#")
                cmb.Items(index) = nuevoObjeto
            End If
        Next

    End Sub

    Private Sub butCalibrarCeroNumerica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCalibrarCeroNumerica.Click
        butZero_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Only the exact es-ES culture opens the Spanish manual. Every other culture, including other
    ''' Spanish cultures, gets the English one.
    ''' </summary>
    Private Sub ContenidoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim DManual As String

        If Thread.CurrentThread.CurrentCulture.ToString = "es-ES" Then
            DManual = "SWIFT PC Manual Config-es.pdf"
        Else
            DManual = "SWIFT PC Manual Config-en.pdf"
        End If
        archivo.Abrir_Archivo_Externo(DirectoriPrograma & "\Manual\" & DManual, "", -1)
    End Sub

    Private Sub AyudaToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AyudaToolStripMenuItem1.Click
        Dim MyForm As FormHelp
        MyForm = New FormHelp
        MyForm.ShowDialog()
        MyForm.Dispose()

    End Sub

    ''' <summary>
    ''' Asks the device for its station name in three steps. First the LeerNomStationName command is
    ''' written to the retrasoTimer register. Then the status register 1003 is read, and its low
    ''' four bits are checked: 1 means ready and 2 means the device could not read the name. Finally
    ''' 120 registers starting at 8999 are read. SoloComparar is passed on to
    ''' CargarOCompararStationNamePROFINET.
    ''' </summary>
    Public Function LeerStationNamePROFINET(ByVal SoloComparar As Boolean) As Boolean
        Dim i As Integer
        Dim l8 As Char, h8 As Char
        Dim name As String
        Dim res As Integer


        SmrnControl1.RcvTimeout = 3000
        m_StartReg = retrasoTimer
        m_NumRegs = 1

        m_RegArray(0) = Ordre.LeerNomStationName
        ' A failed command write leaves its own status in nStatus, so it is reported below like a
        ' failed read.
        If UploadParametro() Then
            ' Only runs when the command write succeeded. Otherwise nStatus still holds the
            ' failure and is reported just below.
            m_NumRegs = 1
            m_StartReg = 1003

            ' Read the data
            nStatus = SmrnControl1.MbReadHoldingRegs(m_SlaveAddress, m_StartReg, m_NumRegs, m_RegArray)
        End If
        ' A communication failure also clears Cargando and restarts display polling, which the res
        ' checks below do not do.
        If nStatus <> SMRNControl.MB_STATUS.MB_SUCCESS Then
            MsgBox(My.Resources.textos.ErrCom, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.textos.AtenciónError)
            Cargando = False
            SmrnControl1.RcvTimeout = 150
            Me.TimerDisplay.Enabled = True
            Cursor.Current = Cursors.Default
            Return False
        End If

        If nStatus <> SMRNControl.MB_STATUS.MB_TIMEOUT Then
            res = CInt(SetRegisterData())
            res = res And &HF
        Else
            res = -1
        End If

        If res = 1 Then 'Todo bien
            m_NumRegs = 120
            m_StartReg = 8999

            nStatus = SmrnControl1.MbReadHoldingRegs(m_SlaveAddress, m_StartReg, m_NumRegs, m_RegArray)
            ' OK?
            If nStatus = SMRNControl.MB_STATUS.MB_SUCCESS Then
                name = ""
                For i = 0 To 120 - 1
                    ' Each register carries two characters, low byte first: a register with low
                    ' byte 'a' and high byte 'b' adds "ab". The first zero byte ends the name.
                    h8 = Chr(m_RegArray(i) \ &H100)
                    l8 = Chr(m_RegArray(i) And &HFF)
                    If l8 = Chr(0) Then Exit For
                    name += l8.ToString
                    If h8 = Chr(0) Then Exit For
                    name += h8.ToString
                Next
            Else
                ' A failed read still returns True, with this placeholder passed on as the name.
                name = "...error reading..."
            End If

            Call CargarOCompararStationNamePROFINET(name, SoloComparar)
            SmrnControl1.RcvTimeout = 150
            Return True
        Else
            If res = 2 Then
                MsgBox(My.Resources.textos.ErrReadStationName, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.textos.AtenciónError)
            Else
                MsgBox(My.Resources.textos.ErrGen, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.textos.AtenciónError)
            End If
            SmrnControl1.RcvTimeout = 150
            Return False
        End If
    End Function
    ''' <summary>
    ''' Packs two characters per register with the first character in the low byte. An odd length is
    ''' padded with a NUL, and a zero register terminates the name. For example, "abc" becomes four
    ''' characters, so two registers plus the terminator give m_NumRegs = 3, written from register
    ''' 8999. The ErasePNStationName command is sent afterwards. RcvTimeout is left at 3000, and
    ''' EnviaDatosAlEquipoSWIFT sets it back to 150 on both paths.
    ''' </summary>
    Public Function EnviaPROFINETstationName() As Boolean
        Dim i As Integer
        Dim Destino As UInt16
        Dim value As String

        value = FBPROFINET_CUSTOMNAME.Text
        If value.Length Mod 2 <> 0 Then
            value += ChrW(0)
        End If

        For i = 0 To value.Length - 1 Step 2
            Destino = Asc(Mid(value, i + 2, 1)) << 8
            Destino = Destino + Asc(Mid(value, i + 1, 1))
            m_RegArray(i / 2) = Destino
        Next
        ' After the loop, i equals the padded length, so i / 2 is the slot just past the last
        ' character.
        m_RegArray(i / 2) = 0 'el 0 final

        m_NumRegs = value.Length / 2 + 1
        m_StartReg = 8999
        If Not UploadParametro() Then
            Return False
        End If

        SmrnControl1.RcvTimeout = 3000
        m_StartReg = retrasoTimer
        m_NumRegs = 1
        m_RegArray(0) = Ordre.ErasePNStationName
        If Not UploadParametro() Then
            Return False
        End If
        Return True
    End Function

    Private Sub FrmPrincipal_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        RBStandarName.BackColor = Color.LightSteelBlue
        RBCustomName.BackColor = Color.LightSteelBlue
        ControlProfinetTextBoxsNameEnabled()
    End Sub

    ''' <summary>
    ''' Returns an empty string when the number is zero or not numeric, since Val gives 0 for both.
    ''' Text shorter than three characters is zero-padded, so "7" becomes "007", while "1234" is
    ''' kept as it is.
    ''' </summary>
    Private Function ActualizarNombreStandarProfinet() As String
        Dim num As String

        ActualizarNombreStandarProfinet = ""
        If (Val(FBPROFINET_NAME.Text) = 0) Then Return ""

        If (FBPROFINET_NAME.TextLength < 3) Then
            num = Format(Val(FBPROFINET_NAME.Text), "000")
        Else
            num = FBPROFINET_NAME.Text
        End If

        Return ("solvorix-prt-" & num)

    End Function
    ''' <summary>
    ''' The read-error colour on FBPROFINET_CUSTOMNAME makes EnviaDatosAlEquipoSWIFT skip the
    ''' station name write.
    ''' </summary>
    Private Sub PonerControlesPROFINETEnGris()
        RBStandarName.BackColor = colorErrorLectura
        RBCustomName.BackColor = colorErrorLectura
        FBPROFINET_NAME.BackColor = colorErrorLectura
        FBPROFINET_CUSTOMNAME.BackColor = colorErrorLectura

    End Sub

End Class
