Imports System.Reflection
Imports SWIFT

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The start, the language of the start screen, About and Exit.</summary>
Public Class StartTests

    ''' <summary>
    ''' Starts the program as a user does: FormStart's button opens the start screen, on which
    ''' enMenu runs once the configuration form has been built in the background.
    ''' </summary>
    Friend Shared Sub EnPantallaInicio(ByVal idioma As String, ByVal enMenu As Action(Of FormAccesoManual))
        ' Written before the start, together with the language the caller passes.
        SWIFT.My.MySettings.Default.PrimerArranque = 1199
        SWIFT.My.MySettings.Default.Idioma = idioma
        ' Registered before FormStart is shown, so the start screen is caught when its button
        ' opens it.
        Ui.CuandoAbra(Of FormAccesoManual)(
            Sub(f)
                ' Cargado is private, so it is read by reflection, and enMenu waits up to 60
                ' seconds for it to become True.
                Dim cargado As FieldInfo = GetType(FormAccesoManual).GetField("Cargado", BindingFlags.NonPublic Or BindingFlags.Instance)
                Ui.EsperarHasta(Function() CBool(cargado.GetValue(f)), 60000)
                enMenu(f)
                ' Closed here only if enMenu left it visible; after butSalir it is already hidden.
                If f.Visible Then f.Close()
            End Sub)
        Using inicio As New FormStart
            inicio.Show()
            inicio.Button1.PerformClick()
        End Using
        ' Cleared so that the next test builds a new FormAccesoManual instead of reusing this one.
        SWIFT.My.MyProject.Forms.FormAccesoManual = Nothing
        ' Any message box shown during the run fails the test unless the caller removed its text.
        Assert.Empty(Ui.Mensajes)
    End Sub

    <Fact>
    Public Sub StartOpensStartScreenTitledWithLanguageAndVersion()
        Dim titulo As String = Nothing
        Ui.Run(Sub() EnPantallaInicio("en", Sub(f) titulo = f.Text))
        ' The expected title is the English caption followed by the assembly version.
        Assert.Equal("Main Screen - SWIFT PC  Version " & GetType(FormStart).Assembly.GetName().Version.ToString(), titulo)
    End Sub

    <Fact>
    Public Sub ChoosingSpanishChangesTextsTitleAndSavedSetting()
        Dim boton As String = Nothing, titulo As String = Nothing, mensaje As String = Nothing, leer As String = Nothing
        Ui.Run(Sub() EnPantallaInicio("en",
            Sub(f)
                ' Index 1 is the Spanish entry, which the later asserts on texts, title and the
                ' saved es-ES setting rely on.
                f.cmbIdioma.SelectedIndex = 1
                boton = f.butCalibracion.Text
                titulo = f.Text
                ' Read after the switch, so a non-English value shows that the resources changed
                ' too.
                mensaje = SWIFT.My.Resources.textos.Conectado
                ' The configuration form opened at once is the one rebuilt in Spanish.
                Ui.CuandoAbra(Of FrmPrincipal)(
                    Sub(p)
                        leer = p.butLeer.Text
                        ' Closed here so that the run can end.
                        p.Close()
                    End Sub)
                f.butCalibracion.PerformClick()
            End Sub))
        Assert.Equal("Configuración y calibración", boton)
        Assert.StartsWith("Pantalla Principal - SWIFT PC  Versión ", titulo)
        Assert.Equal("es-ES", SWIFT.My.MySettings.Default.Idioma)
        Assert.NotEqual("Connected", mensaje)
        Assert.Equal("Leer", leer)
    End Sub

    <Fact>
    Public Sub AboutShowsNameAndVersion()
        Dim nombre As String = Nothing, version As String = Nothing
        Ui.Run(Sub() EnPantallaInicio("en",
            Sub(f)
                Ui.CuandoAbra(Of AboutBox)(
                    Sub(a)
                        nombre = a.LabelProductName.Text
                        version = a.LabelVersion.Text
                        a.Close()
                    End Sub)
                f.AcercaDeToolStripMenuItem.PerformClick()
            End Sub))
        Assert.Equal("SWIFT PC", nombre)
        Assert.Equal("Version 1.0.0.0", version)
    End Sub

    <Fact>
    Public Sub ExitClosesStartScreen()
        Dim visible As Boolean = True
        Ui.Run(Sub() EnPantallaInicio("en",
            Sub(f)
                ' butSalir should hide the start screen, so EnPantallaInicio then skips its own
                ' Close.
                f.butSalir.PerformClick()
                visible = f.Visible
            End Sub))
        Assert.False(visible)
    End Sub

End Class
