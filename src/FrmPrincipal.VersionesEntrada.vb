' Adapts the main form's controls to the connected device's parameter version and hardware, and
' gives numeric text boxes a keyboard-driven fixed-decimal entry. Each vActualiza routine saves
' the current selection, clears the combo, refills it from the form's resource strings with the
' item set the version or fourth-output flag calls for, and then restores the selection by index
' or by text. If that fails it falls back to entry 0 or to ValoresPorDefectoControles. The two
' vAdaptar routines call those refillers only when the version or flag differs from a value kept
' in a Static local, or when forced. PrimeraConexionEquipo runs them after a successful version
' read, before it fills the labels and reads parameters. Numeric boxes route KeyDown to
' EntradaSegunDP, which keeps a raw digit string per box in ListaValoresTextBox and uses the
' shared LastControlTB to detect a switch between boxes.
Partial Public Class FrmPrincipal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds a digital-input type combo for VersionParam, and the list length depends on the
    ''' version: 0 gives 5 entries, 256 to 258 give 7, 259 and 260 give 8, and any other value, such
    ''' as 264 or 1, gives all 12. Every input combo is filled from the ED1_TYPE resource keys, so
    ''' all three inputs offer identical lists.
    ''' </summary>
    Private Sub vActualizaVersionEntradasDigitales(ByRef c As ComboBox, VersionParam As Integer)
        ' The ComponentResourceManager reads the form's localized resources, so item texts follow
        ' the current UI culture and reuse the keys the designer generated.
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FrmPrincipal))
        Dim combotmp As Integer
        ' The index is saved before Clear, because clearing the items resets the selection.
        combotmp = c.SelectedIndex
        c.Items.Clear()
        Select Case VersionParam
            Case 0
                c.Items.AddRange(New Object() {resources.GetString("ED1_TYPE.Items"), resources.GetString("ED1_TYPE.Items1"), resources.GetString("ED1_TYPE.Items2"), resources.GetString("ED1_TYPE.Items3"), resources.GetString("ED1_TYPE.Items4")})
            Case 256, 257, 258
                c.Items.AddRange(New Object() {resources.GetString("ED1_TYPE.Items"), resources.GetString("ED1_TYPE.Items1"), resources.GetString("ED1_TYPE.Items2"), resources.GetString("ED1_TYPE.Items3"), resources.GetString("ED1_TYPE.Items4"), resources.GetString("ED1_TYPE.Items5"), resources.GetString("ED1_TYPE.Items6")})
            Case 259, 260
                c.Items.AddRange(New Object() {resources.GetString("ED1_TYPE.Items"), resources.GetString("ED1_TYPE.Items1"), resources.GetString("ED1_TYPE.Items2"), resources.GetString("ED1_TYPE.Items3"), resources.GetString("ED1_TYPE.Items4"), resources.GetString("ED1_TYPE.Items5"), resources.GetString("ED1_TYPE.Items6"), resources.GetString("ED1_TYPE.Items7")})
            Case Else
                c.Items.AddRange(New Object() {resources.GetString("ED1_TYPE.Items"), resources.GetString("ED1_TYPE.Items1"), resources.GetString("ED1_TYPE.Items2"), resources.GetString("ED1_TYPE.Items3"), resources.GetString("ED1_TYPE.Items4"), resources.GetString("ED1_TYPE.Items5"), resources.GetString("ED1_TYPE.Items6"), resources.GetString("ED1_TYPE.Items7"), resources.GetString("ED1_TYPE.Items8"), resources.GetString("ED1_TYPE.Items9"), resources.GetString("ED1_TYPE.Items10"), resources.GetString("ED1_TYPE.Items11")})

        End Select
        ' The selection is restored by position, not by text. An index that no longer fits throws
        ' and falls back to 0: with entry 10 selected and a switch to version 0 (5 entries), the
        ' combo ends on entry 0. A saved -1 (nothing selected) is accepted as is.
        Try
            c.SelectedIndex = combotmp
        Catch ex As Exception
            c.SelectedIndex = 0
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds a digital-output type combo. Versions below 259 get the 15 entries Items to
    ''' Items14, and 259 and above add Items15 for 16. Because selection is restored by index, entry
    ''' 15 chosen under version 264 becomes entry 0 after a switch to 258.
    ''' </summary>
    Private Sub vActualizaVersionSalidasDigitales(ByRef c As ComboBox, VersionParam As Integer)
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FrmPrincipal))
        Dim combotmp As Integer
        combotmp = c.SelectedIndex
        c.Items.Clear()
        If (VersionParam < 259) Then
            c.Items.AddRange(New Object() {resources.GetString("SD1_TYPE.Items"), resources.GetString("SD1_TYPE.Items1"), resources.GetString("SD1_TYPE.Items2"), resources.GetString("SD1_TYPE.Items3"), resources.GetString("SD1_TYPE.Items4"), resources.GetString("SD1_TYPE.Items5"), resources.GetString("SD1_TYPE.Items6"), resources.GetString("SD1_TYPE.Items7"), resources.GetString("SD1_TYPE.Items8"), resources.GetString("SD1_TYPE.Items9"), resources.GetString("SD1_TYPE.Items10"), resources.GetString("SD1_TYPE.Items11"), resources.GetString("SD1_TYPE.Items12"), resources.GetString("SD1_TYPE.Items13"), resources.GetString("SD1_TYPE.Items14")})
        Else

            c.Items.AddRange(New Object() {resources.GetString("SD1_TYPE.Items"), resources.GetString("SD1_TYPE.Items1"), resources.GetString("SD1_TYPE.Items2"), resources.GetString("SD1_TYPE.Items3"), resources.GetString("SD1_TYPE.Items4"), resources.GetString("SD1_TYPE.Items5"), resources.GetString("SD1_TYPE.Items6"), resources.GetString("SD1_TYPE.Items7"), resources.GetString("SD1_TYPE.Items8"), resources.GetString("SD1_TYPE.Items9"), resources.GetString("SD1_TYPE.Items10"), resources.GetString("SD1_TYPE.Items11"), resources.GetString("SD1_TYPE.Items12"), resources.GetString("SD1_TYPE.Items13"), resources.GetString("SD1_TYPE.Items14"), resources.GetString("SD1_TYPE.Items15")})
        End If
        Try
            c.SelectedIndex = combotmp
        Catch ex As Exception
            c.SelectedIndex = 0
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the form's RS485_TYPE combo: version 0 lists 5 entries, and every other version
    ''' lists 6.
    ''' </summary>
    Private Sub vActualizaVersionRS485(VersionParam As Integer)
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FrmPrincipal))

        Dim combotmp As Integer
        combotmp = RS485_TYPE.SelectedIndex
        RS485_TYPE.Items.Clear()
        Select Case VersionParam
            Case 0
                RS485_TYPE.Items.AddRange(New Object() {resources.GetString("RS485_TYPE.Items"), resources.GetString("RS485_TYPE.Items1"), resources.GetString("RS485_TYPE.Items2"), resources.GetString("RS485_TYPE.Items3"), resources.GetString("RS485_TYPE.Items4")})
            Case Else
                RS485_TYPE.Items.AddRange(New Object() {resources.GetString("RS485_TYPE.Items"), resources.GetString("RS485_TYPE.Items1"), resources.GetString("RS485_TYPE.Items2"), resources.GetString("RS485_TYPE.Items3"), resources.GetString("RS485_TYPE.Items4"), resources.GetString("RS485_TYPE.Items5")})
        End Select
        ' If the saved index exceeds the new list, such as 5 after switching to version 0, the
        ' exception hands the combo to ValoresPorDefectoControles instead of forcing index 0.
        Try
            RS485_TYPE.SelectedIndex = combotmp
        Catch ex As Exception
            ValoresPorDefectoControles(RS485_TYPE)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds RS232_TYPE: version 0 lists 4 entries, 256 lists 5, and anything else lists 7.
    ''' </summary>
    Private Sub vActualizaVersionRS323(VersionParam As Integer)
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FrmPrincipal))


        Dim combotmp As Integer
        combotmp = RS232_TYPE.SelectedIndex
        RS232_TYPE.Items.Clear()
        Select Case VersionParam
            Case 0
                RS232_TYPE.Items.AddRange(New Object() {resources.GetString("RS232_TYPE.Items"), resources.GetString("RS232_TYPE.Items1"), resources.GetString("RS232_TYPE.Items2"), resources.GetString("RS232_TYPE.Items3")})
            Case 256
                ' This list skips Items4 and Items5, so Items6 sits at index 4 here but at index 6
                ' in the Case Else list. Since the selection is restored by index, the same
                ' position shows different texts in the two versions.
                RS232_TYPE.Items.AddRange(New Object() {resources.GetString("RS232_TYPE.Items"), resources.GetString("RS232_TYPE.Items1"), resources.GetString("RS232_TYPE.Items2"), resources.GetString("RS232_TYPE.Items3"), resources.GetString("RS232_TYPE.Items6")})
            Case Else
                RS232_TYPE.Items.AddRange(New Object() {resources.GetString("RS232_TYPE.Items"), resources.GetString("RS232_TYPE.Items1"), resources.GetString("RS232_TYPE.Items2"), resources.GetString("RS232_TYPE.Items3"), resources.GetString("RS232_TYPE.Items4"), resources.GetString("RS232_TYPE.Items5"), resources.GetString("RS232_TYPE.Items6")})
        End Select

        Try
            RS232_TYPE.SelectedIndex = combotmp
        Catch ex As Exception
            ValoresPorDefectoControles(RS232_TYPE)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds a filter combo and restores the choice by its text rather than its index. Below
    ''' version 258 the list holds 13 entries and omits Items8, Items10 and Items12, so later
    ''' entries shift position. Matching by text keeps Items13 selected even though it is index 10
    ''' in the short list and index 13 in the long one.
    ''' </summary>
    Private Sub vActualizaVersionFILTER(VersionParam As Integer, ByRef FilterCombo As ComboBox)
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FrmPrincipal))
        ' SelectedItem is read as a String before Clear discards the item list.
        Dim TextoOptFilt As String = FilterCombo.SelectedItem
        FilterCombo.Items.Clear()
        If (VersionParam < 258) Then
            FilterCombo.Items.AddRange(New Object() {resources.GetString("OPT_FILT.Items"), resources.GetString("OPT_FILT.Items1"), resources.GetString("OPT_FILT.Items2"), resources.GetString("OPT_FILT.Items3"), resources.GetString("OPT_FILT.Items4"), resources.GetString("OPT_FILT.Items5"), resources.GetString("OPT_FILT.Items6"), resources.GetString("OPT_FILT.Items7"), resources.GetString("OPT_FILT.Items9"), resources.GetString("OPT_FILT.Items11"), resources.GetString("OPT_FILT.Items13"), resources.GetString("OPT_FILT.Items14"), resources.GetString("OPT_FILT.Items15")})
        Else
            FilterCombo.Items.AddRange(New Object() {resources.GetString("OPT_FILT.Items"), resources.GetString("OPT_FILT.Items1"), resources.GetString("OPT_FILT.Items2"), resources.GetString("OPT_FILT.Items3"), resources.GetString("OPT_FILT.Items4"), resources.GetString("OPT_FILT.Items5"), resources.GetString("OPT_FILT.Items6"), resources.GetString("OPT_FILT.Items7"), resources.GetString("OPT_FILT.Items8"), resources.GetString("OPT_FILT.Items9"), resources.GetString("OPT_FILT.Items10"), resources.GetString("OPT_FILT.Items11"), resources.GetString("OPT_FILT.Items12"), resources.GetString("OPT_FILT.Items13"), resources.GetString("OPT_FILT.Items14"), resources.GetString("OPT_FILT.Items15")})
        End If
        Try
            ' FindStringExact returns -1 when the old text is missing from the new list, as when
            ' Items8 was chosen and the version drops below 258. In that case the control gets its
            ' default through ValoresPorDefectoControles.
            If (Not FilterCombo.FindStringExact(TextoOptFilt) = -1) Then
                FilterCombo.SelectedIndex = iGetIndexComboBoxForValue(FilterCombo, TextoOptFilt)
            Else
                ValoresPorDefectoControles(FilterCombo)
            End If

        Catch ex As Exception
            ValoresPorDefectoControles(FilterCombo)
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds APPLI_APP: up to version 258 it lists 2 applications, and from 259 a third. As with
    ''' the filter combo, the choice is kept by text, so a third application selected before a
    ''' switch to 258 or lower falls back to ValoresPorDefectoControles.
    ''' </summary>
    Private Sub vActualizaVersionAPP(VersionParam As Integer)
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FrmPrincipal))
        Dim TextoAPPLI_APP As String = APPLI_APP.SelectedItem

        APPLI_APP.Items.Clear()

        If (VersionParam <= 258) Then
            APPLI_APP.Items.AddRange(New Object() {resources.GetString("APPLI_APP.Items"), resources.GetString("APPLI_APP.Items1")})
        Else
            APPLI_APP.Items.AddRange(New Object() {resources.GetString("APPLI_APP.Items"), resources.GetString("APPLI_APP.Items1"), resources.GetString("APPLI_APP.Items2")})
        End If

        Try
            If (Not APPLI_APP.FindStringExact(TextoAPPLI_APP) = -1) Then
                APPLI_APP.SelectedIndex = iGetIndexComboBoxForValue(APPLI_APP, TextoAPPLI_APP)
            Else
                ValoresPorDefectoControles(APPLI_APP)
            End If

        Catch ex As Exception
            ValoresPorDefectoControles(APPLI_APP)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds SA_TYPE: below version 261 it lists 2 entries, and from 261 a third. An index that
    ''' no longer fits falls back to 0.
    ''' </summary>
    Private Sub vActualizaVersionSalidaAnalogica(ByVal VersionParam As Integer)
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FrmPrincipal))
        With SA_TYPE
            Dim selectitemS1 As Integer
            selectitemS1 = .SelectedIndex
            .Items.Clear()
            If (VersionParam < 261) Then
                .Items.AddRange(New Object() {resources.GetString("SA_TYPE.Items"), resources.GetString("SA_TYPE.Items1")})
            Else
                .Items.AddRange(New Object() {resources.GetString("SA_TYPE.Items"), resources.GetString("SA_TYPE.Items1"), resources.GetString("SA_TYPE.Items2")})
            End If

            Try
                .SelectedIndex = selectitemS1
            Catch ex As Exception
                .SelectedIndex = 0
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds a relay combo from the SD1_REL resource entries, with 4 entries when the fourth
    ''' digital output is present and 3 otherwise. The selection is restored by index, so a relay
    ''' set to entry 3 becomes entry 0 when the fourth output disappears.
    ''' </summary>
    Private Sub vActualizaParamREL(ByRef c As ComboBox, bDOUT4 As Boolean)
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FrmPrincipal))

        Dim combotmp As Integer
        combotmp = c.SelectedIndex
        c.Items.Clear()
        If (bDOUT4) Then
            c.Items.AddRange(New Object() {resources.GetString("SD1_REL.Items"), resources.GetString("SD1_REL.Items1"), resources.GetString("SD1_REL.Items2"), resources.GetString("SD1_REL.Items3")})
        Else
            c.Items.AddRange(New Object() {resources.GetString("SD1_REL.Items"), resources.GetString("SD1_REL.Items1"), resources.GetString("SD1_REL.Items2")})
        End If

        Try
            c.SelectedIndex = combotmp
        Catch ex As Exception
            c.SelectedIndex = 0
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for the APPLICHECK and APPLIFILL combos, all filled from the APPLICHECK_BUSYOUT
    ''' resource entries: 5 entries with the fourth output, 4 without.
    ''' </summary>
    Private Sub vActualizaParamDOUTs(ByRef c As ComboBox, bDOUT4 As Boolean)
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FrmPrincipal))
        Dim combotmp As Integer
        combotmp = c.SelectedIndex
        c.Items.Clear()
        If (bDOUT4) Then
            c.Items.AddRange(New Object() {resources.GetString("APPLICHECK_BUSYOUT.Items"), resources.GetString("APPLICHECK_BUSYOUT.Items1"), resources.GetString("APPLICHECK_BUSYOUT.Items2"), resources.GetString("APPLICHECK_BUSYOUT.Items3"), resources.GetString("APPLICHECK_BUSYOUT.Items4")})
        Else
            c.Items.AddRange(New Object() {resources.GetString("APPLICHECK_BUSYOUT.Items"), resources.GetString("APPLICHECK_BUSYOUT.Items1"), resources.GetString("APPLICHECK_BUSYOUT.Items2"), resources.GetString("APPLICHECK_BUSYOUT.Items3")})
        End If

        Try
            c.SelectedIndex = combotmp
        Catch ex As Exception
            c.SelectedIndex = 0
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes every version-dependent combo and button for pversion. The Static versionpar keeps
    ''' the last applied version for this form instance and starts at 264, so a first call with 264
    ''' changes nothing unless FuerzaCambio is True.
    ''' </summary>
    Private Sub vAdaptarControlesAVersionParamtros(pversion As Integer, Optional FuerzaCambio As Boolean = False)
        'adaptamos el software a la versión de parametros recién leida

        Static versionpar As Integer = 264
        ' Comparisons bind left to right, so this reads as (versionpar = pversion) = False: it
        ' runs when the version differs or a refresh is forced.
        If versionpar = pversion = False Or FuerzaCambio Then
            ' The new version is stored before the refills, and each refill receives it, so all
            ' combos are built from the same version.
            versionpar = pversion
            vActualizaVersionEntradasDigitales(Me.ED1_TYPE, versionpar)
            vActualizaVersionEntradasDigitales(Me.ED2_TYPE, versionpar)
            vActualizaVersionEntradasDigitales(Me.ED3_TYPE, versionpar)

            vActualizaVersionSalidasDigitales(Me.SD1_TYPE, versionpar)
            vActualizaVersionSalidasDigitales(Me.SD2_TYPE, versionpar)
            vActualizaVersionSalidasDigitales(Me.SD3_TYPE, versionpar)
            vActualizaVersionSalidasDigitales(Me.SD4_TYPE, versionpar)


            vActualizaVersionRS485(versionpar)
            vActualizaVersionRS323(versionpar)
            vActualizaVersionFILTER(versionpar, Me.OPT_FILT)
            ' CambiaObjetosCombo runs after both serial combos have been rebuilt, so it operates
            ' on the refreshed item lists.
            CambiaObjetosCombo(Me.RS485_TYPE)
            CambiaObjetosCombo(Me.RS232_TYPE)
            vActualizaVersionAPP(versionpar)
            vActualizaVersionSalidaAnalogica(versionpar)

            ' From parameter version 261, butTWSPAN, the analog-output calibration button and the
            ' online test are offered; below that they are hidden or disabled. This matches the
            ' 261 threshold used for the third SA_TYPE entry.
            If pversion >= 261 Then
                Me.butTWSPAN.Visible = True
                Me.butCalibrarSalidaAnalogica.Visible = True 'se desbloquea pues aparentemente se ha encontrado fallo en la calibración HW (factores de escala) de la salida de corriente, que debían dar exactamente 6553,7
                Me.butTestOnline.Enabled = True
            Else
                Me.butTWSPAN.Visible = False
                Me.butCalibrarSalidaAnalogica.Visible = False
                Me.butTestOnline.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refreshes relay and output combos when bCuarta_DOUT_Presente changes. The Static
    ''' MostrarDOut4 holds the last applied flag and starts False, so the first call acts only if
    ''' the fourth output is present or FuerzaCambio is True. The condition parses like the version
    ''' check, as (MostrarDOut4 = bCuarta_DOUT_Presente) = False.
    ''' </summary>
    Private Sub vAdaptarControlesAHardware(Optional FuerzaCambio As Boolean = False)
        'adaptamos el software a la versión del HW leido
        Static MostrarDOut4 As Boolean = False
        If MostrarDOut4 = bCuarta_DOUT_Presente = False Or FuerzaCambio Then
            MostrarDOut4 = bCuarta_DOUT_Presente
            ' All four relay combos, SD4_REL included, get the same list whatever the flag.
            vActualizaParamREL(Me.SD1_REL, bCuarta_DOUT_Presente)
            vActualizaParamREL(Me.SD2_REL, bCuarta_DOUT_Presente)
            vActualizaParamREL(Me.SD3_REL, bCuarta_DOUT_Presente)
            vActualizaParamREL(Me.SD4_REL, bCuarta_DOUT_Presente)

            ' The three APPLICHECK and nine APPLIFILL combos share one list, so each choice either
            ' stays in range after the flag changes or falls to entry 0.
            vActualizaParamDOUTs(Me.APPLICHECK_REJECTOUT, bCuarta_DOUT_Presente)
            vActualizaParamDOUTs(Me.APPLICHECK_BUSYOUT, bCuarta_DOUT_Presente)
            vActualizaParamDOUTs(Me.APPLICHECK_SYNCOUT, bCuarta_DOUT_Presente)

            vActualizaParamDOUTs(Me.APPLIFILL_RELAYFINE, bCuarta_DOUT_Presente)
            vActualizaParamDOUTs(Me.APPLIFILL_RELAYCOARSE, bCuarta_DOUT_Presente)
            vActualizaParamDOUTs(Me.APPLIFILL_RELAYACTIVE, bCuarta_DOUT_Presente)
            vActualizaParamDOUTs(Me.APPLIFILL_RELAYPAUSE, bCuarta_DOUT_Presente)
            vActualizaParamDOUTs(Me.APPLIFILL_RELAYERROR, bCuarta_DOUT_Presente)
            vActualizaParamDOUTs(Me.APPLIFILL_RELAYA, bCuarta_DOUT_Presente)
            vActualizaParamDOUTs(Me.APPLIFILL_RELAYB, bCuarta_DOUT_Presente)
            vActualizaParamDOUTs(Me.APPLIFILL_RELUNLOAD, bCuarta_DOUT_Presente)
            vActualizaParamDOUTs(Me.APPLIFILL_RELENDCYCLE, bCuarta_DOUT_Presente)

        End If
    End Sub

    Private Sub PrimeraConexionEquipo()
        'Se hacen las acciones que ataen a la añadidura del SNR seguida de "Conectado". Se comprueba la versión del software del equipo (controla cambios en la conexión de la ED2 de RL L en el transcurso de las versiones SW del equipo), así como si el HW es el de Applifill corto , largo y si tiene las opciones posibles
        If Not ObtenerVersionSNR() Then 'vuelve a comprobar la versión del SNR
            'control de errores (no seguir si el acceso ha fallado)
            If SmrnControl1.PortOpen Then
                MuestraErrorConexión()
                Return
            End If
        Else
            ' Controls are adapted to VersionParametros and the hardware flag before labels are
            ' filled and parameters read, so the read lands in combos that already hold the right
            ' item sets.
            vAdaptarControlesAVersionParamtros(VersionParametros)
            vAdaptarControlesAHardware()

            ' A serial number different from the last valid one triggers the new-PC-software
            ' warning, shown only when VersionParametros exceeds 264. The number is stored
            ' afterwards, so reconnecting the same device does not warn again.
            If (Not UltimoNumSerieValido = NumeroSerie) Then
                If VersionParametros > 264 Then
                    MsgBox(My.Resources.textos.NewSWPC, MsgBoxStyle.Exclamation, My.Resources.textos.Atención)
                End If
                UltimoNumSerieValido = NumeroSerie
            End If

            Me.lSNR.Text = "  SNR: " & NumeroSerie
            Me.lVER.Text = My.Resources.textos.Versión & ": " & VersionSWIFT
            ' The value 1000000 in ContadorCalibraciones hides the calibration counter label, and
            ' any other value, including 0, is shown.
            If ContadorCalibraciones <> 1000000 Then
                Me.lCalCounter.Text = " CAL.CNT: " & CStr(ContadorCalibraciones)
                Me.lCalCounter.Visible = True
            Else
                Me.lCalCounter.Visible = False
            End If

            ComprobarEstadoProteccionEquipo()

            ' ResultadoComparacion is cleared first, so only a True value left by the first
            ' LeerParametrosdelSWIFT call leads to the prompt. Answering Yes reads again with the
            ' first argument False.
            ResultadoComparacion = False
            LeerParametrosdelSWIFT(True, False, False)
            If ResultadoComparacion Then  'solo llega aquí si era necesario releer parametros del equipo y no había ficheros errores y parametros modificados
                If MsgBox(My.Resources.textos.PreguntaLeerParam, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.textos.Atención) = MsgBoxResult.Yes Then
                    LeerParametrosdelSWIFT(False, False, False)
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' The analog-output limit boxes pass no override, so they use ValorDPfichero for their decimal
    ''' setting.
    ''' </summary>
    Private Sub SA_MIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SA_MIN.KeyDown
        EntradaSegunDP(SA_MIN, e)
    End Sub

    ''' <summary>
    ''' Resyncs the stored raw value of a box from its displayed text by stripping dot and comma
    ''' separators: "12,34" is stored as "1234". EntradaSegunDP builds each keystroke on this stored
    ''' string, so a Text set outside that method needs this call, or the next key would extend the
    ''' old value.
    ''' </summary>
    Private Sub ActualizaListaValoresTextBox(ByVal TextCntrl As TextBox)
        Dim stext As String = TextCntrl.Text
        stext = stext.Replace(".", "").Replace(",", "")
        ListaValoresTextBox.Item(TextCntrl.Name) = stext
    End Sub

    ''' <summary>
    ''' Replaces normal typing with a fixed-point entry. The box text is never edited by the keys
    ''' themselves. The method keeps the digits and sign as a raw integer string in
    ''' ListaValoresTextBox under the box name, changes it per key, and rewrites Text by passing
    ''' that integer and the decimal setting through FormateaConDP and FormateaStringConDP.
    ''' </summary>
    Private Sub EntradaSegunDP(valortxt As TextBox, e As KeyEventArgs, Optional ByVal valorDPdiferente As String = "-")
        'subrutina que gestiona el comportamiento del textbox de los ajustes de force según valor DP
        'si valorDPdiferente se le pasa un valor, entonces ese valor se usa para convertir int -> string
        'en caso contrario se toma el global VALORDPFICHERO
        If Not ListaValoresTextBox.ContainsKey(valortxt.Name) Then
            ListaValoresTextBox.Add(valortxt.Name, "")
        End If
        Dim valorLastOnTB As String = ListaValoresTextBox.Item(valortxt.Name)
        ' Ctrl+C copies the formatted form of the raw value rather than the selected text. The key
        ' is always swallowed, so the TextBox's own copy never runs, and an empty or lone "-"
        ' value copies nothing.
        If e.Control Then
            If e.KeyCode = Keys.C Then
                If Not valorLastOnTB = "" And Not valorLastOnTB = "-" Then
                    If valorDPdiferente = "-" Then
                        valorLastOnTB = FormateaStringConDP(FormateaConDP(CInt(valorLastOnTB), ValorDPfichero), ValorDPfichero)
                    Else
                        valorLastOnTB = FormateaStringConDP(FormateaConDP(CInt(valorLastOnTB), valorDPdiferente), valorDPdiferente)
                    End If
                    If Not valorLastOnTB = "" Then
                        Clipboard.SetText(valorLastOnTB & "")
                    End If
                End If
                e.SuppressKeyPress = True
                Exit Sub
            ElseIf e.KeyCode = Keys.V Then
                valorLastOnTB = Clipboard.GetText()
                valorLastOnTB = valorLastOnTB.Replace(".", "").Replace(",", "")
                Dim TesTb As Integer = 0
                If Not Integer.TryParse(valorLastOnTB, TesTb) And Not valorLastOnTB = "" And Not valorLastOnTB = "-" Then
                    e.SuppressKeyPress = True
                    Exit Sub
                End If
            End If
        End If

        ' The very first key, or the first key after moving from another box, starts a fresh
        ' number. Any key other than Backspace or a modifier clears the raw value, so typing 7
        ' into a box showing 12 gives 7 rather than 127.
        If LastControlTB Is Nothing Then
            If Not (e.KeyCode = Windows.Forms.Keys.Back) And Not (e.KeyCode = Windows.Forms.Keys.ControlKey) And Not (e.KeyCode = Windows.Forms.Keys.Shift) And Not (e.KeyCode = Windows.Forms.Keys.ShiftKey) And Not (e.KeyCode = Windows.Forms.Keys.Alt) And Not (e.KeyCode = Windows.Forms.Keys.Menu) Then
                valorLastOnTB = ""
            End If
        Else
            If LastControlTB.Name <> valortxt.Name Then

                If Not (e.KeyCode = Windows.Forms.Keys.Back) And Not (e.KeyCode = Windows.Forms.Keys.ControlKey) And Not (e.KeyCode = Windows.Forms.Keys.Shift) And Not (e.KeyCode = Windows.Forms.Keys.ShiftKey) And Not (e.KeyCode = Windows.Forms.Keys.Alt) And Not (e.KeyCode = Windows.Forms.Keys.Menu) Then
                    valorLastOnTB = ""
                End If
            End If
        End If
        LastControlTB = valortxt
        ' Every key is suppressed here, so the only visible change is the Text written below.
        ' Unlisted keys such as letters leave the raw value unchanged and only redraw it.
        e.SuppressKeyPress = True
        Select Case e.KeyValue
            Case Keys.D0, Keys.NumPad0
                valorLastOnTB = valorLastOnTB & "0"
            Case Keys.D1, Keys.NumPad1
                valorLastOnTB = valorLastOnTB & "1"
            Case Keys.D2, Keys.NumPad2
                valorLastOnTB = valorLastOnTB & "2"
            Case Keys.D3, Keys.NumPad3
                valorLastOnTB = valorLastOnTB & "3"
            Case Keys.D4, Keys.NumPad4
                valorLastOnTB = valorLastOnTB & "4"
            Case Keys.D5, Keys.NumPad5
                valorLastOnTB = valorLastOnTB & "5"
            Case Keys.D6, Keys.NumPad6
                valorLastOnTB = valorLastOnTB & "6"
            Case Keys.D7, Keys.NumPad7
                valorLastOnTB = valorLastOnTB & "7"
            Case Keys.D8, Keys.NumPad8
                valorLastOnTB = valorLastOnTB & "8"
            Case Keys.D9, Keys.NumPad9
                valorLastOnTB = valorLastOnTB & "9"
            ' Minus puts one leading "-" on the value and plus removes it, so the sign toggles
            ' without moving digits: "25" becomes "-25" and back.
            Case Keys.OemMinus, Keys.Subtract
                If Not valorLastOnTB.Contains("-") Then
                    valorLastOnTB = "-" & valorLastOnTB
                End If
            Case Keys.Oemplus, Keys.Add
                If valorLastOnTB.Contains("-") Then
                    valorLastOnTB = valorLastOnTB.Replace("-", "")
                End If
        End Select
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Escape Then
            valorLastOnTB = ""
        End If
        ' Backspace drops the last character, and a value reduced to a lone "-" is emptied so the
        ' sign does not linger without digits.
        If e.KeyCode = Keys.Back Then
            If Not valorLastOnTB = "" Then
                valorLastOnTB = valorLastOnTB.Substring(0, Len(valorLastOnTB) - 1)
                If valorLastOnTB = "-" Then
                    valorLastOnTB = ""
                End If
            End If
        End If
        ' A raw value that no longer fits Integer, such as 2147483647 followed by another digit,
        ' fails TryParse. The method then exits without updating Text or the stored value, so the
        ' extra digit is discarded.
        Dim TestInt As Integer = 0
        If Not Integer.TryParse(valorLastOnTB, TestInt) And Not valorLastOnTB = "" And Not valorLastOnTB = "-" Then
            Exit Sub
        End If
        ' Separators are stripped again before CInt, and an empty or "-" value is shown as zero in
        ' the current decimal format.
        If Not valorLastOnTB = "" And Not valorLastOnTB = "-" Then
            valorLastOnTB = valorLastOnTB.Replace(".", "").Replace(",", "")
            If valorDPdiferente = "-" Then
                valortxt.Text = FormateaStringConDP(FormateaConDP(CInt(valorLastOnTB), ValorDPfichero), ValorDPfichero)
            Else
                valortxt.Text = FormateaStringConDP(FormateaConDP(CInt(valorLastOnTB), valorDPdiferente), valorDPdiferente)
            End If
        Else
            If valorDPdiferente = "-" Then
                valortxt.Text = FormateaStringConDP(FormateaConDP(0, ValorDPfichero), ValorDPfichero)
            Else
                valortxt.Text = FormateaStringConDP(FormateaConDP(0, valorDPdiferente), valorDPdiferente)
            End If
        End If
        ' The caret is kept at the end so the display reads as if typed from the right.
        valortxt.SelectionStart = Len(valortxt.Text)
        ' An empty value is stored as "0", so the next digit yields a string like "05", which
        ' parses to 5.
        If valorLastOnTB = "" Then
            valorLastOnTB = "0"
        End If
        ListaValoresTextBox(valortxt.Name) = valorLastOnTB
    End Sub

    Private Sub SA_FULL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SA_FULL.KeyDown
        EntradaSegunDP(SA_FULL, e)
    End Sub

    ''' <summary>
    ''' When SD1_TYPE has entry 5 or 6 selected, the value is entered with decimal setting "0"
    ''' instead of ValorDPfichero. The SD2 and SD3 handlers apply the same rule to their own type
    ''' combos.
    ''' </summary>
    Private Sub SD1_VL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SD1_VL.KeyDown
        If SD1_TYPE.SelectedIndex = 5 Or SD1_TYPE.SelectedIndex = 6 Then
            EntradaSegunDP(SD1_VL, e, "0")
        Else
            EntradaSegunDP(SD1_VL, e)
        End If
    End Sub
    Private Sub SD2_VL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SD2_VL.KeyDown
        If SD2_TYPE.SelectedIndex = 5 Or SD2_TYPE.SelectedIndex = 6 Then
            EntradaSegunDP(SD2_VL, e, "0")
        Else
            EntradaSegunDP(SD2_VL, e)
        End If
    End Sub
    Private Sub SD3_VL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SD3_VL.KeyDown
        If SD3_TYPE.SelectedIndex = 5 Or SD3_TYPE.SelectedIndex = 6 Then
            EntradaSegunDP(SD3_VL, e, "0")
        Else
            EntradaSegunDP(SD3_VL, e)
        End If
    End Sub

End Class
