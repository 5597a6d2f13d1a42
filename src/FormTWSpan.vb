''' <summary>
''' Lets the user adjust the span calibration value in txtSpanCalib with the up and down buttons,
''' the arrow keys, the mouse wheel or typed input. Each step does not add a fixed amount. It scales
''' the current value by a number of divisions of lDivisio, taken relative to iPesox10Actual. A 200
''' ms timer reads the button image indices and the key and wheel flags, and applies the step. It
''' also advances a press-phase state machine, so a held button speeds up from 0.5 to 1 to 10
''' divisions per tick. Each changed value goes to FrmPrincipal.bUpdateCalibSPAN, and Cancel sends
''' back the value read at load.
''' </summary>
Public Class FormTWSpan
    ''' <summary>
    ''' Division size set by the caller before the form loads. Load divides it by 10 when it is 10
    ''' or more.
    ''' </summary>
    Public lDivisio As Integer
    ''' <summary>
    ''' iSPAN_Value holds the newest computed span and iSPAN_Value_Last the last one sent, so the
    ''' timer sends only changes.
    ''' </summary>
    Dim iSPAN_Value, iSPAN_Value_Last As Integer
    Dim iValorIncrementSPAN As Integer
    ''' <summary>
    ''' Divisions applied per tick while input is held. It is zero during rest and the initial
    ''' delay, so a hold changes nothing until the slow phase.
    ''' </summary>
    Dim dValorIncrementSPAN As Double
    Dim enFasePulse As Declaraciones.FasePulsacio
    ''' <summary>
    ''' Milliseconds of uninterrupted activity. It grows by INTERVAL_ITME on each active tick and is
    ''' zeroed on the first idle tick.
    ''' </summary>
    Dim lCntControlFase As Long
    ''' <summary>
    ''' Value read at load and restored by Cancel.
    ''' </summary>
    Dim iSPAN_Inicial As Integer
    ''' <summary>
    ''' One-shot requests from the arrow keys or the mouse wheel, cleared by the timer when it
    ''' applies them.
    ''' </summary>
    Dim bCursorDown As Boolean = False
    Dim bCursorUp As Boolean = False
    ' constants
    Const INTERVAL_ITME As Integer = 200
    ' fase temporal de pulsacion del boton
    Const TEMPS_DELAY_INICIAL As Integer = 500
    Const TEMPS_FASE_LENTA As Integer = 5000
    ' fins a 5 segons mode lent actiu
    Const TEMPS_FASE_MITJA As Integer = 10000
    ' fins a 10 segons mode mig actiu
    Const VI_MINIM As Integer = 1
    Const VI_SLOW As Integer = 10
    Const VI_MEDIUM As Integer = 25
    Const VI_FAST As Integer = 100

    Const MIN_SPAN_VALUE As Long = -2147483648
    Const MAX_SPAN_VALUE As Integer = 2147483647


    ''' <summary>
    ''' The image index doubles as the pressed flag: the timer treats index 1 on butUP and index 3
    ''' on butDown as a held button.
    ''' </summary>
    Private Sub butUP_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butUP.MouseDown
        butUP.ImageIndex = 1
    End Sub

    Private Sub butUP_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butUP.MouseUp
        butUP.ImageIndex = 0

    End Sub

    Private Sub butDown_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butDown.MouseDown
        butDown.ImageIndex = 3
    End Sub

    Private Sub butDown_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles butDown.MouseUp
        butDown.ImageIndex = 2
    End Sub

    ''' <summary>
    ''' Adds a fixed integer step to the text's value, clamps it only at maxValue, writes it back
    ''' and stores it in iSPAN_Value for the timer to send.
    ''' </summary>
    Private Sub vIncrementObjectSPAN(ByVal TxtObj As TextBox, ByVal increment As Integer, ByVal maxValue As Integer)
        Dim lValue As Long

        lValue = CLng(Val(TxtObj.Text))
        lValue = lValue + increment
        If lValue > maxValue Then
            lValue = maxValue
        End If
        TxtObj.Text = lValue.ToString
        iSPAN_Value = CInt(lValue)
    End Sub

    ''' <summary>
    ''' Mirror of the increment: subtracts the step and clamps only at minValue.
    ''' </summary>
    Private Sub vDecrementObjectSPAN(ByVal TxtObj As TextBox, ByVal increment As Integer, ByVal minValue As Integer)
        Dim lValue As Long

        lValue = CLng(Val(TxtObj.Text))
        lValue = lValue - increment
        If lValue < minValue Then
            lValue = minValue
        End If
        TxtObj.Text = lValue.ToString
        iSPAN_Value = CInt(lValue)
    End Sub

    ''' <summary>
    ''' Scales the value rather than adding to it, and clamps the result to both bounds. Any
    ''' exception leaves the text and iSPAN_Value unchanged, because both are written only after the
    ''' calculation.
    ''' </summary>
    Private Sub vIncrementSPAN_div(ByVal TxtObj As TextBox, ByVal incDiv As Double, ByVal minValue As Integer, ByVal maxValue As Integer)
        Dim lValue As Long
        Dim dCargaChangeValue As Double
        Dim dProporcio As Double

        Try
            dCargaChangeValue = incDiv * lDivisio

            ' Example: lDivisio 5 and incDiv 0.5 give a change of 2.5; with iPesox10Actual 1000
            ' the ratio is 1.0025, so 40000 becomes 40100. For small values such as 100, the
            ' result 100.25 rounds back to 100 and the step has no effect.
            dProporcio = (iPesox10Actual + dCargaChangeValue) / iPesox10Actual
            lValue = CLng(Val(TxtObj.Text))
            lValue = CLng(lValue * dProporcio)

            If lValue > maxValue Then
                lValue = maxValue
            End If
            If lValue < minValue Then
                lValue = minValue
            End If

            TxtObj.Text = lValue.ToString
            iSPAN_Value = CInt(lValue)

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Same proportional scaling with the change subtracted: with the numbers above, 40000 becomes
    ''' 39900.
    ''' </summary>
    Private Sub vDecrementSPAN_div(ByVal TxtObj As TextBox, ByVal decDiv As Double, ByVal minValue As Integer, ByVal maxValue As Integer)
        Dim lValue As Long
        Dim dCargaChangeValue As Double
        Dim dProporcio As Double

        Try
            dCargaChangeValue = decDiv * lDivisio
            dProporcio = (iPesox10Actual - dCargaChangeValue) / iPesox10Actual
            lValue = CLng(Val(TxtObj.Text))
            lValue = CLng(lValue * dProporcio)
            If lValue > maxValue Then
                lValue = maxValue
            End If
            If lValue < minValue Then
                lValue = minValue
            End If

            TxtObj.Text = lValue.ToString
            iSPAN_Value = CInt(lValue)
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Click fires on release, before any further tick. The phase check lets a short click add one
    ''' 0.5-division step, while a hold that reached the slow phase gets no extra step on release.
    ''' </summary>
    Private Sub butUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUP.Click
        If (enFasePulse = DECLARACIONES.FasePulsacio.REPOS) Or (enFasePulse = DECLARACIONES.FasePulsacio.DELAY_INICIAL) Then
            vIncrementSPAN_div(txtSpanCalib, 0.5, INT32.MinValue, MAX_SPAN_VALUE)
        End If
    End Sub

    Private Sub butDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDown.Click
        If (enFasePulse = DECLARACIONES.FasePulsacio.REPOS) Or (enFasePulse = DECLARACIONES.FasePulsacio.DELAY_INICIAL) Then
            vDecrementSPAN_div(txtSpanCalib, 0.5, INT32.MinValue, MAX_SPAN_VALUE)
        End If
    End Sub


    Private Sub tmrUpdate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick
        Dim bDirtyFlag As Boolean = False

        ' Key and wheel requests get a fixed 0.5 step only while the phase step is zero. Otherwise
        ' they fall through to the blocks below, which apply the phase step.
        If dValorIncrementSPAN = 0 Then
            If bCursorUp Then
                bCursorUp = False
                bDirtyFlag = True
                vIncrementSPAN_div(txtSpanCalib, 0.5, INT32.MinValue, MAX_SPAN_VALUE)
            End If
            If bCursorDown Then
                bCursorDown = False
                bDirtyFlag = True
                vDecrementSPAN_div(txtSpanCalib, 0.5, INT32.MinValue, MAX_SPAN_VALUE)
            End If
        End If

        ' A held button is applied every tick. In the rest and delay phases the step is 0 and the
        ' ratio is exactly 1, so the value stays put while the tick still counts as activity.
        If (butUP.ImageIndex = 1) Or (bCursorUp) Then
            bCursorUp = False
            bDirtyFlag = True
            vIncrementSPAN_div(txtSpanCalib, dValorIncrementSPAN, INT32.MinValue, MAX_SPAN_VALUE)
        End If
        If (butDown.ImageIndex = 3) Or (bCursorDown) Then
            bCursorDown = False
            bDirtyFlag = True
            vDecrementSPAN_div(txtSpanCalib, dValorIncrementSPAN, INT32.MinValue, MAX_SPAN_VALUE)
        End If

        If bDirtyFlag Then

            ' Trace of a hold from rest: counts of 200, 400 and 600 move REPOS to DELAY_INICIAL
            ' and then to FASE_LENTA. The 0.5 step is set at 800 and first applied on the next
            ' tick. Medium starts after 5500 and fast after 10500, both measured from the start of
            ' the hold.
            lCntControlFase += INTERVAL_ITME

            ' segons l'estat actual comprovem les transicions
            Select Case enFasePulse
                ' no s'ha premut cap boto. canvi de velocitat 0 <- delay incial
                Case DECLARACIONES.FasePulsacio.REPOS
                    dValorIncrementSPAN = 0
                    iValorIncrementSPAN = 0
                    enFasePulse = DECLARACIONES.FasePulsacio.DELAY_INICIAL
                Case DECLARACIONES.FasePulsacio.DELAY_INICIAL
                    'comprovem si s'ha acabat l'estat d'inactivitat
                    dValorIncrementSPAN = 0
                    iValorIncrementSPAN = 0
                    If (lCntControlFase > TEMPS_DELAY_INICIAL) Then
                        enFasePulse = DECLARACIONES.FasePulsacio.FASE_LENTA
                    End If

                Case DECLARACIONES.FasePulsacio.FASE_LENTA
                    ' Steps set in this Select take effect from the next tick, because the
                    ' adjustment above runs first.
                    dValorIncrementSPAN = 0.5
                    iValorIncrementSPAN = VI_SLOW
                    If (lCntControlFase > TEMPS_DELAY_INICIAL + TEMPS_FASE_LENTA) Then
                        enFasePulse = DECLARACIONES.FasePulsacio.FASE_MITJA
                    End If
                Case DECLARACIONES.FasePulsacio.FASE_MITJA
                    dValorIncrementSPAN = 1
                    iValorIncrementSPAN = VI_MEDIUM
                    If (lCntControlFase > TEMPS_DELAY_INICIAL + TEMPS_FASE_MITJA) Then
                        enFasePulse = DECLARACIONES.FasePulsacio.FASE_RAPIDA
                    End If
                ' FASE_RAPIDA has no exit of its own; only an idle tick returns the phase to
                ' REPOS.
                Case DECLARACIONES.FasePulsacio.FASE_RAPIDA
                    dValorIncrementSPAN = 10
                    iValorIncrementSPAN = VI_FAST
            End Select

        Else
            ' RESET a 0 de la fase.
            ' aixo evita que es delay inicial es salti quan es pasa entre els 2 botons per corregir dos+ cops
            lCntControlFase = 0
            dValorIncrementSPAN = 0
            iValorIncrementSPAN = 0
            enFasePulse = DECLARACIONES.FasePulsacio.REPOS
        End If

        ' enviem la ultima actualitzacio a la FORM de calibracio
        If iSPAN_Value_Last <> iSPAN_Value Then
            ' iSPAN_Value_Last starts at 0, so a value of 0 is not sent until something else has
            ' been sent first.
            iSPAN_Value_Last = iSPAN_Value
            FrmPrincipal.bUpdateCalibSPAN(iSPAN_Value_Last)
        End If
    End Sub

    Private Sub FormTWSpan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lCntControlFase = 0

        ' Val parses the leading number in the text and yields 0 for text that does not start with
        ' a number.
        iSPAN_Inicial = CInt(Val(txtSpanCalib.Text))
        tmrUpdate.Interval = INTERVAL_ITME ' recheck status every 200 ms
        tmrUpdate.Enabled = True

        ' The Integer assignment rounds the quotient: 50 becomes 5, and 25 becomes 2 under
        ' round-half-to-even. Values below 10 stay as given.
        If lDivisio >= VI_SLOW Then
            lDivisio = lDivisio / 10
        End If
        enFasePulse = DECLARACIONES.FasePulsacio.REPOS

    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' Setting DialogResult closes a modal form, and values the timer has already sent stay in
        ' effect, unlike with Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub butCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancelar.Click
        ' The timer stops first so no pending tick can resend an edited value after the initial
        ' one is restored.
        tmrUpdate.Enabled = False
        frmPrincipal.bUpdateCalibSPAN(iSPAN_Inicial)
        ' enviem el valor canviat a la rutina original de minicalibracio
        Me.Close()
    End Sub

    Private Sub txtSpanCalib_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSpanCalib.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            Try

                Dim iRet As Integer
                ' Enter stores the typed number, and the next tick sends it if it differs. A
                ' number too large for Integer throws and is ignored.
                iRet = CInt(Val(txtSpanCalib.Text))
                iSPAN_Value = iRet
            Catch ex As Exception

            End Try
        End If
        ' Arrow keys set one-shot flags. While a key is held, auto-repeat keeps setting them,
        ' which keeps ticks active and advances the phase.
        If (e.KeyCode = Keys.Down) Then
            bCursorDown = True
        End If
        If (e.KeyCode = Keys.Up) Then
            bCursorUp = True
        End If

    End Sub

    Private Sub txtSpanCalib_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSpanCalib.MouseWheel
        ' Several wheel notches within one tick set the same flag, so they count as a single step.
        If (e.Delta > 0) Then
            ' UP
            bCursorUp = True
        End If
        If (e.Delta < 0) Then
            ' Down
            bCursorDown = True
        End If
    End Sub

End Class
