Partial Class FrmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents FIX_Label208 As System.Windows.Forms.Label
    Friend WithEvents Label208 As System.Windows.Forms.Label
    Friend WithEvents FIX_Label204 As System.Windows.Forms.Label
    Friend WithEvents ETHERNETIP_ACTIVE As System.Windows.Forms.ComboBox
    Friend WithEvents PanelAPPLI_FILL As System.Windows.Forms.Panel
    Friend WithEvents dispAPPLIFILL_TYPE As System.Windows.Forms.Label
    Friend WithEvents APPLIFILL_TYPE As System.Windows.Forms.ComboBox
    Friend WithEvents LabelAPPLIFILL_TYPE As System.Windows.Forms.Label
    Friend WithEvents APPLIFILL_TABS As System.Windows.Forms.TabControl
    Friend WithEvents TabSTART As System.Windows.Forms.TabPage
    Friend WithEvents TabPROC As System.Windows.Forms.TabPage
    Friend WithEvents TabEND As System.Windows.Forms.TabPage
    Friend WithEvents TabDSRELAYS As System.Windows.Forms.TabPage
    Friend WithEvents APPLIFILL_TRIGGER As System.Windows.Forms.ComboBox
    Friend WithEvents dispAPPLIFILL_TRIGGER As System.Windows.Forms.Label
    Friend WithEvents LabelAPPLIFILL_TRIGGER As System.Windows.Forms.Label
    Friend WithEvents dispAPPLIFILL_TARELOW As System.Windows.Forms.Label
    Friend WithEvents LabelAPPLIFILL_TARELOW As System.Windows.Forms.Label
    Friend WithEvents APPLIFILL_TARELOW As System.Windows.Forms.TextBox
    Friend WithEvents dispAPPLIFILL_STARTDL As System.Windows.Forms.Label
    Friend WithEvents LabelAPPLIFILL_STARTDL As System.Windows.Forms.Label
    Friend WithEvents APPLIFILL_STARTDL As System.Windows.Forms.TextBox
    Friend WithEvents dispAPPLIFILL_TAREHIGH As System.Windows.Forms.Label
    Friend WithEvents LabelAPPLIFILL_TAREHIGH As System.Windows.Forms.Label
    Friend WithEvents APPLIFILL_TAREHIGH As System.Windows.Forms.TextBox
    Friend WithEvents APPLIFILL_INITIALFUNC As System.Windows.Forms.ComboBox
    Friend WithEvents dispAPPLIFILL_INITIALFUNC As System.Windows.Forms.Label
    Friend WithEvents LabelAPPLIFILL_INITIALFUNC As System.Windows.Forms.Label
    Friend WithEvents dispAPPLIFILL_PARAMINIFUNC As System.Windows.Forms.Label
    Friend WithEvents LabelAPPLIFILL_PARAMINIFUNC As System.Windows.Forms.Label
    Friend WithEvents APPLIFILL_PARAMINIFUNC As System.Windows.Forms.TextBox
    Friend WithEvents dispAPPLIFILL_SPEEDS As System.Windows.Forms.Label
    Friend WithEvents LabelAPPLIFILL_SPEEDS As System.Windows.Forms.Label
    Friend WithEvents APPLIFILL_SPEEDS As System.Windows.Forms.ComboBox
    Friend WithEvents dispAPPLIFILL_SEQUENCE As System.Windows.Forms.Label
    Friend WithEvents LabelAPPLIFILL_SEQUENCE As System.Windows.Forms.Label
    Friend WithEvents APPLIFILL_SEQUENCE As System.Windows.Forms.ComboBox
    Friend WithEvents dispAPPLIFILL_ASK As System.Windows.Forms.Label
    Friend WithEvents LabelAPPLIFILL_ASK As System.Windows.Forms.Label
    Friend WithEvents APPLIFILL_ASK As System.Windows.Forms.ComboBox
    Friend WithEvents dispAPPLIFILL_TARGET As System.Windows.Forms.Label
    Friend WithEvents LabelAPPLIFILL_TARGET As System.Windows.Forms.Label
    Friend WithEvents APPLIFILL_TARGET As System.Windows.Forms.TextBox
    Friend WithEvents dispAPPLIFILL_FINE As System.Windows.Forms.Label
    Friend WithEvents LabelAPPLIFILL_FINE As System.Windows.Forms.Label
    Friend WithEvents APPLIFILL_FINE As System.Windows.Forms.TextBox
    Friend WithEvents descAPPLIFILL_CNTRLDL1 As System.Windows.Forms.Label
    Friend WithEvents LabelAPPLIFILL_CNTRLDL1 As System.Windows.Forms.Label
    Friend WithEvents APPLIFILL_CNTRLDL1 As System.Windows.Forms.TextBox
    Friend WithEvents dispAPPLIFILL_CNTRLDL2 As System.Windows.Forms.Label
    Friend WithEvents LabelAPPLIFILL_CNTRLDL2 As System.Windows.Forms.Label
    Friend WithEvents APPLIFILL_CNTRLDL2 As System.Windows.Forms.TextBox

End Class
