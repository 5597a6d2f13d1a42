Partial Class FrmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents butBorrarOBS As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents butCalibrar As System.Windows.Forms.Button
    Friend WithEvents OPT_BLQTEC As System.Windows.Forms.TextBox
    Friend WithEvents PanelOPT_BLQTEC As System.Windows.Forms.Panel
    Friend WithEvents lBLQ4 As System.Windows.Forms.Label
    Friend WithEvents OPT_BLQTEC4 As System.Windows.Forms.ComboBox
    Friend WithEvents lBLQ3 As System.Windows.Forms.Label
    Friend WithEvents OPT_BLQTEC3 As System.Windows.Forms.ComboBox
    Friend WithEvents lBLQ2 As System.Windows.Forms.Label
    Friend WithEvents OPT_BLQTEC2 As System.Windows.Forms.ComboBox
    Friend WithEvents lBLQ1 As System.Windows.Forms.Label
    Friend WithEvents OPT_BLQTEC1 As System.Windows.Forms.ComboBox
    Friend WithEvents lBLQ0 As System.Windows.Forms.Label
    Friend WithEvents OPT_BLQTEC0 As System.Windows.Forms.ComboBox
    Friend WithEvents butCalibrarCeroNumerica As System.Windows.Forms.Button
    Friend WithEvents PanelAPPLI As System.Windows.Forms.Panel
    Friend WithEvents Label184 As System.Windows.Forms.Label
    Friend WithEvents Label169 As System.Windows.Forms.Label
    Friend WithEvents APPLI_APP As System.Windows.Forms.ComboBox
    Friend WithEvents PanelAPPLI_CHECK As System.Windows.Forms.Panel
    Friend WithEvents Label170 As System.Windows.Forms.Label
    Friend WithEvents Label171 As System.Windows.Forms.Label
    Friend WithEvents Label172 As System.Windows.Forms.Label
    Friend WithEvents Label173 As System.Windows.Forms.Label
    Friend WithEvents Label174 As System.Windows.Forms.Label
    Friend WithEvents Label175 As System.Windows.Forms.Label
    Friend WithEvents Label176 As System.Windows.Forms.Label
    Friend WithEvents Label177 As System.Windows.Forms.Label
    Friend WithEvents Label178 As System.Windows.Forms.Label
    Friend WithEvents APPLICHECK_TDEL As System.Windows.Forms.TextBox
    Friend WithEvents APPLICHECK_BANDA As System.Windows.Forms.TextBox
    Friend WithEvents APPLICHECK_TRIGGER As System.Windows.Forms.TextBox
    Friend WithEvents APPLICHECK_START As System.Windows.Forms.ComboBox
    Friend WithEvents Label179 As System.Windows.Forms.Label
    Friend WithEvents Label180 As System.Windows.Forms.Label
    Friend WithEvents APPLICHECK_CANCEL As System.Windows.Forms.ComboBox
    Friend WithEvents Label181 As System.Windows.Forms.Label
    Friend WithEvents Label182 As System.Windows.Forms.Label
    Friend WithEvents Label183 As System.Windows.Forms.Label
    Friend WithEvents Label185 As System.Windows.Forms.Label
    Friend WithEvents Label186 As System.Windows.Forms.Label
    Friend WithEvents Label187 As System.Windows.Forms.Label
    Friend WithEvents Label188 As System.Windows.Forms.Label
    Friend WithEvents APPLICHECK_TACC As System.Windows.Forms.TextBox
    Friend WithEvents APPLICHECK_TDIS As System.Windows.Forms.TextBox
    Friend WithEvents APPLICHECK_TOTALIZAR As System.Windows.Forms.ComboBox
    Friend WithEvents APPLICHECK_PC As System.Windows.Forms.ComboBox
    Friend WithEvents Label190 As System.Windows.Forms.Label
    Friend WithEvents Label189 As System.Windows.Forms.Label
    Friend WithEvents RS232_DIR As System.Windows.Forms.TextBox
    Friend WithEvents PanelSD As System.Windows.Forms.Panel

End Class
