''' <summary>
''' Lets the user choose how to reach a remote unit over the shared serial port: by bus address, by
''' serial number or directly. The radio-button handlers enable only the text box that the chosen
''' mode reads. The access button puts all units in PC control mode and resets both selection
''' globals to 0. For bus-address access it then queries the unit, and on success stores its address
''' and decoded serial number in those globals and closes the form.
''' </summary>
Public Class FormDirectAccessSelection
    Private Sub rbAccessByBusAdr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAccessByBusAdr.CheckedChanged
        txtSNR.Enabled = False
        txtBusAddress.Enabled = True
    End Sub

    Private Sub rbAccessBySNR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAccessBySNR.CheckedChanged
        txtSNR.Enabled = True
        txtBusAddress.Enabled = False
    End Sub

    Private Sub rbAccessDirect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAccessDirect.CheckedChanged
        txtSNR.Enabled = False
        txtBusAddress.Enabled = False
    End Sub

    ''' <summary>
    ''' Closes without contacting any unit or changing the selection globals.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub butAcceder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAcceder.Click
        Dim byteMessage(30) As Byte

        'Poner todos los equipos en PC Control Mode
        PonerEquiposEnPCControlMode(GlobalSerialPort)
        'Cambiar último byte del mensaje para que no responda. 
        ByteFinalDeMensaje = &HF3
        ' Clearing both globals first means any rejected or failed attempt leaves them at 0.
        RemoteAdrSelected = 0
        RemoteSNRSelected = 0
        Threading.Thread.Sleep(50)
        If rbAccessBySNR.Checked Then
            'Acceder a SWIFT por número de serie
            Dim lnSNR As Integer = Val(txtSNR.Text)
            ' Val yields 0 for non-numeric text, so such input is rejected here like any number
            ' below 1000.
            If lnSNR < 1000 Then
                MsgBox(My.Resources.textos.NumeroDeSerieInvalido, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.textos.AtenciónError)
                Exit Sub
            End If

            MsgBox("FALTA IMPLEMENTAR", MsgBoxStyle.Critical, My.Resources.textos.AtenciónError)

        End If
        If rbAccessByBusAdr.Checked Then
            'Acceder a SWIFT por dirección de bus
            Dim lnBusAdr As Integer = Val(txtBusAddress.Text)
            ' Only 1 to 99 passes. For example, 100, or an empty box (Val gives 0), shows the
            ' warning and keeps the form open.
            If (lnBusAdr > 99) = True Or (lnBusAdr < 1) = True Then
                MsgBox(My.Resources.textos.EntrarDireccionCorrecta, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.textos.AtenciónError)
                Exit Sub
            End If


            ' A return of 0 counts as success, and byteMessage then holds the reply, whose serial
            ' number is decoded from index 8 onward.
            If SendMsgCNTRLToSWIFT_Adr(GlobalSerialPort, CByte(lnBusAdr), "S", byteMessage, 50, True) = 0 Then
                RemoteSNRSelected = lDecodificarNumeroPseudoBinarioArray(byteMessage, 8)
                RemoteAdrSelected = lnBusAdr
                Me.Close()
            Else
                'No encuentra el equipo
                MsgBox(My.Resources.textos.EquipoNoEncontrado, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Resources.textos.AtenciónError)
            End If

        End If
        If rbAccessDirect.Checked Then
            'Acceder forzando SWIFT directamente
        End If

    End Sub
End Class
