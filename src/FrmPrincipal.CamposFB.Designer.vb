Partial Class FrmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents OPT_SAVETARE As System.Windows.Forms.ComboBox
    Friend WithEvents Label191 As System.Windows.Forms.Label
    Friend WithEvents OPT_BLIND As System.Windows.Forms.ComboBox
    Friend WithEvents Label193 As System.Windows.Forms.Label
    Friend WithEvents Label192 As System.Windows.Forms.Label
    Friend WithEvents PanelFB As System.Windows.Forms.Panel
    Friend WithEvents Label194 As System.Windows.Forms.Label
    Friend WithEvents PanelFBPROFIBUS As System.Windows.Forms.Panel
    Friend WithEvents Label201 As System.Windows.Forms.Label
    Friend WithEvents FBPROFIBUS_ADR As System.Windows.Forms.TextBox
    Friend WithEvents Label205 As System.Windows.Forms.Label
    Friend WithEvents PanelFBPROFINET As System.Windows.Forms.Panel
    Friend WithEvents FBPROFINET_ACTIVE As System.Windows.Forms.ComboBox
    Friend WithEvents Label197 As System.Windows.Forms.Label
    Friend WithEvents Label198 As System.Windows.Forms.Label
    Friend WithEvents Label195 As System.Windows.Forms.Label
    Friend WithEvents FBPROFINET_NAME As System.Windows.Forms.TextBox
    Friend WithEvents FIX_Label196 As System.Windows.Forms.Label
    Friend WithEvents RBCustomName As System.Windows.Forms.RadioButton
    Friend WithEvents RBStandarName As System.Windows.Forms.RadioButton
    Friend WithEvents FBPROFINET_CUSTOMNAME As System.Windows.Forms.TextBox
    Friend WithEvents Label199 As System.Windows.Forms.Label
    Friend WithEvents APPLICHECK_FILT As System.Windows.Forms.ComboBox
    Friend WithEvents Label200 As System.Windows.Forms.Label
    Friend WithEvents Label196 As System.Windows.Forms.Label
    Friend WithEvents butRemoteSearch As System.Windows.Forms.Button
    Friend WithEvents lblPROTECTED As System.Windows.Forms.Label
    Friend WithEvents lblUNPROTECTED As System.Windows.Forms.Label
    Friend WithEvents butPrecinto As System.Windows.Forms.Button
    Friend WithEvents lCalCounter As System.Windows.Forms.Label
    Friend WithEvents PanelFBETHERNETIP As System.Windows.Forms.Panel
    Friend WithEvents Label202 As System.Windows.Forms.Label
    Friend WithEvents FIX_Label203 As System.Windows.Forms.Label
    Friend WithEvents ETHERNETIP_IP2 As System.Windows.Forms.TextBox
    Friend WithEvents ETHERNETIP_IP1 As System.Windows.Forms.TextBox
    Friend WithEvents Label204 As System.Windows.Forms.Label
    Friend WithEvents Label206 As System.Windows.Forms.Label
    Friend WithEvents ETHERNETIP_IP4 As System.Windows.Forms.TextBox
    Friend WithEvents ETHERNETIP_IP3 As System.Windows.Forms.TextBox
    Friend WithEvents Label207 As System.Windows.Forms.Label
    Friend WithEvents Label210 As System.Windows.Forms.Label
    Friend WithEvents Label211 As System.Windows.Forms.Label
    Friend WithEvents ETHERNETIP_MASK4 As System.Windows.Forms.TextBox
    Friend WithEvents ETHERNETIP_MASK3 As System.Windows.Forms.TextBox
    Friend WithEvents Label212 As System.Windows.Forms.Label
    Friend WithEvents ETHERNETIP_MASK2 As System.Windows.Forms.TextBox
    Friend WithEvents ETHERNETIP_MASK1 As System.Windows.Forms.TextBox
    Friend WithEvents Label209 As System.Windows.Forms.Label

End Class
