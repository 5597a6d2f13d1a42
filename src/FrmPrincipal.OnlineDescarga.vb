' Handles the main form's reconnect and online-test buttons, and keeps the unload-type combo box
' and its weight text box in step with the fill type and decimal setting. Reconnect and online
' test reopen the serial link, look the device up again by the last serial number and PIN, and
' then set the connected or disconnected UI through Conectar_Desconectar. The online test shows
' FormONLINE modally and acts on its FuncionRetorno string once it closes. The unload reformatting
' reads the stored value from ListaValoresTextBox and uses the shared bCambioUNLOAD flag to block
' nested runs.
Partial Public Class FrmPrincipal
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

#Region " CONTROLES DE PREV-MAINT "
    Private Sub butReconectar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butReconectar.Click
        ' Any failure in opening the port or in the search jumps to eh, which closes the port,
        ' re-enables both buttons and restores the cursor.
        On Error GoTo eh

        ' The port is closed first, so Open is never called on a port that is already open.
        If FormAccesoManual.SerialPort1.IsOpen Then FormAccesoManual.SerialPort1.Close()
        FormAccesoManual.SerialPort1.Open()

        Cursor.Current = Cursors.WaitCursor
        Me.UseWaitCursor = True

        ' Both buttons stay disabled during the search so a second click can't start another one;
        ' they are re-enabled on both outcomes and in the error handler.
        butRemoteSearch.Enabled = False
        butReconectar.Enabled = False

        If BuscarEquipoPorSNR(LastSNR, LastPIN) Then
            butReconectar.Enabled = True
            butRemoteSearch.Enabled = True

            Conectar_Desconectar(True, False)
        Else
            MsgBox(My.Resources.textos.EquipoNoEncontrado, MsgBoxStyle.Exclamation)
            Conectar_Desconectar(False, False)
            butReconectar.Enabled = True
            butRemoteSearch.Enabled = True
        End If

        Me.UseWaitCursor = False
        Cursor.Current = Cursors.Default


        Exit Sub
