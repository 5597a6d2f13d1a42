''' <summary>
''' Mirrors a remote device's front panel: six seven-segment digits, four status LEDs, output and
''' input indicators, and keys that post a key code. The tmrONLINE tick polls the shared flag
''' bNuevaLecturaOnline. When the flag is set, the tick draws SegmentosOnline, enables the keys and
''' clears the flag. Until the first reading arrives, a dot animation runs and the connection icon
''' stays orange. The key handlers write uiCodiTeclaModbus for other code to consume. Callers set
''' the Online_* fields before showing the form, and read FuncionRetorno after it closes.
''' </summary>
Public Class FormONLINE

    ''' <summary>
    ''' True from Load until the first reading; it selects the dot animation and the orange icon.
    ''' </summary>
    Dim bIniciONLINE As Boolean
    ''' <summary>
    ''' Counts ticks while waiting, so the dot count advances once every 10 ticks.
    ''' </summary>
    Dim cntDelay As Integer = 0
    ''' <summary>
    ''' Number of dots drawn next; it cycles 1 to 6, then 0.
    ''' </summary>
    Dim cntPunts As Integer = 1
    Dim LastKey As PictureBox
    ''' <summary>
    ''' Stays "volver" unless butDesconectar changes it, so closing the window any other way means
    ''' return.
    ''' </summary>
    Public FuncionRetorno As String = "volver"
    ''' <summary>
    ''' These are copied into the labels only in Load, so changes after the form is shown are not
    ''' displayed.
    ''' </summary>
    Public Online_SNR As String
    Public Online_SW_VER As String
    Public Online_Cal_Cnt As String

    ''' <summary>
    ''' Stops the timer first so no tick touches the closing form, then saves the always-on-top
    ''' choice.
    ''' </summary>
    Private Sub FormONLINE_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        tmrONLINE.Enabled = False

        My.Settings.OnlineOnTop = TopMost
        My.Settings.Save()

    End Sub

    Private Sub FormONLINE_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Icon = My.Resources.swift00

        Display7Seg1.vSetModeRAM_On_Off(True)
        Display7Seg2.vSetModeRAM_On_Off(True)
        Display7Seg3.vSetModeRAM_On_Off(True)
        Display7Seg4.vSetModeRAM_On_Off(True)
        Display7Seg5.vSetModeRAM_On_Off(True)
        Display7Seg6.vSetModeRAM_On_Off(True)

        ' Zero dots means all six digits start blank.
        vPintaPuntos(0)

        lSNR.Text = Online_SNR
        lVER.Text = Online_SW_VER
        lCalCounter.Text = Online_Cal_Cnt

        bIniciONLINE = True

        ' Discards a reading flagged before the form opened, so the first frame drawn arrived
        ' after Load.
        bNuevaLecturaOnline = False

        ckbAlwaysOnTop.Checked = My.Settings.OnlineOnTop
        TopMost = My.Settings.OnlineOnTop

        picboxOUT4.Visible = bCuarta_DOUT_Presente
        LabelOUT4.Visible = bCuarta_DOUT_Presente

        ' Enabled last, once every flag and control the tick reads has been set.
        tmrONLINE.Enabled = True

    End Sub

    ''' <summary>
    ''' Pushes a frame: s(0) to s(5) go to Display7Seg6 down to Display7Seg1, and s(6) is a bitmask.
    ''' The array needs at least seven elements. Only changed digits are reassigned.
    ''' </summary>
    Private Sub DisplayOnlineRAW_Segments(ByVal s() As UShort)

        ' Static, so it keeps the last mask across calls; the indicators repaint only when the
        ' mask changes.
        Static iEstadoDOUT As UShort = &HFFFF

        If Display7Seg6.CustomPattern <> s(0) Then Display7Seg6.CustomPattern = s(0)
        If Display7Seg5.CustomPattern <> s(1) Then Display7Seg5.CustomPattern = s(1)
        If Display7Seg4.CustomPattern <> s(2) Then Display7Seg4.CustomPattern = s(2)
        If Display7Seg3.CustomPattern <> s(3) Then Display7Seg3.CustomPattern = s(3)
        If Display7Seg2.CustomPattern <> s(4) Then Display7Seg2.CustomPattern = s(4)
        If Display7Seg1.CustomPattern <> s(5) Then Display7Seg1.CustomPattern = s(5)

        If iEstadoDOUT <> s(6) Then

            iEstadoDOUT = s(6)

            ' Bits 1, 2, 4 and 8 light the PT, NET, Zero and Estable LEDs. For example, a mask of
            ' 145 (128+16+1) lights LedPT, OUT1 and IN1.
            If (s(6) And 1) <> 0 Then LedPT.BackColor = Color.Red Else LedPT.BackColor = Color.Black
            If (s(6) And 2) <> 0 Then LedNET.BackColor = Color.Red Else LedNET.BackColor = Color.Black
            If (s(6) And 4) <> 0 Then LedZero.BackColor = Color.Red Else LedZero.BackColor = Color.Black
            If (s(6) And 8) <> 0 Then LedEstable.BackColor = Color.Red Else LedEstable.BackColor = Color.Black

            ' Bits 16, 32 and 64 drive outputs 1 to 3, and bit 1024 drives output 4; bits 128, 256
            ' and 512 drive inputs 1 to 3.
            If (s(6) And 16) <> 0 Then picboxOUT1.Image = My.Resources.LedIO_ON Else picboxOUT1.Image = My.Resources.LedIO_OFF
            If (s(6) And 32) <> 0 Then picboxOUT2.Image = My.Resources.LedIO_ON Else picboxOUT2.Image = My.Resources.LedIO_OFF
            If (s(6) And 64) <> 0 Then picboxOUT3.Image = My.Resources.LedIO_ON Else picboxOUT3.Image = My.Resources.LedIO_OFF
            If (s(6) And 1024) <> 0 Then picboxOUT4.Image = My.Resources.LedIO_ON Else picboxOUT4.Image = My.Resources.LedIO_OFF

            If (s(6) And 128) <> 0 Then picboxIN1.Image = My.Resources.LedIO_ON Else picboxIN1.Image = My.Resources.LedIO_OFF
            If (s(6) And 256) <> 0 Then picboxIN2.Image = My.Resources.LedIO_ON Else picboxIN2.Image = My.Resources.LedIO_OFF
            If (s(6) And 512) <> 0 Then picboxIN3.Image = My.Resources.LedIO_ON Else picboxIN3.Image = My.Resources.LedIO_OFF

        End If

    End Sub

    Private Sub tmrONLINE_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrONLINE.Tick

        ' Remembers the last connection state painted, so the icon and the error screen change
        ' only on a state transition.
        Static stColor_conn As EstadoConexion = EstadoConexion.ST_CON_ERROR

        If bNuevaLecturaOnline Then

            ' One button's state stands in for all seven, so they are enabled once, on the first
            ' reading.
            If butReturnConfig.Enabled = False Then

                butReturnConfig.Enabled = True
                butDesconectar.Enabled = True
                butEXIT.Enabled = True
                butFUNC.Enabled = True
                butPRINT.Enabled = True
                butTARAR.Enabled = True
                butZERO.Enabled = True

            End If

            ' Cleared for good, which ends the animation and hands the icon over to enStConnexio.
            bIniciONLINE = False

            DisplayOnlineRAW_Segments(SegmentosOnline)

            bNuevaLecturaOnline = False

        ElseIf bIniciONLINE = True Then

            ' For example, at ticks 0, 10, 20 and so on, the dot counts drawn are 1, 2, 3, 4, 5,
            ' 6, 0, 1.
            If (cntDelay Mod 10) = 0 Then

                vPintaPuntos(cntPunts)

                cntPunts += 1

                If cntPunts > 6 Then cntPunts = 0

            End If

            cntDelay += 1

        End If

        If bIniciONLINE = False Then

            ' Returns early when nothing changed, so PantallaErrorComm runs once per entry into
            ' the error state.
            If stColor_conn = enStConnexio Then

                Exit Sub

            End If

            stColor_conn = enStConnexio

            Select Case enStConnexio

                Case EstadoConexion.ST_CON_CONECTADO
                    picConexion.Image = My.Resources.ConexionOK
                    picConexion.BackColor = Color.LimeGreen

                Case EstadoConexion.ST_CON_CONECTANDO
                    picConexion.Image = My.Resources.ErrorConexion
                    picConexion.BackColor = Color.Orange

                Case EstadoConexion.ST_CON_ERROR
                    picConexion.Image = My.Resources.ErrorConexion
                    picConexion.BackColor = Color.Red
                    ' Overwrites the last frame with the error pattern and turns off all
                    ' indicators.
                    PantallaErrorComm()

            End Select

        Else

            ' While waiting, the icon is repainted orange on every tick, whatever enStConnexio
            ' holds.
            picConexion.Image = My.Resources.ErrorConexion
            picConexion.BackColor = Color.Orange

        End If

    End Sub

    Private Sub butDesconectar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butDesconectar.Click

        ' The caller compares this exact string, so its spelling must stay as it is.
        FuncionRetorno = "desconetar"

        Me.Close()

    End Sub

    Private Sub butReturnConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butReturnConfig.Click

        FuncionRetorno = "volver"

        Me.Close()

    End Sub

    ''' <summary>
    ''' Puts pattern 128 on all six digits; s(6) stays 0, so every indicator is off.
    ''' </summary>
    Private Sub InitDisplay()

        Dim s(7) As UShort
        Dim k As Integer

        For k = 0 To 5

            s(k) = 128

        Next

        DisplayOnlineRAW_Segments(s)

    End Sub

    ''' <summary>
    ''' Puts pattern 1 on every digit, and the zero mask clears every LED and I/O indicator.
    ''' </summary>
    Private Sub PantallaErrorComm()

        Dim s(7) As UShort
        Dim k As Integer

        For k = 0 To 5

            s(k) = 1

        Next

        s(6) = 0

        DisplayOnlineRAW_Segments(s)

    End Sub

    ''' <summary>
    ''' Lights pattern 128 on the first n digits, starting from Display7Seg1. For example, n=2 sets
    ''' s(5) and s(4), lighting Display7Seg1 and Display7Seg2. With n=0 nothing is lit, and any n of
    ''' 6 or more lights all six.
    ''' </summary>
    Private Sub vPintaPuntos(ByVal n As Integer)

        Dim s(7) As UShort
        Dim k As Integer

        For k = 0 To 5

            If k < n Then

                s(5 - k) = 128

            Else

                s(5 - k) = 0

            End If

        Next

        DisplayOnlineRAW_Segments(s)

    End Sub

    ''' <summary>
    ''' Darkens the key at once; tmrTecla restores it on its next tick, using LastKey.
    ''' </summary>
    Private Sub SetColorTecla(ByRef tecobj As Object)

        LastKey = tecobj
        tecobj.BackColor = Color.Black
        tmrTecla.Enabled = True

    End Sub

    ''' <summary>
    ''' Each MouseDown handler posts its code: EXIT 1, ZERO 2, TARAR 3, PRINT 4, FUNC 5.
    ''' </summary>
    Private Sub butEXIT_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butEXIT.MouseDown

        SetColorTecla(butEXIT)

        uiCodiTeclaModbus = 1

    End Sub

    Private Sub butZERO_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butZERO.MouseDown

        SetColorTecla(butZERO)

        uiCodiTeclaModbus = 2

    End Sub

    Private Sub butTARAR_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butTARAR.MouseDown

        SetColorTecla(butTARAR)

        uiCodiTeclaModbus = 3

    End Sub

    Private Sub butFUNC_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butFUNC.MouseDown

        SetColorTecla(butFUNC)

        uiCodiTeclaModbus = 5

    End Sub

    Private Sub butPRINT_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butPRINT.MouseDown

        SetColorTecla(butPRINT)

        uiCodiTeclaModbus = 4

    End Sub

    Private Sub tmrTecla_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrTecla.Tick

        ' Disabled first so the restore runs once per press.
        tmrTecla.Enabled = False

        LastKey.BackColor = Color.MidnightBlue

    End Sub

    Private Sub picTeclaDoble_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picTeclaDoble.Click

        ' Replays a fixed sequence of 105 key codes (5 is FUNC and 2 is ZERO).
        Dim steps As Integer() = {5, 5, 2, 2, _
                                   5, 5, 5, 5, 5, 5, 5, 5, 2, 5, 5, 5, 5, 2, 2, _
                                   5, 5, 5, 5, 5, 5, 5, 5, 2, 5, 5, 5, 5, 2, 2, _
                                   5, 5, 5, 5, 5, 5, 5, 5, 2, 5, 5, 5, 5, 2, 2, _
                                   5, 5, 5, 5, 5, 5, 5, 5, 2, 5, 5, 5, 5, 2, 2, _
                                   5, 5, 5, 5, 5, 5, 5, 5, 2, 5, 5, 5, 5, 2, 2, _
                                   5, 5, 5, 5, 5, 5, 5, 5, 2, 5, 5, 5, 5, 2, 2, _
                                   5, 5, 5, 5, 5, 5, 5, 5, 2, 5, 5}

        Dim c As Integer
        ' The loop only advances after other code resets uiCodiTeclaModbus to zero. DoEvents keeps
        ' the timers and other keys running meanwhile, so a key pressed during replay can
        ' overwrite the posted code.
        For c = 0 To steps.Length - 1
            ' Show key down
            uiCodiTeclaModbus = steps(c)
            ' Wait for key off
            While uiCodiTeclaModbus
                Application.DoEvents()
            End While
        Next

    End Sub

    Private Sub ckbAlwaysOnTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbAlwaysOnTop.CheckedChanged

        ' Applied at once; the value is persisted only when the form closes.
        If ckbAlwaysOnTop.Checked Then

            TopMost = True

        Else

            TopMost = False

        End If

    End Sub

End Class
