Option Explicit On


Partial Public Class FrmPrincipal
    Inherits System.Windows.Forms.Form

End Class
