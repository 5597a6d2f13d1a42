Imports System.Reflection
Imports SWIFT

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Jobs 1 to 4: the start, the language of the start screen, About and Exit.</summary>
Public Class StartTests

    ''' <summary>
    ''' Starts the program as a user does: FormStart's button opens the start screen, on which
    ''' enMenu runs once the configuration form has been built in the background.
    ''' </summary>
    Friend Shared Sub EnPantallaInicio(ByVal idioma As String, ByVal enMenu As Action(Of FormAccesoManual))
        My.MySettings.Default.PrimerArranque = 1199
        My.MySettings.Default.Idioma = idioma
        Ui.CuandoAbra(Of FormAccesoManual)(
            Sub(f)
                Dim cargado As FieldInfo = GetType(FormAccesoManual).GetField("Cargado", BindingFlags.NonPublic Or BindingFlags.Instance)
                Dim fin As Integer = Environment.TickCount + 60000
                While Not CBool(cargado.GetValue(f)) AndAlso Environment.TickCount < fin
                    Ui.Esperar(50)
                End While
                enMenu(f)
                If f.Visible Then f.Close()
            End Sub)
        Using inicio As New FormStart
            inicio.Button1.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub StartOpensStartScreenTitledWithLanguageAndVersion()
        Dim titulo As String = Nothing
        Ui.Run(Sub() EnPantallaInicio("en", Sub(f) titulo = f.Text))
        Assert.Equal("Main Screen - SWIFT PC  Version " & GetType(FormStart).Assembly.GetName().Version.ToString(), titulo)
    End Sub

End Class
