' Runs the main form's lifecycle and its configuration files. On load it sets up the navigation
' tree, sizes and captions the panels, lists the serial ports and resets the session flags. The
' menu handlers open, create and save .ucfg files through the shared archivo object. Saving walks
' the controls with SetControles, turning each tagged TextBox or ComboBox into a section/key value
' taken from the control's name; loading checks the file's version stamp and then fills the
' controls through GetControles. ConfirmarPerderCambios guards opening, creating and closing
' whenever archivo reports unsaved changes.
Imports SMRN
Imports System.IO.Ports
Imports System.Globalization
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.ComponentModel
Imports System.IO
Imports System.Resources
Imports SWIFT.My.Resources

Partial Public Class FrmPrincipal
    Inherits System.Windows.Forms.Form

    Private Sub arbol_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub arbol_NodeMouseClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles arbol.NodeMouseClick

    End Sub

    Private Sub FrmPrincipal_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub FrmPrincipal_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing


        ' Closing goes ahead only when there are no unsaved changes or the user answers Yes;
        ' otherwise e.Cancel keeps the form open.
        If (ConfirmarPerderCambios()) Then


            ' The display timer and the SMRN port are stopped before the devices are reset or the
            ' serial port is closed.
            TimerDisplay.Enabled = False

            SmrnControl1.PortOpen = False

            ' Any exception from the reset or the port close is swallowed, so a communication
            ' failure cannot stop the form from closing.
            Try

                'MODIF Si me cierran la ventana con los parámetros necesarios para el PCControl salgo del PCControl           
                If bResetearEquiposAlSalir Then
                    ' The flag is cleared before the reset call, so a second pass through this
                    ' handler does not reset the devices again.
                    bResetearEquiposAlSalir = False
                    ResetearTodosLosEquipos(GlobalSerialPort)
                End If

                If GlobalSerialPort.IsOpen = True Then GlobalSerialPort.Close()

            Catch ex As Exception

            End Try

        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub PonerTituloProgPrincical(ByRef TextoFichero As String)

        NombreFicheroActual = TextoFichero

        Me.Text = textos.TituloProgConfig & " - SWIFT PC " &
        String.Format(textos.Version + " {0}", My.Application.Info.Version.ToString) & " [" & TextoFichero & "]"

    End Sub

    Private Sub FrmPrincipal_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim MyPortNames(100) As Boolean
        Dim nPort As Integer
        Dim A As String

        Me.Cursor = System.Windows.Forms.Cursors.Default

        Me.Icon = My.Resources.Resources.swift00

        nStatus = 0

        arbol.DrawMode = TreeViewDrawMode.OwnerDrawText

        ' Mono does not read the Name of a tree node from the resources; each node carries it in
        ' its Tag as well.
        For Each n As TreeNode In arbol.Nodes
            ' The node names must be filled before any arbol.Nodes("Nodo...") lookup below,
            ' because those lookups go by key, which is the node's Name.
            If n.Name = "" Then n.Name = CStr(n.Tag)
            For Each c As TreeNode In n.Nodes
                If c.Name = "" Then c.Name = CStr(c.Tag)
            Next
        Next

        ' Columnas must hold "2", "3" or "4". Empty or non-numeric text becomes "2", and an
        ' out-of-range number such as "7" also becomes "2". For "3", only
        ' ColumnasToolStripMenuItem6 is checked.
        If My.Settings.Columnas = "" Or Not IsNumeric(My.Settings.Columnas) Then
            My.Settings.Columnas = "2"
        Else
            If CInt(Val(My.Settings.Columnas)) > 1 And CInt(Val(My.Settings.Columnas)) < 5 Then
                ColumnasToolStripMenuItem5.Checked = CInt(Val(My.Settings.Columnas)) = 2
                ColumnasToolStripMenuItem6.Checked = CInt(Val(My.Settings.Columnas)) = 3
                ColumnasToolStripMenuItem7.Checked = CInt(Val(My.Settings.Columnas)) = 4
            Else
                My.Settings.Columnas = "2"
            End If
        End If
        My.Settings.Save()

        ' PanelDEF is placed with equal margins inside grpDatos, and the other panels copy its
        ' bounds. For example, with grpDatos 600 wide, PanelDEF is 600 - 9*2 = 582 wide.
        PanelDEF.Top = 18
        PanelDEF.Left = 9
        PanelDEF.Width = grpDatos.Width - PanelDEF.Left * 2
        PanelDEF.Height = grpDatos.Height - PanelDEF.Top * 2

        IgualaTamañoPosicion(PanelDEF, PanelOPT)
        IgualaTamañoPosicion(PanelDEF, PanelRS485)
        IgualaTamañoPosicion(PanelDEF, PanelRS232)
        IgualaTamañoPosicion(PanelDEF, PanelSA)
        IgualaTamañoPosicion(PanelDEF, PanelSD1)
        IgualaTamañoPosicion(PanelDEF, PanelSD2)
        IgualaTamañoPosicion(PanelDEF, PanelSD3)
        IgualaTamañoPosicion(PanelDEF, PanelSD4)
        IgualaTamañoPosicion(PanelDEF, PanelED)
        IgualaTamañoPosicion(PanelDEF, PanelCAL1)
        IgualaTamañoPosicion(PanelDEF, PanelCAL2)
        IgualaTamañoPosicion(PanelDEF, PanelAPPLI)
        IgualaTamañoPosicion(PanelDEF, PanelSD)
        IgualaTamañoPosicion(PanelDEF, PanelFB)
        IgualaTamañoPosicion(PanelDEF, PanelFBPROFIBUS)
        IgualaTamañoPosicion(PanelDEF, PanelFBPROFINET)
        IgualaTamañoPosicion(PanelDEF, PanelFBETHERNETIP)

        ' Each panel's Tag takes the caption of its tree node, so it follows whatever language the
        ' node text is in.
        PanelDEF.Tag = arbol.Nodes("NodoDEF").Text
        PanelOPT.Tag = arbol.Nodes("NodoOPT").Text
        PanelRS485.Tag = arbol.Nodes("NodoRS485").Text
        PanelRS232.Tag = arbol.Nodes("NodoRS232").Text
        PanelSA.Tag = arbol.Nodes("NodoSA").Text
        PanelSD1.Tag = arbol.Nodes("NodoSD").Nodes("NodoSD_1").Text
        PanelSD2.Tag = arbol.Nodes("NodoSD").Nodes("NodoSD_2").Text
        PanelSD3.Tag = arbol.Nodes("NodoSD").Nodes("NodoSD_3").Text
        PanelSD4.Tag = arbol.Nodes("NodoSD").Nodes("NodoSD_4").Text
        PanelED.Tag = arbol.Nodes("NodoED").Text
        PanelCAL1.Tag = arbol.Nodes("NodoCAL1").Text
        PanelCAL2.Tag = arbol.Nodes("NodoCAL2").Text
        PanelAPPLI.Tag = arbol.Nodes("NodoAPPLI").Text
        PanelSD.Tag = arbol.Nodes("NodoSD").Text
        PanelFB.Tag = arbol.Nodes("NodoFB").Text
        PanelFBPROFIBUS.Tag = arbol.Nodes("NodoFB").Nodes("NodoFBPROFIBUS").Text
        PanelFBPROFINET.Tag = arbol.Nodes("NodoFB").Nodes("NodoFBPROFINET").Text
        PanelFBETHERNETIP.Tag = arbol.Nodes("NodoFB").Nodes("NodoFBETHERNETIP").Text

        PanelAPPLI_CHECK.Tag = PanelAPPLI.Tag
        PanelAPPLI_FILL.Tag = PanelAPPLI.Tag


        ' The application sub-panels use their own top offsets, and their heights subtract that
        ' offset twice, just as PanelDEF does.
        PanelAPPLI_CHECK.Top = 72
        PanelAPPLI_CHECK.Left = 9
        PanelAPPLI_CHECK.Width = grpDatos.Width - PanelAPPLI_CHECK.Left * 2
        PanelAPPLI_CHECK.Height = grpDatos.Height - PanelAPPLI_CHECK.Top * 2

        PanelAPPLI_FILL.Top = TimerDisplayOnline
        PanelAPPLI_FILL.Left = 0
        PanelAPPLI_FILL.Width = grpDatos.Width - PanelAPPLI_FILL.Left * 2
        PanelAPPLI_FILL.Height = grpDatos.Height - PanelAPPLI_FILL.Top * 2

        APPLIFILL_TABS.Top = 62
        APPLIFILL_TABS.Left = 0

        SetPanelAppliFillSize()

        Desconexion()

        ' The group caption, the selected node and the visible panel all start on NodoDEF, which
        ' keeps the tree and the shown panel in step.
        grpDatos.Text = arbol.Nodes("NodoDEF").Text
        ' The panel shown first is also the tree's current node, which the Columnas items lay out
        ' again.
        arbol.SelectedNode = arbol.Nodes("NodoDEF")

        PanelDEF.Visible = True
        PanelOPT.Visible = False
        PanelRS485.Visible = False
        PanelRS232.Visible = False
        PanelSA.Visible = False
        PanelED.Visible = False
        PanelSD1.Visible = False
        PanelSD2.Visible = False
        PanelSD3.Visible = False
        PanelSD4.Visible = False
        PanelCAL1.Visible = False
        PanelCAL2.Visible = False
        PanelFBPROFIBUS.Visible = False
        PanelFBPROFINET.Visible = False
        PanelFBETHERNETIP.Visible = False

        PanelED1.Visible = True
        PanelED2.Visible = True
        PanelED3.Visible = True

        PanelED1.Width = 350
        PanelED1.Height = 72

        CambiaObjetosCombo(RS485_TYPE)
        CambiaObjetosCombo(RS232_TYPE)
        arbol.Nodes("NodoSD").Expand()
        arbol.Nodes("NodoFB").Expand()

        cmbOptUpload.SelectedIndex = 0

        bCuarta_DOUT_Presente = True
        vAdaptarControlesAVersionParamtros(264, True)
        vAdaptarControlesAHardware(True)


        ' The dictionary is cleared before the controls are prepared and emptied. The closing-time
        ' check and later saves then work on a fresh, empty GestionArchivos.
        ListaValoresTextBox.Clear()  ' Diccionario(Of String, String)

        PreparaControles(Me)


        VaciaControles()

        archivo = New GestionArchivos("")

        ' A new session is titled as an unnamed file until one is opened or saved.
        PonerTituloProgPrincical(textos.ArchivoNuevo)

        ' Get all serial ports on the 
        ' port.  Place them in a string array.
        For Each A In System.IO.Ports.SerialPort.GetPortNames()
            ' Port names are taken as "COM" plus a number; Substring(3) removes the prefix. "COM7"
            ' gives "7" and marks MyPortNames(7). Names whose remainder is not numeric are
            ' ignored.
            Dim Almostnumber As String = A.ToString.Substring(3)


            If IsNumeric(Almostnumber) Then
                nPort = CInt(Almostnumber)
                MyPortNames(nPort) = True
            End If

        Next

        ' A missing port setting defaults to "1" and is saved at once, so the checks below see a
        ' value.
        If My.Settings.Puerto = "" Then
            My.Settings.Puerto = "1"
            My.Settings.Save()
        End If

        ToolStripMenuItem2.DropDownItems.Clear()

        ' Menu items are built in ascending port order, one per detected port. The item whose
        ' number equals the saved setting is checked, and every item shares the same click
        ' handler.
        For nPort = 1 To 100

            If MyPortNames(nPort) Then

                Dim ToolStripMenuItemNew As System.Windows.Forms.ToolStripMenuItem

                ToolStripMenuItemNew = New ToolStripMenuItem("COM " & nPort, Nothing, New System.EventHandler(AddressOf GestionClickSeleccionPuerto))

                ToolStripMenuItem2.DropDownItems.Add(ToolStripMenuItemNew)

                If My.Settings.Puerto = nPort.ToString() Then
                    ToolStripMenuItemNew.Checked = True
                End If

            End If

        Next


        If My.Settings.Puerto <> "" Then
            ' The SMRN control and GlobalSerialPort both take their port from the saved setting,
            ' so both point at the same COM number.
            SmrnControl1.CommPort = Val(My.Settings.Puerto)
        Else

            Dim ListadePuertos As String()
            ListadePuertos = System.IO.Ports.SerialPort.GetPortNames()

            If UBound(ListadePuertos) >= 0 Then

                SmrnControl1.CommPort = Val(ListadePuertos(0).ToString.Substring(3))

            Else

                MsgBox(textos.NoHayCOM, MsgBoxStyle.Critical, textos.AtenciónError)
                Me.Close()

            End If

        End If

        ' The port name can only be changed while the port is closed, so it is closed first if
        ' open.
        If GlobalSerialPort.IsOpen = True Then GlobalSerialPort.Close()
        GlobalSerialPort.PortName = "COM" & My.Settings.Puerto

        IniVariablesModbus()

        RBStandarName.Checked = True
        bExigirPIN = False

        bEscrituraEnEquipo = False

        'Marcadores de las 2 funciones que en bloque pueden realizar pérdida del control del equipo
        bEquiposEnModoPCControl = False
        bResetearEquiposAlSalir = False
        lblPROTECTED.Visible = False
        lblUNPROTECTED.Visible = False
        butPrecinto.Visible = False


        'Asigna los controles de dosificación a sus
        '"arrays" de controles relacionados
        DosiReles(0) = APPLIFILL_RELAYCOARSE
        DosiReles(1) = APPLIFILL_RELAYFINE
        DosiReles(2) = APPLIFILL_RELAYACTIVE
        DosiReles(3) = APPLIFILL_RELAYPAUSE
        DosiReles(4) = APPLIFILL_RELAYERROR
        DosiReles(5) = APPLIFILL_RELAYA
        DosiReles(6) = APPLIFILL_RELAYB
        DosiReles(7) = APPLIFILL_RELUNLOAD
        DosiReles(8) = APPLIFILL_RELENDCYCLE
        DosiInputs(0) = APPLIFILL_INPUTSTART
        DosiInputs(1) = APPLIFILL_INPUTPAUSE
        DosiInputs(2) = APPLIFILL_INPUTCANCEL
        DosiInputs(3) = APPLIFILL_INPUTCONTINUE
        DosiInputs(4) = APPLIFILL_INPUTBLOCK
        DosiInputs(5) = APPLIFILL_INPUTUNLOAD

        ChecwheigherReles(0) = APPLICHECK_REJECTOUT
        ChecwheigherReles(1) = APPLICHECK_BUSYOUT
        ChecwheigherReles(2) = APPLICHECK_SYNCOUT
        ChecwheigherInputs(0) = APPLICHECK_REJECTINP

        LastSNR = 0
        LastPIN = ""

        butReconectar.Visible = False
        bVisualizacionOnlineON = False
        bNuevaLecturaOnline = False
    End Sub

    ''' <summary>
    ''' Sets both the UI culture and the formatting culture on the current thread, then reapplies
    ''' resources using the resulting culture's name.
    ''' </summary>
    Private Sub SeleccionaNuevoIdioma_frmPrincipal(ByVal lang As String)

        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(lang)
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(lang)
        ChangeLanguage_frmPrincipal(System.Threading.Thread.CurrentThread.CurrentCulture.ToString)

    End Sub

    Private Sub ChangeLanguage_frmPrincipal(ByVal lang As String)

        Dim resources As New ComponentResourceManager(GetType(FrmPrincipal))


        ' Only top-level controls are visited here; CambiaControles_frmPrincipal descends into
        ' each one's children.
        For Each cont As Control In Me.Controls
            CambiaControles_frmPrincipal(cont, lang)
        Next

    End Sub

    Private Sub CambiaControles_frmPrincipal(ByVal cont As Control, ByVal lang As String)

        Dim resources As New ComponentResourceManager(GetType(FrmPrincipal))
        ' Resources are looked up by each control's Name, so a control whose name has no resource
        ' entry keeps its current values.
        resources.ApplyResources(cont, cont.Name, New CultureInfo(lang))

        For Each subcont As Control In cont.Controls
            CambiaControles_frmPrincipal(subcont, lang)
        Next

    End Sub

    ''' <summary>
    ''' Copies position and size from one panel to another so that panels shown in turn occupy the
    ''' same area.
    ''' </summary>
    Private Sub IgualaTamañoPosicion(Base As Panel, Destino As Panel)

        Destino.Top = Base.Top
        Destino.Left = Base.Left
        Destino.Width = Base.Width
        Destino.Height = Base.Height

    End Sub

    Private Sub ComboBox20_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub AbrirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AbrirToolStripMenuItem.Click

        ' Nothing changes if the user declines to lose unsaved edits.
        If ConfirmarPerderCambios() = False Then Exit Sub

        OpenFile.Filter = "SWIFT Config File (*.ucfg)|*.ucfg"
        OpenFile.FilterIndex = 2
        OpenFile.FileName = ""

        If My.Settings.DirSwift <> "" Then OpenFile.InitialDirectory = My.Settings.DirSwift

        If OpenFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Controls are emptied before archivo is replaced, so values from the previous file do
            ' not carry over into the new one.
            VaciaControles()

            ' A DirectoryInfo built on the file path has the file's folder as its Parent, and that
            ' folder is remembered as the next starting folder.
            Dim folder As DirectoryInfo = New DirectoryInfo(OpenFile.FileName)
            My.Settings.DirSwift = folder.Parent.FullName
            My.Settings.Save()

            archivo = New GestionArchivos(OpenFile.FileName)


            CargaParametrosEnPantalla()

            PonerTituloProgPrincical(OpenFile.SafeFileName)
        End If


    End Sub

    Private Sub NuevoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuevoToolStripMenuItem.Click
        ' A new document empties the controls and starts an archivo with no path, then calls
        ' LeerParametrosdelSWIFT.
        If ConfirmarPerderCambios() = False Then Exit Sub

        VaciaControles()
        archivo = New GestionArchivos("")

        PonerTituloProgPrincical(textos.ArchivoNuevo)

        LeerParametrosdelSWIFT(True, False, False)

    End Sub


    ''' <summary>
    ''' Returns True when archivo reports no changes or the user answers Yes, and False for any
    ''' other answer.
    ''' </summary>
    Private Function ConfirmarPerderCambios() As Boolean
        ' Devuelve FALSE en caso de seleccionar "Cancelar"

        Dim ResultadoConfirmarPerderCambios As Boolean

        If archivo.getHayCambios() Then
            If MsgBox(textos.CambiosDetectados1 + " " + textos.CambiosDetectados2, MsgBoxStyle.Information Or MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                ResultadoConfirmarPerderCambios = False
            Else
                ResultadoConfirmarPerderCambios = True
            End If
        Else
            ResultadoConfirmarPerderCambios = True
        End If

        ConfirmarPerderCambios = ResultadoConfirmarPerderCambios

    End Function


    Private Sub GuardarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GuardarToolStripMenuItem.Click
        'Ahora vuelco valore a archivo
        VolcarPantallaAArchivo()

        ' When Salvar returns False, the handler falls through to Save As, which asks for a path
        ' and writes there.
        If archivo.Salvar() = False Then
            GuardarComoToolStripMenuItem_Click(sender, e)
        End If

    End Sub

    Private Sub GuardarComoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GuardarcomoToolStripMenuItem.Click

        VolcarPantallaAArchivo()

        SaveFileDialog1.Filter = "SWIFT Config File (*.ucfg)|*.ucfg"


        SaveFileDialog1.Title = textos.SalvarArchivodeConfiguración

        If My.Settings.DirSwift <> "" Then SaveFileDialog1.InitialDirectory = My.Settings.DirSwift

        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            If SaveFileDialog1.FileName <> "" Then

                Dim folder As DirectoryInfo = New DirectoryInfo(SaveFileDialog1.FileName)
                My.Settings.DirSwift = folder.Parent.FullName
                My.Settings.Save()

                ' The title is updated only after SalvarComo succeeds; a failed save keeps the old
                ' title and shows an error.
                If archivo.SalvarComo(SaveFileDialog1.FileName.ToString()) Then
                    MsgBox(textos.ArchivoSalvadoconÉxito, MsgBoxStyle.OkOnly, "SWIFT PC ")
                    PonerTituloProgPrincical(System.IO.Path.GetFileName(SaveFileDialog1.FileName))
                Else
                    MsgBox(textos.ErrSalvarArchivo, MsgBoxStyle.Exclamation)
                End If
            End If
        End If
    End Sub


    Private Sub ComboBox13_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub


    ''' <summary>
    ''' The OPT/BLQTEC values are worked out first, then the version stamp, then every tagged
    ''' control, and last the free-text notes.
    ''' </summary>
    Private Sub VolcarPantallaAArchivo()

        'OPT-BLQTEC
        'Pregunto a la pantalla por BLQTEC1 BLQTEC2 OPT1 OPT2 OPT3 OPT4
        'Calculo el número y compruebo si es impar para cambiar y redondeo


        CalculaOPT_BLQTEC()

        ' CargaParametrosEnPantalla reads this stamp back: it needs the "SW" prefix and warns when
        ' the number after it is greater than 4.
        archivo.setParametro("VERSION", "FILE", "SW00004")

        SetControles(Me)

        archivo.setParametro("OBSERVACIONES", "OBS", txtObservacionesFichero.Text)

    End Sub

    Private Sub CargaParametrosEnPantalla()

        If archivo IsNot Nothing Then

            ' A file whose stamp does not start with "SW" is rejected before any control is
            ' touched.
            VersionFicheroCargado = archivo.getParametro("VERSION", "FILE")

            If Mid$(VersionFicheroCargado, 1, 2) <> "SW" Then

                MsgBox(textos.FicheroDeConfiguracionNoCompatible, MsgBoxStyle.Critical, textos.AtenciónError)
                Exit Sub
            End If

            ' The DP value must turn into a number, because it becomes DEF_DP's SelectedIndex. A
            ' non-numeric value stops the load after the error message.
            ValorDPfichero = Pis(archivo.getParametro("DEF", "DP"), 1, "-")
            If Not IsNumeric(ValorDPfichero) Then
                MsgBox(textos.ErrorFichero + vbCrLf + "DEF" & " - " & "DP", MsgBoxStyle.Exclamation, textos.AtenciónError)
                Exit Sub
            End If
            DEF_DP.SelectedIndex = Val(ValorDPfichero)


            ' A newer stamp only warns and the load continues; "SW00005" gives 5 > 4 and shows the
            ' message.
            If CLng(Mid$(VersionFicheroCargado, 3)) > Val("00004") Then
                MsgBox(textos.FileConfNewVersion, MsgBoxStyle.Exclamation, textos.Atención)
            End If

            ' Cargando stays True only across GetControles and vAdaptarAPPLITILL_UNLOAD.
            ' RellenaOPT_BLQTEC and the later calls run after it is cleared.
            Cargando = True

            'Dentro del GetControles marco
            'si en el fichero hay tema parametros
            If GetControles() = False Then
                MsgBox(textos.ErrConfigFileIncompleto, MsgBoxStyle.Exclamation, textos.Atención)
            End If

            'Adapto los cambios mutuos Appli/Fill - Unload
            vAdaptarAPPLITILL_UNLOAD()

            Cargando = False

            RellenaOPT_BLQTEC()

            'Observaciones del fichero
            txtObservacionesFichero.Text = archivo.getParametro("OBSERVACIONES", "OBS")


            ' PermitirCambiosSPANDEADLOAD is set before LeerParametrosdelSWIFT runs.
            PermitirCambiosSPANDEADLOAD = True
            LeerParametrosdelSWIFT(True, False, False)

        End If

    End Sub


    ''' <summary>
    ''' Walks the control tree recursively. Field 1 of a control's '#'-separated Tag chooses how it
    ''' is stored. The control's name, split on "_", gives the section and key:
    ''' "FBPROFINET_CUSTOMNAME" writes section FBPROFINET, key CUSTOMNAME. Only the first two parts
    ''' of the name are used.
    ''' </summary>
    Private Sub SetControles(cont As Control)
        Dim Info() As String
        Dim Dato1 As String
        Dim Dato2 As String

        'Recorremos los controles que tenga el formulario (el PANEL)
        For Each c As Control In cont.Controls
            Dato2 = Pis(CStr(c.Tag), 1, "#")
            If TypeOf (c) Is TextBox Then
                If Dato2 = "TXTPARAM" Or Dato2 = "TXTPARAM2" Then
                    Info = Split(c.Name, "_")

                    ' Field 7 of the Tag names a decimal format. Formatted boxes store the raw
                    ' value kept in ListaValoresTextBox under the control's name rather than the
                    ' shown text. An empty field stores the text as shown, and any other value
                    ' shows "Error" and stores an empty string.
                    Select Case Pis(CStr(c.Tag), 7, "#")
                        Case "DP", "D0", "D1", "D2", "D3", "D4", "DP1"
                            Dato1 = CStr(ListaValoresTextBox.Item(c.Name))


                        Case ""
                            Dato1 = c.Text


                        Case Else
                            MsgBox("Error")
                            Dato1 = ""
                    End Select

                    archivo.setParametro(Info(0), Info(1), Dato1)
                End If

            ElseIf TypeOf (c) Is ComboBox Then
                If Dato2 = "CMBPARAM" Then
                    Info = Split(c.Name, "_")

                    ' CMBPARAM stores "identifier-text" from DameIdentificador and DameTexto.
                    archivo.setParametro(Info(0), Info(1), CStr(DameIdentificador(c)) & "-" & DameTexto(c))

                End If

                If Dato2 = "CMBPARAMVAL" Then
                    Info = Split(c.Name, "_")
                    ' Obtenemos el valor
                    Dim cc As ComboBox = c
                    ' CMBPARAMVAL stores "index-text". Selected index 2 showing "9600" is written
                    ' as "2-9600".
                    archivo.setParametro(Info(0), Info(1), CStr(cc.SelectedIndex) & "-" & c.Text)
                End If

            'Si tiene hijos entramos recursivamente
            ElseIf c.HasChildren Then
                SetControles(c)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs the recursive overload from the form and then the PROFINET station-name step. It
    ''' returns AllOK, which is set True beforehand and can only be cleared by those calls.
    ''' </summary>
    Private Function GetControles() As Boolean
        ' Rutina de validación de los valores

        ' Devuelve CIERTO si todo va bien, FALSO si salta alguna validación

        CancelaCambiosDP = True

        AllOK = True

        GetControles(Me)
        CargarOCompararStationNamePROFINET(FBPROFINET_CUSTOMNAME.Text, False)


        GetControles = AllOK

        ' CancelaCambiosDP is True only while the controls are being read, and is cleared
        ' afterwards.
        CancelaCambiosDP = False

    End Function

End Class