eh:
        If FormAccesoManual.SerialPort1.IsOpen Then FormAccesoManual.SerialPort1.Close()
        butReconectar.Enabled = True
        butRemoteSearch.Enabled = True
        Me.UseWaitCursor = False
        Cursor.Current = Cursors.Default

        ' Err 57, the runtime device I/O error, is reported with the device-not-found text; any
        ' other error shows its description and number.
        If Err.Number = 57 Then
            MsgBox(My.Resources.textos.EquipoNoEncontrado, MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)
        Else
            MsgBox(Err.Description & " Num:" & Err.Number.ToString, MsgBoxStyle.Critical, "Error")
        End If

    End Sub
    Private Sub butTestOnline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butTestOnline.Click
        Dim bValorNuevo() As Byte = New Byte(60) {}
        MuestraConectando()

        ' The display timer stays off while the serial link is switched over, and it is turned
        ' back on whether or not online mode is entered.
        TimerDisplay.Enabled = False

        ' Any exception from closing SmrnControl1's port is ignored, so GlobalSerialPort is still
        ' closed and the port reopened.
        Try
            SmrnControl1.PortOpen = False
        Catch ex As Exception

        End Try

        GlobalSerialPort.Close()

        SmrnControl1.PortOpen = True

        If Not bPasarA_ONLINE() Then
            TimerDisplay.Enabled = True

            MsgBox("Error entrando en modo ONLINE", MsgBoxStyle.Critical)
            Exit Sub
        End If

        TimerDisplay.Enabled = True


        ' The form's default instance gets the version, SNR and calibration counter from the
        ' labels before ShowDialog, and bVisualizacionOnlineON is True only while the dialog is
        ' open.
        Dim fOnline As FormONLINE = FormONLINE
        bVisualizacionOnlineON = True
        DisplayText("0nLine", False, False, False, False, 0)

        fOnline.Online_SW_VER = lVER.Text
        fOnline.Online_SNR = lSNR.Text
        fOnline.Online_Cal_Cnt = lCalCounter.Text
        fOnline.ShowDialog()
        Me.Focus()
        Me.Enabled = False
        bVisualizacionOnlineON = False

        ' FuncionRetorno picks the next step. "desconetar" disconnects. "volver" disconnects and
        ' then searches again by the last SNR and PIN. Any other value leaves the connection state
        ' as it is. The main form stays disabled until this is done.
        If fOnline.FuncionRetorno = "desconetar" Then Conectar_Desconectar(False, True)
        If fOnline.FuncionRetorno = "volver" Then
            Desconexion()
            If BuscarEquipoPorSNR(LastSNR, LastPIN) Then
                Conectar_Desconectar(True, False)
            Else
                Conectar_Desconectar(False, False)
            End If
        End If
        fOnline.Dispose()

        Me.Enabled = True
        Me.Focus()

        Exit Sub

    End Sub
    ''' <summary>
    ''' The patterns are mapped in reverse, so s(0) goes to Display7Seg6 and s(5) to Display7Seg1; s
    ''' must hold at least six items, and a digit is only reassigned when its pattern changes.
    ''' </summary>
    Private Sub DisplayOnlineRAW_Segments(ByVal s() As UInt16)
        If FormONLINE.Display7Seg6.CustomPattern <> s(0) Then FormONLINE.Display7Seg6.CustomPattern = s(0)
        If FormONLINE.Display7Seg5.CustomPattern <> s(1) Then FormONLINE.Display7Seg5.CustomPattern = s(1)
        If FormONLINE.Display7Seg4.CustomPattern <> s(2) Then FormONLINE.Display7Seg4.CustomPattern = s(2)
        If FormONLINE.Display7Seg3.CustomPattern <> s(3) Then FormONLINE.Display7Seg3.CustomPattern = s(3)
        If FormONLINE.Display7Seg2.CustomPattern <> s(4) Then FormONLINE.Display7Seg2.CustomPattern = s(4)
        If FormONLINE.Display7Seg1.CustomPattern <> s(5) Then FormONLINE.Display7Seg1.CustomPattern = s(5)
    End Sub

    Private Sub APPLIFILL_WUNLOAD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles APPLIFILL_WUNLOAD.KeyDown
        ' The third argument to EntradaSegunDP depends on the unload type: index 2 passes "-",
        ' index 1 passes 1, and every other index passes 0.
        If APPLIFILL_UNLOAD.SelectedIndex = 2 Then 'WET/DRY
            EntradaSegunDP(APPLIFILL_WUNLOAD, e, "-")
        ElseIf APPLIFILL_UNLOAD.SelectedIndex = 1 Then 'CUBOY
            EntradaSegunDP(APPLIFILL_WUNLOAD, e, 1)
        Else
            EntradaSegunDP(APPLIFILL_WUNLOAD, e, 0)
        End If
    End Sub
    Private Sub GestionCambioUNLOADType(ByVal CambioDPSistema As Boolean)
        Dim iUnload As Long
        ' Nothing can be reformatted until stored values exist.
        If ListaValoresTextBox.Count = 0 Then Exit Sub

        ' bCambioUNLOAD is True while the text is rewritten, so a nested call made in the meantime
        ' returns without doing anything.
        If Not bCambioUNLOAD Then

            bCambioUNLOAD = True
            ' Index 2 formats the stored value with DEF_DP's decimals, index 1 with a fixed 1 and
            ' index 3 with a fixed 0. Indexes 1 and 3 are skipped when only the system decimals
            ' changed, and index 0 leaves the text unchanged.
            If APPLIFILL_UNLOAD.SelectedIndex = 2 Then
                'DEL VALOR GUARDADO:
                iUnload = Val(ListaValoresTextBox.Item(APPLIFILL_WUNLOAD.Name))
                APPLIFILL_WUNLOAD.Text = FormateaStringConDP(FormateaConDP(iUnload, DEF_DP.SelectedIndex), DEF_DP.SelectedIndex)
            ElseIf APPLIFILL_UNLOAD.SelectedIndex = 1 Then
                If Not CambioDPSistema Then
                    'DEL VALOR GUARDADO:
                    iUnload = Val(ListaValoresTextBox.Item(APPLIFILL_WUNLOAD.Name))
                    APPLIFILL_WUNLOAD.Text = FormateaStringConDP(FormateaConDP(iUnload, 1), 1)
                End If
            ElseIf APPLIFILL_UNLOAD.SelectedIndex = 3 Then
                If Not CambioDPSistema Then
                    'DEL VALOR GUARDADO:
                    iUnload = Val(ListaValoresTextBox.Item(APPLIFILL_WUNLOAD.Name))
                    APPLIFILL_WUNLOAD.Text = FormateaStringConDP(FormateaConDP(iUnload, 0), 0)
                End If
            End If

            bCambioUNLOAD = False
        End If
    End Sub

    Private Sub vAdaptarAPPLITILL_UNLOAD()
        'El APPLIFILL_UNLOAD depende del APPLIFILL_TYPE:
        If APPLIFILL_TYPE.SelectedIndex = 2 Then
            '2 = DESCARGA
            vActualizaParamUNLOAD(APPLIFILL_UNLOAD, True)
        Else
            vActualizaParamUNLOAD(APPLIFILL_UNLOAD, False)
        End If
    End Sub
    ''' <summary>
    ''' The list holds four items outside discharge and only the first two in discharge. The old
    ''' selection is restored when possible; for example, index 3 with two items makes the setter
    ''' throw, so index 0 is chosen, and the back colour is set to colorCambios to show that it
    ''' changed.
    ''' </summary>
    Private Sub vActualizaParamUNLOAD(ByRef c As System.Windows.Forms.ComboBox, ByVal bDescarga As Boolean)
        'SE AÑADE EL PARAMETRO 3-LOAD
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPrincipal))
        Dim iSelectedIndex As Integer
        Dim OrigonalBackColor As System.Drawing.Color
        OrigonalBackColor = c.BackColor
        iSelectedIndex = c.SelectedIndex
        c.Items.Clear()
        If Not bDescarga Then
            c.Items.AddRange(New Object() {resources.GetString("APPLIFILL_UNLOAD.Items"), resources.GetString("APPLIFILL_UNLOAD.Items1"), resources.GetString("APPLIFILL_UNLOAD.Items2"), resources.GetString("APPLIFILL_UNLOAD.Items3")})
        Else
            c.Items.AddRange(New Object() {resources.GetString("APPLIFILL_UNLOAD.Items"), resources.GetString("APPLIFILL_UNLOAD.Items1")})
        End If
        Try
            c.SelectedIndex = iSelectedIndex
        Catch ex As Exception
            c.SelectedIndex = 0
        End Try
        If c.SelectedIndex <> iSelectedIndex Then
            c.BackColor = colorCambios
        Else
            c.BackColor = OrigonalBackColor
        End If
    End Sub
#End Region

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The designer's component container is disposed only on an explicit dispose, and the
            ' base form is always disposed through the Finally block.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
