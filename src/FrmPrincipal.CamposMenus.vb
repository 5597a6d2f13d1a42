' Declares, as one part of the partial form class, the Friend WithEvents fields for labels, a text
' box, buttons, menu items and separators. Other parts of the class can create these controls,
' assign them here, and attach handlers with Handles clauses. Each field holds Nothing until it is
' assigned.
Partial Class FrmPrincipal
    Inherits Form

    Friend WithEvents Label81 As Label
    ''' <summary>
    ''' Because the field is WithEvents, assigning a new TextBox here moves any Handles-bound
    ''' handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents CAL1_LCAP As TextBox
    Friend WithEvents Label82 As Label
    ''' <summary>
    ''' Each Columnas field is a separate menu item. The numeric suffix only keeps the names unique,
    ''' so a Handles clause must name the exact field.
    ''' </summary>
    Friend WithEvents ColumnasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ColumnasToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ColumnasToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ColumnasToolStripMenuItem3 As ToolStripMenuItem
    ''' <summary>
    ''' The Archivo items with and without the trailing 1 are two independent sets of fields, and
    ''' changing one set leaves the other untouched.
    ''' </summary>
    Friend WithEvents ArchivoToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents NuevoToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents AbrirToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents toolStripSeparator As ToolStripSeparator
    Friend WithEvents GuardarToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents GuardarcomoToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents toolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ImprimirToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents toolStripSeparator2 As ToolStripSeparator
    Friend WithEvents SalirToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ArchivoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NuevoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AbrirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents toolStripSeparator3 As ToolStripSeparator
    Friend WithEvents GuardarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GuardarcomoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents toolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ImprimirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents toolStripSeparator5 As ToolStripSeparator
    Friend WithEvents SalirToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AyudaToolStripMenuItem1 As ToolStripMenuItem
    ''' <summary>
    ''' These numbered items differ only by name. Only code elsewhere shows which one each handler
    ''' uses.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As ToolStripMenuItem
    Friend WithEvents ColumnasToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ColumnasToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents ColumnasToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents ColumnasToolStripMenuItem7 As ToolStripMenuItem
    Friend WithEvents Label83 As Label
    ''' <summary>
    ''' Click handlers for these buttons can bind through Handles only after the fields are
    ''' assigned.
    ''' </summary>
    Friend WithEvents butSPAN As Button
    Friend WithEvents butZero As Button
    ''' <summary>
    ''' Field declaration order has no effect on layout or tab order.
    ''' </summary>
    Friend WithEvents Label91 As Label
    Friend WithEvents Label90 As Label
    Friend WithEvents Label89 As Label
    Friend WithEvents Label88 As Label
    Friend WithEvents Label87 As Label
    Friend WithEvents Label86 As Label
    Friend WithEvents Label85 As Label
    Friend WithEvents Label84 As Label
    Friend WithEvents Label100 As Label
End Class
