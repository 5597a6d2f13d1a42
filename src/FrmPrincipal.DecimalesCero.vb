' Handles decimal-place entry, display and sending for the main form's parameter text boxes, and
' also draws the tree's nodes and starts printing. The key handlers pass each field to
' EntradaSegunDP with one of three things: a fixed argument, "-", or one more than ValorDPfichero.
' GestionCambioDP first rewrites every DP-tagged text box from the raw integers in
' ListaValoresTextBox, then the four SDx_VL fields, and only after that stores the new selection
' in ValorDPfichero. Tags are read through Pis with "#" as separator: position 1 "TXTPARAM" marks
' parameters, 2 "2NUM" the two-register encoding, 3 the start register and 7 the decimal rule.
' EnviaZERO sets m_StartReg, m_NumRegs and m_RegArray before UploadParametro, and records failures
' through vMemorizaParametroConError.
Imports SWIFT.Declaraciones

Partial Public Class FrmPrincipal
    Inherits System.Windows.Forms.Form

#Region "Variables y Constantes"



#End Region

#Region "Rutinas Evento"
    Private Sub SD4_VL_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles SD4_VL.KeyDown

        ' Types at index 5 and 6 pass a fixed "0", the same indices that ReformatSD_VL_text always
        ' formats with "0" decimals; every other type passes "-".
        If SD4_TYPE.SelectedIndex = 5 Or SD4_TYPE.SelectedIndex = 6 Then
            EntradaSegunDP(SD4_VL, e, "0")
        Else
            EntradaSegunDP(SD4_VL, e, "-")
        End If

    End Sub

    ''' <summary>
    ''' Each handler of this kind covers all four SD sets by passing the sender itself rather than a
    ''' named control.
    ''' </summary>
    Private Sub SDx_BAND_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles SD1_BAND.KeyDown, SD2_BAND.KeyDown, SD3_BAND.KeyDown, SD4_BAND.KeyDown
        EntradaSegunDP(sender, e, "-")
    End Sub

    Private Sub SDx_HYST_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles SD1_HYST.KeyDown, SD2_HYST.KeyDown, SD3_HYST.KeyDown, SD4_HYST.KeyDown
        EntradaSegunDP(sender, e, "-")
    End Sub


    Private Sub CAL1_DEADLOAD_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles CAL1_DEADLOAD.KeyDown
        EntradaSegunDP(CAL1_DEADLOAD, e, "-")
    End Sub

    ''' <summary>
    ''' HOLD and DELAY fields pass "1" instead of the "-" used for BAND and HYST.
    ''' </summary>
    Private Sub SDx_HOLD_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles SD1_HOLD.KeyDown, SD2_HOLD.KeyDown, SD3_HOLD.KeyDown, SD4_HOLD.KeyDown
        EntradaSegunDP(sender, e, "1")
    End Sub

    Private Sub SDx_DELAY_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles SD1_DELAY.KeyDown, SD2_DELAY.KeyDown, SD3_DELAY.KeyDown, SD4_DELAY.KeyDown
        EntradaSegunDP(sender, e, "1")
    End Sub

    Private Sub CAL1_LINI_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles CAL1_LINI.KeyDown
        Dim iAuxNum As Integer

        ' The argument is one more than the decimal count last stored by GestionCambioDP, e.g.
        ' ValorDPfichero 2 gives 3, the same rule CambiaControlesDP applies to DP1 fields.
        iAuxNum = CInt(ValorDPfichero)
        iAuxNum += 1
        EntradaSegunDP(CAL1_LINI, e, iAuxNum)
    End Sub

    Private Sub CAL1_LINC_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles CAL1_LINC.KeyDown
        Dim iAuxNum As Integer

        ' Same derivation as CAL1_LINI: ValorDPfichero plus one.
        iAuxNum = CInt(ValorDPfichero)
        iAuxNum += 1
        EntradaSegunDP(CAL1_LINC, e, iAuxNum)
    End Sub

    Private Sub CursorADerecha(sender As Object, e As System.EventArgs)
        Dim textinfo As System.Windows.Forms.TextBox

        ' Senders that are not a TextBox are ignored; for a TextBox the caret moves past the last
        ' character, e.g. Text "123" gives SelectionStart 3.
        If TypeOf (sender) Is System.Windows.Forms.TextBox Then
            textinfo = DirectCast(sender, TextBox)
            textinfo.SelectionStart = Len(textinfo.Text)
        End If
    End Sub

#End Region

#Region "Rutinas Funciones"

    Private Sub ReformatSD_VL_text(Optional contrlName As String = "")
        Dim AuxNum As String

        ' The flag stops nested calls, made while the texts below are being rewritten, from doing
        ' any work; the outer call clears it at the end.
        If Not bInsideReformatSD_VL Then
            bInsideReformatSD_VL = True
            ' Nothing is reformatted unless DEF_DP has one of indices 0 to 4 selected, and that
            ' index is used directly as the decimal count.
            If DEF_DP.SelectedIndex >= 0 And DEF_DP.SelectedIndex <= 4 Then
                ' An empty contrlName, as GestionCambioDP passes, selects all four sets; otherwise
                ' only the set whose TYPE or VL control has that name, and only when a raw value
                ' is stored for it.
                If (contrlName = SD1_TYPE.Name Or contrlName = SD1_VL.Name Or contrlName = "") AndAlso ListaValoresTextBox.ContainsKey("SD1_VL") Then
                    AuxNum = SD1_VL.Text
                    ' Quitamos el punto de miles y la coma decimal
                    AuxNum = AuxNum.Replace(".", "").Replace(",", "")
                    ' Stripping both separators turns the display back into a raw integer, e.g.
                    ' "1.234,5" becomes 12345 before it is formatted again; an empty box counts as
                    ' 0.
                    If AuxNum = "" Then AuxNum = "0"
                    ' Types 5 and 6 are always shown with no decimals, whatever DEF_DP holds.
                    If SD1_TYPE.SelectedIndex = 5 Or SD1_TYPE.SelectedIndex = 6 Then
                        SD1_VL.Text = FormateaStringConDP(FormateaConDP(CInt(AuxNum), "0"), "0")
                    Else
                        SD1_VL.Text = FormateaStringConDP(FormateaConDP(CInt(AuxNum), DEF_DP.SelectedIndex), DEF_DP.SelectedIndex)
                    End If
                End If
                ' SD2, SD3 and SD4 repeat the SD1 steps on their own controls.
                If (contrlName = SD2_TYPE.Name Or contrlName = SD2_VL.Name Or contrlName = "") AndAlso ListaValoresTextBox.ContainsKey("SD2_VL") Then
                    AuxNum = SD2_VL.Text
                    AuxNum = AuxNum.Replace(".", "").Replace(",", "")
                    If AuxNum = "" Then AuxNum = "0"
                    If SD2_TYPE.SelectedIndex = 5 Or SD2_TYPE.SelectedIndex = 6 Then
                        SD2_VL.Text = FormateaStringConDP(FormateaConDP(CInt(AuxNum), "0"), "0")
                    Else
                        SD2_VL.Text = FormateaStringConDP(FormateaConDP(CInt(AuxNum), DEF_DP.SelectedIndex), DEF_DP.SelectedIndex)
                    End If
                End If
                If (contrlName = SD3_TYPE.Name Or contrlName = SD3_VL.Name Or contrlName = "") AndAlso ListaValoresTextBox.ContainsKey("SD3_VL") Then
                    AuxNum = SD3_VL.Text
                    AuxNum = AuxNum.Replace(".", "").Replace(",", "")
                    If AuxNum = "" Then AuxNum = "0"
                    If SD3_TYPE.SelectedIndex = 5 Or SD3_TYPE.SelectedIndex = 6 Then
                        SD3_VL.Text = FormateaStringConDP(FormateaConDP(CInt(AuxNum), "0"), "0")
                    Else
                        SD3_VL.Text = FormateaStringConDP(FormateaConDP(CInt(AuxNum), DEF_DP.SelectedIndex), DEF_DP.SelectedIndex)
                    End If
                End If
                If (contrlName = SD4_TYPE.Name Or contrlName = SD4_VL.Name Or contrlName = "") AndAlso ListaValoresTextBox.ContainsKey("SD4_VL") Then
                    AuxNum = SD4_VL.Text
                    AuxNum = AuxNum.Replace(".", "").Replace(",", "")
                    If AuxNum = "" Then AuxNum = "0"
                    If SD4_TYPE.SelectedIndex = 5 Or SD4_TYPE.SelectedIndex = 6 Then
                        SD4_VL.Text = FormateaStringConDP(FormateaConDP(CInt(AuxNum), "0"), "0")
                    Else
                        SD4_VL.Text = FormateaStringConDP(FormateaConDP(CInt(AuxNum), DEF_DP.SelectedIndex), DEF_DP.SelectedIndex)
                    End If
                End If
            End If
            bInsideReformatSD_VL = False
        End If
    End Sub

    Private Sub GestionCambioDP()
        ' CancelaCambiosDP stays True while the controls are rewritten, so a nested call does
        ' nothing.
        If Not CancelaCambiosDP Then
            ' Cambiamos los controles necesarios para que ahora considere un DP de alguna manera
            CancelaCambiosDP = True
            ' Controls are reformatted with DEF_DP.SelectedIndex, while ValorDPfichero still holds
            ' the previous count until the last step.
            CambiaControlesDP(Me)
            ' Ahora preciamos todos los objetos
            ReformatSD_VL_text()
            CancelaCambiosDP = False
            ' Stored only after reformatting; the LINI/LINC handlers and
            ' MuestraTextBoxTipoCalculadora read the decimal count from here.
            ValorDPfichero = CType(DEF_DP.SelectedIndex, Integer)
        End If
    End Sub

    Private Sub CambiaControlesDP(ByVal cont As Control)
        For Each ctl As Control In cont.Controls
            If TypeOf ctl Is TextBox Then

                ' Chequemamos si al variable tiene DP
                If Pis(ctl.Tag, 1, "#") = "TXTPARAM" Then
                    If Pis(ctl.Tag, 7, "#") = "DP" Then
                        If ListaValoresTextBox.ContainsKey(ctl.Name) AndAlso IsNumeric(ListaValoresTextBox(ctl.Name)) Then
                            ctl.Text = FormateaStringConDP(FormateaConDP(CInt(ListaValoresTextBox(ctl.Name)), CStr(DEF_DP.SelectedIndex)), CStr(DEF_DP.SelectedIndex))
                        End If
                    End If
                    If Pis(ctl.Tag, 7, "#") = "DP1" Then
                        If ListaValoresTextBox.ContainsKey(ctl.Name) AndAlso IsNumeric(ListaValoresTextBox(ctl.Name)) Then
                            ' DP1 fields show one decimal more than the selection, e.g. index 2
                            ' gives 3 decimals for the same raw integer.
                            ctl.Text = FormateaStringConDP(FormateaConDP(CInt(ListaValoresTextBox(ctl.Name)), CStr(DEF_DP.SelectedIndex + 1)), CStr(DEF_DP.SelectedIndex + 1))
                        End If
                    End If
                End If
            Else
                ' cont.HasChildren is true whenever this loop body runs, so every non-TextBox
                ' child is searched, reaching text boxes inside nested containers at any depth.
                If cont.HasChildren Then
                    CambiaControlesDP(ctl)
                End If
            End If
        Next
    End Sub

    Private Sub arbol_DrawNode(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles arbol.DrawNode
        ' Selected nodes get a CornflowerBlue fill with black text, others the system window
        ' colours; Color.Empty as text background leaves the rectangle just filled visible behind
        ' the text.
        If (e.State And TreeNodeStates.Selected) <> 0 Then
            ' Draw the background and node text for a selected node.
            e.Graphics.FillRectangle(Brushes.CornflowerBlue, e.Bounds)
            ' Draw the node text.
            TextRenderer.DrawText(e.Graphics, e.Node.Text, e.Node.NodeFont, _
                e.Bounds, Color.Black, Color.Empty, TextFormatFlags.VerticalCenter)
        Else
            ' Draw the background and node text for a non selected node.
            e.Graphics.FillRectangle(SystemBrushes.Window, e.Bounds)
            'Draw the node text.
            TextRenderer.DrawText(e.Graphics, e.Node.Text, e.Node.NodeFont, _
                e.Bounds, SystemColors.WindowText, Color.Empty, TextFormatFlags.VerticalCenter)
        End If
    End Sub

    Private Sub MuestraTextBoxTipoCalculadora(c As System.Windows.Forms.TextBox)
        Dim iBaseCalculo As Long = 0
        ' The decimal count comes from Tag position 7: DP follows ValorDPfichero, DP1 is one more,
        ' D1 to D4 are fixed, and any other value leaves 0.
        Select Case Pis(c.Tag, 7, "#")
            Case "DP"
                iBaseCalculo = CLng(ValorDPfichero)
            Case "DP1"
                iBaseCalculo = CLng(ValorDPfichero) + 1
            Case "D1"
                iBaseCalculo = 1
            Case "D2"
                iBaseCalculo = 2
            Case "D3"
                iBaseCalculo = 3
            Case "D4"
                iBaseCalculo = 4
        End Select

        ' The display is rebuilt from the raw stored value rather than the current text, e.g. DP1
        ' with ValorDPfichero 2 formats it with 3 decimals.
        c.Text = FormateaStringConDP(FormateaConDP(CType(ListaValoresTextBox.Item(c.Name), Integer), CStr(iBaseCalculo)), CStr(iBaseCalculo))

    End Sub


    Private Sub CAL1_LSN_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles CAL1_LSN.KeyDown
        ' CAL1_LSN passes a fixed "4", whatever DEF_DP holds.
        EntradaSegunDP(CAL1_LSN, e, "4")
    End Sub


    ' Metodo que traduce de una variable de 4 bytes a los dos de cada registro
    Private Sub vCargarLongStringToMB_Regs(t As String)
        Dim Byt() As Byte
        ' The value is split into a high word in m_RegArray(0) and a low word in m_RegArray(1).
        If Val(t) < 0 Then
            ' Los numeros negativos y mayores de lo que cabe no los vale ni pa tras
            Byt = BitConverter.GetBytes(CType(t, Int32))
            m_RegArray(1) = BitConverter.ToUInt16(Byt, 0)
            m_RegArray(0) = BitConverter.ToUInt16(Byt, 2)
        Else
            ' Non-negative values are split by shift and mask: 70000 gives a high word of 1 and a
            ' low word of 4464.
            m_RegArray(0) = CUShort(CUInt(t) >> 16)
            m_RegArray(1) = CUShort(CUInt(t) And 65535)
        End If

    End Sub

    Private Function vMemorizaParametroConError(c As Object)
        ' Stores the failing control, its parent panel and both names in form fields.
        ControlConError = c
        ControlConError_Nombre = c.Name
        PanelConError = c.Parent
        PanelConError_Nombre = c.Parent.Name
    End Function

    Private Function EnviaZERO() As Boolean
        Dim AuxNum As String

        ' Only a box whose colour shows an edit, or a full send through EnviaTodo, is written;
        ' otherwise the function returns True without sending.
        If CAL1_ZERO.BackColor <> colorNoCambios Or EnviaTodo Then

            ' Ajustamos los registros correspondientes
            m_StartReg = CUShort(Pis(CAL1_ZERO.Tag, 3, "#"))
            'Indicar que el registro de datos es uno (1 word).
            m_NumRegs = 1

            ' Si lo codificamos como dos números hay que cargar los dos registros
            If Pis(CAL1_ZERO.Tag, 2, "#") = "2NUM" Then
                m_NumRegs = 2
                AuxNum = CAL1_ZERO.Text
                ' The two-register range takes the signed 32-bit minimum up to the unsigned 32-bit
                ' maximum, so both -5 and 4000000000 pass.
                If Not IsNumeric(AuxNum) Or Val(AuxNum) >= 4294967296.0 Or Val(AuxNum) < -2147483648.0 Then
                    vMemorizaParametroConError(CAL1_ZERO)
                    CAL1_ZERO.BackColor = colorError
                    Return False
                End If
                vCargarLongStringToMB_Regs(AuxNum)

            Else
                AuxNum = CAL1_ZERO.Text
                ' One register takes the signed and unsigned 16-bit ranges together, from -32768
                ' to 65535.
                If Not IsNumeric(AuxNum) Or Val(AuxNum) >= 65536.0 Or Val(AuxNum) < -32768.0 Then
                    vMemorizaParametroConError(CAL1_ZERO)
                    CAL1_ZERO.BackColor = colorError
                    Return False
                End If
                ' Masking keeps the low 16 bits, so -1 is sent as 65535 and 40000 stays 40000.
                m_RegArray(0) = CUShort(CInt(AuxNum) And 65535)
            End If

            ' UploadParametro runs only after m_StartReg, m_NumRegs and m_RegArray are set above;
            ' on success both ZERO and DEADLOAD are marked unchanged.
            If UploadParametro() Then
                CAL1_ZERO.BackColor = colorNoCambios
                CAL1_DEADLOAD.BackColor = colorNoCambios
            Else
                CAL1_ZERO.BackColor = colorError
                vMemorizaParametroConError(CAL1_ZERO)
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub butBorrarOBS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBorrarOBS.Click
        ' Empties the observations text and puts focus back on it for new input.
        txtObservacionesFichero.Text = ""
        txtObservacionesFichero.Focus()
    End Sub

    Private Sub ImprimirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripMenuItem.Click
        ImprimirContenidoPantalla()
    End Sub

    Private Sub ImprimirContenidoPantalla()
        Dim result As DialogResult

        ' The dialog prints PrintDocument1 under the current file name, and the page counter is
        ' reset only when the user confirms.
        PrintDialog1.Document = PrintDocument1
        PrintDialog1.Document.DocumentName = NombreFicheroActual
        result = PrintDialog1.ShowDialog()

        If result = DialogResult.OK Then
            Pagina_Numero = 0
            PrintDocument1.Print()
        End If

    End Sub

#End Region

#Region "Printing"


    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        ' Resetting the counter and the list of printed nodes here gives every print job a fresh
        ' start.
        Pagina_Numero = 0
        NodosImpresos.Clear()

    End Sub

    Private Sub PrintDocument1_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles PrintDocument1.QueryPageSettings

        ' Runs before each page and passes PrintDocument1 to
        ' Captura_Caracteristicas_Actuales_Impresora.
        Captura_Caracteristicas_Actuales_Impresora(PrintDocument1)

    End Sub

    ' Imprime el cabecero del nodo y dibuja la caja
    Private Sub PrintDocument1_AbreControl_TituloYCaja(e As System.Drawing.Printing.PrintPageEventArgs, Titulo As String, EspacioNecesario As Single)

        ' Both boxes start at Pagina_PosicionY - 0.7 and differ in their bottom value and sixth
        ' argument, e.g. Pagina_PosicionY 40 and EspacioNecesario 20 give 39.3 to 61.5 with 0.1,
        ' and 39.3 to 45.3 with 0.2.
        DibujarCaja(e, 17, Pagina_PosicionY - 0.7, Caja_X2, Pagina_PosicionY + EspacioNecesario + 1.5, 0.1, Color.Black)
        DibujarCaja(e, 17, Pagina_PosicionY - 0.7, Caja_X2, Pagina_PosicionY + 5.3, 0.2, Color.Black)
        Using fuenteTitulo As New Font("Arial", 11, FontStyle.Bold)
            e.Graphics.DrawString(Titulo, fuenteTitulo, Brushes.Black, 18, Pagina_PosicionY)
        End Using
        ' Moves the shared vertical position past the title so later content starts below it, e.g.
        ' by 6 when SaltoLinea is 4.
        Pagina_PosicionY = Pagina_PosicionY + SaltoLinea + 2

    End Sub

#End Region

End Class
