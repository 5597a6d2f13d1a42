''' <summary>
''' Lets the user set two calibration values for an analog output, a minimum and a full-scale value,
''' in one of four output modes, and pushes the value being edited to the device while it is
''' adjusted. Up/down buttons, arrow keys and the mouse wheel only record input; a 200 ms timer
''' turns that input into steps, growing the step from 1 to 10, 25 and 100 as a press is held
''' longer. On each tick the timer packs the mode and the selected value into one word. It hands
''' that word to FrmPrincipal.bUpdateCalibDAC only when it differs from the last one sent, copying
''' both text boxes into the Declaraciones Min/Max arrays for the current mode at the same time.
''' ModeDac must be set before the form loads, since Load selects the matching mode button from it.
''' </summary>
Public Class FormAjusteSalidaAnalogica

    Public lTWMin As Long

    Public lTWFull As Long

    Public ModeDac As Declaraciones.DAC_MODE

    ''' <summary>
    ''' Timer period in ms; each active tick also adds this amount to lCntControlFase, so the phase
    ''' limits below are counted in steps of it.
    ''' </summary>
    Private Const INTERVAL_ITME As Integer = 200

    'Delay inicial per arranca la fase lenta.
    Private Const TEMPS_DELAY_INICIAL As Integer = 500

    'Temps màxim de pulsació (mS) que controla el canvi de fase lenta a fase mitja.
    Private Const TEMPS_FASE_LENTA As Integer = 5000

    'Temps màxim de pulsació (mS) que controla el canvi de fase mitaja a fase rapida.
    Private Const TEMPS_FASE_MITJA As Integer = 10000

    ''' <summary>
    ''' Step sizes per tick: 1 for single clicks, key presses and wheel notches, and 10, 25 and 100
    ''' in the slow, medium and fast hold phases.
    ''' </summary>
    Private Const VI_MINIM As Integer = 1
    Private Const VI_SLOW As Integer = 10
    Private Const VI_MEDIUM As Integer = 25
    Private Const VI_FAST As Integer = 100

    ''' <summary>
    ''' Range of both text boxes; 6553 times 10 is 65530, which still fits in the 16 low bits of the
    ''' word sent to the device.
    ''' </summary>
    Private Const MIN_TW_VALUE As Integer = 0
    Private Const MAX_TW_VALUE As Integer = 6553

    ''' <summary>
    ''' Step used by the held-press branch of tmrUpdate_Tick; it stays 0 until a hold reaches the
    ''' slow phase, and while it is non-zero the single-step branch is skipped.
    ''' </summary>
    Private iValorIncrement As Integer

    ''' <summary>
    ''' Milliseconds of uninterrupted input; reset to 0 on the first tick with no press, key or
    ''' wheel input.
    ''' </summary>
    Private lCntControlFase As Long

    'Fase actual de l'accio del pulsador.
    Private enFasePulse As Declaraciones.FasePulsacio

    ''' <summary>
    ''' Value of the selected text box, the one the timer sends; uiDAC_Config holds the mode shifted
    ''' left by one bit.
    ''' </summary>
    Private uiDAC_Value As Integer
    Private uiDAC_Config As Integer

    ''' <summary>
    ''' Last packed word handed to the device, used to skip repeated sends.
    ''' </summary>
    Private uiDAC_Value_Last As Integer


    ''' <summary>
    ''' One-shot requests from arrow keys and the mouse wheel, cleared by the timer when it uses
    ''' them; several events between two ticks yield a single step.
    ''' </summary>
    Private bCursorDown As Boolean
    Private bCursorUp As Boolean




    Private Sub FormAjusteSalidaAnalogica_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        ' Stops the ticks so nothing more is sent once the form is gone.
        tmrUpdate.Enabled = False

    End Sub

    Private Sub FormAjusteSalidaAnalogica_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        lCntControlFase = 0

        tmrUpdate.Interval = INTERVAL_ITME
        tmrUpdate.Enabled = True

        enFasePulse = Declaraciones.FasePulsacio.REPOS

        RB_TWMin.Checked = True

        txtTwMin.BackColor = System.Drawing.Color.White
        txtTwMin.Enabled = True

        txtTwFull.Enabled = False
        txtTwFull.BackColor = System.Drawing.Color.DarkGray

        'Valors per defecte
        For iCnt As Integer = 0 To 3
            Declaraciones.MinADCValue(iCnt) = Declaraciones.MinADCValueDefault(iCnt)
            Declaraciones.MaxADCValue(iCnt) = Declaraciones.MaxADCValueDefault(iCnt)
        Next

        ' Overwrites the defaults for the current mode with the text the boxes hold at load; the
        ' mode button checked below then reloads the boxes from these same entries.
        Declaraciones.MinADCValue(ModeDac) = Val(txtTwMin.Text)
        Declaraciones.MaxADCValue(ModeDac) = Val(txtTwFull.Text)

        ' Checking a mode button runs its CheckedChanged handler, which sets uiDAC_Config, fills
        ' both boxes and updates uiDAC_Value.
        Select Case ModeDac
            Case Declaraciones.DAC_MODE.MODE_4_20mA
                RB_Mode4_20.Checked = True
            Case Declaraciones.DAC_MODE.MODE_0_20mA
                RB_Mode0_20.Checked = True
            Case Declaraciones.DAC_MODE.MODE_0_5V
                RB_Mode0_5.Checked = True
            Case Declaraciones.DAC_MODE.MODE_0_10V
                RB_Mode0_10.Checked = True
        End Select

        ' Also set here because giving Checked the value it already has raises no CheckedChanged,
        ' so the mode handler may not run.
        uiDAC_Config = CInt(ModeDac) << 1


    End Sub

    Private Sub butUP_MouseDown(sender As Object, e As MouseEventArgs) Handles butUP.MouseDown
        ' ImageIndex doubles as the held state: the timer treats index 1 on butUP, and 3 on
        ' butDown, as a press in progress.
        butUP.ImageIndex = 1
    End Sub

    Private Sub butUP_MouseUp(sender As Object, e As MouseEventArgs) Handles butUP.MouseUp
        butUP.ImageIndex = 0

    End Sub

    Private Sub butUP_Click(sender As Object, e As EventArgs) Handles butUP.Click

        ' A short click, still in rest or the initial delay, steps by exactly 1; once a hold has
        ' reached the slow phase the timer has done the stepping, so the click that ends it adds
        ' nothing.
        If (enFasePulse = Declaraciones.FasePulsacio.REPOS) Or (enFasePulse = Declaraciones.FasePulsacio.DELAY_INICIAL) Then

            If RB_TWMin.Checked Then
                'Increment per clic.
                vIncrementObject(txtTwMin, VI_MINIM, MAX_TW_VALUE)
            Else
                vIncrementObject(txtTwFull, VI_MINIM, MAX_TW_VALUE)
            End If
        End If

    End Sub


    Private Sub butDown_Click(sender As Object, e As EventArgs) Handles butDown.Click

        If (enFasePulse = Declaraciones.FasePulsacio.REPOS) Or (enFasePulse = Declaraciones.FasePulsacio.DELAY_INICIAL) Then

            If RB_TWMin.Checked Then
                vDecrementObject(txtTwMin, VI_MINIM, MIN_TW_VALUE)
            Else
                vDecrementObject(txtTwFull, VI_MINIM, MIN_TW_VALUE)
            End If
        End If

    End Sub

    Private Sub butDown_MouseDown(sender As Object, e As MouseEventArgs) Handles butDown.MouseDown
        butDown.ImageIndex = 3
    End Sub

    Private Sub butDown_MouseUp(sender As Object, e As MouseEventArgs) Handles butDown.MouseUp
        butDown.ImageIndex = 2
    End Sub


    ''' <summary>
    ''' Adds increment to the box's numeric value (non-numeric text reads as 0 through Val), caps it
    ''' at maxValue, writes it back and makes it the value the timer sends.
    ''' </summary>
    Private Sub vIncrementObject(TxtObj As TextBox, increment As Integer, maxValue As Integer)

        Dim iValor As Integer

        iValor = Val(TxtObj.Text)

        iValor += increment

        If (iValor > maxValue) Then
            iValor = maxValue
        End If

        TxtObj.Text = iValor.ToString
        uiDAC_Value = iValor

    End Sub


    ''' <summary>
    ''' Mirror of vIncrementObject: the third argument is a floor, so with MIN_TW_VALUE the result
    ''' never drops below 0.
    ''' </summary>
    Private Sub vDecrementObject(TxtObj As TextBox, increment As Integer, maxValue As Integer)
        Dim iValor As Integer

        iValor = Val(TxtObj.Text)

        iValor -= increment

        If (iValor < maxValue) Then
            iValor = maxValue
        End If

        TxtObj.Text = iValor.ToString
        uiDAC_Value = iValor

    End Sub


    Private Sub tmrUpdate_Tick(sender As Object, e As EventArgs) Handles tmrUpdate.Tick
        Dim bMutacio As Boolean

        Dim uiDAC_Val_Send As Integer

        bMutacio = False

        ' Single steps from keys or the wheel run here only while no accelerated step is active;
        ' clearing the flags keeps the held-press branch below from stepping again with them in
        ' this tick.
        If iValorIncrement = 0 Then

            If bCursorUp = True Then
                bCursorUp = False

                bMutacio = True

                'Increment per clic.
                If RB_TWMin.Checked Then
                    vIncrementObject(txtTwMin, VI_MINIM, MAX_TW_VALUE)
                Else
                    vIncrementObject(txtTwFull, VI_MINIM, MAX_TW_VALUE)
                End If

            End If

            If bCursorDown = True Then
                bCursorDown = False

                bMutacio = True

                'Decrement per clic.
                If RB_TWMin.Checked Then
                    vDecrementObject(txtTwMin, VI_MINIM, MIN_TW_VALUE)
                Else
                    vDecrementObject(txtTwFull, VI_MINIM, MIN_TW_VALUE)
                End If

            End If

        End If


        ' Held-press branch: it steps by iValorIncrement, which is 0 during rest and the initial
        ' delay, so early ticks only mark input and advance the phase timer without changing the
        ' value.
        If RB_TWMin.Checked Then

            '¿Està apretat?
            If butUP.ImageIndex = 1 Or bCursorUp = True Then
                bCursorUp = False
                bMutacio = True

                'Increment per clic.
                vIncrementObject(txtTwMin, iValorIncrement, MAX_TW_VALUE)

            End If

            If butDown.ImageIndex = 3 Or bCursorDown = True Then
                bCursorDown = False
                bMutacio = True

                'Decrement per clic.
                vDecrementObject(txtTwMin, iValorIncrement, MIN_TW_VALUE)
            End If


        Else

            '¿Està apretat?
            If butUP.ImageIndex = 1 Or bCursorUp = True Then
                bCursorUp = False
                bMutacio = True

                'Increment per clic.
                vIncrementObject(txtTwFull, iValorIncrement, MAX_TW_VALUE)

            End If

            If butDown.ImageIndex = 3 Or bCursorDown = True Then
                bCursorDown = False
                bMutacio = True

                'Decrement per clic.
                vDecrementObject(txtTwFull, iValorIncrement, MIN_TW_VALUE)

            End If

        End If

        ' Trace of a steady hold: ticks at 200, 400 and 600 ms pass rest and the initial delay
        ' (600 > 500). The step becomes 10 at 800 ms and is first applied at 1000 ms. Above 5500
        ' ms the phase turns medium, applying 25 from 6000 ms, and above 10500 ms it turns fast,
        ' applying 100 from 11000 ms.
        If bMutacio Then

            lCntControlFase += INTERVAL_ITME

            Select Case enFasePulse

                Case Declaraciones.FasePulsacio.REPOS
                    'Està en repos.
                    iValorIncrement = 0
                    enFasePulse = Declaraciones.FasePulsacio.DELAY_INICIAL

                Case Declaraciones.FasePulsacio.DELAY_INICIAL

                    iValorIncrement = 0

                    If (lCntControlFase > TEMPS_DELAY_INICIAL) Then
                        enFasePulse = Declaraciones.FasePulsacio.FASE_LENTA
                    End If

                Case Declaraciones.FasePulsacio.FASE_LENTA

                    iValorIncrement = VI_SLOW

                    If lCntControlFase > (TEMPS_DELAY_INICIAL + TEMPS_FASE_LENTA) Then
                        enFasePulse = Declaraciones.FasePulsacio.FASE_MITJA
                    End If

                Case Declaraciones.FasePulsacio.FASE_MITJA

                    iValorIncrement = VI_MEDIUM

                    If lCntControlFase > (TEMPS_DELAY_INICIAL + TEMPS_FASE_MITJA) Then
                        enFasePulse = Declaraciones.FasePulsacio.FASE_RAPIDA

                    End If

                Case Declaraciones.FasePulsacio.FASE_RAPIDA

                    iValorIncrement = VI_FAST

            End Select
        Else
            ' A tick without input ends the hold and returns to rest, so the next press starts
            ' again with single steps.
            lCntControlFase = 0
            iValorIncrement = 0
            enFasePulse = Declaraciones.FasePulsacio.REPOS
        End If

        ' Word layout: the mode config lands in bits 17 and up, bit 16 is always set, and the
        ' value times 10 fills the low bits. For a mode value of 2 and a value of 100: (4 << 16)
        ' Or &H10000 Or 1000 = &H503E8.
        uiDAC_Val_Send = uiDAC_Config

        uiDAC_Val_Send = uiDAC_Val_Send << 16

        uiDAC_Val_Send = uiDAC_Val_Send Or &H10000

        uiDAC_Val_Send = uiDAC_Val_Send Or (uiDAC_Value * VI_SLOW)

        ' Sending only on change keeps an idle form silent; at each send the arrays for the
        ' current mode take both boxes' text as it stands.
        If uiDAC_Value_Last <> uiDAC_Val_Send Then
            uiDAC_Value_Last = uiDAC_Val_Send

            FrmPrincipal.bUpdateCalibDAC(CUInt(uiDAC_Val_Send))

            Declaraciones.MinADCValue(ModeDac) = Val(txtTwMin.Text)
            Declaraciones.MaxADCValue(ModeDac) = Val(txtTwFull.Text)
        End If


    End Sub

    Private Sub butOK_Click(sender As Object, e As EventArgs) Handles butOK.Click
        ' Setting DialogResult closes the form when it is shown modally.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' When RB_TWMin turns off, the full-scale box's value becomes the one sent, so this handler
    ''' picks the value for both directions of the switch.
    ''' </summary>
    Private Sub RB_TWMin_CheckedChanged(sender As Object, e As EventArgs) Handles RB_TWMin.CheckedChanged
        If RB_TWMin.Checked Then
            txtTwMin.BackColor = System.Drawing.Color.White
            txtTwMin.Enabled = True

            uiDAC_Value = Val(txtTwMin.Text)
        Else
            txtTwMin.BackColor = System.Drawing.Color.DarkGray
            txtTwMin.Enabled = False

            uiDAC_Value = Val(txtTwFull.Text)
        End If
        ' Value+1 is at most 6554, below the &H10000 bit that every packed word carries, so it
        ' never equals the next word and the next tick is sure to send.
        uiDAC_Value_Last = uiDAC_Value + 1
    End Sub

    ''' <summary>
    ''' Only changes the full-scale box's look and enabled state; the value to send is picked in
    ''' RB_TWMin_CheckedChanged.
    ''' </summary>
    Private Sub RB_TWFull_CheckedChanged(sender As Object, e As EventArgs) Handles RB_TWFull.CheckedChanged

        If RB_TWFull.Checked Then
            txtTwFull.BackColor = System.Drawing.Color.White
            txtTwFull.Enabled = True
        Else
            txtTwFull.BackColor = System.Drawing.Color.DarkGray
            txtTwFull.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Reloads uiDAC_Value from the active box after a mode change has refilled both boxes.
    ''' </summary>
    Private Sub UpdateSelectedOutput()
        If RB_TWMin.Checked Then
            uiDAC_Value = Val(txtTwMin.Text)
        Else
            uiDAC_Value = Val(txtTwFull.Text)
        End If

    End Sub


    ''' <summary>
    ''' Each mode handler swaps in that mode's stored min and full values, so the calibration pair
    ''' is kept per mode; the changed config makes the next tick's word differ, which triggers a
    ''' send.
    ''' </summary>
    Private Sub RB_Mode4_20_CheckedChanged(sender As Object, e As EventArgs) Handles RB_Mode4_20.CheckedChanged


        If RB_Mode4_20.Checked Then
            ModeDac = Declaraciones.DAC_MODE.MODE_4_20mA

            uiDAC_Config = CInt(ModeDac) << 1

            txtTwMin.Text = Declaraciones.MinADCValue(ModeDac).ToString
            txtTwFull.Text = Declaraciones.MaxADCValue(ModeDac).ToString

            UpdateSelectedOutput()

            RB_Mode4_20.BackColor = System.Drawing.Color.LawnGreen
        Else
            RB_Mode4_20.BackColor = System.Drawing.Color.LightSkyBlue
        End If

    End Sub

    Private Sub RB_Mode0_20_CheckedChanged(sender As Object, e As EventArgs) Handles RB_Mode0_20.CheckedChanged

        If RB_Mode0_20.Checked Then
            ModeDac = Declaraciones.DAC_MODE.MODE_0_20mA

            uiDAC_Config = CInt(ModeDac) << 1

            txtTwMin.Text = Declaraciones.MinADCValue(ModeDac).ToString
            txtTwFull.Text = Declaraciones.MaxADCValue(ModeDac).ToString

            UpdateSelectedOutput()

            RB_Mode0_20.BackColor = System.Drawing.Color.LawnGreen
        Else
            RB_Mode0_20.BackColor = System.Drawing.Color.LightSkyBlue
        End If

    End Sub


    Private Sub RB_Mode0_5_CheckedChanged(sender As Object, e As EventArgs) Handles RB_Mode0_5.CheckedChanged

        If RB_Mode0_5.Checked Then
            ModeDac = Declaraciones.DAC_MODE.MODE_0_5V

            uiDAC_Config = CInt(ModeDac) << 1

            txtTwMin.Text = Declaraciones.MinADCValue(ModeDac).ToString
            txtTwFull.Text = Declaraciones.MaxADCValue(ModeDac).ToString

            UpdateSelectedOutput()

            RB_Mode0_5.BackColor = System.Drawing.Color.LawnGreen
        Else
            RB_Mode0_5.BackColor = System.Drawing.Color.LightSkyBlue
        End If

    End Sub

    Private Sub RB_Mode0_10_CheckedChanged(sender As Object, e As EventArgs) Handles RB_Mode0_10.CheckedChanged

        If RB_Mode0_10.Checked Then
            ModeDac = Declaraciones.DAC_MODE.MODE_0_10V

            uiDAC_Config = CInt(ModeDac) << 1

            txtTwMin.Text = Declaraciones.MinADCValue(ModeDac).ToString
            txtTwFull.Text = Declaraciones.MaxADCValue(ModeDac).ToString

            UpdateSelectedOutput()

            RB_Mode0_10.BackColor = System.Drawing.Color.LawnGreen
        Else
            RB_Mode0_10.BackColor = System.Drawing.Color.LightSkyBlue
        End If

    End Sub


    Private Sub butCancelar_Click(sender As Object, e As EventArgs) Handles butCancelar.Click


    End Sub

    ''' <summary>
    ''' Typed text reaches the output only on Enter, where it is clamped to 0..6553 and written
    ''' back; the arrow keys set the one-shot flags the timer uses.
    ''' </summary>
    Private Sub txtTwMin_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTwMin.KeyDown

        If (e.KeyCode = Keys.Enter) Then
            Try
                uiDAC_Value = CInt(Math.Max(MIN_TW_VALUE, Math.Min(MAX_TW_VALUE, Val(txtTwMin.Text))))
                txtTwMin.Text = uiDAC_Value.ToString
            Catch ex As Exception

            End Try

        End If

        If e.KeyCode = Keys.Down Then
            bCursorDown = True
        End If

        If e.KeyCode = Keys.Up Then
            bCursorUp = True
        End If

    End Sub

    Private Sub txtTwFull_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTwFull.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            Try
                uiDAC_Value = CInt(Math.Max(MIN_TW_VALUE, Math.Min(MAX_TW_VALUE, Val(txtTwFull.Text))))
                txtTwFull.Text = uiDAC_Value.ToString
            Catch ex As Exception

            End Try

        End If

        If e.KeyCode = Keys.Down Then
            bCursorDown = True
        End If

        If e.KeyCode = Keys.Up Then
            bCursorUp = True
        End If
    End Sub

    ''' <summary>
    ''' Each wheel direction sets a flag that the timer turns into one step, of 1 unless input on
    ''' consecutive ticks has sped the step up.
    ''' </summary>
    Private Sub txtTwMin_MouseWheel(sender As Object, e As MouseEventArgs) Handles txtTwMin.MouseWheel
        If e.Delta > 0 Then
            bCursorUp = True
        End If

        If e.Delta < 0 Then
            bCursorDown = True
        End If
    End Sub

    Private Sub txtTwFull_MouseWheel(sender As Object, e As MouseEventArgs) Handles txtTwFull.MouseWheel
        If e.Delta > 0 Then
            bCursorUp = True
        End If

        If e.Delta < 0 Then
            bCursorDown = True
        End If
    End Sub
End Class
