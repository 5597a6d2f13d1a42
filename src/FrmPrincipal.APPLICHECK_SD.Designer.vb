Partial Class FrmPrincipal
	Inherits System.Windows.Forms.Form
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>  _
	Private Sub InitializeComponentPart3()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPrincipal))
		Me.APPLIFILL_INPUTSTART.DropDownWidth = 200
		Me.APPLIFILL_INPUTSTART.FormattingEnabled = True
		Me.APPLIFILL_INPUTSTART.Items.AddRange(New Object() {resources.GetString("APPLIFILL_INPUTSTART.Items"), resources.GetString("APPLIFILL_INPUTSTART.Items1"), resources.GetString("APPLIFILL_INPUTSTART.Items2"), resources.GetString("APPLIFILL_INPUTSTART.Items3")})
		resources.ApplyResources(Me.APPLIFILL_INPUTSTART, "APPLIFILL_INPUTSTART")
		Me.APPLIFILL_INPUTSTART.Name = "APPLIFILL_INPUTSTART"
		Me.APPLIFILL_INPUTSTART.Tag = "CMBPARAM#NUM#1470#1#0"
		resources.ApplyResources(Me.dispAPPLIFILL_TYPE, "dispAPPLIFILL_TYPE")
		Me.dispAPPLIFILL_TYPE.BackColor = System.Drawing.Color.Transparent
		Me.dispAPPLIFILL_TYPE.Name = "dispAPPLIFILL_TYPE"
		Me.dispAPPLIFILL_TYPE.Tag = "E#1"
		Me.APPLIFILL_TYPE.DropDownWidth = 200
		Me.APPLIFILL_TYPE.FormattingEnabled = True
		Me.APPLIFILL_TYPE.Items.AddRange(New Object() {resources.GetString("APPLIFILL_TYPE.Items"), resources.GetString("APPLIFILL_TYPE.Items1"), resources.GetString("APPLIFILL_TYPE.Items2")})
		resources.ApplyResources(Me.APPLIFILL_TYPE, "APPLIFILL_TYPE")
		Me.APPLIFILL_TYPE.Name = "APPLIFILL_TYPE"
		Me.APPLIFILL_TYPE.Tag = "CMBPARAM#NUM#1429#1#0"
		resources.ApplyResources(Me.LabelAPPLIFILL_TYPE, "LabelAPPLIFILL_TYPE")
		Me.LabelAPPLIFILL_TYPE.Name = "LabelAPPLIFILL_TYPE"
		Me.LabelAPPLIFILL_TYPE.Tag = "1"
		resources.ApplyResources(Me.PanelAPPLI_CHECK, "PanelAPPLI_CHECK")
		Me.PanelAPPLI_CHECK.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label226)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label227)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_SYNCOUT)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label224)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label225)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_BUSYOUT)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label222)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label223)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_REJECTINP)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label220)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_RELHOLD)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label221)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label218)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_RELDELAY)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label219)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label217)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.LabelRejectRelay)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_REJECTOUT)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label216)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_L2)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.LabelL2)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label215)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_L1)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.LabelL1)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label214)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.LabelPass)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_PASS)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label203)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label213)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_DISPLAY)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label186)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label200)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label196)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_FILT)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_PC)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_TOTALIZAR)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_TDIS)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_TACC)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label170)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label171)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label172)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label173)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label174)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label175)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label176)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label177)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label178)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_TDEL)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_BANDA)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_TRIGGER)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_START)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label179)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label180)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.APPLICHECK_CANCEL)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label181)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label182)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label183)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label185)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label187)
		Me.PanelAPPLI_CHECK.Controls.Add(Me.Label188)
		Me.PanelAPPLI_CHECK.Name = "PanelAPPLI_CHECK"
		resources.ApplyResources(Me.Label226, "Label226")
		Me.Label226.BackColor = System.Drawing.Color.Transparent
		Me.Label226.Name = "Label226"
		Me.Label226.Tag = "E#20"
		resources.ApplyResources(Me.Label227, "Label227")
		Me.Label227.Name = "Label227"
		Me.Label227.Tag = "20"
		Me.APPLICHECK_SYNCOUT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.APPLICHECK_SYNCOUT, "APPLICHECK_SYNCOUT")
		Me.APPLICHECK_SYNCOUT.FormattingEnabled = True
		Me.APPLICHECK_SYNCOUT.Items.AddRange(New Object() {resources.GetString("APPLICHECK_SYNCOUT.Items"), resources.GetString("APPLICHECK_SYNCOUT.Items1"), resources.GetString("APPLICHECK_SYNCOUT.Items2"), resources.GetString("APPLICHECK_SYNCOUT.Items3"), resources.GetString("APPLICHECK_SYNCOUT.Items4")})
		Me.APPLICHECK_SYNCOUT.Name = "APPLICHECK_SYNCOUT"
		Me.APPLICHECK_SYNCOUT.Tag = "CMBPARAM#NUM#1427#20#0"
		resources.ApplyResources(Me.Label224, "Label224")
		Me.Label224.BackColor = System.Drawing.Color.Transparent
		Me.Label224.Name = "Label224"
		Me.Label224.Tag = "E#19"
		resources.ApplyResources(Me.Label225, "Label225")
		Me.Label225.Name = "Label225"
		Me.Label225.Tag = "19"
		Me.APPLICHECK_BUSYOUT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.APPLICHECK_BUSYOUT, "APPLICHECK_BUSYOUT")
		Me.APPLICHECK_BUSYOUT.FormattingEnabled = True
		Me.APPLICHECK_BUSYOUT.Items.AddRange(New Object() {resources.GetString("APPLICHECK_BUSYOUT.Items"), resources.GetString("APPLICHECK_BUSYOUT.Items1"), resources.GetString("APPLICHECK_BUSYOUT.Items2"), resources.GetString("APPLICHECK_BUSYOUT.Items3"), resources.GetString("APPLICHECK_BUSYOUT.Items4")})
		Me.APPLICHECK_BUSYOUT.Name = "APPLICHECK_BUSYOUT"
		Me.APPLICHECK_BUSYOUT.Tag = "CMBPARAM#NUM#1426#19#0"
		resources.ApplyResources(Me.Label222, "Label222")
		Me.Label222.BackColor = System.Drawing.Color.Transparent
		Me.Label222.Name = "Label222"
		Me.Label222.Tag = "E#18"
		resources.ApplyResources(Me.Label223, "Label223")
		Me.Label223.Name = "Label223"
		Me.Label223.Tag = "18"
		Me.APPLICHECK_REJECTINP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.APPLICHECK_REJECTINP, "APPLICHECK_REJECTINP")
		Me.APPLICHECK_REJECTINP.FormattingEnabled = True
		Me.APPLICHECK_REJECTINP.Items.AddRange(New Object() {resources.GetString("APPLICHECK_REJECTINP.Items"), resources.GetString("APPLICHECK_REJECTINP.Items1"), resources.GetString("APPLICHECK_REJECTINP.Items2"), resources.GetString("APPLICHECK_REJECTINP.Items3")})
		Me.APPLICHECK_REJECTINP.Name = "APPLICHECK_REJECTINP"
		Me.APPLICHECK_REJECTINP.Tag = "CMBPARAM#NUM#1424#18#0"
		resources.ApplyResources(Me.Label220, "Label220")
		Me.Label220.BackColor = System.Drawing.Color.Transparent
		Me.Label220.Name = "Label220"
		Me.Label220.Tag = "E#17"
		resources.ApplyResources(Me.APPLICHECK_RELHOLD, "APPLICHECK_RELHOLD")
		Me.APPLICHECK_RELHOLD.Name = "APPLICHECK_RELHOLD"
		Me.APPLICHECK_RELHOLD.Tag = "TXTPARAM#NUM#1423#17#5##D1"
		resources.ApplyResources(Me.Label221, "Label221")
		Me.Label221.Name = "Label221"
		Me.Label221.Tag = "17"
		resources.ApplyResources(Me.Label218, "Label218")
		Me.Label218.BackColor = System.Drawing.Color.Transparent
		Me.Label218.Name = "Label218"
		Me.Label218.Tag = "E#16"
		resources.ApplyResources(Me.APPLICHECK_RELDELAY, "APPLICHECK_RELDELAY")
		Me.APPLICHECK_RELDELAY.Name = "APPLICHECK_RELDELAY"
		Me.APPLICHECK_RELDELAY.Tag = "TXTPARAM#NUM#1422#16#0##D1"
		resources.ApplyResources(Me.Label219, "Label219")
		Me.Label219.Name = "Label219"
		Me.Label219.Tag = "16"
		resources.ApplyResources(Me.Label217, "Label217")
		Me.Label217.BackColor = System.Drawing.Color.Transparent
		Me.Label217.Name = "Label217"
		Me.Label217.Tag = "E#15"
		resources.ApplyResources(Me.LabelRejectRelay, "LabelRejectRelay")
		Me.LabelRejectRelay.Name = "LabelRejectRelay"
		Me.LabelRejectRelay.Tag = "15"
		Me.APPLICHECK_REJECTOUT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.APPLICHECK_REJECTOUT, "APPLICHECK_REJECTOUT")
		Me.APPLICHECK_REJECTOUT.FormattingEnabled = True
		Me.APPLICHECK_REJECTOUT.Items.AddRange(New Object() {resources.GetString("APPLICHECK_REJECTOUT.Items"), resources.GetString("APPLICHECK_REJECTOUT.Items1"), resources.GetString("APPLICHECK_REJECTOUT.Items2"), resources.GetString("APPLICHECK_REJECTOUT.Items3"), resources.GetString("APPLICHECK_REJECTOUT.Items4")})
		Me.APPLICHECK_REJECTOUT.Name = "APPLICHECK_REJECTOUT"
		Me.APPLICHECK_REJECTOUT.Tag = "CMBPARAM#NUM#1425#15#0"
		resources.ApplyResources(Me.Label216, "Label216")
		Me.Label216.BackColor = System.Drawing.Color.Transparent
		Me.Label216.Name = "Label216"
		Me.Label216.Tag = "E#14"
		resources.ApplyResources(Me.APPLICHECK_L2, "APPLICHECK_L2")
		Me.APPLICHECK_L2.Name = "APPLICHECK_L2"
		Me.APPLICHECK_L2.Tag = "TXTPARAM#2NUM#1419#14#0##DP"
		resources.ApplyResources(Me.LabelL2, "LabelL2")
		Me.LabelL2.Name = "LabelL2"
		Me.LabelL2.Tag = "14"
		resources.ApplyResources(Me.Label215, "Label215")
		Me.Label215.BackColor = System.Drawing.Color.Transparent
		Me.Label215.Name = "Label215"
		Me.Label215.Tag = "E#13"
		resources.ApplyResources(Me.APPLICHECK_L1, "APPLICHECK_L1")
		Me.APPLICHECK_L1.Name = "APPLICHECK_L1"
		Me.APPLICHECK_L1.Tag = "TXTPARAM#2NUM#1417#13#0##DP"
		resources.ApplyResources(Me.LabelL1, "LabelL1")
		Me.LabelL1.Name = "LabelL1"
		Me.LabelL1.Tag = "13"
		resources.ApplyResources(Me.Label214, "Label214")
		Me.Label214.BackColor = System.Drawing.Color.Transparent
		Me.Label214.Name = "Label214"
		Me.Label214.Tag = "E#12"
		resources.ApplyResources(Me.LabelPass, "LabelPass")
		Me.LabelPass.Name = "LabelPass"
		Me.LabelPass.Tag = "12"
		Me.APPLICHECK_PASS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.APPLICHECK_PASS, "APPLICHECK_PASS")
		Me.APPLICHECK_PASS.FormattingEnabled = True
		Me.APPLICHECK_PASS.Items.AddRange(New Object() {resources.GetString("APPLICHECK_PASS.Items"), resources.GetString("APPLICHECK_PASS.Items1"), resources.GetString("APPLICHECK_PASS.Items2")})
		Me.APPLICHECK_PASS.Name = "APPLICHECK_PASS"
		Me.APPLICHECK_PASS.Tag = "CMBPARAM#NUM#1416#12#0"
		resources.ApplyResources(Me.Label203, "Label203")
		Me.Label203.BackColor = System.Drawing.Color.Transparent
		Me.Label203.Name = "Label203"
		Me.Label203.Tag = "E#7"
		resources.ApplyResources(Me.Label213, "Label213")
		Me.Label213.Name = "Label213"
		Me.Label213.Tag = "7"
		Me.APPLICHECK_DISPLAY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.APPLICHECK_DISPLAY, "APPLICHECK_DISPLAY")
		Me.APPLICHECK_DISPLAY.FormattingEnabled = True
		Me.APPLICHECK_DISPLAY.Items.AddRange(New Object() {resources.GetString("APPLICHECK_DISPLAY.Items"), resources.GetString("APPLICHECK_DISPLAY.Items1"), resources.GetString("APPLICHECK_DISPLAY.Items2")})
		Me.APPLICHECK_DISPLAY.Name = "APPLICHECK_DISPLAY"
		Me.APPLICHECK_DISPLAY.Tag = "CMBPARAM#NUM#1421#7#0"
		resources.ApplyResources(Me.Label186, "Label186")
		Me.Label186.Name = "Label186"
		Me.Label186.Tag = "1"
		resources.ApplyResources(Me.Label200, "Label200")
		Me.Label200.BackColor = System.Drawing.Color.Transparent
		Me.Label200.Name = "Label200"
		Me.Label200.Tag = "E#11"
		resources.ApplyResources(Me.Label196, "Label196")
		Me.Label196.Name = "Label196"
		Me.Label196.Tag = "11"
		Me.APPLICHECK_FILT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.APPLICHECK_FILT, "APPLICHECK_FILT")
		Me.APPLICHECK_FILT.FormattingEnabled = True
		Me.APPLICHECK_FILT.Items.AddRange(New Object() {resources.GetString("APPLICHECK_FILT.Items"), resources.GetString("APPLICHECK_FILT.Items1"), resources.GetString("APPLICHECK_FILT.Items2"), resources.GetString("APPLICHECK_FILT.Items3"), resources.GetString("APPLICHECK_FILT.Items4"), resources.GetString("APPLICHECK_FILT.Items5"), resources.GetString("APPLICHECK_FILT.Items6"), resources.GetString("APPLICHECK_FILT.Items7"), resources.GetString("APPLICHECK_FILT.Items8"), resources.GetString("APPLICHECK_FILT.Items9"), resources.GetString("APPLICHECK_FILT.Items10"), resources.GetString("APPLICHECK_FILT.Items11"), resources.GetString("APPLICHECK_FILT.Items12"), resources.GetString("APPLICHECK_FILT.Items13"), resources.GetString("APPLICHECK_FILT.Items14"), resources.GetString("APPLICHECK_FILT.Items15")})
		Me.APPLICHECK_FILT.Name = "APPLICHECK_FILT"
		Me.APPLICHECK_FILT.Tag = "CMBPARAM#NUM#1415#11#^16"
		Me.APPLICHECK_PC.FormattingEnabled = True
		Me.APPLICHECK_PC.Items.AddRange(New Object() {resources.GetString("APPLICHECK_PC.Items"), resources.GetString("APPLICHECK_PC.Items1"), resources.GetString("APPLICHECK_PC.Items2"), resources.GetString("APPLICHECK_PC.Items3")})
		resources.ApplyResources(Me.APPLICHECK_PC, "APPLICHECK_PC")
		Me.APPLICHECK_PC.Name = "APPLICHECK_PC"
		Me.APPLICHECK_PC.Tag = "CMBPARAM#NUM#1414#10"
		Me.APPLICHECK_TOTALIZAR.FormattingEnabled = True
		Me.APPLICHECK_TOTALIZAR.Items.AddRange(New Object() {resources.GetString("APPLICHECK_TOTALIZAR.Items"), resources.GetString("APPLICHECK_TOTALIZAR.Items1"), resources.GetString("APPLICHECK_TOTALIZAR.Items2")})
		resources.ApplyResources(Me.APPLICHECK_TOTALIZAR, "APPLICHECK_TOTALIZAR")
		Me.APPLICHECK_TOTALIZAR.Name = "APPLICHECK_TOTALIZAR"
		Me.APPLICHECK_TOTALIZAR.Tag = "CMBPARAM#NUM#1413#9"
		resources.ApplyResources(Me.APPLICHECK_TDIS, "APPLICHECK_TDIS")
		Me.APPLICHECK_TDIS.Name = "APPLICHECK_TDIS"
		Me.APPLICHECK_TDIS.Tag = "TXTPARAM#NUM#1411#6#0##D3"
		resources.ApplyResources(Me.APPLICHECK_TACC, "APPLICHECK_TACC")
		Me.APPLICHECK_TACC.Name = "APPLICHECK_TACC"
		Me.APPLICHECK_TACC.Tag = "TXTPARAM#NUM#1410#5#0##D3"
		resources.ApplyResources(Me.Label170, "Label170")
		Me.Label170.BackColor = System.Drawing.Color.Transparent
		Me.Label170.Name = "Label170"
		Me.Label170.Tag = "E#10"
		resources.ApplyResources(Me.Label171, "Label171")
		Me.Label171.BackColor = System.Drawing.Color.Transparent
		Me.Label171.Name = "Label171"
		Me.Label171.Tag = "E#9"
		resources.ApplyResources(Me.Label172, "Label172")
		Me.Label172.BackColor = System.Drawing.Color.Transparent
		Me.Label172.Name = "Label172"
		Me.Label172.Tag = "E#8"
		resources.ApplyResources(Me.Label173, "Label173")
		Me.Label173.BackColor = System.Drawing.Color.Transparent
		Me.Label173.Name = "Label173"
		Me.Label173.Tag = "E#6"
		resources.ApplyResources(Me.Label174, "Label174")
		Me.Label174.BackColor = System.Drawing.Color.Transparent
		Me.Label174.Name = "Label174"
		Me.Label174.Tag = "E#4"
		resources.ApplyResources(Me.Label175, "Label175")
		Me.Label175.BackColor = System.Drawing.Color.Transparent
		Me.Label175.Name = "Label175"
		Me.Label175.Tag = "E#2"
		resources.ApplyResources(Me.Label176, "Label176")
		Me.Label176.BackColor = System.Drawing.Color.Transparent
		Me.Label176.Name = "Label176"
		Me.Label176.Tag = "E#5"
		resources.ApplyResources(Me.Label177, "Label177")
		Me.Label177.BackColor = System.Drawing.Color.Transparent
		Me.Label177.Name = "Label177"
		Me.Label177.Tag = "E#3"
		resources.ApplyResources(Me.Label178, "Label178")
		Me.Label178.BackColor = System.Drawing.Color.Transparent
		Me.Label178.Name = "Label178"
		Me.Label178.Tag = "E#1"
		resources.ApplyResources(Me.APPLICHECK_TDEL, "APPLICHECK_TDEL")
		Me.APPLICHECK_TDEL.Name = "APPLICHECK_TDEL"
		Me.APPLICHECK_TDEL.Tag = "TXTPARAM#NUM#1409#4#0##D3"
		resources.ApplyResources(Me.APPLICHECK_BANDA, "APPLICHECK_BANDA")
		Me.APPLICHECK_BANDA.Name = "APPLICHECK_BANDA"
		Me.APPLICHECK_BANDA.Tag = "TXTPARAM#2NUM#1407#3#50##DP"
		resources.ApplyResources(Me.APPLICHECK_TRIGGER, "APPLICHECK_TRIGGER")
		Me.APPLICHECK_TRIGGER.Name = "APPLICHECK_TRIGGER"
		Me.APPLICHECK_TRIGGER.Tag = "TXTPARAM#2NUM#1405#2#100##DP"
		Me.APPLICHECK_START.DropDownWidth = 200
		Me.APPLICHECK_START.FormattingEnabled = True
		Me.APPLICHECK_START.Items.AddRange(New Object() {resources.GetString("APPLICHECK_START.Items"), resources.GetString("APPLICHECK_START.Items1"), resources.GetString("APPLICHECK_START.Items2"), resources.GetString("APPLICHECK_START.Items3")})
		resources.ApplyResources(Me.APPLICHECK_START, "APPLICHECK_START")
		Me.APPLICHECK_START.Name = "APPLICHECK_START"
		Me.APPLICHECK_START.Tag = "CMBPARAM#NUM#1404#1"
		resources.ApplyResources(Me.Label179, "Label179")
		Me.Label179.Name = "Label179"
		Me.Label179.Tag = "10"
		resources.ApplyResources(Me.Label180, "Label180")
		Me.Label180.Name = "Label180"
		Me.Label180.Tag = "9"
		Me.APPLICHECK_CANCEL.FormattingEnabled = True
		Me.APPLICHECK_CANCEL.Items.AddRange(New Object() {resources.GetString("APPLICHECK_CANCEL.Items"), resources.GetString("APPLICHECK_CANCEL.Items1")})
		resources.ApplyResources(Me.APPLICHECK_CANCEL, "APPLICHECK_CANCEL")
		Me.APPLICHECK_CANCEL.Name = "APPLICHECK_CANCEL"
		Me.APPLICHECK_CANCEL.Tag = "CMBPARAM#NUM#1412#8"
		resources.ApplyResources(Me.Label181, "Label181")
		Me.Label181.Name = "Label181"
		Me.Label181.Tag = "4"
		resources.ApplyResources(Me.Label182, "Label182")
		Me.Label182.Name = "Label182"
		Me.Label182.Tag = "3"
		resources.ApplyResources(Me.Label183, "Label183")
		Me.Label183.Name = "Label183"
		Me.Label183.Tag = "8"
		resources.ApplyResources(Me.Label185, "Label185")
		Me.Label185.Name = "Label185"
		Me.Label185.Tag = "2"
		resources.ApplyResources(Me.Label187, "Label187")
		Me.Label187.Name = "Label187"
		Me.Label187.Tag = "6"
		resources.ApplyResources(Me.Label188, "Label188")
		Me.Label188.Name = "Label188"
		Me.Label188.Tag = "5"
		Me.APPLI_APP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.APPLI_APP.FormattingEnabled = True
		Me.APPLI_APP.Items.AddRange(New Object() {resources.GetString("APPLI_APP.Items"), resources.GetString("APPLI_APP.Items1"), resources.GetString("APPLI_APP.Items2")})
		resources.ApplyResources(Me.APPLI_APP, "APPLI_APP")
		Me.APPLI_APP.Name = "APPLI_APP"
		Me.APPLI_APP.Tag = "CMBPARAM#NUM#1399#1#0"
		resources.ApplyResources(Me.Label169, "Label169")
		Me.Label169.BackColor = System.Drawing.Color.Transparent
		Me.Label169.Name = "Label169"
		Me.Label169.Tag = "E#1"
		resources.ApplyResources(Me.Label184, "Label184")
		Me.Label184.Name = "Label184"
		Me.Label184.Tag = "1"
		Me.PanelCAL1.Controls.Add(Me.butTWSPAN)
		Me.PanelCAL1.Controls.Add(Me.Label160)
		Me.PanelCAL1.Controls.Add(Me.Label162)
		Me.PanelCAL1.Controls.Add(Me.Label165)
		Me.PanelCAL1.Controls.Add(Me.Label166)
		Me.PanelCAL1.Controls.Add(Me.Label167)
		Me.PanelCAL1.Controls.Add(Me.Label83)
		Me.PanelCAL1.Controls.Add(Me.butSPAN)
		Me.PanelCAL1.Controls.Add(Me.butZero)
		Me.PanelCAL1.Controls.Add(Me.Label78)
		Me.PanelCAL1.Controls.Add(Me.CAL1_LIN)
		Me.PanelCAL1.Controls.Add(Me.CAL1_LINI)
		Me.PanelCAL1.Controls.Add(Me.Label76)
		Me.PanelCAL1.Controls.Add(Me.CAL1_LINC)
		Me.PanelCAL1.Controls.Add(Me.Label77)
		Me.PanelCAL1.Controls.Add(Me.CAL1_SPAN)
		Me.PanelCAL1.Controls.Add(Me.Label75)
		Me.PanelCAL1.Controls.Add(Me.CAL1_ZERO)
		Me.PanelCAL1.Controls.Add(Me.Label74)
		resources.ApplyResources(Me.PanelCAL1, "PanelCAL1")
		Me.PanelCAL1.Name = "PanelCAL1"
		Me.butTWSPAN.BackColor = System.Drawing.Color.WhiteSmoke
		resources.ApplyResources(Me.butTWSPAN, "butTWSPAN")
		Me.butTWSPAN.Name = "butTWSPAN"
		Me.butTWSPAN.UseVisualStyleBackColor = False
		resources.ApplyResources(Me.Label160, "Label160")
		Me.Label160.BackColor = System.Drawing.Color.Transparent
		Me.Label160.Name = "Label160"
		Me.Label160.Tag = "E#4"
		resources.ApplyResources(Me.Label162, "Label162")
		Me.Label162.BackColor = System.Drawing.Color.Transparent
		Me.Label162.Name = "Label162"
		Me.Label162.Tag = "E#2"
		resources.ApplyResources(Me.Label165, "Label165")
		Me.Label165.BackColor = System.Drawing.Color.Transparent
		Me.Label165.Name = "Label165"
		Me.Label165.Tag = "E#5"
		resources.ApplyResources(Me.Label166, "Label166")
		Me.Label166.BackColor = System.Drawing.Color.Transparent
		Me.Label166.Name = "Label166"
		Me.Label166.Tag = "E#3"
		resources.ApplyResources(Me.Label167, "Label167")
		Me.Label167.BackColor = System.Drawing.Color.Transparent
		Me.Label167.Name = "Label167"
		Me.Label167.Tag = "E#1"
		resources.ApplyResources(Me.Label83, "Label83")
		Me.Label83.Name = "Label83"
		Me.butSPAN.BackColor = System.Drawing.Color.WhiteSmoke
		resources.ApplyResources(Me.butSPAN, "butSPAN")
		Me.butSPAN.Name = "butSPAN"
		Me.butSPAN.UseVisualStyleBackColor = False
		Me.butZero.BackColor = System.Drawing.Color.WhiteSmoke
		resources.ApplyResources(Me.butZero, "butZero")
		Me.butZero.Name = "butZero"
		Me.butZero.UseVisualStyleBackColor = False
		resources.ApplyResources(Me.Label78, "Label78")
		Me.Label78.Name = "Label78"
		Me.Label78.Tag = "5"
		Me.CAL1_LIN.FormattingEnabled = True
		Me.CAL1_LIN.Items.AddRange(New Object() {resources.GetString("CAL1_LIN.Items"), resources.GetString("CAL1_LIN.Items1"), resources.GetString("CAL1_LIN.Items2")})
		resources.ApplyResources(Me.CAL1_LIN, "CAL1_LIN")
		Me.CAL1_LIN.Name = "CAL1_LIN"
		Me.CAL1_LIN.Tag = "CMBPARAM#NUM#1247#5#0#MANUAL"
		resources.ApplyResources(Me.CAL1_LINI, "CAL1_LINI")
		Me.CAL1_LINI.Name = "CAL1_LINI"
		Me.CAL1_LINI.Tag = "TXTPARAM#2NUM#1245#4#30000#MANUAL#DP1"
		resources.ApplyResources(Me.Label76, "Label76")
		Me.Label76.Name = "Label76"
		Me.Label76.Tag = "4"
		resources.ApplyResources(Me.CAL1_LINC, "CAL1_LINC")
		Me.CAL1_LINC.Name = "CAL1_LINC"
		Me.CAL1_LINC.Tag = "TXTPARAM#2NUM#1243#3#30000#MANUAL#DP1"
		resources.ApplyResources(Me.Label77, "Label77")
		Me.Label77.Name = "Label77"
		Me.Label77.Tag = "3"
		resources.ApplyResources(Me.CAL1_SPAN, "CAL1_SPAN")
		Me.CAL1_SPAN.Name = "CAL1_SPAN"
		Me.CAL1_SPAN.Tag = "TXTPARAM#2NUM#1241#2#18000000"
		resources.ApplyResources(Me.Label75, "Label75")
		Me.Label75.Name = "Label75"
		Me.Label75.Tag = "2"
		resources.ApplyResources(Me.CAL1_ZERO, "CAL1_ZERO")
		Me.CAL1_ZERO.Name = "CAL1_ZERO"
		Me.CAL1_ZERO.Tag = "TXTPARAM#2NUM#1239#1#0#MANUAL"
		resources.ApplyResources(Me.Label74, "Label74")
		Me.Label74.Name = "Label74"
		Me.Label74.Tag = "1"
		Me.PanelFBPROFINET.Controls.Add(Me.Label199)
		Me.PanelFBPROFINET.Controls.Add(Me.FBPROFINET_CUSTOMNAME)
		Me.PanelFBPROFINET.Controls.Add(Me.RBCustomName)
		Me.PanelFBPROFINET.Controls.Add(Me.RBStandarName)
		Me.PanelFBPROFINET.Controls.Add(Me.FBPROFINET_ACTIVE)
		Me.PanelFBPROFINET.Controls.Add(Me.Label197)
		Me.PanelFBPROFINET.Controls.Add(Me.Label198)
		Me.PanelFBPROFINET.Controls.Add(Me.Label195)
		Me.PanelFBPROFINET.Controls.Add(Me.FBPROFINET_NAME)
		Me.PanelFBPROFINET.Controls.Add(Me.FIX_Label196)
		resources.ApplyResources(Me.PanelFBPROFINET, "PanelFBPROFINET")
		Me.PanelFBPROFINET.Name = "PanelFBPROFINET"
		resources.ApplyResources(Me.Label199, "Label199")
		Me.Label199.Name = "Label199"
		Me.Label199.Tag = ""
		resources.ApplyResources(Me.FBPROFINET_CUSTOMNAME, "FBPROFINET_CUSTOMNAME")
		Me.FBPROFINET_CUSTOMNAME.Name = "FBPROFINET_CUSTOMNAME"
		Me.FBPROFINET_CUSTOMNAME.Tag = "TXTPARAM2#TXT##2#0"
		resources.ApplyResources(Me.RBCustomName, "RBCustomName")
		Me.RBCustomName.Name = "RBCustomName"
		Me.RBCustomName.UseVisualStyleBackColor = True
		resources.ApplyResources(Me.RBStandarName, "RBStandarName")
		Me.RBStandarName.Checked = True
		Me.RBStandarName.Name = "RBStandarName"
		Me.RBStandarName.TabStop = True
		Me.RBStandarName.UseVisualStyleBackColor = True
		Me.FBPROFINET_ACTIVE.FormattingEnabled = True
		Me.FBPROFINET_ACTIVE.Items.AddRange(New Object() {resources.GetString("FBPROFINET_ACTIVE.Items"), resources.GetString("FBPROFINET_ACTIVE.Items1")})
		resources.ApplyResources(Me.FBPROFINET_ACTIVE, "FBPROFINET_ACTIVE")
		Me.FBPROFINET_ACTIVE.Name = "FBPROFINET_ACTIVE"
		Me.FBPROFINET_ACTIVE.Tag = "CMBPARAM#NUM#3009#1#0"
		resources.ApplyResources(Me.Label197, "Label197")
		Me.Label197.BackColor = System.Drawing.Color.Transparent
		Me.Label197.Name = "Label197"
		Me.Label197.Tag = "E#1"
		resources.ApplyResources(Me.Label198, "Label198")
		Me.Label198.Name = "Label198"
		Me.Label198.Tag = "1"
		resources.ApplyResources(Me.Label195, "Label195")
		Me.Label195.BackColor = System.Drawing.Color.Transparent
		Me.Label195.Name = "Label195"
		Me.Label195.Tag = "E#2"
		resources.ApplyResources(Me.FBPROFINET_NAME, "FBPROFINET_NAME")
		Me.FBPROFINET_NAME.Name = "FBPROFINET_NAME"
		Me.FBPROFINET_NAME.Tag = "TXTPARAM3#NUM#3010#2#0"
		resources.ApplyResources(Me.FIX_Label196, "FIX_Label196")
		Me.FIX_Label196.Name = "FIX_Label196"
		Me.FIX_Label196.Tag = "2"
		Me.PanelSD3.Controls.Add(Me.Label138)
		Me.PanelSD3.Controls.Add(Me.Label139)
		Me.PanelSD3.Controls.Add(Me.Label140)
		Me.PanelSD3.Controls.Add(Me.Label141)
		Me.PanelSD3.Controls.Add(Me.Label142)
		Me.PanelSD3.Controls.Add(Me.Label143)
		Me.PanelSD3.Controls.Add(Me.Label144)
		Me.PanelSD3.Controls.Add(Me.Label145)
		Me.PanelSD3.Controls.Add(Me.Label146)
		Me.PanelSD3.Controls.Add(Me.SD3_DELAY)
		Me.PanelSD3.Controls.Add(Me.SD3_HYST)
		Me.PanelSD3.Controls.Add(Me.SD3_BAND)
		Me.PanelSD3.Controls.Add(Me.SD3_REL)
		Me.PanelSD3.Controls.Add(Me.SD3_TYPE)
		Me.PanelSD3.Controls.Add(Me.Label60)
		Me.PanelSD3.Controls.Add(Me.Label61)
		Me.PanelSD3.Controls.Add(Me.SD3_DLOC)
		Me.PanelSD3.Controls.Add(Me.Label62)
		Me.PanelSD3.Controls.Add(Me.SD3_TRIP)
		Me.PanelSD3.Controls.Add(Me.SD3_VL)
		Me.PanelSD3.Controls.Add(Me.SD3_HOLD)
		Me.PanelSD3.Controls.Add(Me.Label63)
		Me.PanelSD3.Controls.Add(Me.Label64)
		Me.PanelSD3.Controls.Add(Me.Label65)
		Me.PanelSD3.Controls.Add(Me.Label66)
		Me.PanelSD3.Controls.Add(Me.Label67)
		Me.PanelSD3.Controls.Add(Me.Label68)
		resources.ApplyResources(Me.PanelSD3, "PanelSD3")
		Me.PanelSD3.Name = "PanelSD3"
		resources.ApplyResources(Me.Label138, "Label138")
		Me.Label138.BackColor = System.Drawing.Color.Transparent
		Me.Label138.Name = "Label138"
		Me.Label138.Tag = "E#9"
		resources.ApplyResources(Me.Label139, "Label139")
		Me.Label139.BackColor = System.Drawing.Color.Transparent
		Me.Label139.Name = "Label139"
		Me.Label139.Tag = "E#8"
		resources.ApplyResources(Me.Label140, "Label140")
		Me.Label140.BackColor = System.Drawing.Color.Transparent
		Me.Label140.Name = "Label140"
		Me.Label140.Tag = "E#7"
		resources.ApplyResources(Me.Label141, "Label141")
		Me.Label141.BackColor = System.Drawing.Color.Transparent
		Me.Label141.Name = "Label141"
		Me.Label141.Tag = "E#6"
		resources.ApplyResources(Me.Label142, "Label142")
		Me.Label142.BackColor = System.Drawing.Color.Transparent
		Me.Label142.Name = "Label142"
		Me.Label142.Tag = "E#4"
		resources.ApplyResources(Me.Label143, "Label143")
		Me.Label143.BackColor = System.Drawing.Color.Transparent
		Me.Label143.Name = "Label143"
		Me.Label143.Tag = "E#2"
		resources.ApplyResources(Me.Label144, "Label144")
		Me.Label144.BackColor = System.Drawing.Color.Transparent
		Me.Label144.Name = "Label144"
		Me.Label144.Tag = "E#5"
		resources.ApplyResources(Me.Label145, "Label145")
		Me.Label145.BackColor = System.Drawing.Color.Transparent
		Me.Label145.Name = "Label145"
		Me.Label145.Tag = "E#3"
		resources.ApplyResources(Me.Label146, "Label146")
		Me.Label146.BackColor = System.Drawing.Color.Transparent
		Me.Label146.Name = "Label146"
		Me.Label146.Tag = "E#1"
		resources.ApplyResources(Me.SD3_DELAY, "SD3_DELAY")
		Me.SD3_DELAY.Name = "SD3_DELAY"
		Me.SD3_DELAY.Tag = "TXTPARAM#NUM#1120#9#0##D1"
		resources.ApplyResources(Me.SD3_HYST, "SD3_HYST")
		Me.SD3_HYST.Name = "SD3_HYST"
		Me.SD3_HYST.Tag = "TXTPARAM#2NUM#1116#6#0##DP"
		resources.ApplyResources(Me.SD3_BAND, "SD3_BAND")
		Me.SD3_BAND.Name = "SD3_BAND"
		Me.SD3_BAND.Tag = "TXTPARAM#2NUM#1114#5#0##DP"
		Me.SD3_REL.FormattingEnabled = True
		Me.SD3_REL.Items.AddRange(New Object() {resources.GetString("SD3_REL.Items"), resources.GetString("SD3_REL.Items1"), resources.GetString("SD3_REL.Items2")})
		resources.ApplyResources(Me.SD3_REL, "SD3_REL")
		Me.SD3_REL.Name = "SD3_REL"
		Me.SD3_REL.Tag = "CMBPARAM#NUM#1112#3"
		Me.SD3_TYPE.DropDownWidth = 200
		Me.SD3_TYPE.FormattingEnabled = True
		Me.SD3_TYPE.Items.AddRange(New Object() {resources.GetString("SD3_TYPE.Items"), resources.GetString("SD3_TYPE.Items1"), resources.GetString("SD3_TYPE.Items2"), resources.GetString("SD3_TYPE.Items3"), resources.GetString("SD3_TYPE.Items4"), resources.GetString("SD3_TYPE.Items5"), resources.GetString("SD3_TYPE.Items6"), resources.GetString("SD3_TYPE.Items7"), resources.GetString("SD3_TYPE.Items8"), resources.GetString("SD3_TYPE.Items9"), resources.GetString("SD3_TYPE.Items10"), resources.GetString("SD3_TYPE.Items11"), resources.GetString("SD3_TYPE.Items12"), resources.GetString("SD3_TYPE.Items13"), resources.GetString("SD3_TYPE.Items14"), resources.GetString("SD3_TYPE.Items15")})
		resources.ApplyResources(Me.SD3_TYPE, "SD3_TYPE")
		Me.SD3_TYPE.Name = "SD3_TYPE"
		Me.SD3_TYPE.Tag = "CMBPARAM#NUM#1111#2"
		resources.ApplyResources(Me.Label60, "Label60")
		Me.Label60.Name = "Label60"
		Me.Label60.Tag = "9"
		resources.ApplyResources(Me.Label61, "Label61")
		Me.Label61.Name = "Label61"
		Me.Label61.Tag = "8"
		Me.SD3_DLOC.FormattingEnabled = True
		Me.SD3_DLOC.Items.AddRange(New Object() {resources.GetString("SD3_DLOC.Items"), resources.GetString("SD3_DLOC.Items1")})
		resources.ApplyResources(Me.SD3_DLOC, "SD3_DLOC")
		Me.SD3_DLOC.Name = "SD3_DLOC"
		Me.SD3_DLOC.Tag = "CMBPARAM#NUM#1118#7"
		resources.ApplyResources(Me.Label62, "Label62")
		Me.Label62.Name = "Label62"
		Me.Label62.Tag = "4"
		Me.SD3_TRIP.FormattingEnabled = True
		Me.SD3_TRIP.Items.AddRange(New Object() {resources.GetString("SD3_TRIP.Items"), resources.GetString("SD3_TRIP.Items1"), resources.GetString("SD3_TRIP.Items2"), resources.GetString("SD3_TRIP.Items3")})
		resources.ApplyResources(Me.SD3_TRIP, "SD3_TRIP")
		Me.SD3_TRIP.Name = "SD3_TRIP"
		Me.SD3_TRIP.Tag = "CMBPARAM#NUM#1113#4"
		resources.ApplyResources(Me.SD3_VL, "SD3_VL")
		Me.SD3_VL.Name = "SD3_VL"
		Me.SD3_VL.Tag = "TXTPARAM#2NUM#1109#1#0##DP"
		resources.ApplyResources(Me.SD3_HOLD, "SD3_HOLD")
		Me.SD3_HOLD.Name = "SD3_HOLD"
		Me.SD3_HOLD.Tag = "TXTPARAM#NUM#1119#8#0##D1"
		resources.ApplyResources(Me.Label63, "Label63")
		Me.Label63.Name = "Label63"
		Me.Label63.Tag = "3"
		resources.ApplyResources(Me.Label64, "Label64")
		Me.Label64.Name = "Label64"
		Me.Label64.Tag = "7"
		resources.ApplyResources(Me.Label65, "Label65")
		Me.Label65.Name = "Label65"
		Me.Label65.Tag = "2"
		resources.ApplyResources(Me.Label66, "Label66")
		Me.Label66.Name = "Label66"
		Me.Label66.Tag = "1"
		resources.ApplyResources(Me.Label67, "Label67")
		Me.Label67.Name = "Label67"
		Me.Label67.Tag = "6"
		resources.ApplyResources(Me.Label68, "Label68")
		Me.Label68.Name = "Label68"
		Me.Label68.Tag = "5"
		Me.PanelSD1.Controls.Add(Me.Label128)
		Me.PanelSD1.Controls.Add(Me.Label130)
		Me.PanelSD1.Controls.Add(Me.Label131)
		Me.PanelSD1.Controls.Add(Me.Label132)
		Me.PanelSD1.Controls.Add(Me.Label133)
		Me.PanelSD1.Controls.Add(Me.Label134)
		Me.PanelSD1.Controls.Add(Me.Label135)
		Me.PanelSD1.Controls.Add(Me.Label136)
		Me.PanelSD1.Controls.Add(Me.Label137)
		Me.PanelSD1.Controls.Add(Me.SD1_DELAY)
		Me.PanelSD1.Controls.Add(Me.SD1_HYST)
		Me.PanelSD1.Controls.Add(Me.SD1_BAND)
		Me.PanelSD1.Controls.Add(Me.SD1_REL)
		Me.PanelSD1.Controls.Add(Me.SD1_TYPE)
		Me.PanelSD1.Controls.Add(Me.Label49)
		Me.PanelSD1.Controls.Add(Me.Label48)
		Me.PanelSD1.Controls.Add(Me.SD1_DLOC)
		Me.PanelSD1.Controls.Add(Me.Label47)
		Me.PanelSD1.Controls.Add(Me.SD1_TRIP)
		Me.PanelSD1.Controls.Add(Me.SD1_VL)
		Me.PanelSD1.Controls.Add(Me.SD1_HOLD)
		Me.PanelSD1.Controls.Add(Me.Label40)
		Me.PanelSD1.Controls.Add(Me.Label41)
		Me.PanelSD1.Controls.Add(Me.Label42)
		Me.PanelSD1.Controls.Add(Me.Label43)
		Me.PanelSD1.Controls.Add(Me.Label44)
		Me.PanelSD1.Controls.Add(Me.Label45)
		resources.ApplyResources(Me.PanelSD1, "PanelSD1")
		Me.PanelSD1.Name = "PanelSD1"
		resources.ApplyResources(Me.Label128, "Label128")
		Me.Label128.BackColor = System.Drawing.Color.Transparent
		Me.Label128.Name = "Label128"
		Me.Label128.Tag = "E#9"
		resources.ApplyResources(Me.Label130, "Label130")
		Me.Label130.BackColor = System.Drawing.Color.Transparent
		Me.Label130.Name = "Label130"
		Me.Label130.Tag = "E#8"
		resources.ApplyResources(Me.Label131, "Label131")
		Me.Label131.BackColor = System.Drawing.Color.Transparent
		Me.Label131.Name = "Label131"
		Me.Label131.Tag = "E#7"
		resources.ApplyResources(Me.Label132, "Label132")
		Me.Label132.BackColor = System.Drawing.Color.Transparent
		Me.Label132.Name = "Label132"
		Me.Label132.Tag = "E#6"
		resources.ApplyResources(Me.Label133, "Label133")
		Me.Label133.BackColor = System.Drawing.Color.Transparent
		Me.Label133.Name = "Label133"
		Me.Label133.Tag = "E#4"
		resources.ApplyResources(Me.Label134, "Label134")
		Me.Label134.BackColor = System.Drawing.Color.Transparent
		Me.Label134.Name = "Label134"
		Me.Label134.Tag = "E#2"
		resources.ApplyResources(Me.Label135, "Label135")
		Me.Label135.BackColor = System.Drawing.Color.Transparent
		Me.Label135.Name = "Label135"
		Me.Label135.Tag = "E#5"
		resources.ApplyResources(Me.Label136, "Label136")
		Me.Label136.BackColor = System.Drawing.Color.Transparent
		Me.Label136.Name = "Label136"
		Me.Label136.Tag = "E#3"
		resources.ApplyResources(Me.Label137, "Label137")
		Me.Label137.BackColor = System.Drawing.Color.Transparent
		Me.Label137.Name = "Label137"
		Me.Label137.Tag = "E#1"
		resources.ApplyResources(Me.SD1_DELAY, "SD1_DELAY")
		Me.SD1_DELAY.Name = "SD1_DELAY"
		Me.SD1_DELAY.Tag = "TXTPARAM#NUM#1080#9#0##D1"
		resources.ApplyResources(Me.SD1_HYST, "SD1_HYST")
		Me.SD1_HYST.Name = "SD1_HYST"
		Me.SD1_HYST.Tag = "TXTPARAM#2NUM#1076#6#0##DP"
		resources.ApplyResources(Me.SD1_BAND, "SD1_BAND")
		Me.SD1_BAND.Name = "SD1_BAND"
		Me.SD1_BAND.Tag = "TXTPARAM#2NUM#1074#5#0##DP"
		Me.SD1_REL.FormattingEnabled = True
		Me.SD1_REL.Items.AddRange(New Object() {resources.GetString("SD1_REL.Items"), resources.GetString("SD1_REL.Items1"), resources.GetString("SD1_REL.Items2"), resources.GetString("SD1_REL.Items3")})
		resources.ApplyResources(Me.SD1_REL, "SD1_REL")
		Me.SD1_REL.Name = "SD1_REL"
		Me.SD1_REL.Tag = "CMBPARAM#NUM#1072#3"
		Me.SD1_TYPE.DropDownWidth = 200
		Me.SD1_TYPE.FormattingEnabled = True
		Me.SD1_TYPE.Items.AddRange(New Object() {resources.GetString("SD1_TYPE.Items"), resources.GetString("SD1_TYPE.Items1"), resources.GetString("SD1_TYPE.Items2"), resources.GetString("SD1_TYPE.Items3"), resources.GetString("SD1_TYPE.Items4"), resources.GetString("SD1_TYPE.Items5"), resources.GetString("SD1_TYPE.Items6"), resources.GetString("SD1_TYPE.Items7"), resources.GetString("SD1_TYPE.Items8"), resources.GetString("SD1_TYPE.Items9"), resources.GetString("SD1_TYPE.Items10"), resources.GetString("SD1_TYPE.Items11"), resources.GetString("SD1_TYPE.Items12"), resources.GetString("SD1_TYPE.Items13"), resources.GetString("SD1_TYPE.Items14"), resources.GetString("SD1_TYPE.Items15")})
		resources.ApplyResources(Me.SD1_TYPE, "SD1_TYPE")
		Me.SD1_TYPE.Name = "SD1_TYPE"
		Me.SD1_TYPE.Tag = "CMBPARAM#NUM#1071#2"
		resources.ApplyResources(Me.Label49, "Label49")
		Me.Label49.Name = "Label49"
		Me.Label49.Tag = "9"
		resources.ApplyResources(Me.Label48, "Label48")
		Me.Label48.Name = "Label48"
		Me.Label48.Tag = "8"
		Me.SD1_DLOC.FormattingEnabled = True
		Me.SD1_DLOC.Items.AddRange(New Object() {resources.GetString("SD1_DLOC.Items"), resources.GetString("SD1_DLOC.Items1")})
		resources.ApplyResources(Me.SD1_DLOC, "SD1_DLOC")
		Me.SD1_DLOC.Name = "SD1_DLOC"
		Me.SD1_DLOC.Tag = "CMBPARAM#NUM#1078#7"
		resources.ApplyResources(Me.Label47, "Label47")
		Me.Label47.Name = "Label47"
		Me.Label47.Tag = "4"
		Me.SD1_TRIP.FormattingEnabled = True
		Me.SD1_TRIP.Items.AddRange(New Object() {resources.GetString("SD1_TRIP.Items"), resources.GetString("SD1_TRIP.Items1"), resources.GetString("SD1_TRIP.Items2"), resources.GetString("SD1_TRIP.Items3")})
		resources.ApplyResources(Me.SD1_TRIP, "SD1_TRIP")
		Me.SD1_TRIP.Name = "SD1_TRIP"
		Me.SD1_TRIP.Tag = "CMBPARAM#NUM#1073#4"
		resources.ApplyResources(Me.SD1_VL, "SD1_VL")
		Me.SD1_VL.Name = "SD1_VL"
		Me.SD1_VL.Tag = "TXTPARAM#2NUM#1069#1#0##DP"
		resources.ApplyResources(Me.SD1_HOLD, "SD1_HOLD")
		Me.SD1_HOLD.Name = "SD1_HOLD"
		Me.SD1_HOLD.Tag = "TXTPARAM#NUM#1079#8#0##D1"
		resources.ApplyResources(Me.Label40, "Label40")
		Me.Label40.Name = "Label40"
		Me.Label40.Tag = "3"
		resources.ApplyResources(Me.Label41, "Label41")
		Me.Label41.Name = "Label41"
		Me.Label41.Tag = "7"
		resources.ApplyResources(Me.Label42, "Label42")
		Me.Label42.Name = "Label42"
		Me.Label42.Tag = "2"
		resources.ApplyResources(Me.Label43, "Label43")
		Me.Label43.Name = "Label43"
		Me.Label43.Tag = "1"
		resources.ApplyResources(Me.Label44, "Label44")
		Me.Label44.Name = "Label44"
		Me.Label44.Tag = "6"
		resources.ApplyResources(Me.Label45, "Label45")
		Me.Label45.Name = "Label45"
		Me.Label45.Tag = "5"
		Me.PanelSD4.Controls.Add(Me.Label228)
		Me.PanelSD4.Controls.Add(Me.Label229)
		Me.PanelSD4.Controls.Add(Me.Label230)
		Me.PanelSD4.Controls.Add(Me.Label231)
		Me.PanelSD4.Controls.Add(Me.Label232)
		Me.PanelSD4.Controls.Add(Me.Label233)
		Me.PanelSD4.Controls.Add(Me.Label234)
		Me.PanelSD4.Controls.Add(Me.Label235)
		Me.PanelSD4.Controls.Add(Me.Label236)
		Me.PanelSD4.Controls.Add(Me.SD4_DELAY)
		Me.PanelSD4.Controls.Add(Me.SD4_HYST)
		Me.PanelSD4.Controls.Add(Me.SD4_BAND)
		Me.PanelSD4.Controls.Add(Me.SD4_REL)
		Me.PanelSD4.Controls.Add(Me.SD4_TYPE)
		Me.PanelSD4.Controls.Add(Me.Label237)
		Me.PanelSD4.Controls.Add(Me.Label238)
		Me.PanelSD4.Controls.Add(Me.SD4_DLOC)
		Me.PanelSD4.Controls.Add(Me.Label239)
		Me.PanelSD4.Controls.Add(Me.SD4_TRIP)
		Me.PanelSD4.Controls.Add(Me.SD4_VL)
		Me.PanelSD4.Controls.Add(Me.SD4_HOLD)
		Me.PanelSD4.Controls.Add(Me.Label240)
		Me.PanelSD4.Controls.Add(Me.Label241)
		Me.PanelSD4.Controls.Add(Me.Label242)
		Me.PanelSD4.Controls.Add(Me.Label243)
		Me.PanelSD4.Controls.Add(Me.Label244)
		Me.PanelSD4.Controls.Add(Me.Label245)
		resources.ApplyResources(Me.PanelSD4, "PanelSD4")
		Me.PanelSD4.Name = "PanelSD4"
		resources.ApplyResources(Me.Label228, "Label228")
		Me.Label228.BackColor = System.Drawing.Color.Transparent
		Me.Label228.Name = "Label228"
		Me.Label228.Tag = "E#9"
		resources.ApplyResources(Me.Label229, "Label229")
		Me.Label229.BackColor = System.Drawing.Color.Transparent
		Me.Label229.Name = "Label229"
		Me.Label229.Tag = "E#8"
		resources.ApplyResources(Me.Label230, "Label230")
		Me.Label230.BackColor = System.Drawing.Color.Transparent
		Me.Label230.Name = "Label230"
		Me.Label230.Tag = "E#7"
		resources.ApplyResources(Me.Label231, "Label231")
		Me.Label231.BackColor = System.Drawing.Color.Transparent
		Me.Label231.Name = "Label231"
		Me.Label231.Tag = "E#6"
		resources.ApplyResources(Me.Label232, "Label232")
		Me.Label232.BackColor = System.Drawing.Color.Transparent
		Me.Label232.Name = "Label232"
		Me.Label232.Tag = "E#4"
		resources.ApplyResources(Me.Label233, "Label233")
		Me.Label233.BackColor = System.Drawing.Color.Transparent
		Me.Label233.Name = "Label233"
		Me.Label233.Tag = "E#2"
		resources.ApplyResources(Me.Label234, "Label234")
		Me.Label234.BackColor = System.Drawing.Color.Transparent
		Me.Label234.Name = "Label234"
		Me.Label234.Tag = "E#5"
		resources.ApplyResources(Me.Label235, "Label235")
		Me.Label235.BackColor = System.Drawing.Color.Transparent
		Me.Label235.Name = "Label235"
		Me.Label235.Tag = "E#3"
		resources.ApplyResources(Me.Label236, "Label236")
		Me.Label236.BackColor = System.Drawing.Color.Transparent
		Me.Label236.Name = "Label236"
		Me.Label236.Tag = "E#1"
		resources.ApplyResources(Me.SD4_DELAY, "SD4_DELAY")
		Me.SD4_DELAY.Name = "SD4_DELAY"
		Me.SD4_DELAY.Tag = "TXTPARAM#NUM#2970#9#0##D1"
		resources.ApplyResources(Me.SD4_HYST, "SD4_HYST")
		Me.SD4_HYST.Name = "SD4_HYST"
		Me.SD4_HYST.Tag = "TXTPARAM#2NUM#2966#6#0##DP"
		resources.ApplyResources(Me.SD4_BAND, "SD4_BAND")
		Me.SD4_BAND.Name = "SD4_BAND"
		Me.SD4_BAND.Tag = "TXTPARAM#2NUM#2964#5#0##DP"
		Me.SD4_REL.FormattingEnabled = True
		Me.SD4_REL.Items.AddRange(New Object() {resources.GetString("SD4_REL.Items"), resources.GetString("SD4_REL.Items1"), resources.GetString("SD4_REL.Items2")})
		resources.ApplyResources(Me.SD4_REL, "SD4_REL")
		Me.SD4_REL.Name = "SD4_REL"
		Me.SD4_REL.Tag = "CMBPARAM#NUM#2962#3"
		Me.SD4_TYPE.DropDownWidth = 200
		Me.SD4_TYPE.FormattingEnabled = True
		Me.SD4_TYPE.Items.AddRange(New Object() {resources.GetString("SD4_TYPE.Items"), resources.GetString("SD4_TYPE.Items1"), resources.GetString("SD4_TYPE.Items2"), resources.GetString("SD4_TYPE.Items3"), resources.GetString("SD4_TYPE.Items4"), resources.GetString("SD4_TYPE.Items5"), resources.GetString("SD4_TYPE.Items6"), resources.GetString("SD4_TYPE.Items7"), resources.GetString("SD4_TYPE.Items8"), resources.GetString("SD4_TYPE.Items9"), resources.GetString("SD4_TYPE.Items10"), resources.GetString("SD4_TYPE.Items11"), resources.GetString("SD4_TYPE.Items12"), resources.GetString("SD4_TYPE.Items13"), resources.GetString("SD4_TYPE.Items14"), resources.GetString("SD4_TYPE.Items15")})
		resources.ApplyResources(Me.SD4_TYPE, "SD4_TYPE")
		Me.SD4_TYPE.Name = "SD4_TYPE"
		Me.SD4_TYPE.Tag = "CMBPARAM#NUM#2961#2"
		resources.ApplyResources(Me.Label237, "Label237")
		Me.Label237.Name = "Label237"
		Me.Label237.Tag = "9"
		resources.ApplyResources(Me.Label238, "Label238")
		Me.Label238.Name = "Label238"
		Me.Label238.Tag = "8"
		Me.SD4_DLOC.FormattingEnabled = True
		Me.SD4_DLOC.Items.AddRange(New Object() {resources.GetString("SD4_DLOC.Items"), resources.GetString("SD4_DLOC.Items1")})
		resources.ApplyResources(Me.SD4_DLOC, "SD4_DLOC")
		Me.SD4_DLOC.Name = "SD4_DLOC"
		Me.SD4_DLOC.Tag = "CMBPARAM#NUM#2968#7"
		resources.ApplyResources(Me.Label239, "Label239")
		Me.Label239.Name = "Label239"
		Me.Label239.Tag = "4"
		Me.SD4_TRIP.FormattingEnabled = True
		Me.SD4_TRIP.Items.AddRange(New Object() {resources.GetString("SD4_TRIP.Items"), resources.GetString("SD4_TRIP.Items1"), resources.GetString("SD4_TRIP.Items2"), resources.GetString("SD4_TRIP.Items3")})
		resources.ApplyResources(Me.SD4_TRIP, "SD4_TRIP")
		Me.SD4_TRIP.Name = "SD4_TRIP"
		Me.SD4_TRIP.Tag = "CMBPARAM#NUM#2963#4"
		resources.ApplyResources(Me.SD4_VL, "SD4_VL")
		Me.SD4_VL.Name = "SD4_VL"
		Me.SD4_VL.Tag = "TXTPARAM#2NUM#2959#1#0##DP"
		resources.ApplyResources(Me.SD4_HOLD, "SD4_HOLD")
		Me.SD4_HOLD.Name = "SD4_HOLD"
		Me.SD4_HOLD.Tag = "TXTPARAM#NUM#2969#8#0##D1"
		resources.ApplyResources(Me.Label240, "Label240")
		Me.Label240.Name = "Label240"
		Me.Label240.Tag = "3"
		resources.ApplyResources(Me.Label241, "Label241")
		Me.Label241.Name = "Label241"
		Me.Label241.Tag = "7"
		resources.ApplyResources(Me.Label242, "Label242")
		Me.Label242.Name = "Label242"
		Me.Label242.Tag = "2"
		resources.ApplyResources(Me.Label243, "Label243")
		Me.Label243.Name = "Label243"
		Me.Label243.Tag = "1"
		resources.ApplyResources(Me.Label244, "Label244")
		Me.Label244.Name = "Label244"
		Me.Label244.Tag = "6"
		resources.ApplyResources(Me.Label245, "Label245")
		Me.Label245.Name = "Label245"
		Me.Label245.Tag = "5"
		Me.PanelDEF.Controls.Add(Me.Label91)
		Me.PanelDEF.Controls.Add(Me.Label90)
		Me.PanelDEF.Controls.Add(Me.Label89)
		Me.PanelDEF.Controls.Add(Me.Label88)
		Me.PanelDEF.Controls.Add(Me.Label87)
		Me.PanelDEF.Controls.Add(Me.Label86)
		Me.PanelDEF.Controls.Add(Me.Label85)
		Me.PanelDEF.Controls.Add(Me.Label84)
		Me.PanelDEF.Controls.Add(Me.Label73)
		Me.PanelDEF.Controls.Add(Me.DEF_UNDERL)
		Me.PanelDEF.Controls.Add(Me.Label7)
		Me.PanelDEF.Controls.Add(Me.DEF_ZT)
		Me.PanelDEF.Controls.Add(Me.Label8)
		Me.PanelDEF.Controls.Add(Me.DEF_UN)
		Me.PanelDEF.Controls.Add(Me.Label5)
		Me.PanelDEF.Controls.Add(Me.DEF_AZ)
		Me.PanelDEF.Controls.Add(Me.Label6)
		Me.PanelDEF.Controls.Add(Me.DEF_ZR)
		Me.PanelDEF.Controls.Add(Me.Label4)
		Me.PanelDEF.Controls.Add(Me.DEF_DP)
		Me.PanelDEF.Controls.Add(Me.Label3)
		Me.PanelDEF.Controls.Add(Me.DEF_CAP)
		Me.PanelDEF.Controls.Add(Me.Label1)
		Me.PanelDEF.Controls.Add(Me.DEF_DIV)
		resources.ApplyResources(Me.PanelDEF, "PanelDEF")
		Me.PanelDEF.Name = "PanelDEF"
		resources.ApplyResources(Me.Label91, "Label91")
	End Sub
	
End Class
