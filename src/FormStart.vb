''' <summary>
''' Opens FormAccesoManual as a modal dialog when Button1 is clicked, and shows any exception's
''' message in a message box.
''' </summary>
Public Class FormStart

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Try
            FormAccesoManual.ShowDialog()
        Catch ex As Exception
            MsgBox("SWIFT PC START ERROR: " + ex.Message)

        End Try
    End Sub

End Class
