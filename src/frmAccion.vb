''' <summary>
''' Empty form whose Load handler does nothing.
''' </summary>
Public Class frmAccion

    Private Sub frmAccion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
