Imports System.Drawing.Printing
Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports SWIFT

''' <summary>
''' The configuration form without a device (tree, columns, language,
''' port menu, files, printing, help and notes) and the rules its files rest on.
''' </summary>
Public Class FrmPrincipalTests

    ''' <summary>Opens FrmPrincipal from the start screen's button, runs cuerpo on it and closes it.</summary>
    Private Shared Sub EnFormulario(ByVal cuerpo As Action(Of FrmPrincipal))
        ' Unlike ConnectionTests.EnFormulario, this variant neither disconnects nor collects the
        ' messages, so each test reads Ui.Mensajes itself.
        Ui.Run(Sub() StartTests.EnPantallaInicio("en",
            Sub(f)
                ' Queued before the click that opens FrmPrincipal, because that click only returns
                ' once the form closes.
                Ui.CuandoAbra(Of FrmPrincipal)(
                    Sub(frm)
                        cuerpo(frm)
                        frm.Close()
                    End Sub)
                f.butCalibracion.PerformClick()
            End Sub))
    End Sub

    ''' <summary>Columns used by the parameter boxes of a panel (distinct left edges).</summary>
    Private Shared Function Columnas(ByVal panel As Control) As Integer
        ' In VB Like, [#] matches a literal "#", so only boxes tagged TXTPARAM# or CMBPARAM#
        ' count; boxes laid out in three columns share three left edges, giving 3.
        Return panel.Controls.Cast(Of Control).Where(Function(c) CStr(c.Tag) Like "TXTPARAM[#]*" OrElse CStr(c.Tag) Like "CMBPARAM[#]*").Select(Function(c) c.Left).Distinct().Count()
    End Function

    ''' <summary>Answers the program's next file dialog (Mono's own) as a user: types ruta and presses its button; Nothing cancels.</summary>
    Private Shared Sub ResponderArchivo(ByVal dialogo As FileDialog, ByVal ruta As String)
        ' The dialog's button and name box are private fields of FileDialog, so they are read by
        ' reflection on each tick.
        Dim campo = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialogo)
        ' The dialog is modal and blocks the menu click, so the answer must come from a timer
        ' started beforehand; it checks every 50 ms.
        Dim reloj As New Timer With {.Interval = 50}
        AddHandler reloj.Tick,
            Sub()
                Dim boton As Button = CType(campo(If(ruta Is Nothing, "cancelButton", "openSaveButton")), Button)
                ' Ticks before the dialog is shown do nothing, so the timer waits until the
                ' dialog's form is visible.
                If Not boton.FindForm().Visible Then Return
                ' The timer is disposed before answering so it acts only once.
                reloj.Dispose()
                If ruta IsNot Nothing Then CType(campo("fileNameComboBox"), ComboBox).Text = ruta
                boton.PerformClick()
            End Sub
        reloj.Start()
    End Sub

    Private Shared Function Visibles(ByVal frm As FrmPrincipal) As String
        ' Gives the names of the visible panels joined by commas, so a single "PanelDEF" shows
        ' that only that panel is visible.
        Return String.Join(",", frm.grpDatos.Controls.OfType(Of Panel).Where(Function(p) p.Visible).Select(Function(p) p.Name))
    End Function

    <Fact>
    Public Sub OpensWithTreePanelsTextsCombosAndNewFileTitle()
        ' Setting "3" means the middle of the three column items is checked on opening, as the
        ' last assertion expects.
        SWIFT.My.MySettings.Default.Columnas = "3"
        EnFormulario(
            Sub(frm)
                Assert.Equal("Configuration - SWIFT PC Version 1.0.0.0 [New file]", frm.Text)
                Assert.Equal(11, frm.arbol.Nodes.Count)
                Assert.Equal("Scale definition", frm.grpDatos.Text)
                Assert.Equal("PanelDEF", Visibles(frm))
                Assert.Equal("Clear notes", frm.butBorrarOBS.Text)
                Assert.Equal({"0", "0.0", "0.00", "0.000", "0.0000"}, frm.DEF_DP.Items.Cast(Of Object).Select(Function(i) i.ToString()))
                Assert.Equal("kg", frm.DEF_UN.Text)
                Assert.True(frm.SD1_TYPE.Items.Count > 1)
                Assert.Equal({False, True, False}, {frm.ColumnasToolStripMenuItem5.Checked, frm.ColumnasToolStripMenuItem6.Checked, frm.ColumnasToolStripMenuItem7.Checked})
            End Sub)
    End Sub

    <Fact>
    Public Sub TreeNodesShowTheirPanelInTheChosenColumns()
        ' Each tree node is expected to show exactly one panel, looked up here by the node's name.
        Dim paneles As New Dictionary(Of String, String) From {
            {"NodoDEF", "PanelDEF"}, {"NodoOPT", "PanelOPT"}, {"NodoAPPLI", "PanelAPPLI"}, {"NodoRS485", "PanelRS485"},
            {"NodoRS232", "PanelRS232"}, {"NodoFB", "PanelFB"}, {"NodoFBPROFIBUS", "PanelFBPROFIBUS"},
            {"NodoFBPROFINET", "PanelFBPROFINET"}, {"NodoFBETHERNETIP", "PanelFBETHERNETIP"}, {"NodoSA", "PanelSA"},
            {"NodoSD", "PanelSD"}, {"NodoSD_1", "PanelSD1"}, {"NodoSD_2", "PanelSD2"}, {"NodoSD_3", "PanelSD3"},
            {"NodoSD_4", "PanelSD4"}, {"NodoED", "PanelED"}, {"NodoCAL1", "PanelCAL1"}, {"NodoCAL2", "PanelCAL2"}}
        SWIFT.My.MySettings.Default.Columnas = "3"
        EnFormulario(
            Sub(frm)
                ' Columns chosen before any node is clicked lay out the panel shown first.
                frm.ColumnasToolStripMenuItem6.PerformClick()
                Assert.Equal(3, Columnas(frm.PanelDEF))
                ' Top-level nodes and their direct children are visited, so every node in the
                ' dictionary is shown in turn.
                For Each n As TreeNode In frm.arbol.Nodes.Cast(Of TreeNode).Concat(frm.arbol.Nodes.Cast(Of TreeNode).SelectMany(Function(p) p.Nodes.Cast(Of TreeNode)))
                    frm.arbol.SelectedNode = n
                    Assert.Equal(paneles(n.Name), Visibles(frm))
                    Assert.Equal(n.Text, frm.grpDatos.Text)
                Next
                frm.arbol.SelectedNode = frm.arbol.Nodes("NodoSD").Nodes("NodoSD_1")
                Assert.Equal(3, Columnas(frm.PanelSD1))
                ' Items 5, 6 and 7 give 2, 3 and 4 columns, and each choice lays out the panel
                ' shown at once and is saved to the Columnas setting.
                frm.ColumnasToolStripMenuItem7.PerformClick()
                Assert.Equal(4, Columnas(frm.PanelSD1))
                Assert.Equal("4", SWIFT.My.MySettings.Default.Columnas)
                Assert.Equal({False, False, True}, {frm.ColumnasToolStripMenuItem5.Checked, frm.ColumnasToolStripMenuItem6.Checked, frm.ColumnasToolStripMenuItem7.Checked})
                frm.ColumnasToolStripMenuItem5.PerformClick()
                Assert.Equal(2, Columnas(frm.PanelSD1))
            End Sub)
        ' Checked after the form has closed, so the last choice, "2", is still in the settings.
        Assert.Equal("2", SWIFT.My.MySettings.Default.Columnas)
    End Sub

    <Fact>
    Public Sub LanguageItemsSwitchTextsAndPanelsStillLayOut()
        SWIFT.My.MySettings.Default.Columnas = "2"
        EnFormulario(
            Sub(frm)
                ' Item 6 switches to Spanish, so the clear-notes button reads "Borrar notas".
                frm.ToolStripMenuItem6.PerformClick()
                Assert.Equal("Borrar notas", frm.butBorrarOBS.Text)
                frm.arbol.SelectedNode = frm.arbol.Nodes("NodoOPT")
                Assert.Equal("PanelOPT", Visibles(frm))
                Assert.Equal(2, Columnas(frm.PanelOPT))
                ' After the language change each control of the panel must still end within the
                ' panel's width.
                Assert.True(frm.PanelOPT.Controls.Cast(Of Control).All(Function(c) c.Right <= frm.PanelOPT.Width))
                frm.ToolStripMenuItem7.PerformClick()
                ' Item 7 is only required to leave Spanish; item 5 brings English back.
                Assert.NotEqual("Borrar notas", frm.butBorrarOBS.Text)
                frm.ToolStripMenuItem5.PerformClick()
                Assert.Equal("Clear notes", frm.butBorrarOBS.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub PortItemSetsPuertoAndIsRefusedWhileConnected()
        ' Resets the device and sets Puerto to "1" before the form opens.
        Dispositivo.Equipo()
        EnFormulario(
            Sub(frm)
                ' Mono's GetPortNames reports /dev names, so the menu gets the item Load would add
                ' for COM3, with the program's own handler.
                Dim manejador As MethodInfo = GetType(FrmPrincipal).GetMethod("GestionClickSeleccionPuerto", BindingFlags.NonPublic Or BindingFlags.Instance)
                ' The menu item is bound to the form's own private handler, so clicking it runs
                ' the same code as a port item added by the form.
                Dim com3 As New ToolStripMenuItem("COM 3", Nothing, CType([Delegate].CreateDelegate(GetType(EventHandler), frm, manejador), EventHandler))
                frm.ToolStripMenuItem2.DropDownItems.Add(com3)
                frm.butRemoteSearch.PerformClick()
                Ui.Mensajes.Clear()
                ' While connected the port change is refused with CerrarConexion, and the setting
                ' and the item's check stay as they were.
                com3.PerformClick()
                Assert.Equal({SWIFT.My.Resources.textos.CerrarConexion}, Ui.Mensajes)
                Ui.Mensajes.Clear()
                Assert.Equal("1", SWIFT.My.MySettings.Default.Puerto)
                Assert.False(com3.Checked)
                frm.butDesconectar.PerformClick()
                com3.PerformClick()
                ' After disconnecting, the item text "COM 3" sets Puerto to "3" and the shared
                ' port to "COM3".
                Assert.Equal("3", SWIFT.My.MySettings.Default.Puerto)
                Assert.True(com3.Checked)
                Assert.Equal("COM3", GlobalSerialPort.PortName)
            End Sub)
    End Sub

    <Fact>
    Public Sub SaveAsNewAndOpenBringBackTheSavedConfiguration()
        ' A new GUID in the file name keeps test runs from sharing a file.
        Dim ruta As String = Path.Combine(Path.GetTempPath(), "frm6-" & Guid.NewGuid().ToString("N") & ".ucfg")
        Dim titulo As String = "Configuration - SWIFT PC Version 1.0.0.0 [" & Path.GetFileName(ruta) & "]"
        EnFormulario(
            Sub(frm)
                frm.DEF_UN.SelectedIndex = 2
                frm.DEF_CAP.Text = "3000"
                frm.txtObservacionesFichero.Text = "first notes"
                ' The dialog's answer is queued before the menu click that opens it.
                ResponderArchivo(frm.SaveFileDialog1, ruta)
                frm.GuardarcomoToolStripMenuItem.PerformClick()
                Assert.Equal({SWIFT.My.Resources.textos.ArchivoSalvadoconÉxito}, Ui.Mensajes)
                Assert.Equal(titulo, frm.Text)
                Ui.Mensajes.Clear()
                frm.NuevoToolStripMenuItem.PerformClick()
                Assert.EndsWith("[New file]", frm.Text)
                ' New brings back the defaults: unit index 0, capacity "6000" and empty notes.
                Assert.Equal({0, "6000", ""}, {frm.DEF_UN.SelectedIndex, frm.DEF_CAP.Text, frm.txtObservacionesFichero.Text})
                ResponderArchivo(frm.OpenFile, ruta)
                frm.AbrirToolStripMenuItem.PerformClick()
                Assert.Equal(titulo, frm.Text)
                Assert.Equal({2, "3000", "first notes"}, {frm.DEF_UN.SelectedIndex, frm.DEF_CAP.Text, frm.txtObservacionesFichero.Text})
            End Sub)
        Dim xml As New XmlDocument
        xml.Load(ruta)
        ' The file is deleted once read; its version tag is expected to be "SW00004".
        File.Delete(ruta)
        Assert.Equal("SW00004", xml.SelectSingleNode("Configuracion/VERSION/FILE").InnerText)
    End Sub

    ''' <summary>
    ''' The unsaved-changes question, the version check on load and the fall-back to defaults of a
    ''' bad value, on a file written by the program and then edited.
    ''' </summary>
    <Fact>
    Public Sub FileRulesUnsavedChangesVersionAndBadValues()
        Dim ruta As String = Path.Combine(Path.GetTempPath(), "frm6-" & Guid.NewGuid().ToString("N") & ".ucfg")
        Dim guardado As New XmlDocument
        ' The unsaved-changes question is expected as both texts joined by one space.
        Dim cambios As String = SWIFT.My.Resources.textos.CambiosDetectados1 & " " & SWIFT.My.Resources.textos.CambiosDetectados2
        ' Opens the saved file with one value changed; gives the messages, unit index and capacity.
        Dim abrir =
            Function(frm As FrmPrincipal, clave As String, valor As String) As Object()
                ' Each call clones the saved document, so every open changes exactly one value of
                ' the original save.
                Dim xml As XmlDocument = CType(guardado.CloneNode(True), XmlDocument)
                xml.SelectSingleNode("Configuracion/" & clave).InnerText = valor
                xml.Save(ruta)
                Ui.Mensajes.Clear()
                ResponderArchivo(frm.OpenFile, ruta)
                frm.AbrirToolStripMenuItem.PerformClick()
                Return {String.Join("|", Ui.Mensajes), frm.DEF_UN.SelectedIndex, frm.DEF_CAP.Text}
            End Function
        EnFormulario(
            Sub(frm)
                ' Save on a new file has no name: the program says so and offers Save As, cancelled
                ' here, so the changes stay unsaved and New asks before dropping them.
                frm.DEF_UN.SelectedIndex = 2
                ResponderArchivo(frm.SaveFileDialog1, Nothing)
                frm.GuardarToolStripMenuItem.PerformClick()
                ' No to the unsaved-changes question keeps the form as it is, so the unit stays at
                ' index 2; Yes below lets New reset it.
                Ui.Respuesta = DialogResult.No
                frm.NuevoToolStripMenuItem.PerformClick()
                Assert.Equal({SWIFT.My.Resources.textos.NombreArchivoNoDefinido, cambios}, Ui.Mensajes)
                Assert.Equal(2, frm.DEF_UN.SelectedIndex)
                Ui.Respuesta = DialogResult.Yes
                frm.NuevoToolStripMenuItem.PerformClick()
                Assert.Equal(0, frm.DEF_UN.SelectedIndex)
                Ui.Respuesta = DialogResult.OK
                frm.DEF_UN.SelectedIndex = 4
                frm.DEF_CAP.Text = "5000"
                ResponderArchivo(frm.SaveFileDialog1, ruta)
                frm.GuardarcomoToolStripMenuItem.PerformClick()
                ' The saved file, with unit 4 and capacity 5000, is the starting point for every
                ' edited open below.
                guardado.Load(ruta)
                ' Not a SWIFT file: nothing is loaded. A newer version warns and loads.
                Assert.Equal({SWIFT.My.Resources.textos.FicheroDeConfiguracionNoCompatible, 0, "6000"}, abrir(frm, "VERSION/FILE", "XX00004"))
                Assert.Equal({SWIFT.My.Resources.textos.FileConfNewVersion, 4, "5000"}, abrir(frm, "VERSION/FILE", "SW00005"))
                ' A bad value takes its default and the file is reported incomplete.
                Assert.Equal({SWIFT.My.Resources.textos.ErrConfigFileIncompleto, 0, "5000"}, abrir(frm, "DEF/UN", "x-kg"))
                Assert.Equal({SWIFT.My.Resources.textos.ErrConfigFileIncompleto, 4, "6000"}, abrir(frm, "DEF/CAP", "abc"))
                ' A bad decimal point stops the load.
                Assert.Equal({SWIFT.My.Resources.textos.ErrorFichero & vbCrLf & "DEF - DP", 0, "6000"}, abrir(frm, "DEF/DP", "x-0"))
                Ui.Mensajes.Clear()
            End Sub)
        File.Delete(ruta)
    End Sub

    <Fact>
    Public Sub PrintPagesTheWholeConfiguration()
        Dim paginas As Integer = 0
        EnFormulario(
            Sub(frm)
                ' Under Mono PrintDocument.Print, whatever its PrintController, and the program's
                ' QueryPageSettings handler read the paper of an installed printer and throw
                ' without one, so the run is driven here as Print drives it, onto blank A4 pages;
                ' the pages come from the program's BeginPrint and PrintPage handlers.
                Dim documento As PrintDocument = frm.PrintDocument1
                ' The form's print handlers are reached through PrintDocument's protected On
                ' methods, called by reflection.
                Dim lanzar = Sub(evento As String, args As EventArgs) GetType(PrintDocument).GetMethod(evento, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(documento, {args})
                ' Sixty repeats of "notes" make the notes long enough that their length counts
                ' towards the pages.
                frm.txtObservacionesFichero.Text = String.Join(" ", Enumerable.Repeat("notes", 60))
                lanzar("OnBeginPrint", New PrintEventArgs)
                ' 827 × 1169 is A4 in hundredths of an inch, the unit PrintPageEventArgs bounds
                ' use.
                Using hoja As New Bitmap(827, 1169), g As Graphics = Graphics.FromImage(hoja)
                    Dim pagina As PrintPageEventArgs
                    Do
                        ' Fresh arguments are built for each page because the handler sets
                        ' HasMorePages on each one.
                        pagina = New PrintPageEventArgs(g, New Rectangle(0, 0, 827, 1169), New Rectangle(0, 0, 827, 1169), New PageSettings)
                        lanzar("OnPrintPage", pagina)
                        paginas += 1
                    Loop While pagina.HasMorePages AndAlso paginas < 20
                End Using
                lanzar("OnEndPrint", New PrintEventArgs)
            End Sub)
        Assert.Equal(3, paginas)
    End Sub

    <Fact>
    Public Sub HelpShowsItsTextAndNotesAreCleared()
        Dim ayuda As String = Nothing, notas As String = Nothing
        EnFormulario(
            Sub(frm)
                ' Queued before the menu click, because the help window blocks that click until it
                ' is closed.
                Ui.CuandoAbra(Of FormHelp)(
                    Sub(h)
                        ayuda = h.Label1.Text
                        h.Close()
                    End Sub)
                frm.AyudaToolStripMenuItem1.PerformClick()
                frm.txtObservacionesFichero.Text = "some notes"
                frm.butBorrarOBS.PerformClick()
                notas = frm.txtObservacionesFichero.Text
            End Sub)
        ' The help text only has to be present and longer than 100 characters; its wording is not
        ' checked.
        Assert.True(ayuda.Length > 100)
        Assert.Equal("", notas)
    End Sub

End Class
