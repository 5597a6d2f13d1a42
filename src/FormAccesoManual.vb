' Startup form of the program. On load it picks and stores the interface language, sets up the
' shared serial port and marks which COM numbers exist. Its buttons hide it while FrmPrincipal or
' FormBootLoader run modally. Each language change reapplies this form's resources and starts the
' worker thread Proceso, which marshals onto the UI thread to rebuild FrmPrincipal and then sets
' Cargado, the flag the calibration button waits on. Received serial bytes, from DataReceived or
' from a polling thread under Mono, are gathered under RxLock into the shared receive buffers and
' turned into Response and FlagLectura for code that waits on those values.
Imports System.Threading
Imports System.ComponentModel
Imports Microsoft.VisualBasic
Imports System
Imports System.IO.Ports

Public Class FormAccesoManual
    '
    ' Creacion de hilos
    Dim Proceso As Thread
    ''' <summary>
    ''' Set True by the worker once FrmPrincipal has been rebuilt and reset to False before each
    ''' rebuild; butCalibracion_Click waits for it.
    ''' </summary>
    Dim Cargado As Boolean = False
    ''' <summary>
    ''' The instance shown by butCalibracion_Click; it is replaced on each language change and kept
    ''' between showings.
    ''' </summary>
    Dim formPrincipal As FrmPrincipal
    ''' <summary>
    ''' Serialises DataReceived, the Mono polling thread and ErrorReceived, which all touch
    ''' RxCounter and the receive buffers.
    ''' </summary>
    Private ReadOnly RxLock As New Object
    Private _synchronizationContext As SynchronizationContext
    ''' <summary>
    ''' Builds the window title as the localized name, then the program name and the assembly
    ''' version; any lang other than "es-ES" or "zh-Hans", such as "en", gives the English name.
    ''' </summary>
    Private Sub PonerTituloProgInicial(ByVal lang As String)
        Dim strTitulo As String
        Select Case (lang)
            Case "es-ES"
                strTitulo = "Pantalla Principal" & " - "
            Case "zh-Hans"
                strTitulo = "主窗口" & " - "
            Case Else
                strTitulo = "Main Screen" & " - "
        End Select
        strTitulo = strTitulo & "SWIFT PC  " & String.Format(My.Resources.textos.Version & " {0}", My.Application.Info.Version.ToString)
        Me.Text = strTitulo
    End Sub

    Private Sub FormInicial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = My.Resources.swift00
        _synchronizationContext = SynchronizationContext.Current

        Idioma_ch.Visible = True

        DirectoriPrograma = My.Computer.FileSystem.CurrentDirectory
        Dim SysIdioma As String

        ' First-start detection: when the stored marker differs from 1199, the language comes from
        ' the installed UI culture's two-letter code ("es", "zh", else English). It is saved, and
        ' the marker is written so this block runs once.
        If My.Settings.PrimerArranque <> 1199 Then
            My.Settings.PrimerArranque = 1199
            SysIdioma = My.Computer.Info.InstalledUICulture.TwoLetterISOLanguageName.ToString
            Select Case SysIdioma
                Case "es"
                    SeleccionaNuevoIdioma("es-ES")
                    My.Settings.Idioma = "es-ES"

                Case "zh"
                    SeleccionaNuevoIdioma("zh-Hans")
                    My.Settings.Idioma = "zh-Hans"
                Case Else
                    SeleccionaNuevoIdioma("en")
                    My.Settings.Idioma = "en"
            End Select
            My.Settings.Save()
            Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(My.Settings.Idioma)
            Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(My.Settings.Idioma)
        End If

        ' Maps the stored language onto the combo index and menu check, and an unknown value falls
        ' back to English. Setting SelectedIndex raises SelectedIndexChanged when the index
        ' changes, which reapplies the language and starts the background build of FrmPrincipal.
        If My.Settings.Idioma = "" Then
            My.Settings.Idioma = "en"
            cmbIdioma.SelectedIndex = 0
        Else
            Select Case My.Settings.Idioma
                Case "en"
                    cmbIdioma.SelectedIndex = 0
                    Idioma_en.Checked = True
                Case "es-ES"
                    cmbIdioma.SelectedIndex = 1
                    Idioma_es.Checked = True
                Case "zh-Hans"
                    cmbIdioma.SelectedIndex = 2
                    Idioma_ch.Checked = True
                Case Else
                    My.Settings.Idioma = "en"
                    cmbIdioma.SelectedIndex = 0
                    Idioma_en.Checked = True
            End Select
        End If

        ' A missing port number defaults to 1, so PortName becomes "COM1".
        If My.Settings.PuertoBL = "" Then
            My.Settings.PuertoBL = 1
            My.Settings.Save()
        End If

        ' SerialPort1 is published as GlobalSerialPort. It is closed first because SerialPort
        ' refuses a new PortName while open, then set to 38400 baud, 8 data bits, no parity, one
        ' stop bit and code page 1252 for text.
        GlobalSerialPort = SerialPort1
        If GlobalSerialPort.IsOpen = True Then GlobalSerialPort.Close()
        GlobalSerialPort.PortName = "COM" & My.Settings.PuertoBL
        GlobalSerialPort.BaudRate = 38400
        GlobalSerialPort.Parity = Parity.None
        GlobalSerialPort.DataBits = 8
        GlobalSerialPort.StopBits = StopBits.One
        GlobalSerialPort.WriteBufferSize = 512
        GlobalSerialPort.Encoding = System.Text.Encoding.GetEncoding(1252)

        'Buscar puertos disponibles
        Dim ListaPortsDisponibles() As String = SerialPort.GetPortNames
        Dim z As Integer
        Dim NumCOM As Integer
        ' For example "COM12" gives "12" and marks listaPuertos(12); names whose remainder is not
        ' numeric are skipped.
        For z = 0 To ListaPortsDisponibles.Length - 1
            StrNumCom = ListaPortsDisponibles(z).ToString.Substring(3) 'Como de momento solo aceptamos puertos que referenciemos como COM1...COM99 hemos de quitar las tres primeras letras al nombre del Port.  Ej: Si el nombre del port cara actual es "COMN", entonces la variable interna que va a contener ese texto  será " COMN"
            If IsNumeric(StrNumCom) Then
                NumCOM = CInt(StrNumCom)
                listaPuertos(NumCOM) = True
            End If
        Next z

        ' Mono never raises DataReceived, so there a background thread hands the arriving bytes
        ' to the same handler.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            Dim lector As New Thread(AddressOf LeerPuertoMono)
            lector.IsBackground = True
            lector.Start()
        End If
    End Sub

    ''' <summary>
    ''' Polling loop for Mono that checks every millisecond and calls the DataReceived handler,
    ''' which reads all waiting bytes itself and ignores its event argument. It ends once the form
    ''' is disposed, and exceptions, such as the port closing between the two checks, only cause a
    ''' pause.
    ''' </summary>
    Private Sub LeerPuertoMono()
        Do Until IsDisposed
            Try
                If SerialPort1.IsOpen AndAlso SerialPort1.BytesToRead > 0 Then
                    SerialPort1_DataReceived(SerialPort1, Nothing)
                Else
                    Thread.Sleep(1)
                End If
            Catch ex As Exception
                Thread.Sleep(1)
            End Try
        Loop
    End Sub

    Private Sub butSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSalir.Click
        Me.Close()
    End Sub

