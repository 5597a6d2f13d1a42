Partial Public Class FrmPrincipal
    Inherits System.Windows.Forms.Form

#Region " CONTROLS "

#End Region

End Class
