Partial Class FrmPrincipal
    Inherits System.Windows.Forms.Form

    'Nota: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar utilizando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPrincipal))
        '
        'Label91
        '
        Me.Label91.BackColor = System.Drawing.Color.Transparent
        Me.Label91.Name = "Label91"
        Me.Label91.Tag = "E#8"
        '
        'Label90
        '
        resources.ApplyResources(Me.Label90, "Label90")
        Me.Label90.BackColor = System.Drawing.Color.Transparent
        Me.Label90.Name = "Label90"
        Me.Label90.Tag = "E#7"
        '
        'Label89
        '
        resources.ApplyResources(Me.Label89, "Label89")
        Me.Label89.BackColor = System.Drawing.Color.Transparent
        Me.Label89.Name = "Label89"
        Me.Label89.Tag = "E#6"
        '
        'Label88
        '
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.BackColor = System.Drawing.Color.Transparent
        Me.Label88.Name = "Label88"
        Me.Label88.Tag = "E#4"
        '
        'Label87
        '
        resources.ApplyResources(Me.Label87, "Label87")
        Me.Label87.BackColor = System.Drawing.Color.Transparent
        Me.Label87.Name = "Label87"
        Me.Label87.Tag = "E#2"
        '
        'Label86
        '
        resources.ApplyResources(Me.Label86, "Label86")
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Name = "Label86"
        Me.Label86.Tag = "E#5"
        '
        'Label85
        '
        resources.ApplyResources(Me.Label85, "Label85")
        Me.Label85.BackColor = System.Drawing.Color.Transparent
        Me.Label85.Name = "Label85"
        Me.Label85.Tag = "E#3"
        '
        'Label84
        '
        resources.ApplyResources(Me.Label84, "Label84")
        Me.Label84.BackColor = System.Drawing.Color.Transparent
        Me.Label84.Name = "Label84"
        Me.Label84.Tag = "E#1"
        '
        'Label73
        '
        resources.ApplyResources(Me.Label73, "Label73")
        Me.Label73.Name = "Label73"
        Me.Label73.Tag = "7"
        '
        'DEF_UNDERL
        '
        Me.DEF_UNDERL.FormattingEnabled = True
        Me.DEF_UNDERL.Items.AddRange(New Object() {resources.GetString("DEF_UNDERL.Items"), resources.GetString("DEF_UNDERL.Items1")})
        resources.ApplyResources(Me.DEF_UNDERL, "DEF_UNDERL")
        Me.DEF_UNDERL.Name = "DEF_UNDERL"
        Me.DEF_UNDERL.Tag = "CMBPARAM#NUM#1207#7#0"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        Me.Label7.Tag = "4"
        '
        'DEF_ZT
        '
        Me.DEF_ZT.FormattingEnabled = True
        Me.DEF_ZT.Items.AddRange(New Object() {resources.GetString("DEF_ZT.Items"), resources.GetString("DEF_ZT.Items1"), resources.GetString("DEF_ZT.Items2"), resources.GetString("DEF_ZT.Items3"), resources.GetString("DEF_ZT.Items4"), resources.GetString("DEF_ZT.Items5"), resources.GetString("DEF_ZT.Items6")})
        resources.ApplyResources(Me.DEF_ZT, "DEF_ZT")
        Me.DEF_ZT.Name = "DEF_ZT"
        Me.DEF_ZT.Tag = "CMBPARAM#NUM#1203#4#1"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.Label8.Tag = "8"
        '
        'DEF_UN
        '
        Me.DEF_UN.FormattingEnabled = True
        Me.DEF_UN.Items.AddRange(New Object() {resources.GetString("DEF_UN.Items"), resources.GetString("DEF_UN.Items1"), resources.GetString("DEF_UN.Items2"), resources.GetString("DEF_UN.Items3"), resources.GetString("DEF_UN.Items4"), resources.GetString("DEF_UN.Items5")})
        resources.ApplyResources(Me.DEF_UN, "DEF_UN")
        Me.DEF_UN.Name = "DEF_UN"
        Me.DEF_UN.Tag = "CMBPARAM#NUM#1206#8#0"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.Label5.Tag = "6"
        '
        'DEF_AZ
        '
        Me.DEF_AZ.FormattingEnabled = True
        Me.DEF_AZ.Items.AddRange(New Object() {resources.GetString("DEF_AZ.Items"), resources.GetString("DEF_AZ.Items1")})
        resources.ApplyResources(Me.DEF_AZ, "DEF_AZ")
        Me.DEF_AZ.Name = "DEF_AZ"
        Me.DEF_AZ.Tag = "CMBPARAM#NUM#1205#6#0"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.Label6.Tag = "5"
        '
        'DEF_ZR
        '
        Me.DEF_ZR.FormattingEnabled = True
        Me.DEF_ZR.Items.AddRange(New Object() {resources.GetString("DEF_ZR.Items"), resources.GetString("DEF_ZR.Items1")})
        resources.ApplyResources(Me.DEF_ZR, "DEF_ZR")
        Me.DEF_ZR.Name = "DEF_ZR"
        Me.DEF_ZR.Tag = "CMBPARAM#NUM#1204#5#0"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.Label4.Tag = "3"
        '
        'DEF_DP
        '
        Me.DEF_DP.FormattingEnabled = True
        Me.DEF_DP.Items.AddRange(New Object() {resources.GetString("DEF_DP.Items"), resources.GetString("DEF_DP.Items1"), resources.GetString("DEF_DP.Items2"), resources.GetString("DEF_DP.Items3"), resources.GetString("DEF_DP.Items4")})
        resources.ApplyResources(Me.DEF_DP, "DEF_DP")
        Me.DEF_DP.Name = "DEF_DP"
        Me.DEF_DP.Tag = "CMBPARAM#NUM#1202#3#0#MANUAL"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.Label3.Tag = "2"
        '
        'DEF_CAP
        '
        Me.DEF_CAP.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.DEF_CAP, "DEF_CAP")
        Me.DEF_CAP.Name = "DEF_CAP"
        Me.DEF_CAP.Tag = "TXTPARAM#2NUM#1199#1#6000"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.Label1.Tag = "1"
        '
        'DEF_DIV
        '
        Me.DEF_DIV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.DEF_DIV, "DEF_DIV")
        Me.DEF_DIV.FormattingEnabled = True
        Me.DEF_DIV.Items.AddRange(New Object() {resources.GetString("DEF_DIV.Items"), resources.GetString("DEF_DIV.Items1"), resources.GetString("DEF_DIV.Items2"), resources.GetString("DEF_DIV.Items3"), resources.GetString("DEF_DIV.Items4"), resources.GetString("DEF_DIV.Items5")})
        Me.DEF_DIV.Name = "DEF_DIV"
        Me.DEF_DIV.Tag = "CMBPARAMVAL#NUM#1201#2#0"
        '
        'PanelOPT
        '
        Me.PanelOPT.Controls.Add(Me.Label193)
        Me.PanelOPT.Controls.Add(Me.Label192)
        Me.PanelOPT.Controls.Add(Me.OPT_BLIND)
        Me.PanelOPT.Controls.Add(Me.Label191)
        Me.PanelOPT.Controls.Add(Me.Label101)
        Me.PanelOPT.Controls.Add(Me.OPT_SAVETARE)
        Me.PanelOPT.Controls.Add(Me.PanelOPT_BLQTEC)
        Me.PanelOPT.Controls.Add(Me.OPT_BLQTEC)
        Me.PanelOPT.Controls.Add(Me.Label100)
        Me.PanelOPT.Controls.Add(Me.Label92)
        Me.PanelOPT.Controls.Add(Me.Label93)
        Me.PanelOPT.Controls.Add(Me.Label94)
        Me.PanelOPT.Controls.Add(Me.Label95)
        Me.PanelOPT.Controls.Add(Me.Label96)
        Me.PanelOPT.Controls.Add(Me.Label97)
        Me.PanelOPT.Controls.Add(Me.Label98)
        Me.PanelOPT.Controls.Add(Me.Label99)
        Me.PanelOPT.Controls.Add(Me.Label17)
        Me.PanelOPT.Controls.Add(Me.OPT_PERIOD)
        Me.PanelOPT.Controls.Add(Me.OPT_TICKETID)
        Me.PanelOPT.Controls.Add(Me.OPT_MIN)
        Me.PanelOPT.Controls.Add(Me.OPT_FILT)
        Me.PanelOPT.Controls.Add(Me.Label16)
        Me.PanelOPT.Controls.Add(Me.Label9)
        Me.PanelOPT.Controls.Add(Me.OPT_LANG)
        Me.PanelOPT.Controls.Add(Me.Label10)
        Me.PanelOPT.Controls.Add(Me.Label11)
        Me.PanelOPT.Controls.Add(Me.OPT_TICKET)
        Me.PanelOPT.Controls.Add(Me.Label12)
        Me.PanelOPT.Controls.Add(Me.Label13)
        Me.PanelOPT.Controls.Add(Me.OPT_BLQTAR)
        Me.PanelOPT.Controls.Add(Me.Label14)
        Me.PanelOPT.Controls.Add(Me.Label15)
        Me.PanelOPT.Controls.Add(Me.OPT_BAND)
        resources.ApplyResources(Me.PanelOPT, "PanelOPT")
        Me.PanelOPT.Name = "PanelOPT"
        '
        'Label193
        '
        resources.ApplyResources(Me.Label193, "Label193")
        Me.Label193.BackColor = System.Drawing.Color.Transparent
        Me.Label193.Name = "Label193"
        Me.Label193.Tag = "E#10"
        '
        'Label192
        '
        resources.ApplyResources(Me.Label192, "Label192")
        Me.Label192.Name = "Label192"
        Me.Label192.Tag = "10"
        '
        'OPT_BLIND
        '
        Me.OPT_BLIND.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.OPT_BLIND, "OPT_BLIND")
        Me.OPT_BLIND.FormattingEnabled = True
        Me.OPT_BLIND.Items.AddRange(New Object() {resources.GetString("OPT_BLIND.Items"), resources.GetString("OPT_BLIND.Items1"), resources.GetString("OPT_BLIND.Items2"), resources.GetString("OPT_BLIND.Items3"), resources.GetString("OPT_BLIND.Items4"), resources.GetString("OPT_BLIND.Items5"), resources.GetString("OPT_BLIND.Items6"), resources.GetString("OPT_BLIND.Items7")})
        Me.OPT_BLIND.Name = "OPT_BLIND"
        Me.OPT_BLIND.Tag = "CMBPARAM#NUM#1228#10#0"
        '
        'Label191
        '
        resources.ApplyResources(Me.Label191, "Label191")
        Me.Label191.BackColor = System.Drawing.Color.Transparent
        Me.Label191.Name = "Label191"
        Me.Label191.Tag = "E#5"
        '
        'Label101
        '
        resources.ApplyResources(Me.Label101, "Label101")
        Me.Label101.Name = "Label101"
        Me.Label101.Tag = "5"
        '
        'OPT_SAVETARE
        '
        Me.OPT_SAVETARE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.OPT_SAVETARE, "OPT_SAVETARE")
        Me.OPT_SAVETARE.FormattingEnabled = True
        Me.OPT_SAVETARE.Items.AddRange(New Object() {resources.GetString("OPT_SAVETARE.Items"), resources.GetString("OPT_SAVETARE.Items1")})
        Me.OPT_SAVETARE.Name = "OPT_SAVETARE"
        Me.OPT_SAVETARE.Tag = "CMBPARAM#NUM#1229#5#0"
        '
        'PanelOPT_BLQTEC
        '
        Me.PanelOPT_BLQTEC.Controls.Add(Me.lBLQ4)
        Me.PanelOPT_BLQTEC.Controls.Add(Me.OPT_BLQTEC4)
        Me.PanelOPT_BLQTEC.Controls.Add(Me.lBLQ3)
        Me.PanelOPT_BLQTEC.Controls.Add(Me.OPT_BLQTEC3)
        Me.PanelOPT_BLQTEC.Controls.Add(Me.lBLQ2)
        Me.PanelOPT_BLQTEC.Controls.Add(Me.OPT_BLQTEC2)
        Me.PanelOPT_BLQTEC.Controls.Add(Me.lBLQ1)
        Me.PanelOPT_BLQTEC.Controls.Add(Me.OPT_BLQTEC1)
        Me.PanelOPT_BLQTEC.Controls.Add(Me.lBLQ0)
        Me.PanelOPT_BLQTEC.Controls.Add(Me.OPT_BLQTEC0)
        resources.ApplyResources(Me.PanelOPT_BLQTEC, "PanelOPT_BLQTEC")
        Me.PanelOPT_BLQTEC.Name = "PanelOPT_BLQTEC"
        Me.PanelOPT_BLQTEC.Tag = "###11"
        '
        'lBLQ4
        '
        resources.ApplyResources(Me.lBLQ4, "lBLQ4")
        Me.lBLQ4.BackColor = System.Drawing.Color.Transparent
        Me.lBLQ4.Name = "lBLQ4"
        Me.lBLQ4.Tag = ""
        '
        'OPT_BLQTEC4
        '
        Me.OPT_BLQTEC4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.OPT_BLQTEC4, "OPT_BLQTEC4")
        Me.OPT_BLQTEC4.FormattingEnabled = True
        Me.OPT_BLQTEC4.Items.AddRange(New Object() {resources.GetString("OPT_BLQTEC4.Items"), resources.GetString("OPT_BLQTEC4.Items1")})
        Me.OPT_BLQTEC4.Name = "OPT_BLQTEC4"
        Me.OPT_BLQTEC4.Tag = ""
        '
        'lBLQ3
        '
        resources.ApplyResources(Me.lBLQ3, "lBLQ3")
        Me.lBLQ3.BackColor = System.Drawing.Color.Transparent
        Me.lBLQ3.Name = "lBLQ3"
        Me.lBLQ3.Tag = ""
        '
        'OPT_BLQTEC3
        '
        Me.OPT_BLQTEC3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.OPT_BLQTEC3, "OPT_BLQTEC3")
        Me.OPT_BLQTEC3.FormattingEnabled = True
        Me.OPT_BLQTEC3.Items.AddRange(New Object() {resources.GetString("OPT_BLQTEC3.Items"), resources.GetString("OPT_BLQTEC3.Items1")})
        Me.OPT_BLQTEC3.Name = "OPT_BLQTEC3"
        Me.OPT_BLQTEC3.Tag = ""
        '
        'lBLQ2
        '
        resources.ApplyResources(Me.lBLQ2, "lBLQ2")
        Me.lBLQ2.BackColor = System.Drawing.Color.Transparent
        Me.lBLQ2.Name = "lBLQ2"
        Me.lBLQ2.Tag = ""
        '
        'OPT_BLQTEC2
        '
        Me.OPT_BLQTEC2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.OPT_BLQTEC2, "OPT_BLQTEC2")
        Me.OPT_BLQTEC2.FormattingEnabled = True
        Me.OPT_BLQTEC2.Items.AddRange(New Object() {resources.GetString("OPT_BLQTEC2.Items"), resources.GetString("OPT_BLQTEC2.Items1")})
        Me.OPT_BLQTEC2.Name = "OPT_BLQTEC2"
        Me.OPT_BLQTEC2.Tag = ""
        '
        'lBLQ1
        '
        resources.ApplyResources(Me.lBLQ1, "lBLQ1")
        Me.lBLQ1.BackColor = System.Drawing.Color.Transparent
        Me.lBLQ1.Name = "lBLQ1"
        Me.lBLQ1.Tag = ""
        '
        'OPT_BLQTEC1
        '
        Me.OPT_BLQTEC1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.OPT_BLQTEC1, "OPT_BLQTEC1")
        Me.OPT_BLQTEC1.FormattingEnabled = True
        Me.OPT_BLQTEC1.Items.AddRange(New Object() {resources.GetString("OPT_BLQTEC1.Items"), resources.GetString("OPT_BLQTEC1.Items1")})
        Me.OPT_BLQTEC1.Name = "OPT_BLQTEC1"
        Me.OPT_BLQTEC1.Tag = ""
        '
        'lBLQ0
        '
        resources.ApplyResources(Me.lBLQ0, "lBLQ0")
        Me.lBLQ0.BackColor = System.Drawing.Color.Transparent
        Me.lBLQ0.Name = "lBLQ0"
        Me.lBLQ0.Tag = ""
        '
        'OPT_BLQTEC0
        '
        Me.OPT_BLQTEC0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.OPT_BLQTEC0, "OPT_BLQTEC0")
        Me.OPT_BLQTEC0.FormattingEnabled = True
        Me.OPT_BLQTEC0.Items.AddRange(New Object() {resources.GetString("OPT_BLQTEC0.Items"), resources.GetString("OPT_BLQTEC0.Items1")})
        Me.OPT_BLQTEC0.Name = "OPT_BLQTEC0"
        Me.OPT_BLQTEC0.Tag = ""
        '
        'OPT_BLQTEC
        '
        resources.ApplyResources(Me.OPT_BLQTEC, "OPT_BLQTEC")
        Me.OPT_BLQTEC.Name = "OPT_BLQTEC"
        Me.OPT_BLQTEC.Tag = "TXTPARAM#NUM#1223#11#0"
        '
        'Label100
        '
        resources.ApplyResources(Me.Label100, "Label100")
        Me.Label100.BackColor = System.Drawing.Color.Transparent
        Me.Label100.Name = "Label100"
        Me.Label100.Tag = "E#3"
        '
        'Label92
        '
        resources.ApplyResources(Me.Label92, "Label92")
        Me.Label92.BackColor = System.Drawing.Color.Transparent
        Me.Label92.Name = "Label92"
        Me.Label92.Tag = "E#9"
        '
        'Label93
        '
        resources.ApplyResources(Me.Label93, "Label93")
        Me.Label93.BackColor = System.Drawing.Color.Transparent
        Me.Label93.Name = "Label93"
        Me.Label93.Tag = "E#8"
        '
        'Label94
        '
        resources.ApplyResources(Me.Label94, "Label94")
        Me.Label94.BackColor = System.Drawing.Color.Transparent
        Me.Label94.Name = "Label94"
        Me.Label94.Tag = "E#7"
        '
        'Label95
        '
        resources.ApplyResources(Me.Label95, "Label95")
        Me.Label95.BackColor = System.Drawing.Color.Transparent
        Me.Label95.Name = "Label95"
        Me.Label95.Tag = "E#6"
        '
        'Label96
        '
        resources.ApplyResources(Me.Label96, "Label96")
        Me.Label96.BackColor = System.Drawing.Color.Transparent
        Me.Label96.Name = "Label96"
        Me.Label96.Tag = "E#2"
        '
        'Label97
        '
        resources.ApplyResources(Me.Label97, "Label97")
        Me.Label97.BackColor = System.Drawing.Color.Transparent
        Me.Label97.Name = "Label97"
        Me.Label97.Tag = "E#11"
        '
        'Label98
        '
        resources.ApplyResources(Me.Label98, "Label98")
        Me.Label98.BackColor = System.Drawing.Color.Transparent
        Me.Label98.Name = "Label98"
        Me.Label98.Tag = "E#4"
        '
        'Label99
        '
        resources.ApplyResources(Me.Label99, "Label99")
        Me.Label99.BackColor = System.Drawing.Color.Transparent
        Me.Label99.Name = "Label99"
        Me.Label99.Tag = "E#1"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        Me.Label17.Tag = "3"
        '
        'OPT_PERIOD
        '
        Me.OPT_PERIOD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.OPT_PERIOD, "OPT_PERIOD")
        Me.OPT_PERIOD.FormattingEnabled = True
        Me.OPT_PERIOD.Items.AddRange(New Object() {resources.GetString("OPT_PERIOD.Items"), resources.GetString("OPT_PERIOD.Items1"), resources.GetString("OPT_PERIOD.Items2"), resources.GetString("OPT_PERIOD.Items3"), resources.GetString("OPT_PERIOD.Items4"), resources.GetString("OPT_PERIOD.Items5"), resources.GetString("OPT_PERIOD.Items6"), resources.GetString("OPT_PERIOD.Items7")})
        Me.OPT_PERIOD.Name = "OPT_PERIOD"
        Me.OPT_PERIOD.Tag = "CMBPARAM#NUM#1227#3#6"
        '
        'OPT_TICKETID
        '
        resources.ApplyResources(Me.OPT_TICKETID, "OPT_TICKETID")
        Me.OPT_TICKETID.Name = "OPT_TICKETID"
        Me.OPT_TICKETID.Tag = "TXTPARAM#NUM#1226#9#1"
        '
        'OPT_MIN
        '
        resources.ApplyResources(Me.OPT_MIN, "OPT_MIN")
        Me.OPT_MIN.Name = "OPT_MIN"
        Me.OPT_MIN.Tag = "TXTPARAM#NUM#1224#7#0"
        '
        'OPT_FILT
        '
        Me.OPT_FILT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.OPT_FILT, "OPT_FILT")
        Me.OPT_FILT.FormattingEnabled = True
        Me.OPT_FILT.Items.AddRange(New Object() {resources.GetString("OPT_FILT.Items"), resources.GetString("OPT_FILT.Items1"), resources.GetString("OPT_FILT.Items2"), resources.GetString("OPT_FILT.Items3"), resources.GetString("OPT_FILT.Items4"), resources.GetString("OPT_FILT.Items5"), resources.GetString("OPT_FILT.Items6"), resources.GetString("OPT_FILT.Items7"), resources.GetString("OPT_FILT.Items8"), resources.GetString("OPT_FILT.Items9"), resources.GetString("OPT_FILT.Items10"), resources.GetString("OPT_FILT.Items11"), resources.GetString("OPT_FILT.Items12"), resources.GetString("OPT_FILT.Items13"), resources.GetString("OPT_FILT.Items14"), resources.GetString("OPT_FILT.Items15")})
        Me.OPT_FILT.Name = "OPT_FILT"
        Me.OPT_FILT.Tag = "CMBPARAM#NUM#1219#1#^16"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        Me.Label16.Tag = "9"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.Label9.Tag = "6"
        '
        'OPT_LANG
        '
        Me.OPT_LANG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.OPT_LANG, "OPT_LANG")
        Me.OPT_LANG.FormattingEnabled = True
        Me.OPT_LANG.Items.AddRange(New Object() {resources.GetString("OPT_LANG.Items"), resources.GetString("OPT_LANG.Items1"), resources.GetString("OPT_LANG.Items2"), resources.GetString("OPT_LANG.Items3"), resources.GetString("OPT_LANG.Items4"), resources.GetString("OPT_LANG.Items5")})
        Me.OPT_LANG.Name = "OPT_LANG"
        Me.OPT_LANG.Tag = "CMBPARAM#NUM#1222#6#0"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.Label10.Tag = "8"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        Me.Label11.Tag = "7"
        '
        'OPT_TICKET
        '
        Me.OPT_TICKET.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.OPT_TICKET, "OPT_TICKET")
        Me.OPT_TICKET.FormattingEnabled = True
        Me.OPT_TICKET.Items.AddRange(New Object() {resources.GetString("OPT_TICKET.Items"), resources.GetString("OPT_TICKET.Items1")})
        Me.OPT_TICKET.Name = "OPT_TICKET"
        Me.OPT_TICKET.Tag = "CMBPARAM#NUM#1225#8#1"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        Me.Label12.Tag = "11"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        Me.Label13.Tag = "4"
        '
        'OPT_BLQTAR
        '
        Me.OPT_BLQTAR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.OPT_BLQTAR, "OPT_BLQTAR")
        Me.OPT_BLQTAR.FormattingEnabled = True
        Me.OPT_BLQTAR.Items.AddRange(New Object() {resources.GetString("OPT_BLQTAR.Items"), resources.GetString("OPT_BLQTAR.Items1")})
        Me.OPT_BLQTAR.Name = "OPT_BLQTAR"
        Me.OPT_BLQTAR.Tag = "CMBPARAM#NUM#1221#4#0"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        Me.Label14.Tag = "2"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        Me.Label15.Tag = "1"
        '
        'OPT_BAND
        '
        Me.OPT_BAND.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.OPT_BAND, "OPT_BAND")
        Me.OPT_BAND.FormattingEnabled = True
        Me.OPT_BAND.Items.AddRange(New Object() {resources.GetString("OPT_BAND.Items"), resources.GetString("OPT_BAND.Items1"), resources.GetString("OPT_BAND.Items2"), resources.GetString("OPT_BAND.Items3"), resources.GetString("OPT_BAND.Items4"), resources.GetString("OPT_BAND.Items5")})
        Me.OPT_BAND.Name = "OPT_BAND"
        Me.OPT_BAND.Tag = "CMBPARAM#NUM#1220#2#1"
        '
        'PanelSA
        '
        Me.PanelSA.Controls.Add(Me.butCalibrarSalidaAnalogica)
        Me.PanelSA.Controls.Add(Me.Label112)
        Me.PanelSA.Controls.Add(Me.Label119)
        Me.PanelSA.Controls.Add(Me.Label120)
        Me.PanelSA.Controls.Add(Me.Label121)
        Me.PanelSA.Controls.Add(Me.Label122)
        Me.PanelSA.Controls.Add(Me.Label123)
        Me.PanelSA.Controls.Add(Me.Label124)
        Me.PanelSA.Controls.Add(Me.SA_TWF)
        Me.PanelSA.Controls.Add(Me.SA_TWM)
        Me.PanelSA.Controls.Add(Me.SA_FULL)
        Me.PanelSA.Controls.Add(Me.SA_MIN)
        Me.PanelSA.Controls.Add(Me.Label39)
        Me.PanelSA.Controls.Add(Me.SA_TYPE)
        Me.PanelSA.Controls.Add(Me.Label27)
        Me.PanelSA.Controls.Add(Me.Label28)
        Me.PanelSA.Controls.Add(Me.Label30)
        Me.PanelSA.Controls.Add(Me.Label36)
        Me.PanelSA.Controls.Add(Me.SA_ERROR)
        Me.PanelSA.Controls.Add(Me.Label37)
        Me.PanelSA.Controls.Add(Me.Label38)
        Me.PanelSA.Controls.Add(Me.SA_OUT)
        resources.ApplyResources(Me.PanelSA, "PanelSA")
        Me.PanelSA.Name = "PanelSA"
        '
        'butCalibrarSalidaAnalogica
        '
        Me.butCalibrarSalidaAnalogica.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butCalibrarSalidaAnalogica, "butCalibrarSalidaAnalogica")
        Me.butCalibrarSalidaAnalogica.Name = "butCalibrarSalidaAnalogica"
        Me.butCalibrarSalidaAnalogica.UseVisualStyleBackColor = False
        '
        'Label112
        '
        resources.ApplyResources(Me.Label112, "Label112")
        Me.Label112.BackColor = System.Drawing.Color.Transparent
        Me.Label112.Name = "Label112"
        Me.Label112.Tag = "E#7"
        '
        'Label119
        '
        resources.ApplyResources(Me.Label119, "Label119")
        Me.Label119.BackColor = System.Drawing.Color.Transparent
        Me.Label119.Name = "Label119"
        Me.Label119.Tag = "E#6"
        '
        'Label120
        '
        resources.ApplyResources(Me.Label120, "Label120")
        Me.Label120.BackColor = System.Drawing.Color.Transparent
        Me.Label120.Name = "Label120"
        Me.Label120.Tag = "E#4"
        '
        'Label121
        '
        resources.ApplyResources(Me.Label121, "Label121")
        Me.Label121.BackColor = System.Drawing.Color.Transparent
        Me.Label121.Name = "Label121"
        Me.Label121.Tag = "E#2"
        '
        'Label122
        '
        resources.ApplyResources(Me.Label122, "Label122")
        Me.Label122.BackColor = System.Drawing.Color.Transparent
        Me.Label122.Name = "Label122"
        Me.Label122.Tag = "E#5"
        '
        'Label123
        '
        resources.ApplyResources(Me.Label123, "Label123")
        Me.Label123.BackColor = System.Drawing.Color.Transparent
        Me.Label123.Name = "Label123"
        Me.Label123.Tag = "E#3"
        '
        'Label124
        '
        resources.ApplyResources(Me.Label124, "Label124")
        Me.Label124.BackColor = System.Drawing.Color.Transparent
        Me.Label124.Name = "Label124"
        Me.Label124.Tag = "E#1"
        '
        'SA_TWF
        '
        resources.ApplyResources(Me.SA_TWF, "SA_TWF")
        Me.SA_TWF.Name = "SA_TWF"
        Me.SA_TWF.Tag = "TXTPARAM#NUM#1067#7#5461"
        '
        'SA_TWM
        '
        resources.ApplyResources(Me.SA_TWM, "SA_TWM")
        Me.SA_TWM.Name = "SA_TWM"
        Me.SA_TWM.Tag = "TXTPARAM#NUM#1066#6#1099"
        '
        'SA_FULL
        '
        resources.ApplyResources(Me.SA_FULL, "SA_FULL")
        Me.SA_FULL.Name = "SA_FULL"
        Me.SA_FULL.Tag = "TXTPARAM#2NUM#1064#5#6000##DP"
        '
        'SA_MIN
        '
        resources.ApplyResources(Me.SA_MIN, "SA_MIN")
        Me.SA_MIN.Name = "SA_MIN"
        Me.SA_MIN.Tag = "TXTPARAM#2NUM#1062#4#0##DP"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        Me.Label39.Tag = "7"
        '
        'SA_TYPE
        '
        Me.SA_TYPE.FormattingEnabled = True
        Me.SA_TYPE.Items.AddRange(New Object() {resources.GetString("SA_TYPE.Items"), resources.GetString("SA_TYPE.Items1"), resources.GetString("SA_TYPE.Items2")})
        resources.ApplyResources(Me.SA_TYPE, "SA_TYPE")
        Me.SA_TYPE.Name = "SA_TYPE"
        Me.SA_TYPE.Tag = "CMBPARAM#NUM#1059#1#0"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        Me.Label27.Tag = "4"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        Me.Label28.Tag = "6"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        Me.Label30.Tag = "5"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        Me.Label36.Tag = "3"
        '
        'SA_ERROR
        '
        Me.SA_ERROR.FormattingEnabled = True
        Me.SA_ERROR.Items.AddRange(New Object() {resources.GetString("SA_ERROR.Items"), resources.GetString("SA_ERROR.Items1"), resources.GetString("SA_ERROR.Items2")})
        resources.ApplyResources(Me.SA_ERROR, "SA_ERROR")
        Me.SA_ERROR.Name = "SA_ERROR"
        Me.SA_ERROR.Tag = "CMBPARAM#NUM#1061#3#0"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        Me.Label37.Tag = "2"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        Me.Label38.Tag = "1"
        '
        'SA_OUT
        '
        Me.SA_OUT.FormattingEnabled = True
        Me.SA_OUT.Items.AddRange(New Object() {resources.GetString("SA_OUT.Items"), resources.GetString("SA_OUT.Items1"), resources.GetString("SA_OUT.Items2"), resources.GetString("SA_OUT.Items3")})
        resources.ApplyResources(Me.SA_OUT, "SA_OUT")
        Me.SA_OUT.Name = "SA_OUT"
        Me.SA_OUT.Tag = "CMBPARAM#NUM#1060#2#0"
        '
        'PanelFBPROFIBUS
        '
        Me.PanelFBPROFIBUS.Controls.Add(Me.Label201)
        Me.PanelFBPROFIBUS.Controls.Add(Me.FBPROFIBUS_ADR)
        Me.PanelFBPROFIBUS.Controls.Add(Me.Label205)
        resources.ApplyResources(Me.PanelFBPROFIBUS, "PanelFBPROFIBUS")
        Me.PanelFBPROFIBUS.Name = "PanelFBPROFIBUS"
        '
        'Label201
        '
        resources.ApplyResources(Me.Label201, "Label201")
        Me.Label201.BackColor = System.Drawing.Color.Transparent
        Me.Label201.Name = "Label201"
        Me.Label201.Tag = "E#1"
        '
        'FBPROFIBUS_ADR
        '
        resources.ApplyResources(Me.FBPROFIBUS_ADR, "FBPROFIBUS_ADR")
        Me.FBPROFIBUS_ADR.Name = "FBPROFIBUS_ADR"
        Me.FBPROFIBUS_ADR.Tag = "TXTPARAM#NUM#2999#1#1"
        '
        'Label205
        '
        resources.ApplyResources(Me.Label205, "Label205")
        Me.Label205.Name = "Label205"
        Me.Label205.Tag = "1"
        '
        'PanelED
        '
        Me.PanelED.Controls.Add(Me.Label159)
        Me.PanelED.Controls.Add(Me.Label158)
        Me.PanelED.Controls.Add(Me.Label157)
        Me.PanelED.Controls.Add(Me.PanelED1)
        Me.PanelED.Controls.Add(Me.PanelED2)
        Me.PanelED.Controls.Add(Me.PanelED3)
        resources.ApplyResources(Me.PanelED, "PanelED")
        Me.PanelED.Name = "PanelED"
        '
        'Label159
        '
        resources.ApplyResources(Me.Label159, "Label159")
        Me.Label159.Name = "Label159"
        '
        'Label158
        '
        resources.ApplyResources(Me.Label158, "Label158")
        Me.Label158.Name = "Label158"
        '
        'Label157
        '
        resources.ApplyResources(Me.Label157, "Label157")
        Me.Label157.Name = "Label157"
        '
        'PanelED1
        '
        Me.PanelED1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelED1.Controls.Add(Me.Label126)
        Me.PanelED1.Controls.Add(Me.Label129)
        Me.PanelED1.Controls.Add(Me.ED1_FUN)
        Me.PanelED1.Controls.Add(Me.ED1_TYPE)
        Me.PanelED1.Controls.Add(Me.Label53)
        Me.PanelED1.Controls.Add(Me.Label55)
        resources.ApplyResources(Me.PanelED1, "PanelED1")
        Me.PanelED1.Name = "PanelED1"
        '
        'Label126
        '
        resources.ApplyResources(Me.Label126, "Label126")
        Me.Label126.BackColor = System.Drawing.Color.Transparent
        Me.Label126.Name = "Label126"
        Me.Label126.Tag = "E#2"
        '
        'Label129
        '
        resources.ApplyResources(Me.Label129, "Label129")
        Me.Label129.BackColor = System.Drawing.Color.Transparent
        Me.Label129.Name = "Label129"
        Me.Label129.Tag = "E#1"
        '
        'ED1_FUN
        '
        Me.ED1_FUN.FormattingEnabled = True
        Me.ED1_FUN.Items.AddRange(New Object() {resources.GetString("ED1_FUN.Items"), resources.GetString("ED1_FUN.Items1")})
        resources.ApplyResources(Me.ED1_FUN, "ED1_FUN")
        Me.ED1_FUN.Name = "ED1_FUN"
        Me.ED1_FUN.Tag = "CMBPARAM#NUM#1130#2"
        '
        'ED1_TYPE
        '
        Me.ED1_TYPE.FormattingEnabled = True
        Me.ED1_TYPE.Items.AddRange(New Object() {resources.GetString("ED1_TYPE.Items"), resources.GetString("ED1_TYPE.Items1"), resources.GetString("ED1_TYPE.Items2"), resources.GetString("ED1_TYPE.Items3"), resources.GetString("ED1_TYPE.Items4"), resources.GetString("ED1_TYPE.Items5"), resources.GetString("ED1_TYPE.Items6"), resources.GetString("ED1_TYPE.Items7"), resources.GetString("ED1_TYPE.Items8"), resources.GetString("ED1_TYPE.Items9"), resources.GetString("ED1_TYPE.Items10"), resources.GetString("ED1_TYPE.Items11")})
        resources.ApplyResources(Me.ED1_TYPE, "ED1_TYPE")
        Me.ED1_TYPE.Name = "ED1_TYPE"
        Me.ED1_TYPE.Tag = "CMBPARAM#NUM#1129#1"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        Me.Label53.Tag = "2"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.Name = "Label55"
        Me.Label55.Tag = "1"
        '
        'PanelED2
        '
        Me.PanelED2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelED2.Controls.Add(Me.Label110)
        Me.PanelED2.Controls.Add(Me.Label111)
        Me.PanelED2.Controls.Add(Me.ED2_FUN)
        Me.PanelED2.Controls.Add(Me.ED2_TYPE)
        Me.PanelED2.Controls.Add(Me.Label69)
        Me.PanelED2.Controls.Add(Me.Label70)
        resources.ApplyResources(Me.PanelED2, "PanelED2")
        Me.PanelED2.Name = "PanelED2"
        '
        'Label110
        '
        resources.ApplyResources(Me.Label110, "Label110")
        Me.Label110.BackColor = System.Drawing.Color.Transparent
        Me.Label110.Name = "Label110"
        Me.Label110.Tag = "E#2"
        '
        'Label111
        '
        resources.ApplyResources(Me.Label111, "Label111")
        Me.Label111.BackColor = System.Drawing.Color.Transparent
        Me.Label111.Name = "Label111"
        Me.Label111.Tag = "E#1"
        '
        'ED2_FUN
        '
        Me.ED2_FUN.FormattingEnabled = True
        Me.ED2_FUN.Items.AddRange(New Object() {resources.GetString("ED2_FUN.Items"), resources.GetString("ED2_FUN.Items1")})
        resources.ApplyResources(Me.ED2_FUN, "ED2_FUN")
        Me.ED2_FUN.Name = "ED2_FUN"
        Me.ED2_FUN.Tag = "CMBPARAM#NUM#1135#2"
        '
        'ED2_TYPE
        '
        Me.ED2_TYPE.FormattingEnabled = True
        Me.ED2_TYPE.Items.AddRange(New Object() {resources.GetString("ED2_TYPE.Items"), resources.GetString("ED2_TYPE.Items1"), resources.GetString("ED2_TYPE.Items2"), resources.GetString("ED2_TYPE.Items3"), resources.GetString("ED2_TYPE.Items4"), resources.GetString("ED2_TYPE.Items5"), resources.GetString("ED2_TYPE.Items6"), resources.GetString("ED2_TYPE.Items7"), resources.GetString("ED2_TYPE.Items8"), resources.GetString("ED2_TYPE.Items9"), resources.GetString("ED2_TYPE.Items10"), resources.GetString("ED2_TYPE.Items11")})
        resources.ApplyResources(Me.ED2_TYPE, "ED2_TYPE")
        Me.ED2_TYPE.Name = "ED2_TYPE"
        Me.ED2_TYPE.Tag = "CMBPARAM#NUM#1134#1"
        '
        'Label69
        '
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.Name = "Label69"
        Me.Label69.Tag = "2"
        '
        'Label70
        '
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.Name = "Label70"
        Me.Label70.Tag = "1"
        '
        'PanelED3
        '
        Me.PanelED3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelED3.Controls.Add(Me.Label125)
        Me.PanelED3.Controls.Add(Me.Label127)
        Me.PanelED3.Controls.Add(Me.ED3_FUN)
        Me.PanelED3.Controls.Add(Me.ED3_TYPE)
        Me.PanelED3.Controls.Add(Me.Label71)
        Me.PanelED3.Controls.Add(Me.Label72)
        resources.ApplyResources(Me.PanelED3, "PanelED3")
        Me.PanelED3.Name = "PanelED3"
        '
        'Label125
        '
        resources.ApplyResources(Me.Label125, "Label125")
        Me.Label125.BackColor = System.Drawing.Color.Transparent
        Me.Label125.Name = "Label125"
        Me.Label125.Tag = "E#2"
        '
        'Label127
        '
        resources.ApplyResources(Me.Label127, "Label127")
        Me.Label127.BackColor = System.Drawing.Color.Transparent
        Me.Label127.Name = "Label127"
        Me.Label127.Tag = "E#1"
        '
        'ED3_FUN
        '
        Me.ED3_FUN.FormattingEnabled = True
        Me.ED3_FUN.Items.AddRange(New Object() {resources.GetString("ED3_FUN.Items"), resources.GetString("ED3_FUN.Items1")})
        resources.ApplyResources(Me.ED3_FUN, "ED3_FUN")
        Me.ED3_FUN.Name = "ED3_FUN"
        Me.ED3_FUN.Tag = "CMBPARAM#NUM#1140#2"
        '
        'ED3_TYPE
        '
        Me.ED3_TYPE.FormattingEnabled = True
        Me.ED3_TYPE.Items.AddRange(New Object() {resources.GetString("ED3_TYPE.Items"), resources.GetString("ED3_TYPE.Items1"), resources.GetString("ED3_TYPE.Items2"), resources.GetString("ED3_TYPE.Items3"), resources.GetString("ED3_TYPE.Items4"), resources.GetString("ED3_TYPE.Items5"), resources.GetString("ED3_TYPE.Items6"), resources.GetString("ED3_TYPE.Items7"), resources.GetString("ED3_TYPE.Items8"), resources.GetString("ED3_TYPE.Items9"), resources.GetString("ED3_TYPE.Items10"), resources.GetString("ED3_TYPE.Items11")})
        resources.ApplyResources(Me.ED3_TYPE, "ED3_TYPE")
        Me.ED3_TYPE.Name = "ED3_TYPE"
        Me.ED3_TYPE.Tag = "CMBPARAM#NUM#1139#1"
        '
        'Label71
        '
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.Name = "Label71"
        Me.Label71.Tag = "2"
        '
        'Label72
        '
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.Name = "Label72"
        Me.Label72.Tag = "1"
        '
        'PanelRS485
        '
        Me.PanelRS485.Controls.Add(Me.Label102)
        Me.PanelRS485.Controls.Add(Me.Label103)
        Me.PanelRS485.Controls.Add(Me.Label104)
        Me.PanelRS485.Controls.Add(Me.Label105)
        Me.PanelRS485.Controls.Add(Me.Label106)
        Me.PanelRS485.Controls.Add(Me.Label107)
        Me.PanelRS485.Controls.Add(Me.Label108)
        Me.PanelRS485.Controls.Add(Me.Label109)
        Me.PanelRS485.Controls.Add(Me.RS485_TER)
        Me.PanelRS485.Controls.Add(Me.RS485_TASAT)
        Me.PanelRS485.Controls.Add(Me.RS485_TYPE)
        Me.PanelRS485.Controls.Add(Me.Label19)
        Me.PanelRS485.Controls.Add(Me.Label20)
        Me.PanelRS485.Controls.Add(Me.RS485_PAR)
        Me.PanelRS485.Controls.Add(Me.Label21)
        Me.PanelRS485.Controls.Add(Me.Label22)
        Me.PanelRS485.Controls.Add(Me.RS485_PROT)
        Me.PanelRS485.Controls.Add(Me.Label23)
        Me.PanelRS485.Controls.Add(Me.Label24)
        Me.PanelRS485.Controls.Add(Me.RS485_BR)
        Me.PanelRS485.Controls.Add(Me.Label25)
        Me.PanelRS485.Controls.Add(Me.RS485_DIR)
        Me.PanelRS485.Controls.Add(Me.Label26)
        Me.PanelRS485.Controls.Add(Me.RS485_FORMAT)
        resources.ApplyResources(Me.PanelRS485, "PanelRS485")
        Me.PanelRS485.Name = "PanelRS485"
        '
        'Label102
        '
        resources.ApplyResources(Me.Label102, "Label102")
        Me.Label102.BackColor = System.Drawing.Color.Transparent
        Me.Label102.Name = "Label102"
        Me.Label102.Tag = "E#2"
        '
        'Label103
        '
        resources.ApplyResources(Me.Label103, "Label103")
        Me.Label103.BackColor = System.Drawing.Color.Transparent
        Me.Label103.Name = "Label103"
        Me.Label103.Tag = "E#8"
        '
        'Label104
        '
        resources.ApplyResources(Me.Label104, "Label104")
        Me.Label104.BackColor = System.Drawing.Color.Transparent
        Me.Label104.Name = "Label104"
        Me.Label104.Tag = "E#7"
        '
        'Label105
        '
        resources.ApplyResources(Me.Label105, "Label105")
        Me.Label105.BackColor = System.Drawing.Color.Transparent
        Me.Label105.Name = "Label105"
        Me.Label105.Tag = "E#5"
        '
        'Label106
        '
        resources.ApplyResources(Me.Label106, "Label106")
        Me.Label106.BackColor = System.Drawing.Color.Transparent
        Me.Label106.Name = "Label106"
        Me.Label106.Tag = "E#3"
        '
        'Label107
        '
        resources.ApplyResources(Me.Label107, "Label107")
        Me.Label107.BackColor = System.Drawing.Color.Transparent
        Me.Label107.Name = "Label107"
        Me.Label107.Tag = "E#6"
        '
        'Label108
        '
        resources.ApplyResources(Me.Label108, "Label108")
        Me.Label108.BackColor = System.Drawing.Color.Transparent
        Me.Label108.Name = "Label108"
        Me.Label108.Tag = "E#4"
        '
        'Label109
        '
        resources.ApplyResources(Me.Label109, "Label109")
        Me.Label109.BackColor = System.Drawing.Color.Transparent
        Me.Label109.Name = "Label109"
        Me.Label109.Tag = "E#1"
        '
        'RS485_TER
        '
        Me.RS485_TER.FormattingEnabled = True
        Me.RS485_TER.Items.AddRange(New Object() {resources.GetString("RS485_TER.Items"), resources.GetString("RS485_TER.Items1"), resources.GetString("RS485_TER.Items2"), resources.GetString("RS485_TER.Items3")})
        resources.ApplyResources(Me.RS485_TER, "RS485_TER")
        Me.RS485_TER.Name = "RS485_TER"
        Me.RS485_TER.Tag = "CMBPARAM#NUM#1044#7#0"
        '
        'RS485_TASAT
        '
        Me.RS485_TASAT.FormattingEnabled = True
        Me.RS485_TASAT.Items.AddRange(New Object() {resources.GetString("RS485_TASAT.Items"), resources.GetString("RS485_TASAT.Items1"), resources.GetString("RS485_TASAT.Items2"), resources.GetString("RS485_TASAT.Items3"), resources.GetString("RS485_TASAT.Items4"), resources.GetString("RS485_TASAT.Items5"), resources.GetString("RS485_TASAT.Items6"), resources.GetString("RS485_TASAT.Items7"), resources.GetString("RS485_TASAT.Items8")})
        resources.ApplyResources(Me.RS485_TASAT, "RS485_TASAT")
        Me.RS485_TASAT.Name = "RS485_TASAT"
        Me.RS485_TASAT.Tag = "CMBPARAM#NUM#1043#6#4"
        '
        'RS485_TYPE
        '
        Me.RS485_TYPE.FormattingEnabled = True
        Me.RS485_TYPE.Items.AddRange(New Object() {resources.GetString("RS485_TYPE.Items"), resources.GetString("RS485_TYPE.Items1"), resources.GetString("RS485_TYPE.Items2"), resources.GetString("RS485_TYPE.Items3"), resources.GetString("RS485_TYPE.Items4"), resources.GetString("RS485_TYPE.Items5")})
        resources.ApplyResources(Me.RS485_TYPE, "RS485_TYPE")
        Me.RS485_TYPE.Name = "RS485_TYPE"
        Me.RS485_TYPE.Tag = "CMBPARAM#NUM#1039#1#1"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        Me.Label19.Tag = "2"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        Me.Label20.Tag = "5"
        '
        'RS485_PAR
        '
        Me.RS485_PAR.FormattingEnabled = True
        Me.RS485_PAR.Items.AddRange(New Object() {resources.GetString("RS485_PAR.Items"), resources.GetString("RS485_PAR.Items1"), resources.GetString("RS485_PAR.Items2")})
        resources.ApplyResources(Me.RS485_PAR, "RS485_PAR")
        Me.RS485_PAR.Name = "RS485_PAR"
        Me.RS485_PAR.Tag = "CMBPARAM#NUM#1042#5#0"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        Me.Label21.Tag = "8"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        Me.Label22.Tag = "7"
        '
        'RS485_PROT
        '
        Me.RS485_PROT.FormattingEnabled = True
        Me.RS485_PROT.Items.AddRange(New Object() {resources.GetString("RS485_PROT.Items"), resources.GetString("RS485_PROT.Items1")})
        resources.ApplyResources(Me.RS485_PROT, "RS485_PROT")
        Me.RS485_PROT.Name = "RS485_PROT"
        Me.RS485_PROT.Tag = "CMBPARAM#NUM#1045#8#0"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        Me.Label23.Tag = "6"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        Me.Label24.Tag = "4"
        '
        'RS485_BR
        '
        Me.RS485_BR.FormattingEnabled = True
        Me.RS485_BR.Items.AddRange(New Object() {resources.GetString("RS485_BR.Items"), resources.GetString("RS485_BR.Items1"), resources.GetString("RS485_BR.Items2"), resources.GetString("RS485_BR.Items3"), resources.GetString("RS485_BR.Items4"), resources.GetString("RS485_BR.Items5")})
        resources.ApplyResources(Me.RS485_BR, "RS485_BR")
        Me.RS485_BR.Name = "RS485_BR"
        Me.RS485_BR.Tag = "CMBPARAM#NUM#1041#4#5"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        Me.Label25.Tag = "3"
        '
        'RS485_DIR
        '
        resources.ApplyResources(Me.RS485_DIR, "RS485_DIR")
        Me.RS485_DIR.Name = "RS485_DIR"
        Me.RS485_DIR.Tag = "TXTPARAM#NUM#1046#2#0"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        Me.Label26.Tag = "1"
        '
        'RS485_FORMAT
        '
        Me.RS485_FORMAT.FormattingEnabled = True
        Me.RS485_FORMAT.Items.AddRange(New Object() {resources.GetString("RS485_FORMAT.Items"), resources.GetString("RS485_FORMAT.Items1"), resources.GetString("RS485_FORMAT.Items2"), resources.GetString("RS485_FORMAT.Items3"), resources.GetString("RS485_FORMAT.Items4"), resources.GetString("RS485_FORMAT.Items5"), resources.GetString("RS485_FORMAT.Items6"), resources.GetString("RS485_FORMAT.Items7"), resources.GetString("RS485_FORMAT.Items8"), resources.GetString("RS485_FORMAT.Items9"), resources.GetString("RS485_FORMAT.Items10"), resources.GetString("RS485_FORMAT.Items11"), resources.GetString("RS485_FORMAT.Items12"), resources.GetString("RS485_FORMAT.Items13")})
        resources.ApplyResources(Me.RS485_FORMAT, "RS485_FORMAT")
        Me.RS485_FORMAT.Name = "RS485_FORMAT"
        Me.RS485_FORMAT.Tag = "CMBPARAM#NUM#1040#3#0"
        '
        'PanelRS232
        '
        Me.PanelRS232.Controls.Add(Me.Label190)
        Me.PanelRS232.Controls.Add(Me.Label189)
        Me.PanelRS232.Controls.Add(Me.RS232_DIR)
        Me.PanelRS232.Controls.Add(Me.Label113)
        Me.PanelRS232.Controls.Add(Me.Label114)
        Me.PanelRS232.Controls.Add(Me.Label115)
        Me.PanelRS232.Controls.Add(Me.Label116)
        Me.PanelRS232.Controls.Add(Me.Label117)
        Me.PanelRS232.Controls.Add(Me.Label118)
        Me.PanelRS232.Controls.Add(Me.RS232_TER)
        Me.PanelRS232.Controls.Add(Me.RS232_TASAT)
        Me.PanelRS232.Controls.Add(Me.RS232_TYPE)
        Me.PanelRS232.Controls.Add(Me.Label29)
        Me.PanelRS232.Controls.Add(Me.RS232_PAR)
        Me.PanelRS232.Controls.Add(Me.Label31)
        Me.PanelRS232.Controls.Add(Me.Label32)
        Me.PanelRS232.Controls.Add(Me.Label33)
        Me.PanelRS232.Controls.Add(Me.RS232_BR)
        Me.PanelRS232.Controls.Add(Me.Label34)
        Me.PanelRS232.Controls.Add(Me.Label35)
        Me.PanelRS232.Controls.Add(Me.RS232_FOR)
        resources.ApplyResources(Me.PanelRS232, "PanelRS232")
        Me.PanelRS232.Name = "PanelRS232"
        '
        'Label190
        '
        resources.ApplyResources(Me.Label190, "Label190")
        Me.Label190.BackColor = System.Drawing.Color.Transparent
        Me.Label190.Name = "Label190"
        Me.Label190.Tag = "E#2"
        '
        'Label189
        '
        resources.ApplyResources(Me.Label189, "Label189")
        Me.Label189.Name = "Label189"
        Me.Label189.Tag = "2"
        '
        'RS232_DIR
        '
        resources.ApplyResources(Me.RS232_DIR, "RS232_DIR")
        Me.RS232_DIR.Name = "RS232_DIR"
        Me.RS232_DIR.Tag = "TXTPARAM#NUM#1056#2#0"
        '
        'Label113
        '
        resources.ApplyResources(Me.Label113, "Label113")
        Me.Label113.BackColor = System.Drawing.Color.Transparent
        Me.Label113.Name = "Label113"
        Me.Label113.Tag = "E#7"
        '
        'Label114
        '
        resources.ApplyResources(Me.Label114, "Label114")
        Me.Label114.BackColor = System.Drawing.Color.Transparent
        Me.Label114.Name = "Label114"
        Me.Label114.Tag = "E#5"
        '
        'Label115
        '
        resources.ApplyResources(Me.Label115, "Label115")
        Me.Label115.BackColor = System.Drawing.Color.Transparent
        Me.Label115.Name = "Label115"
        Me.Label115.Tag = "E#3"
        '
        'Label116
        '
        resources.ApplyResources(Me.Label116, "Label116")
        Me.Label116.BackColor = System.Drawing.Color.Transparent
        Me.Label116.Name = "Label116"
        Me.Label116.Tag = "E#6"
        '
        'Label117
        '
        resources.ApplyResources(Me.Label117, "Label117")
        Me.Label117.BackColor = System.Drawing.Color.Transparent
        Me.Label117.Name = "Label117"
        Me.Label117.Tag = "E#4"
        '
        'Label118
        '
        resources.ApplyResources(Me.Label118, "Label118")
        Me.Label118.BackColor = System.Drawing.Color.Transparent
        Me.Label118.Name = "Label118"
        Me.Label118.Tag = "E#1"
        '
        'RS232_TER
        '
        Me.RS232_TER.FormattingEnabled = True
        Me.RS232_TER.Items.AddRange(New Object() {resources.GetString("RS232_TER.Items"), resources.GetString("RS232_TER.Items1"), resources.GetString("RS232_TER.Items2"), resources.GetString("RS232_TER.Items3")})
        resources.ApplyResources(Me.RS232_TER, "RS232_TER")
        Me.RS232_TER.Name = "RS232_TER"
        Me.RS232_TER.Tag = "CMBPARAM#NUM#1054#7#0"
        '
        'RS232_TASAT
        '
        Me.RS232_TASAT.FormattingEnabled = True
        Me.RS232_TASAT.Items.AddRange(New Object() {resources.GetString("RS232_TASAT.Items"), resources.GetString("RS232_TASAT.Items1"), resources.GetString("RS232_TASAT.Items2"), resources.GetString("RS232_TASAT.Items3"), resources.GetString("RS232_TASAT.Items4"), resources.GetString("RS232_TASAT.Items5"), resources.GetString("RS232_TASAT.Items6"), resources.GetString("RS232_TASAT.Items7"), resources.GetString("RS232_TASAT.Items8")})
        resources.ApplyResources(Me.RS232_TASAT, "RS232_TASAT")
        Me.RS232_TASAT.Name = "RS232_TASAT"
        Me.RS232_TASAT.Tag = "CMBPARAM#NUM#1053#6#4"
        '
        'RS232_TYPE
        '
        Me.RS232_TYPE.BackColor = System.Drawing.Color.White
        Me.RS232_TYPE.FormattingEnabled = True
        Me.RS232_TYPE.Items.AddRange(New Object() {resources.GetString("RS232_TYPE.Items"), resources.GetString("RS232_TYPE.Items1"), resources.GetString("RS232_TYPE.Items2"), resources.GetString("RS232_TYPE.Items3"), resources.GetString("RS232_TYPE.Items4"), resources.GetString("RS232_TYPE.Items5"), resources.GetString("RS232_TYPE.Items6")})
        resources.ApplyResources(Me.RS232_TYPE, "RS232_TYPE")
        Me.RS232_TYPE.Name = "RS232_TYPE"
        Me.RS232_TYPE.Tag = "CMBPARAM#NUM#1049#1#3"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        Me.Label29.Tag = "5"
        '
        'RS232_PAR
        '
        Me.RS232_PAR.FormattingEnabled = True
        Me.RS232_PAR.Items.AddRange(New Object() {resources.GetString("RS232_PAR.Items"), resources.GetString("RS232_PAR.Items1"), resources.GetString("RS232_PAR.Items2")})
        resources.ApplyResources(Me.RS232_PAR, "RS232_PAR")
        Me.RS232_PAR.Name = "RS232_PAR"
        Me.RS232_PAR.Tag = "CMBPARAM#NUM#1052#5#0"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        Me.Label31.Tag = "7"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        Me.Label32.Tag = "6"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        Me.Label33.Tag = "4"
        '
        'RS232_BR
        '
        Me.RS232_BR.FormattingEnabled = True
        Me.RS232_BR.Items.AddRange(New Object() {resources.GetString("RS232_BR.Items"), resources.GetString("RS232_BR.Items1"), resources.GetString("RS232_BR.Items2"), resources.GetString("RS232_BR.Items3"), resources.GetString("RS232_BR.Items4"), resources.GetString("RS232_BR.Items5")})
        resources.ApplyResources(Me.RS232_BR, "RS232_BR")
        Me.RS232_BR.Name = "RS232_BR"
        Me.RS232_BR.Tag = "CMBPARAM#NUM#1051#4#2"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        Me.Label34.Tag = "3"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        Me.Label35.Tag = "1"
        '
        'RS232_FOR
        '
        Me.RS232_FOR.FormattingEnabled = True
        Me.RS232_FOR.Items.AddRange(New Object() {resources.GetString("RS232_FOR.Items"), resources.GetString("RS232_FOR.Items1"), resources.GetString("RS232_FOR.Items2"), resources.GetString("RS232_FOR.Items3"), resources.GetString("RS232_FOR.Items4"), resources.GetString("RS232_FOR.Items5"), resources.GetString("RS232_FOR.Items6"), resources.GetString("RS232_FOR.Items7"), resources.GetString("RS232_FOR.Items8"), resources.GetString("RS232_FOR.Items9"), resources.GetString("RS232_FOR.Items10"), resources.GetString("RS232_FOR.Items11"), resources.GetString("RS232_FOR.Items12"), resources.GetString("RS232_FOR.Items13")})
        resources.ApplyResources(Me.RS232_FOR, "RS232_FOR")
        Me.RS232_FOR.Name = "RS232_FOR"
        Me.RS232_FOR.Tag = "CMBPARAM#NUM#1050#3#0"
        '
        'PanelSD
        '
        Me.PanelSD.Controls.Add(Me.Label18)
        resources.ApplyResources(Me.PanelSD, "PanelSD")
        Me.PanelSD.Name = "PanelSD"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'PanelSD2
        '
        Me.PanelSD2.Controls.Add(Me.Label147)
        Me.PanelSD2.Controls.Add(Me.Label148)
        Me.PanelSD2.Controls.Add(Me.Label149)
        Me.PanelSD2.Controls.Add(Me.Label150)
        Me.PanelSD2.Controls.Add(Me.Label151)
        Me.PanelSD2.Controls.Add(Me.Label152)
        Me.PanelSD2.Controls.Add(Me.Label153)
        Me.PanelSD2.Controls.Add(Me.Label154)
        Me.PanelSD2.Controls.Add(Me.Label155)
        Me.PanelSD2.Controls.Add(Me.SD2_DELAY)
        Me.PanelSD2.Controls.Add(Me.SD2_HYST)
        Me.PanelSD2.Controls.Add(Me.SD2_BAND)
        Me.PanelSD2.Controls.Add(Me.SD2_REL)
        Me.PanelSD2.Controls.Add(Me.SD2_TYPE)
        Me.PanelSD2.Controls.Add(Me.Label46)
        Me.PanelSD2.Controls.Add(Me.Label50)
        Me.PanelSD2.Controls.Add(Me.SD2_DLOC)
        Me.PanelSD2.Controls.Add(Me.Label51)
        Me.PanelSD2.Controls.Add(Me.SD2_TRIP)
        Me.PanelSD2.Controls.Add(Me.SD2_VL)
        Me.PanelSD2.Controls.Add(Me.SD2_HOLD)
        Me.PanelSD2.Controls.Add(Me.Label52)
        Me.PanelSD2.Controls.Add(Me.Label54)
        Me.PanelSD2.Controls.Add(Me.Label56)
        Me.PanelSD2.Controls.Add(Me.Label57)
        Me.PanelSD2.Controls.Add(Me.Label58)
        Me.PanelSD2.Controls.Add(Me.Label59)
        resources.ApplyResources(Me.PanelSD2, "PanelSD2")
        Me.PanelSD2.Name = "PanelSD2"
        '
        'Label147
        '
        resources.ApplyResources(Me.Label147, "Label147")
        Me.Label147.BackColor = System.Drawing.Color.Transparent
        Me.Label147.Name = "Label147"
        Me.Label147.Tag = "E#9"
        '
        'Label148
        '
        resources.ApplyResources(Me.Label148, "Label148")
        Me.Label148.BackColor = System.Drawing.Color.Transparent
        Me.Label148.Name = "Label148"
        Me.Label148.Tag = "E#8"
        '
        'Label149
        '
        resources.ApplyResources(Me.Label149, "Label149")
        Me.Label149.BackColor = System.Drawing.Color.Transparent
        Me.Label149.Name = "Label149"
        Me.Label149.Tag = "E#7"
        '
        'Label150
        '
        resources.ApplyResources(Me.Label150, "Label150")
        Me.Label150.BackColor = System.Drawing.Color.Transparent
        Me.Label150.Name = "Label150"
        Me.Label150.Tag = "E#6"
        '
        'Label151
        '
        resources.ApplyResources(Me.Label151, "Label151")
        Me.Label151.BackColor = System.Drawing.Color.Transparent
        Me.Label151.Name = "Label151"
        Me.Label151.Tag = "E#4"
        '
        'Label152
        '
        resources.ApplyResources(Me.Label152, "Label152")
        Me.Label152.BackColor = System.Drawing.Color.Transparent
        Me.Label152.Name = "Label152"
        Me.Label152.Tag = "E#2"
        '
        'Label153
        '
        resources.ApplyResources(Me.Label153, "Label153")
        Me.Label153.BackColor = System.Drawing.Color.Transparent
        Me.Label153.Name = "Label153"
        Me.Label153.Tag = "E#5"
        '
        'Label154
        '
        resources.ApplyResources(Me.Label154, "Label154")
        Me.Label154.BackColor = System.Drawing.Color.Transparent
        Me.Label154.Name = "Label154"
        Me.Label154.Tag = "E#3"
        '
        'Label155
        '
        resources.ApplyResources(Me.Label155, "Label155")
        Me.Label155.BackColor = System.Drawing.Color.Transparent
        Me.Label155.Name = "Label155"
        Me.Label155.Tag = "E#1"
        '
        'SD2_DELAY
        '
        resources.ApplyResources(Me.SD2_DELAY, "SD2_DELAY")
        Me.SD2_DELAY.Name = "SD2_DELAY"
        Me.SD2_DELAY.Tag = "TXTPARAM#NUM#1100#9#0##D1"
        '
        'SD2_HYST
        '
        resources.ApplyResources(Me.SD2_HYST, "SD2_HYST")
        Me.SD2_HYST.Name = "SD2_HYST"
        Me.SD2_HYST.Tag = "TXTPARAM#2NUM#1096#6#0##DP"
        '
        'SD2_BAND
        '
        resources.ApplyResources(Me.SD2_BAND, "SD2_BAND")
        Me.SD2_BAND.Name = "SD2_BAND"
        Me.SD2_BAND.Tag = "TXTPARAM#2NUM#1094#5#0##DP"
        '
        'SD2_REL
        '
        Me.SD2_REL.FormattingEnabled = True
        Me.SD2_REL.Items.AddRange(New Object() {resources.GetString("SD2_REL.Items"), resources.GetString("SD2_REL.Items1"), resources.GetString("SD2_REL.Items2")})
        resources.ApplyResources(Me.SD2_REL, "SD2_REL")
        Me.SD2_REL.Name = "SD2_REL"
        Me.SD2_REL.Tag = "CMBPARAM#NUM#1092#3"
        '
        'SD2_TYPE
        '
        Me.SD2_TYPE.DropDownWidth = 200
        Me.SD2_TYPE.FormattingEnabled = True

    End Sub
End Class