#Region "Métodos"
    Private Sub butCalibracion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCalibracion.Click
        Dim timerInicio As Double = Environment.TickCount()
        Dim LocalFormPrincipal As FrmPrincipal
        
        ' Pumps messages until the worker has finished building FrmPrincipal, so the button also
        ' works right after a language change.
        Do While Cargado = False
            Application.DoEvents()
        Loop

        LocalFormPrincipal = formPrincipal
        
        ' The form is hidden while the modal FrmPrincipal runs and reappears when it closes. The
        ' instance is not disposed here, so the same one is shown again until the next language
        ' change replaces it.
        Me.Visible = False
        LocalFormPrincipal.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub butBootLoader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBootLoader.Click
        ' A new FormBootLoader is created each time and disposed after its modal run.
        Dim LocalFormBootLoader As New FormBootLoader
        Me.Visible = False
        LocalFormBootLoader.ShowDialog()
        LocalFormBootLoader.Dispose()
        Me.Visible = True
    End Sub

    Private Sub cmbIdioma_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbIdioma.SelectedIndexChanged
        ' Indexes 0, 1 and 2 map to en, es-ES and zh-Hans, and -1 or any other index falls back to
        ' English. The choice is saved and FrmPrincipal rebuilt so it opens in the new language.
        Select Case (cmbIdioma.SelectedIndex())
            Case 0  'Ingles
                SeleccionaNuevoIdioma("en")
                My.Settings.Idioma = "en"
            Case 1  'Español
                SeleccionaNuevoIdioma("es-ES")
                My.Settings.Idioma = "es-ES"
            Case 2  'Chino
                SeleccionaNuevoIdioma("zh-Hans")
                My.Settings.Idioma = "zh-Hans"
            Case Else
                SeleccionaNuevoIdioma("en")
                My.Settings.Idioma = "en"

        End Select
        My.Settings.Save()
        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(My.Settings.Idioma)
        Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(My.Settings.Idioma)
        CargaEnBackgroundFormPrincipal()
    End Sub

    ''' <summary>
    ''' Sets both cultures before ChangeLanguage so the resource lookups and the title use lang;
    ''' CurrentCulture.ToString() returns the same name, for example "zh-Hans".
    ''' </summary>
    Private Sub SeleccionaNuevoIdioma(ByVal lang As String)
        Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(lang)
        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(lang)
        ChangeLanguage(Thread.CurrentThread.CurrentCulture.ToString())
        _synchronizationContext = SynchronizationContext.Current
        PonerTituloProgInicial(lang)
    End Sub

    ''' <summary>
    ''' ToolStrip menu items are not in Controls, so the recursive walk does not reach them, and the
    ''' four listed here get their resources by name.
    ''' </summary>
    Private Sub ChangeLanguage(ByVal lang As String)
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(FormAccesoManual))
        For Each control As Control In Me.Controls
            Call CambiaControles(control, lang)
        Next
        resources.ApplyResources(Me.Idioma_en, Me.Idioma_en.Name, New System.Globalization.CultureInfo(lang))
        resources.ApplyResources(Me.Idioma_es, Me.Idioma_es.Name, New System.Globalization.CultureInfo(lang))
        resources.ApplyResources(Me.IdiomaToolStripMenuItem, Me.IdiomaToolStripMenuItem.Name, New System.Globalization.CultureInfo(lang))        'Idioma
        resources.ApplyResources(Me.AcercaDeToolStripMenuItem, Me.AcercaDeToolStripMenuItem.Name, New System.Globalization.CultureInfo(lang))

    End Sub

    ''' <summary>
    ''' Applies this form's resources keyed by the control's Name, then recurses into its children
    ''' so controls inside containers change too.
    ''' </summary>
    Public Sub CambiaControles(ByVal cont As Control, ByVal lang As String)
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(FormAccesoManual))
        resources.ApplyResources(cont, cont.Name, New System.Globalization.CultureInfo(lang))
        For Each control As Control In cont.Controls
            Call CambiaControles(control, lang)
        Next
    End Sub

    ''' <summary>
    ''' Cargado goes False before the thread starts, so a click on the calibration button waits for
    ''' this new build rather than using the previous form.
    ''' </summary>
    Private Sub CargaEnBackgroundFormPrincipal()
        Cargado = False
        Proceso = New Thread(New ThreadStart(AddressOf CreacionFormPrincipal))
        Proceso.Start()
    End Sub

    ''' <summary>
    ''' Body of Proceso: SetForm with Nothing builds a fresh FrmPrincipal on the UI thread.
    ''' </summary>
    Public Sub CreacionFormPrincipal()
        SetForm(Nothing)
        ' EndInvoke waits for the UI thread, so Cargado is set only after the form exists.
        Cargado = True
    End Sub
    Delegate Sub SetTextCallback(ByVal fr As FrmPrincipal)

    ''' <summary>
    ''' FrmPrincipal must be created on the UI thread, so calls from the worker thread are
    ''' marshalled. While Load still runs, Mono answers InvokeRequired False on any thread (and
    ''' Invoke then runs in place), so the worker is recognised as Proceso and the call is posted.
    ''' </summary>
    Private Sub SetForm(ByVal fr As FrmPrincipal)
        ' Worker path: the call is re-posted to the UI thread, and EndInvoke blocks Proceso until
        ' that run completes.
        If Thread.CurrentThread Is Proceso Then
            Dim d As New SetTextCallback(AddressOf SetForm)
            Me.EndInvoke(Me.BeginInvoke(d, New Object() {fr}))
        Else
            ' UI-thread path: the cultures are set from the saved language so FrmPrincipal loads
            ' its resources in it.
            Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(My.Settings.Idioma)
            Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(My.Settings.Idioma)
            ' A previous instance that is visible, because it is being shown modally, is left
            ' alone; a hidden one is disposed before being replaced.
            If formPrincipal IsNot Nothing AndAlso Not formPrincipal.Visible Then formPrincipal.Dispose()
            formPrincipal = New FrmPrincipal
        End If
    End Sub

    Private Sub AcercaDeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcercaDeToolStripMenuItem.Click
        'Mostrar las ventana frmAcercaDe
        Dim AcercaDe As New AboutBox
        AcercaDe.ShowDialog()

    End Sub

    Private Sub Idioma_es_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Idioma_es.Click
        ' Unchecks every entry in the language menu and checks only the clicked one, then applies,
        ' saves and rebuilds as the combo box does.
        Dim loMenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        For Each item As ToolStripMenuItem In IdiomaToolStripMenuItem.DropDownItems
            item.Checked = False
        Next item
        loMenuItem.Checked = True
        SeleccionaNuevoIdioma("es-ES")
        My.Settings.Idioma = "es-ES"
        My.Settings.Save()
        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(My.Settings.Idioma)
        Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(My.Settings.Idioma)
        CargaEnBackgroundFormPrincipal()
    End Sub

    Private Sub Idioma_en_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Idioma_en.Click
        ' Same sequence as Idioma_es_Click, for English.
        Dim loMenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        For Each item As ToolStripMenuItem In IdiomaToolStripMenuItem.DropDownItems
            item.Checked = False
        Next item
        loMenuItem.Checked = True
        SeleccionaNuevoIdioma("en")
        My.Settings.Idioma = "en"
        My.Settings.Save()
        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(My.Settings.Idioma)
        Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(My.Settings.Idioma)
        CargaEnBackgroundFormPrincipal()
    End Sub

    Private Sub Idioma_ch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Idioma_ch.Click
        ' Same sequence as Idioma_es_Click, for zh-Hans.
        Dim loMenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        For Each item As ToolStripMenuItem In IdiomaToolStripMenuItem.DropDownItems
            item.Checked = False
        Next item
        loMenuItem.Checked = True
        SeleccionaNuevoIdioma("zh-Hans")
        My.Settings.Idioma = "zh-Hans"
        My.Settings.Save()
        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(My.Settings.Idioma)
        Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(My.Settings.Idioma)
        CargaEnBackgroundFormPrincipal()
    End Sub
#End Region

    Private Sub butREMOTEACC_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    
    Private Sub butRemoteAccess_Click(ByVal sender As Object, ByVal e As EventArgs)

       
    End Sub 

#Region "Funciones varias"
    ''' <summary>
    ''' Linear search of the first NumBytes bytes, so NumBytes 0 or less returns False. Buf is only
    ''' read.
    ''' </summary>
    Private Function BuscarEnBuffer(ByRef Buf() As Byte, ByVal NumBytes As Integer, ByVal SearchByte As Byte) As Boolean
        Dim i As Integer
        For i = 0 To NumBytes - 1
            If Buf(i) = SearchByte Then
                Return (True)
            End If
        Next
        Return (False)
    End Function
#End Region

#Region "Métodos para gestionar el puerto serie"

    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        Dim FinDeMensajeLeido As Boolean = False
        Dim i As Integer
        SyncLock RxLock
            Try
                ' Everything waiting is read in one call and appended at RxCounter, so a reply may
                ' arrive over several events.
                Dim NumBytes As Integer = SerialPort1.BytesToRead

                Dim RxArrayTemp(NumBytes - 1) As Byte
                SerialPort1.Read(RxArrayTemp, 0, NumBytes)
                ' buffer overflow:
                If (RxCounter + NumBytes) > 2000 Then
                    RxCounter = 0
                    Exit Sub
                End If

                For i = 0 To NumBytes - 1
                    ' In pseudo-binary mode the raw bytes go to BufRxRAW and &H8D marks the frame
                    ' end; otherwise the bytes go straight to BufRx.
                    If PseudoBinFormat Then
                        BufRxRAW(RxCounter + i) = RxArrayTemp(i)
                        If RxArrayTemp(i) = &H8D Then EndOfFrameKinetisBootMode = True
                    Else
                        BufRx(RxCounter + i) = RxArrayTemp(i)
                    End If

                    If RxArrayTemp(i) = ByteFinalDeMensaje Then FinDeMensajeLeido = True
                Next i
                RxCounter = RxCounter + NumBytes

                ' The reply is classified only when the end byte arrived and Response is "W". Byte
                ' 6 anywhere in the buffer gives "ACK", else byte 21 gives "NACK", else the first
                ' RxCounter bytes are copied to BufResponseRAW with their count and Response
                ' becomes "RESP".
                If FinDeMensajeLeido Then
                    If Response = "W" Then
                        '======================================================================
                        If BuscarEnBuffer(BufRx, RxCounter, 6) Then
                            Response = "ACK"
                        ElseIf BuscarEnBuffer(BufRx, RxCounter, 21) Then
                            Response = "NACK"
                        Else
                            System.Buffer.BlockCopy(BufRx, 0, BufResponseRAW, 0, RxCounter)
                            ResponseBytes = RxCounter
                            Response = "RESP"
                        End If
                    End If
                End If

                ' In bootloader mode, pseudo-binary frames are decoded once the end byte has been
                ' seen, and a malformed one gives "TIMEOUT". Plain replies are complete when
                ' RxCounter reaches NumBytesRx; for example, NumBytesRx 10 is met once 10 or more
                ' bytes have accumulated.
                If bInterrupcionModoBootloader Then
                    If PseudoBinFormat Then
                        If EndOfFrameKinetisBootMode Then
                            If DecodeRxCodedFrameKinetis(RxCounter) = True Then
                                FlagLectura = "OK"
                            Else
                                FlagLectura = "TIMEOUT"
                            End If
                        End If
                    Else
                        If RxCounter >= NumBytesRx Then FlagLectura = "OK"
                    End If
                End If


            Catch ex As Exception
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Turns the pseudo-binary reply in BufRxRAW (&amp;H82, each byte as &amp;HC0 Or high nibble and
    ''' &amp;HC0 Or low nibble, &amp;H8D) back into the plain reply in BufRx (STX, bytes, CR), the
    ''' inverse of SendPeudoBinFormatFrame. False when the frame is not well formed.
    ''' </summary>
    Private Function DecodeRxCodedFrameKinetis(ByVal NumBytes As Integer) As Boolean
        Dim inicio As Integer = Array.IndexOf(BufRxRAW, CByte(&H82), 0, NumBytes)
        Dim fin As Integer = Array.IndexOf(BufRxRAW, CByte(&H8D), inicio + 1, NumBytes - inicio - 1)
        ' Rejects a missing start or end marker and an odd number of bytes between them, since
        ' each decoded byte takes two raw bytes.
        If inicio < 0 Or fin < 0 Or (fin - inicio - 1) Mod 2 <> 0 Then Return False

        Dim n As Integer = 1
        BufRx(0) = 2
        ' For example, raw bytes 82 C1 C2 8D give inicio 0 and fin 3, so one pair at i = 1. BufRx
        ' becomes 02 12 0D, with n pointing at the next free position.
        For i As Integer = inicio + 1 To fin - 2 Step 2
            ' Each half must have high nibble C, or False is returned with BufRx already partly
            ' written.
            If (BufRxRAW(i) And &HF0) <> &HC0 Or (BufRxRAW(i + 1) And &HF0) <> &HC0 Then Return False
            BufRx(n) = ((BufRxRAW(i) And &HF) << 4) Or (BufRxRAW(i + 1) And &HF)
            n += 1
        Next
        BufRx(n) = 13
        Return True
    End Function

    ''' <summary>
    ''' After a line error the partial reply is dropped by resetting RxCounter under the same lock
    ''' the reader uses.
    ''' </summary>
    Private Sub SerialPort1_ErrorReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialErrorReceivedEventArgs) Handles SerialPort1.ErrorReceived
        SyncLock RxLock
            RxCounter = 0
        End SyncLock
    End Sub
#End Region

End Class
