''' <summary>
''' Collects a PIN and returns it through UserPinDesbloqueo, which is left empty when the entry is
''' too short or cancelled. Accepting with four or more characters stores the text and closes the
''' form, and Cancel clears the value and closes. The Enter key routes through the same accept
''' handler.
''' </summary>
Public Class FormEntrarPin

    Private Sub butACEPTAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butACEPTAR.Click
        ' Only the length is checked, not the characters, so "12ab" passes, while "123" keeps the
        ' form open.
        If Me.txtPIN_Access.TextLength < 4 Then
            UserPinDesbloqueo = "" 'Pin incorrecto
            MsgBox(My.Resources.textos.FormatoPINIncorrecto, MsgBoxStyle.Exclamation, My.Resources.textos.AtenciónError)
        Else
            UserPinDesbloqueo = txtPIN_Access.Text
            Me.Close()
        End If
    End Sub

    Private Sub FormEntrarPin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    Private Sub FormEntrarPin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub FormEntrarPin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub butCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCANCEL.Click
        UserPinDesbloqueo = "" 'No introduce pin
        Me.Close()
        Exit Sub
    End Sub

    Private Sub chkbShowPin_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkbShowPin.CheckedChanged
        If chkbShowPin.Checked = True Then
            ' Clearing the mask character shows the typed PIN, and "*" hides it again.
            Me.txtPIN_Access.PasswordChar() = ""
        Else
            Me.txtPIN_Access.PasswordChar() = "*"
        End If
    End Sub

    Private Sub txtPIN_Access_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPIN_Access.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter goes through the accept handler, so it keeps the same four-character minimum.
            butACEPTAR_Click(sender, e)
        End If
    End Sub
End Class
